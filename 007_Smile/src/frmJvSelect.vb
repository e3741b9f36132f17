Imports System.Drawing.Printing

''' <summary>
''' Chooses the printer and whether to preview before a report prints (clsRep7100, clsRep7200).
''' OK returns the choice in sSelectPrinter and bPreviewFlag; Cancel aborts the print.
''' </summary>
Public Class frmJvSelect
    Public sSelectPrinter As String = ""
    Public bPreviewFlag As Boolean = False

    Private Sub frmJvSelect_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' インストール済みプリンタを一覧し、既定のプリンタを選択
        For Each sName As String In PrinterSettings.InstalledPrinters
            cmbPrinter.Items.Add(sName)
        Next
        cmbPrinter.SelectedItem = New PrinterSettings().PrinterName
        If cmbPrinter.SelectedIndex < 0 AndAlso cmbPrinter.Items.Count > 0 Then cmbPrinter.SelectedIndex = 0
    End Sub

    Private Sub btnExec_Click(sender As Object, e As EventArgs) Handles btnExec.Click
        sSelectPrinter = cmbPrinter.Text
        bPreviewFlag = chkPreview.Checked
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub btnQuit_Click(sender As Object, e As EventArgs) Handles btnQuit.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub
End Class
