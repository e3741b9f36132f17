Imports System.ComponentModel
Imports System.Reflection

''' <summary>
''' The rules that 002's controls rest on, through the controls as a form holds them.
''' </summary>
Public Class ControlTests
    Implements IDisposable

    ''' <summary>
    ''' One form holds the controls, so each control has a parent and a window handle as on a real
    ''' form. Dispose frees the form after the test.
    ''' </summary>
    Private ReadOnly frm As New Form

    ''' <summary>
    ''' Reflection calls a non-public instance method by name, so a test can drive OnValidating or
    ''' OnKeyPress without real input. An unknown name fails at Invoke.
    ''' </summary>
    Private Shared Sub CallProtected(target As Object, name As String, ParamArray args() As Object)
        target.GetType.GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, args)
    End Sub

    <Fact>
    Public Sub DatePickerEx_TextValueEmptyAndRange()
        Dim dp As New DatePickerEx With {.MaxDate = "2030/12/31"}
        frm.Controls.Add(dp)
        frm.Show()
        Dim changes As Integer = 0
        AddHandler dp.ValueChanged, Sub(s, e) changes += 1

        ' A new picker starts empty: IsNull is true and its text is blank.
        Assert.True(dp.IsNull)
        Assert.Equal("", dp.Text)
        dp.Value = New Date(2024, 3, 5)
        Assert.Equal("2024/03/05", dp.Text)
        Assert.False(dp.IsNull)
        ' Setting Value once raises ValueChanged exactly once and shows the date as yyyy/MM/dd.
        Assert.Equal(1, changes)

        ' A valid date past MaxDate is refused with a message.
        Using ans As New DialogAnswerer
            ' DialogAnswerer collects the shown message text. OnValidating is called directly, so
            ' the check runs without moving focus.
            dp.Text = "2031/01/01"
            Dim ev As New CancelEventArgs
            CallProtected(dp, "OnValidating", ev)
            Assert.True(ev.Cancel)
            ' The message is expected to contain this fixed range text.
            Assert.Contains("1900/01/01～2078/12/31", ans.AllText)
        End Using
    End Sub

    <Fact>
    Public Sub MulutiCombo_LooksUpCodeAndRaisesEvents()
        Dim mcb As New MulutiCombo With {.DataColumnCount = 1}
        frm.Controls.Add(mcb)
        frm.Show()
        ' Each item is a code, then a tab, then a name.
        mcb.AddItem("01" & vbTab & "本社")
        ' A row short of its name is left out and does not shift the rows after it.
        mcb.AddItem("03")
        mcb.AddItem("02" & vbTab & "倉庫")
        Dim valid As Integer = 0, errs As Integer = 0
        AddHandler mcb.mcbSelectedValid, Sub(s, e) valid += 1
        AddHandler mcb.mcbSelectedError, Sub(s, e) errs += 1

        ' Setting Text looks the code up. A known code fills TextName and raises mcbSelectedValid,
        ' while an unknown one keeps its code, clears the name and raises mcbSelectedError.
        mcb.Text = "02"
        Assert.Equal("02", mcb.TextCode)
        Assert.Equal("倉庫", mcb.TextName)
        Assert.True(valid > 0)
        Assert.Equal(0, errs)

        mcb.Text = "99"
        Assert.Equal("99", mcb.TextCode)
        Assert.Equal("", mcb.TextName)
        Assert.True(errs > 0)
    End Sub

    <Fact>
    Public Sub MulutiCombo_ReadOnlyPassesKeysOnAndLetsFocusGo()
        Dim mcb As New MulutiCombo With {.ReadOnly = True}
        frm.Controls.Add(mcb)
        frm.Show()
        Dim keys As Integer = 0
        AddHandler mcb.KeyDown, Sub(s, e) keys += 1
        AddHandler mcb.KeyPress, Sub(s, e) keys += 1

        ' Even when read only, key events still reach the handlers, 2 in total. The press is
        ' marked Handled so the text is not changed.
        CallProtected(mcb, "OnKeyDown", New KeyEventArgs(Windows.Forms.Keys.A))
        Dim kp As New KeyPressEventArgs("a"c)
        CallProtected(mcb, "OnKeyPress", kp)
        Assert.Equal(2, keys)
        Assert.True(kp.Handled)

        Dim ev As New CancelEventArgs
        CallProtected(mcb, "OnValidating", ev)
        ' Validation does not cancel on a read-only combo, so focus can leave it.
        Assert.False(ev.Cancel)
    End Sub

    <Fact>
    Public Sub NumericTextBox_ValueAndFormat()
        Dim txt As New NumericTextBox With {.Format = "#,##0"}
        frm.Controls.Add(txt)
        frm.Show()
        ' Losing focus applies Format: 12345 shows as 12,345 while Value stays 12345. Text that is
        ' not a number becomes "0".
        txt.Text = "12345"
        CallProtected(txt, "OnLostFocus", EventArgs.Empty)
        Assert.Equal("12,345", txt.Text)
        Assert.Equal(12345.0, txt.Value)

        txt.Text = "abc"
        CallProtected(txt, "OnLostFocus", EventArgs.Empty)
        Assert.Equal("0", txt.Text)

        Dim pressed As Integer = 0
        AddHandler txt.KeyPress, Sub(s, e) pressed += 1
        ' A letter is swallowed (Handled), yet KeyPress is still raised once.
        Dim kp As New KeyPressEventArgs("x"c)
        CallProtected(txt, "OnKeyPress", kp)
        Assert.True(kp.Handled)
        Assert.Equal(1, pressed)
    End Sub

    <Fact>
    Public Sub DataGridViewEx_EnterMovesToNextCell()
        Dim dgv As New DataGridViewEx
        frm.Controls.Add(dgv)
        dgv.ColumnCount = 3
        dgv.Rows.Add(2)
        frm.Show()
        dgv.CurrentCell = dgv(0, 0)
        ' Enter moves right along the row, from column 0 to column 1, instead of down to the next
        ' row.
        CallProtected(dgv, "ProcessDataGridViewKey", New KeyEventArgs(Keys.Enter))
        Assert.Equal(0, dgv.CurrentCell.RowIndex)
        Assert.Equal(1, dgv.CurrentCell.ColumnIndex)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The form is disposed after each test, and the controls it holds go with it.
        frm.Dispose()
    End Sub
End Class
