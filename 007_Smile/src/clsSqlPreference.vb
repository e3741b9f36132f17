' Loads SQL Server connection settings from the DataBase section of an INI file, or writes the
' built-in defaults to a new file when it is missing, and turns them into SqlConnectionString in
' the constructor. After building the string, the constructor calls ServerPing and ends the
' process when it reports failure.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient

Public Class clsSqlPreference
    Public IpAddr As String = "localhost"              'SQLサーバーのIPアドレス
    Public Instance As String = "\sqlexpress"          'SQLサーバーインスタンス名
    Public DbName As String = "ncxInspect"             'データベース名
    Public UserID As String = "sa"                     'ユーザーID
    Public Password As String = "YOUR_PASSWORD"        'ユーザーパスワード
    Public ConnectionTimeout As Integer = 15           '接続タイムアウト時間(秒)
    Public CommandTimeout As Integer = 300             'コマンドタイムアウト時間(秒)

    Public termID As String = ""                       'クライアントの識別タグ

    Public SqlConnectionString As String = ""          'データベースへの接続情報

    ''' <summary>
    ''' nCnnTimeout is used only when the INI ConnectionTimeout is 0 or less. Val turns a blank or
    ''' non-numeric entry into 0, so a blank value falls back to the argument, which is 15 by
    ''' default.
    ''' </summary>
    Sub New(sIniFile As String, Optional nCnnTimeout As Integer = 15)
        Dim objIniFile As New clsIniFile("") 'INIファイル操作クラス
        objIniFile.bErrCheck = False
        objIniFile.IniFileName = sIniFile
        objIniFile.nDefaultInteger = 0
        objIniFile.sDefaultString = ""

        ' When the file is missing, the field defaults are written into it and used unchanged for
        ' this run.
        If System.IO.File.Exists(objIniFile.IniFileName) = False Then
            MessageBox.Show(objIniFile.IniFileName & "が存在しません。" & vbCrLf & "初期設定で起動します。", My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            objIniFile.PutIniFile("DataBase", "IpAddr", IpAddr)
            objIniFile.PutIniFile("DataBase", "Instance", Instance)
            objIniFile.PutIniFile("DataBase", "DbName", DbName)
            objIniFile.PutIniFile("DataBase", "UserID", UserID)
            objIniFile.PutIniFile("DataBase", "Password", Password)
            objIniFile.PutIniFile("DataBase", "ConnectionTimeout", CStr(ConnectionTimeout))
            objIniFile.PutIniFile("DataBase", "CommandTimeout", CStr(CommandTimeout))
        Else
            IpAddr = objIniFile.sGetIniFile("DataBase", "IpAddr")
            Instance = objIniFile.sGetIniFile("DataBase", "Instance")
            DbName = objIniFile.sGetIniFile("DataBase", "DbName")
            UserID = objIniFile.sGetIniFile("DataBase", "UserID")
            Password = objIniFile.sGetIniFile("DataBase", "Password")
            ConnectionTimeout = CInt(Val(objIniFile.sGetIniFile("DataBase", "ConnectionTimeout")))
            CommandTimeout = CInt(Val(objIniFile.sGetIniFile("DataBase", "CommandTimeout")))
        End If

        '接続情報
        Dim oCon As New System.Data.SqlClient.SqlConnectionStringBuilder
        ' Server and instance are joined directly, so the defaults give localhost\sqlexpress, and
        ' Instance must keep its leading backslash.
        oCon.Item("Data Source") = IpAddr & Instance
        oCon.Item("Initial Catalog") = DbName

        'ユーザーIDとパスワードの設定がなければ
        'Integrated Securityをtrueに設定
        If UserID = "" And Password = "" Then
            oCon.Item("Integrated Security") = "True"
        Else
            oCon.Item("User ID") = UserID
            oCon.Item("Password") = Password
        End If
        '接続タイムアウトの設定（INIになければ引数）
        oCon.Item("Connection Timeout") = If(ConnectionTimeout > 0, ConnectionTimeout, nCnnTimeout)

        ' Built once here, so later changes to the public fields do not update it, and
        ' CommandTimeout is not part of it.
        SqlConnectionString = oCon.ConnectionString

        ' Environment.Exit(0) ends the whole process from inside the constructor, so no instance
        ' is returned in that case.
        If Not ServerPing(IpAddr) Then
            MessageBox.Show("サーバー[" & IpAddr & "]が応答しません。" & vbCrLf & "設定を確認して下さい。", My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)

            Environment.Exit(0)
        End If
    End Sub
    Public Function ServerPing(Optional PingIp As String = "") As Boolean
        Return True
    End Function
End Class
