''' <summary>
''' Stand-in for the report viewer control that frmJvPreview shows (the vendor's viewer is an ActiveX
''' control, which Mono cannot host): a plain read-only text box showing an RDF file written by the
''' print-engine stand-in (stubs/jvrapi/jvrapi100.c), which it prints again through that engine,
''' section by section. Linked into Smile (007_Smile/src/Smile.vbproj).
''' </summary>
Public Class JvrViewer
    Inherits TextBox

    Private sFile As String = ""

    Public Sub New()
        Multiline = True
        [ReadOnly] = True
        ScrollBars = ScrollBars.Both
        WordWrap = False
        BackColor = Color.White
        Font = New Font(FontFamily.GenericMonospace, 10.0!)
    End Sub

    ''' <summary>
    ''' The RDF file shown; setting it loads the file (a missing file shows nothing).
    ''' </summary>
    Public Property FileName As String
        Get
            Return sFile
        End Get
        Set(value As String)
            sFile = value
            Text = If(System.IO.File.Exists(value), System.IO.File.ReadAllText(value).Replace(vbLf, Environment.NewLine), "")
            [Select](0, 0)
        End Set
    End Property

    ''' <summary>
    ''' Prints the document shown to the printer named (the engine writes its printer text file).
    ''' Returns 0, or the engine's negative error code.
    ''' </summary>
    Public Function PrintOut(sPrinter As String) As Integer
        Dim pid As Integer = jvrvbnetdll.jvCreate(jvrvbnetdll.JV_PRINTER, IntPtr.Zero, IntPtr.Zero, IntPtr.Zero, A4_YOKO_WIDTH, A4_YOKO_HIGHT, "")
        If pid <= 0 Then Return -1
        Dim nRet As Integer = jvrvbnetdll.jvSetDevMode(pid, 1, sPrinter & "", "2,9,")
        Dim bSection As Boolean = False
        Dim bPage As Boolean = False
        For Each sLine As String In Lines
            If nRet < 0 Then Exit For
            If sLine.StartsWith("  ") AndAlso sLine.Contains("=") Then
                Dim n As Integer = sLine.IndexOf("="c)
                nRet = jvrvbnetdll.jvSetFieldText(pid, sLine.Substring(2, n - 2), sLine.Substring(n + 1))
                Continue For
            End If
            ' A section is drawn when the next line that is not one of its fields comes.
            If bSection Then nRet = jvrvbnetdll.jvDrawSection(pid, 1)
            bSection = False
            If sLine.StartsWith("document=") Then
                nRet = jvrvbnetdll.jvStartDoc(pid, sLine.Substring(9), "")
            ElseIf sLine.StartsWith("--- page ") Then
                If bPage Then nRet = jvrvbnetdll.jvEndPage(pid)
                bPage = True
            ElseIf sLine.StartsWith("[") AndAlso sLine.EndsWith("]") Then
                nRet = jvrvbnetdll.jvSetSection(pid, sLine.Substring(1, sLine.Length - 2))
                bSection = nRet >= 0
            End If
        Next
        If nRet >= 0 AndAlso bPage Then nRet = jvrvbnetdll.jvEndPage(pid)
        If nRet >= 0 Then nRet = jvrvbnetdll.jvEndDoc(pid)
        jvrvbnetdll.jvClose(pid)
        Return If(nRet < 0, nRet, 0)
    End Function
End Class
