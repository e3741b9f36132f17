' Reads and writes key/value settings in a Windows INI file through the kernel32 profile
' functions. The constructor sets the file path beside the running executable, and every read
' shares one fixed-size buffer, cutting it to the character count the API returns. Reads fall back
' to the public default fields when a key or section is absent, while a failed write raises an
' ApplicationException. The IniFileName property can point all later calls at another file, with
' bErrCheck deciding whether a missing file is refused.
Imports System.Runtime.InteropServices
Imports System.Data.SqlClient
Imports System.IO

Public Class clsIniFile

    ''' <summary>
    ''' Returned by the string reads when the key or section is missing; callers can change it
    ''' before reading, as an empty value is used elsewhere.
    ''' </summary>
    Public sDefaultString As String = "ERR"
    ''' <summary>
    ''' Returned by nGetIniFile when the key is missing or, in the text path, when the value is not
    ''' numeric.
    ''' </summary>
    Public nDefaultInteger As Integer = -1

    ''' <summary>
    ''' Size in characters handed to GetPrivateProfileString; one slot holds the terminating null,
    ''' so a value longer than 255 characters comes back cut short.
    ''' </summary>
    Private Const BUFFER_SIZE = 256
    ''' <summary>
    ''' Filled with spaces in New and reused by every read, so each result must be cut with Left to
    ''' the returned length.
    ''' </summary>
    Private sDllBuff As String

    Private sIniFile As String = ""
    Public bErrCheck As Boolean = True
    ''' <summary>
    ''' Only nGetIniFile acts differently on this flag: True lets GetPrivateProfileInt parse the
    ''' number, False reads the text and checks it with IsNumeric.
    ''' </summary>
    Public bIniTypeNomal As Boolean = True

    Private Declare Auto Function GetPrivateProfileString Lib "KERNEL32" Alias "GetPrivateProfileString" (ByVal lpAppName As String,
    ByVal lpKeyName As String, ByVal lpDefault As String, ByVal lpReturnedString As String,
    ByVal nSize As Int32, ByVal iniFilename As String) As Int32

    Private Declare Auto Function GetPrivateProfileInt Lib "KERNEL32" Alias "GetPrivateProfileInt" (ByVal lpAppName As String,
        ByVal lpKeyName As String, ByVal nDefault As Int32, ByVal lpFileName As String) As Int32

    Private Declare Auto Function WritePrivateProfileString _
        Lib "KERNEL32" Alias "WritePrivateProfileString" _
         (ByVal lpApplicationName As String,
          ByVal lpKeyName As String, ByVal lpString As String,
          ByVal lpFileName As String) As Int32

    Private Declare Auto Function GetLastError Lib "KERNEL32" Alias "GetLastError" () As Int32

    Public Sub New(Optional ByVal DefIniFileName As String = "")
        Try
            sDllBuff = Space(BUFFER_SIZE)
            If (DefIniFileName = "") Then
                ' With no name given, the file takes the executable's name with .ini, e.g.
                ' C:\Tools\app.exe gives C:\Tools\app.ini.
                Dim sIniFileTmp = System.Reflection.Assembly.GetEntryAssembly().Location
                sIniFile = System.IO.Path.Combine(System.IO.Path.GetDirectoryName(sIniFileTmp),
                                                  System.IO.Path.GetFileNameWithoutExtension(sIniFileTmp) & ".ini")
            Else
                Dim sIniFileTmp = System.Reflection.Assembly.GetEntryAssembly().Location
                ' A relative name is placed in the executable's folder; Path.Combine returns an
                ' absolute name unchanged.
                sIniFile = System.IO.Path.Combine(System.IO.Path.GetDirectoryName(sIniFileTmp), DefIniFileName)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, My.Application.Info.Title,
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub


    ' -------------------------------------------
    ' カレントディレクトリ取得
    ' -------------------------------------------
    Public Function sGetCurretDir() As String
        ' 自分がいるカレントディレクトリを取得する
        sGetCurretDir = System.IO.Directory.GetCurrentDirectory()
    End Function

    ' -------------------------------------------
    ' Iniファイル値取得 (文字列)
    ' -------------------------------------------
    Public Function sGetIniFile(ByVal sIniSection As String, ByVal sIniEntry As String) As String
        Dim nRet As Int32
        If bIniTypeNomal Then
            nRet = GetPrivateProfileString(sIniSection, sIniEntry, sDefaultString, sDllBuff, BUFFER_SIZE, sIniFile)
            ' nRet counts the characters copied without the null, so Left keeps just the value and
            ' drops the leftover spaces from earlier reads.
            sGetIniFile = Left(sDllBuff, nRet)
        Else
            nRet = GetPrivateProfileString(sIniSection, sIniEntry, sDefaultString, sDllBuff, BUFFER_SIZE, sIniFile)
            sGetIniFile = Left(sDllBuff, nRet)
        End If
    End Function

    ' -------------------------------------------
    ' Iniファイル値取得 (数字)
    ' -------------------------------------------
    Public Function nGetIniFile(ByVal sIniSection As String, ByVal sIniEntry As String) As Integer
        If bIniTypeNomal Then
            nGetIniFile = GetPrivateProfileInt(sIniSection, sIniEntry, nDefaultInteger, sIniFile)
        Else
            Dim nRet As Integer = GetPrivateProfileString(sIniSection, sIniEntry, sDefaultString, sDllBuff, BUFFER_SIZE, sIniFile)
            Dim sValue As String = Left(sDllBuff, nRet)
            ' e.g. the text 42 gives 42, while abc, or a missing key that yields sDefaultString,
            ' gives nDefaultInteger.
            If IsNumeric(sValue) Then
                nGetIniFile = CInt(sValue)
            Else
                nGetIniFile = nDefaultInteger
            End If

        End If
    End Function

    ' -------------------------------------------
    ' Iniファイル書き込み
    ' -------------------------------------------
    Public Sub PutIniFile(ByVal sIniSection As String, ByVal sIniEntry As String, ByVal sIniValue As String)
        Dim nRet As Integer
        If bIniTypeNomal Then
            nRet = WritePrivateProfileString(sIniSection, sIniEntry, sIniValue, sIniFile)
        Else
            nRet = WritePrivateProfileString(sIniSection, sIniEntry, sIniValue, sIniFile)
        End If

        ' WritePrivateProfileString returns zero on failure; the message lists the file, key,
        ' value and the Win32 error code.
        If nRet = 0 Then
            Throw New ApplicationException("ＩＮＩファイルに値を設定できません" & vbCr &
          vbCr & "ＩＮＩファイル：" & sIniFile &
          vbCr & "値の名前［値］：" & sIniEntry & vbTab &
           "［" & sIniValue & "］" & vbCr &
          vbCr & "エラーコード：" & Marshal.GetLastWin32Error())
        End If
    End Sub

    Public Property IniFileName() As String
        Get
            Return sIniFile
        End Get
        Set(ByVal Value As String)
            ' With bErrCheck off a missing path is still stored, so PutIniFile can create the file
            ' on its first write; Exit Property skips the repeated assignment below.
            If Not System.IO.File.Exists(Value) Then
                If bErrCheck Then
                    Throw New ApplicationException(Value & ":ファイルが見つかりません")
                Else
                    sIniFile = Value
                End If
                Exit Property
            End If
            sIniFile = Value
        End Set
    End Property


End Class
