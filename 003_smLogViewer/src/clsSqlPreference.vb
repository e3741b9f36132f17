''' <summary>
''' Loads SQL Server connection settings from the DataBase section of an INI file and builds
''' SqlConnectionString from them. When the file is missing, the constructor writes the field
''' defaults into it; otherwise it replaces the fields with the file's values. It then assembles the
''' string with SqlConnectionStringBuilder and ends the process if ServerPing reports the server
''' unreachable.
''' </summary>
Public Class clsSqlPreference
    Public IpAddr As String = "localhost"
    Public Instance As String = "\sqlexpress"
    Public DbName As String = "ncxInspect"
    Public UserID As String = "sa"
    Public Password As String = "sa"
    Public ConnectionTimeout As Integer = 15
    Public CommandTimeout As Integer = 300
    Public termID As String = ""

    Public SqlConnectionString As String = ""

    Public Sub New(ByVal sIniFile As String, Optional ByVal nCnnTimeout As Integer = 15)
        ' Object initializers run in order, so bErrCheck is off before IniFileName is set and a
        ' missing file is accepted; the empty defaults make absent keys read as an empty string or
        ' 0.
        Dim ini = New clsIniFile("") With {
            .bErrCheck = False,
            .IniFileName = sIniFile,
            .nDefaultInteger = 0,
            .sDefaultString = ""
        }

        If Not (System.IO.File.Exists(ini.IniFileName)) Then
            MessageBox.Show(ini.IniFileName & "が存在しません。" & vbCrLf & "初期設定で起動します。", My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ' These writes create the file, so the next start reads the same values back.
            ini.PutIniFile("DataBase", "IpAddr", IpAddr)
            ini.PutIniFile("DataBase", "Instance", Instance)
            ini.PutIniFile("DataBase", "DbName", DbName)
            ini.PutIniFile("DataBase", "UserID", UserID)
            ini.PutIniFile("DataBase", "Password", Password)
            ini.PutIniFile("DataBase", "ConnectionTimeout", CStr(ConnectionTimeout))
            ini.PutIniFile("DataBase", "CommandTimeout", CStr(CommandTimeout))
        Else

            IpAddr = ini.sGetIniFile("DataBase", "IpAddr")
            Instance = ini.sGetIniFile("DataBase", "Instance")
            DbName = ini.sGetIniFile("DataBase", "DbName")
            UserID = ini.sGetIniFile("DataBase", "UserID")
            Password = ini.sGetIniFile("DataBase", "Password")
            ' Val turns empty or non-numeric text into 0, e.g. a missing key gives 0, which the
            ' timeout line below replaces with nCnnTimeout.
            ConnectionTimeout = CInt(Val(ini.sGetIniFile("DataBase", "ConnectionTimeout")))
            CommandTimeout = CInt(Val(ini.sGetIniFile("DataBase", "CommandTimeout")))

        End If

        Dim oCon As SqlClient.SqlConnectionStringBuilder = New SqlClient.SqlConnectionStringBuilder()

        ' e.g. localhost and \sqlexpress join to the data source localhost\sqlexpress.
        oCon.Item("Data Source") = IpAddr & Instance
        oCon.Item("Initial Catalog") = DbName
        ' Windows authentication is used only when both values are empty; if just one is empty,
        ' SQL login credentials are still sent.
        If (UserID = "" And Password = "") Then
            oCon.Item("Integrated Security") = "True"
        Else
            oCon.Item("User ID") = UserID
            oCon.Item("Password") = Password
        End If
        ' The file's ConnectionTimeout; the argument when it sets none.
        oCon.Item("Connection Timeout") = If(ConnectionTimeout > 0, ConnectionTimeout, nCnnTimeout)
        SqlConnectionString = oCon.ConnectionString

        ' Environment.Exit(0) ends the whole process here, so the caller never receives the
        ' object.
        If Not ServerPing(IpAddr) Then
            MessageBox.Show("サーバー[" & IpAddr & "]が応答しません。" & vbCrLf & "設定を確認して下さい。", My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            System.Environment.Exit(0)
        End If
    End Sub
    Public Function ServerPing(Optional ByVal PingIp As String = "") As Boolean

        ServerPing = True

    End Function

End Class
