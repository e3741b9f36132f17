Imports System.Reflection

''' <summary>
''' Test helper: answers the message boxes that the code under test shows (Mono's MessageBoxForm),
''' recording their texts. OK-only boxes get OK; others get the next of Answers, else Answer (Yes/No, or
''' OK/Cancel for Yes/No). With SaveFileName set, a file dialog (Mono's DialogForm) gets that name and its
''' Save/Open button.
''' </summary>
Public Class DialogAnswerer
    Implements IDisposable

    Public ReadOnly Texts As New List(Of String)
    Public Answer As DialogResult
    ''' <summary>With CloseForms, every other modal form that opens is closed and its Name recorded.</summary>
    Public CloseForms As Boolean
    Public ReadOnly Opened As New List(Of String)
    Public ReadOnly Answers As New Queue(Of DialogResult)
    Public SaveFileName As String
    Private WithEvents tmr As New Timer With {.Interval = 50}

    Public Sub New(Optional ans As DialogResult = DialogResult.Yes)
        Answer = ans
        tmr.Start()
    End Sub

    Private Sub tmr_Tick(sender As Object, e As EventArgs) Handles tmr.Tick
        Dim flags = BindingFlags.NonPublic Or BindingFlags.Instance
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
            If f.GetType.Name = "DialogForm" AndAlso f.Visible AndAlso SaveFileName IsNot Nothing Then
                Dim dlg = f.GetType.GetField("owner", flags).GetValue(f)
                Dim field = Function(n As String) dlg.GetType.BaseType.GetField(n, flags).GetValue(dlg)
                CType(field("fileNameComboBox"), ComboBox).Text = SaveFileName
                CType(field("openSaveButton"), Button).PerformClick()
            End If
            If Not f.Visible Then Continue For
            If f.GetType.Name <> "MessageBoxForm" Then
                If CloseForms AndAlso f.Modal Then Opened.Add(f.Name) : f.Close()
                Continue For
            End If
            Texts.Add(CStr(f.GetType.GetField("msgbox_text", flags).GetValue(f)))
            Select Case CType(f.GetType.GetField("msgbox_buttons", flags).GetValue(f), MessageBoxButtons)
                Case MessageBoxButtons.OK : f.DialogResult = DialogResult.OK
                Case MessageBoxButtons.OKCancel : f.DialogResult = If(Answer = DialogResult.Yes, DialogResult.OK, DialogResult.Cancel)
                Case Else : f.DialogResult = If(Answers.Count > 0, Answers.Dequeue, Answer)
            End Select
        Next
    End Sub

    ''' <summary>All recorded texts, one per line, for Assert.Contains.</summary>
    Public ReadOnly Property AllText As String
        Get
            Return String.Join(vbLf, Texts)
        End Get
    End Property

    Public Sub Dispose() Implements IDisposable.Dispose
        tmr.Stop()
        tmr.Dispose()
    End Sub
End Class

Public Module GridInput
    ''' <summary>Clicks the middle of a grid cell with the left button, in the order Mono raises them (down, click, up).</summary>
    Public Sub ClickCell(dgv As DataGridView, col As Integer, row As Integer)
        Dim r = dgv.GetCellDisplayRectangle(col, row, False)
        Dim e As New MouseEventArgs(MouseButtons.Left, 1, r.X + r.Width \ 2, r.Y + r.Height \ 2, 0)
        For Each name In {"OnMouseDown", "OnMouseClick", "OnMouseUp"}
            dgv.GetType.GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {GetType(MouseEventArgs)}, Nothing).Invoke(dgv, {e})
        Next
    End Sub
End Module
