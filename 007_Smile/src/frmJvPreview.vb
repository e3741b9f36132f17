''' <summary>
''' Shows a report's RDF file (written by clsRep7100/clsRep7200) in the viewer. 印刷 prints it to
''' PrinterName and returns OK; 閉じる returns Cancel.
''' </summary>
Public Class frmJvPreview
    Public PrinterName As String = ""

    Public Sub New(sRdfFile As String)
        ' この呼び出しはデザイナーで必要です。
        InitializeComponent()

        jvViewer.FileName = sRdfFile
    End Sub

    Private Sub frmJvPreview_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        grdSetting.GetFormSize(Me, Nothing)
    End Sub

    Private Sub frmJvPreview_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        grdSetting.PutFormSize(Me, Nothing)
    End Sub

    Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click
        Dim nRet As Integer = jvViewer.PrintOut(PrinterName)
        If nRet <> 0 Then
            MessageShow(LogDiv.MsgError, "[" & nRet & "]:印刷できませんでした。", Me.Text, MessageBoxButtons.OK, Nothing, jvViewer.FileName)
            Exit Sub
        End If
        writeLog(LogDiv.PrintProc, System.IO.Path.GetFileName(jvViewer.FileName) & "を印刷しました。 " & PrinterName, Me.Text, Nothing)
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub btnQuit_Click(sender As Object, e As EventArgs) Handles btnQuit.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub
End Class
