Imports System.IO

''' <summary>clsIniFile as the programs use it, on real INI files in a temporary folder.</summary>
Public Class IniFileTests
    Implements IDisposable

    ''' <summary>
    ''' Each test instance gets its own uniquely named folder, created in the constructor and
    ''' deleted recursively in Dispose, so tests never see each other's INI files.
    ''' </summary>
    Private ReadOnly dir As String = Path.Combine(Path.GetTempPath(), "IniFileTests-" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        Directory.CreateDirectory(dir)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(dir, True)
    End Sub

    ''' <summary>
    ''' The text is written before IniFileName is assigned because, with checking on, assigning the
    ''' name of a missing file throws (see MissingFileThrowsWhenChecked).
    ''' </summary>
    Private Function Ini(text As String) As clsIniFile
        Dim p = Path.Combine(dir, "KyoQL.INI")
        File.WriteAllText(p, text)
        Dim c As New clsIniFile()
        c.IniFileName = p
        Return c
    End Function

    <Fact>
    Public Sub ReadsValue()
        ' Section and key lookup ignores letter case, the value is trimmed of surrounding spaces,
        ' a leading ';' line is passed over, and a non-ASCII value comes back unchanged.
        Dim c = Ini("; comment" & vbCrLf & "[DataBase]" & vbCrLf & "  IpAddr = localhost " & vbCrLf & "[Setting]" & vbCrLf & "Place=倉庫" & vbCrLf)
        Assert.Equal("localhost", c.sGetIniFile("database", "IPADDR"))
        Assert.Equal("倉庫", c.sGetIniFile("Setting", "Place"))
    End Sub

    <Fact>
    Public Sub MissingKeyGivesDefaultString()
        Dim c = Ini("[Setting]" & vbCrLf & "TermID=T01" & vbCrLf)
        ' An absent key returns sDefaultString, which starts as "ERR"; after it is set to "", an
        ' absent section also gives "".
        Assert.Equal("ERR", c.sGetIniFile("Setting", "MyPlaceCD"))
        c.sDefaultString = ""
        Assert.Equal("", c.sGetIniFile("Other", "TermID"))
    End Sub

    <Fact>
    Public Sub ReadsNumber()
        Dim c = Ini("[DataBase]" & vbCrLf & "CommandTimeout=300" & vbCrLf)
        Assert.Equal(300, c.nGetIniFile("DataBase", "CommandTimeout"))
        ' nGetIniFile parses the value as a number and gives -1 for an absent key.
        Assert.Equal(-1, c.nGetIniFile("DataBase", "ConnectionTimeout"))
    End Sub

    <Fact>
    Public Sub PutCreatesFileWhenNotChecked()
        Dim p = Path.Combine(dir, "New.INI")
        ' With bErrCheck off, IniFileName may name a file that does not exist yet, and the first
        ' PutIniFile creates it.
        Dim c As New clsIniFile() With {.bErrCheck = False}
        c.IniFileName = p
        c.PutIniFile("Setting", "TermID", "T01")
        c.PutIniFile("Setting", "MyPlaceCD", "01")
        c.PutIniFile("Setting", "TermID", "T02")
        ' Writing an existing key replaces its value where it stands, and a new key is appended to
        ' the end of its section.
        Assert.Equal("[Setting]" & vbCrLf & "TermID=T02" & vbCrLf & "MyPlaceCD=01" & vbCrLf, File.ReadAllText(p))
        Assert.Equal("T02", c.sGetIniFile("Setting", "TermID"))
    End Sub

    <Fact>
    Public Sub MissingFileThrowsWhenChecked()
        Dim c As New clsIniFile()
        ' Checking is on by default, so the setter itself throws ApplicationException.
        Assert.Throws(Of ApplicationException)(Sub() c.IniFileName = Path.Combine(dir, "None.INI"))
    End Sub
End Class
