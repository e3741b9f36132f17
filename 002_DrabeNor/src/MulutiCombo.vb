Public Class MulutiCombo
    Inherits System.Windows.Forms.ComboBox
#Region " Component Designer generated code "
    Public Sub New()
        MyBase.New()
        TextCode = ""
        TextName = ""
        DefaultCode = ""
        Col2 = ""
        Col3 = ""
        Col4 = ""
        Col5 = ""
        nMaxRow = 0
        nListWidth = Me.Width
        nDataColumnCount = 1
        bReadOnly = False
        'Set draw mode to custom draw
        Me.DrawMode = Windows.Forms.DrawMode.OwnerDrawFixed
        'store base colour for unselected control
        oldBackColor = Me.BackColor
    End Sub
    Public Structure tListItem
        Dim Code As String
        Dim Name As String
        Dim Col2 As String
        Dim Col3 As String
        Dim Col4 As String
        Dim Col5 As String
    End Structure
    ''' <summary>
    ''' ListItems is 1-based: slot 0 is never filled, so list index i maps to ListItems(i + 1). It
    ''' stays Nothing until Clear or AddItem runs.
    ''' </summary>
    Public ListItems() As tListItem 'Array off all items
    ''' <summary>
    ''' Holds the matched code, or the raw typed text when no code matches.
    ''' </summary>
    Public TextCode As String 'Matched Code
    Public TextName As String
    Public DefaultCode As String
    Public Col2 As String
    Public Col3 As String
    Public Col4 As String
    Public Col5 As String
    Private nMaxRow As Int32 'Number of rows
    Private keyPressHandled As Boolean 'Disable keyboard in readonly mode
    Private oldBackColor As System.Drawing.Color 'Old backcolor for transition
    Public Event mcbSelectedChange(ByVal sender As Object, ByVal e As EventArgs)
    Public Event mcbSelectedError(ByVal sender As Object, ByVal e As EventArgs)
    Public Event mcbSelectedValid(ByVal sender As Object, ByVal e As EventArgs)
    Private nListWidth As Int32, nDataColumnCount As Int32, bReadOnly As Boolean
    ''' <summary>
    ''' The minimum is the control width at the time of setting. A later resize does not re-clamp
    ''' the value.
    ''' </summary>
    Public Property ListWidth() As Int32
        Get
            Return nListWidth
        End Get
        Set(ByVal Value As Int32)
            nListWidth = Value
            If nListWidth < Me.Width Then
                'Do not allow it to be less then the control width
                nListWidth = Me.Width
            End If
            DropDownWidth = nListWidth
        End Set
    End Property
    Public Property DataColumnCount() As Int32
        Get
            Return nDataColumnCount
        End Get
        Set(ByVal Value As Int32)
            ' Clamped to 0..5: the number of columns after Code that AddItem reads and the list
            ' stores.
            nDataColumnCount = Value
            If nDataColumnCount < 0 Then
                nDataColumnCount = 0
            End If
            If nDataColumnCount > 5 Then
                nDataColumnCount = 5
            End If
        End Set
    End Property
    Public Property [ReadOnly]() As Boolean
        Get
            Return bReadOnly
        End Get
        Set(ByVal Value As Boolean)
            bReadOnly = Value
        End Set
    End Property
    Public Sub Clear()
        ' Clear the combo box
        ' Reset array counter
        nMaxRow = 0
        ' Keeps the unused slot 0 so the 1-based mapping holds after clearing.
        ReDim ListItems(0)
        Items.Clear()
        TextCode = ""
        TextName = ""
    End Sub
    Public Sub AddItem(ByVal sItem As String)
        ' Add an element to the combo box
        Dim itms() As String
        Try
            ' sItem must hold Code plus DataColumnCount more tab-separated fields, e.g. "A1" &
            ' vbTab & "Widget" & vbTab & "Red" for a count of 2. If there are fewer fields, the
            ' exception is swallowed, the code is not added to Items and its slot is dropped
            ' again. Columns past the count stay Nothing.
            nMaxRow += 1
            ReDim Preserve ListItems(nMaxRow)
            itms = Split(sItem, vbTab)
            ListItems(nMaxRow).Code = itms(0)
            If nDataColumnCount > 0 Then
                ListItems(nMaxRow).Name = itms(1)
            End If
            If nDataColumnCount > 1 Then
                ListItems(nMaxRow).Col2 = itms(2)
            End If
            If nDataColumnCount > 2 Then
                ListItems(nMaxRow).Col3 = itms(3)
            End If
            If nDataColumnCount > 3 Then
                ListItems(nMaxRow).Col4 = itms(4)
            End If
            If nDataColumnCount > 4 Then
                ListItems(nMaxRow).Col5 = itms(5)
            End If
            Items.Add(ListItems(nMaxRow).Code)
        Catch ex As Exception
            nMaxRow -= 1
            ReDim Preserve ListItems(nMaxRow)
        End Try
    End Sub
    'Overrides
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaint(e)
    End Sub
    Protected Overrides Sub OnKeyPress(ByVal e As System.Windows.Forms.KeyPressEventArgs)
        MyBase.OnKeyPress(e)
        If Not Me.ReadOnly Then
            Me.keyPressHandled = False
            Return
        End If
        ' Backspace, Ctrl+X and Ctrl+V produce control characters that would pass the IsControl
        ' test below, so OnKeyDown flags them and the following KeyPress is swallowed.
        If Me.keyPressHandled Then
            e.Handled = True
            Me.keyPressHandled = False
            Return
        End If
        If Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        End If
        Me.keyPressHandled = False
    End Sub
    Protected Overrides Sub OnKeyDown(ByVal e As System.Windows.Forms.KeyEventArgs)
        MyBase.OnKeyDown(e)
        If Me.ReadOnly Then
            ' Delete raises no KeyPress, so it has to be blocked here.
            If e.KeyCode = Keys.Delete Then
                e.Handled = True
                Return
            End If
            If e.KeyCode = Keys.Back Then
                Me.keyPressHandled = True
                Return
            End If
            If e.Control Then
                Select Case e.KeyCode
                    Case Keys.X, Keys.V
                        Me.keyPressHandled = True
                        Return
                End Select
            End If
            Me.keyPressHandled = False
        End If
    End Sub
    Private Sub MulutiCombo_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles Me.DrawItem
        ' This custom draw routine draws the combobox items in the drop-down
        Dim drawRect As RectangleF
        Dim myBrush As System.Drawing.Brush
        Dim myForeBrush As System.Drawing.Brush
        Dim myPen As Pen
        Dim cbo As ComboBox
        Dim xPos As Int32

        Try
            'Don't draw anything if the control is empty
            If e.Index = -1 Then
                Exit Sub
            End If

            cbo = DirectCast(sender, ComboBox)

            myPen = New Pen(cbo.ForeColor)
            'Check whether selected or not
            If (e.State And DrawItemState.Selected) Then
                'Get the brush color when selected
                myBrush = New SolidBrush(SystemColors.Highlight)
                myForeBrush = New SolidBrush(SystemColors.HighlightText)
            Else
                'Get the Brush object containing the color used to draw this item
                myBrush = New SolidBrush(cbo.BackColor)
                myForeBrush = New SolidBrush(cbo.ForeColor)
            End If

            'Create Boundry Rectangle (Must be RectangleF because .DrawString is not overloaded to support a rectangle pramiter)
            drawRect.X = CType(e.Bounds.X, Single)
            drawRect.Y = CType(e.Bounds.Y, Single)
            drawRect.Width = CType(e.Bounds.Width, Single)
            drawRect.Height = CType(e.Bounds.Height, Single)

            'Draw background to clear any selection rectangles.
            'Must be done before to avoid overwriting text
            e.DrawBackground()
            ' Each column is filled before its text is drawn, so text spilling from the column to
            ' its left is painted over.
            e.Graphics.FillRectangle(myBrush, drawRect)

            'Write text of specified item, using the font, brush, and rectangle created
            e.Graphics.DrawString(ListItems(e.Index + 1).Code, e.Font, myForeBrush, drawRect)

            ' Only Code, Name and Col2 are drawn. Col3 to Col5 are stored but never shown. Name
            ' starts at the control's width.
            If Me.nDataColumnCount > 0 Then
                e.Graphics.FillRectangle(myBrush, e.Bounds.X + cbo.Width, e.Bounds.Y, e.Bounds.Width - cbo.Width, e.Bounds.Height)
                e.Graphics.DrawLine(myPen, e.Bounds.X + cbo.Width, e.Bounds.Top, e.Bounds.X + cbo.Width, e.Bounds.Bottom)
                e.Graphics.DrawString(ListItems(e.Index + 1).Name, e.Font, myForeBrush, e.Bounds.X + cbo.Width, e.Bounds.Y)
            End If
            If Me.nDataColumnCount > 1 Then
                ' Col2 starts halfway across the part of the list past the control. For example,
                ' ListWidth 300 and Width 100 gives xPos 100, so Col2 starts at X + 200.
                xPos = CInt((Me.nListWidth - cbo.Width) / 2)
                e.Graphics.FillRectangle(myBrush, e.Bounds.X + cbo.Width + xPos, e.Bounds.Y, e.Bounds.Width - cbo.Width, e.Bounds.Height)
                e.Graphics.DrawLine(myPen, e.Bounds.X + cbo.Width + xPos, e.Bounds.Top, e.Bounds.X + cbo.Width + xPos, e.Bounds.Bottom)
                e.Graphics.DrawString(ListItems(e.Index + 1).Col2, e.Font, myForeBrush, e.Bounds.X + cbo.Width + xPos, e.Bounds.Y)
            End If
        Catch ex As Exception
        Finally
            If myBrush IsNot Nothing Then myBrush.Dispose()
            If myForeBrush IsNot Nothing Then myForeBrush.Dispose()
            If myPen IsNot Nothing Then myPen.Dispose()
        End Try
    End Sub
    Protected Overridable Sub MulutiCombo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SelectedIndexChanged
        ' In read-only mode the selection leaves the matched values unchanged. Valid is raised
        ' here before Change, which is the reverse of FindCode.
        If Not bReadOnly Then
            Try
                TextCode = ListItems(SelectedIndex + 1).Code
                TextName = ListItems(SelectedIndex + 1).Name
                Col2 = ListItems(SelectedIndex + 1).Col2
                Col3 = ListItems(SelectedIndex + 1).Col3
                Col4 = ListItems(SelectedIndex + 1).Col4
                Col5 = ListItems(SelectedIndex + 1).Col5
                RaiseEvent mcbSelectedValid(Me, New System.EventArgs)
                RaiseEvent mcbSelectedChange(Me, New System.EventArgs)
            Catch ex As Exception

            End Try
        End If
    End Sub
    Protected Overrides Sub OnValidating(ByVal e As System.ComponentModel.CancelEventArgs)
        MyBase.OnValidating(e)
        ' Check whether the combo box is being used in readonly mode
        If bReadOnly Then
            Exit Sub
        End If
        If ListItems Is Nothing Then
            Exit Sub
        End If
        Try
            ' If a list item has been selected the text in the control
            ' will be identical. Find the array position of the Selected
            ' item and retirve the associated Code, Name and part number
            If Text = SelectedItem Then
                ' If() turns columns left Nothing by AddItem into empty strings.
                TextCode = If(ListItems(SelectedIndex + 1).Code, "")
                TextName = If(ListItems(SelectedIndex + 1).Name, "")
                Col2 = If(ListItems(SelectedIndex + 1).Col2, "")
                Col3 = If(ListItems(SelectedIndex + 1).Col3, "")
                Col4 = If(ListItems(SelectedIndex + 1).Col4, "")
                Col5 = If(ListItems(SelectedIndex + 1).Col5, "")
                Exit Sub
            Else
                FindCode()
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub FindCode()
        If ListItems Is Nothing Then
            Exit Sub
        End If
        Try
            ' Assume user has entered an invalid item
            ' if they enter an item manually (ie typed) then
            ' find the code array position and retirn the
            ' code and part numbers if the item exists

            TextCode = Text
            TextName = ""
            Col2 = ""
            Col3 = ""
            Col4 = ""
            Col5 = ""
            Dim i As Integer = 0
            ' Starts at 1 to skip the unused slot 0. Only the first matching code is used.
            For i = 1 To ListItems.Count() - 1
                If ListItems(i).Code = Text Then
                    ' If this changes the selection, SelectedIndexChanged also runs, so listeners
                    ' can get the valid and change events twice.
                    SelectedIndex = i - 1
                    TextCode = ListItems(i).Code
                    TextName = ListItems(i).Name
                    Col2 = ListItems(i).Col2
                    Col3 = ListItems(i).Col3
                    Col4 = ListItems(i).Col4
                    Col5 = ListItems(i).Col5
                    RaiseEvent mcbSelectedChange(Me, New System.EventArgs)
                    RaiseEvent mcbSelectedValid(Me, New System.EventArgs)
                    Exit For
                End If
            Next
            ' With no match the loop leaves i at Count. For example, with 3 items Count is 4 and i
            ' ends at 4. An empty list (only slot 0) skips the loop and also reports an error.
            If i >= ListItems.Count() Then
                ' Invalid item
                RaiseEvent mcbSelectedChange(Me, New System.EventArgs)
                RaiseEvent mcbSelectedError(Me, New System.EventArgs)
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub MulutiCombo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.TextChanged
        ' Runs on every text change, so events fire on each keystroke.
        FindCode()
    End Sub

#End Region

End Class
