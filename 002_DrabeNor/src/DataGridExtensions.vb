' Gives a DataGridView combo-box column whose drop-down lists every field of each row of a
' DataTable side by side. The column installs the cell template, the cell names the editing
' control, and that control owner-draws each item with per-field widths it remembers between
' draws. DataGridViewEx makes Enter move between cells like Tab. It can also defer a current-cell
' change until the application is idle.
Imports System.Data
Imports System.Drawing
Imports System.Windows.Forms

Public Class DataGridViewComboBoxColumnEx
    Inherits DataGridViewComboBoxColumn

    Public Sub New()
        CellTemplate = New DataGridViewComboBoxCellEx()
    End Sub
End Class

Public Class DataGridViewComboBoxCellEx
    Inherits DataGridViewComboBoxCell

    Public Sub New()
    End Sub

    Public Overrides ReadOnly Property EditType() As Type
        Get
            Return GetType(DataGridViewComboBoxEditingControlEx)
        End Get
    End Property

End Class

Public Class DataGridViewComboBoxEditingControlEx
    Inherits DataGridViewComboBoxEditingControl
    ''' <summary>
    ''' Widest measured pixel width seen so far for each DataTable column, kept across draw calls.
    ''' </summary>
    Private _ColumnsMesure As Integer()

    Public Sub New()
        MyBase.New()
        ' OwnerDrawFixed is what makes OnDrawItem run for every item.
        DrawMode = Windows.Forms.DrawMode.OwnerDrawFixed
        DropDownStyle = ComboBoxStyle.DropDown
    End Sub

    Protected Overrides Sub OnDrawItem(ByVal e As DrawItemEventArgs)
        Dim Bounds As Rectangle
        ' Needs the current column to be a DataGridViewComboBoxColumnEx whose DataSource is a
        ' DataTable; otherwise the cast fails.
        Dim ComboDataTable As DataTable = (DirectCast(EditingControlDataGridView.Columns(EditingControlDataGridView.CurrentCell.ColumnIndex), DataGridViewComboBoxColumnEx)).DataSource


        If ComboDataTable IsNot Nothing Then

            ' Preserve keeps earlier widths, so a column only ever grows.
            ReDim Preserve _ColumnsMesure(ComboDataTable.Columns.Count - 1)
            For Each row As DataRow In ComboDataTable.Rows
                For i As Integer = 0 To row.ItemArray.Count() - 1
                    ' Appending "XX" adds padding, so each column ends slightly wider than its
                    ' widest value.
                    Dim ItemSize As Integer = e.Graphics.MeasureString(row(i) & "XX", e.Font).Width
                    If _ColumnsMesure(i) < ItemSize Then
                        _ColumnsMesure(i) = ItemSize
                    End If
                Next
            Next

            Bounds = New Rectangle(e.Bounds.X, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height)

            If Me.Enabled Then
                If (e.State And DrawItemState.Selected) <> 0 Then
                    e.Graphics.FillRectangle(SystemBrushes.HotTrack, Bounds)
                ElseIf (e.State And DrawItemState.ComboBoxEdit) = DrawItemState.ComboBoxEdit Or e.Index Mod 2 = 1 Then
                    e.Graphics.FillRectangle(SystemBrushes.Window, Bounds)
                Else
                    e.Graphics.FillRectangle(SystemBrushes.ControlLight, Bounds)
                End If
            Else
                e.Graphics.FillRectangle(SystemBrushes.Control, Bounds)
            End If

            Dim Item As DataRowView

            If e.Index > -1 Then
                Item = DirectCast(Me.Items(e.Index), DataRowView)

                For i As Integer = 0 To Item.Row.ItemArray.Count() - 1
                    ' The left edge is the sum of earlier widths: with widths 40, 60, 30, the
                    ' third column starts at x 100.
                    Dim Col As Integer = _ColumnsMesure.Select(Function(r) r).Take(i).Sum()
                    ' Columns with a recorded width of zero are not drawn.
                    If _ColumnsMesure(i) <> 0 Then
                        Dim ColBound As New Rectangle(Col, e.Bounds.Y, _ColumnsMesure(i), e.Bounds.Height)
                        Dim Text As String = Item.Row(i).ToString()

                        If (e.State And DrawItemState.Selected) <> 0 Then
                            e.Graphics.DrawString(Text, e.Font, SystemBrushes.HighlightText, ColBound)
                        Else
                            e.Graphics.DrawString(Text, e.Font, SystemBrushes.ControlText, ColBound)
                        End If

                        ' Draws a separator at each column's left edge.
                        e.Graphics.DrawLine(SystemPens.ControlDark, Col, e.Bounds.Top, Col, e.Bounds.Bottom)
                    End If
                Next

            Else
                Dim txtBrush As Brush = SystemBrushes.ControlText

                ' Index -1 (no item) draws nothing visible after the background.
                e.Graphics.DrawString("", e.Font, txtBrush, Bounds)
            End If
        End If

    End Sub
End Class

Public Class DataGridViewEx
    Inherits DataGridView

    Private asyncCell As DataGridViewCell

    Protected Overrides Function ProcessDialogKey(ByVal keyData As Keys) As Boolean
        ' Modifier bits stay in keyData, so ProcessTabKey sees Shift with Enter.
        If (keyData And Keys.KeyCode) = Keys.Enter Then
            Return ProcessTabKey(keyData)
        Else
            Return MyBase.ProcessDialogKey(keyData)
        End If
    End Function

    Protected Overrides Function ProcessDataGridViewKey( _
            ByVal e As KeyEventArgs) As Boolean
        If e.KeyCode = Keys.Enter Then
            ' Only KeyCode is passed here, so modifiers are dropped.
            Return ProcessTabKey(e.KeyCode)
        Else
            Return MyBase.ProcessDataGridViewKey(e)
        End If
    End Function
    ''' <summary>
    ''' The Idle handler is added only when no request is pending, so repeated calls just replace
    ''' the target cell.
    ''' </summary>
    Public Sub AsyncCurrentCellChange(ByVal cell As DataGridViewCell)
        If asyncCell Is Nothing Then
            AddHandler Application.Idle, AddressOf Application_Idle
        End If
        asyncCell = cell
    End Sub

    Private Sub Application_Idle(ByVal sender As Object, ByVal e As EventArgs)
        ' If the assignment does not take, the request stays pending and is retried on the next
        ' idle.
        CurrentCell = asyncCell
        If asyncCell Is CurrentCell Then
            asyncCell = Nothing
            RemoveHandler Application.Idle, AddressOf Application_Idle
        End If
    End Sub
End Class
