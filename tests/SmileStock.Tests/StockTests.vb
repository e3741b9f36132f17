''' <summary>
''' The stock and stock-take screens on items and locations 'T9..', as user T9USER: stock by item,
''' movement entry and edit, the stock-take month, and the stock-take path SMF2600 → SMF2710 →
''' SMF2700 → dbo.GetStock.
''' </summary>
Public Class StockTests
    Implements IDisposable

    ''' <summary>
    ''' INV_MONTH is read when each test starts and written back in Dispose, because some tests
    ''' change it.
    ''' </summary>
    Private ReadOnly invMonth As String = getPreferenceStr("INV_MONTH")

    Private Shared Sub AddIo(item As String, loc As String, div As Integer, qty As Decimal)
        ' Arguments are passed as item, location, qty, div to match the column order io_qty,
        ' io_div, not the method's parameter order.
        Sql("INSERT INTO t_io (item_cd, location, io_qty, io_div, is_monthly, io_date) VALUES (@p0, @p1, @p2, @p3, 0, GETDATE())", item, loc, qty, div)
    End Sub

    Public Sub New()
        LoginInfo.gsUserName = "T9USER"
        Sql("INSERT INTO m_item (item_cd, item_name, item_spec) VALUES ('T9A', 'T9品目A', 'T9仕様'), ('T9B', 'T9品目B', NULL)")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Sql("DELETE FROM t_io WHERE item_cd LIKE 'T9%'")
        Sql("DELETE FROM t_inv_entry WHERE location LIKE 'T9%'")
        Sql("DELETE FROM t_inv_target WHERE location LIKE 'T9%'")
        Sql("DELETE FROM m_item WHERE item_cd LIKE 'T9%'")
        Sql("DELETE FROM l_log WHERE user_name = 'T9USER'")
        ' Restores the month read at construction.
        setPreferenceStr("INV_MONTH", invMonth)
    End Sub

    <Fact>
    Public Sub StockByItem_SumsLocationsAndOpensTheItemsViews()
        ' io_div 1 adds and io_div 2 removes: 5 + 3 - 1 = 7, as the grid shows.
        AddIo("T9A", "T9L1", 1, 5) : AddIo("T9A", "T9L2", 1, 3) : AddIo("T9A", "T9L2", 2, 1)
        Dim seen As New List(Of String)
        ' The timer closes each SMF1600 or SMF2200 that opens, recording its name and item code,
        ' so the test can go on after each click.
        Using ans As New DialogAnswerer, f As New SMF1500, t As New Timer With {.Interval = 50}
            f.Show()
            f.txtItemCD.Text = "T9"
            f.btnFillter.PerformClick()
            ' T9B has no movements and is not listed.
            Assert.Equal(1, f.dgvMain.RowCount)
            Assert.Equal("T9A T9品目A 7", String.Join(" ", {"item_cd", "item_name", "now_qty"}.Select(Function(c) f.dgvMain.Rows(0).Cells(c).FormattedValue)))
            AddHandler t.Tick, Sub()
                                   For Each o In Application.OpenForms.Cast(Of Form).Where(Function(x) TypeOf x Is SMF1600 OrElse TypeOf x Is SMF2200).ToList
                                       seen.Add(o.Name & " " & o.Controls("txtItemCD").Text)
                                       o.Close()
                                   Next
                               End Sub
            t.Start()
            f.btnLocation.PerformClick()
            f.btnMonthly.PerformClick()
        End Using
        ' One view per button, in click order, each opened for the selected item.
        Assert.Equal({"SMF1600 T9A", "SMF2200 T9A"}, seen)
    End Sub

    <Fact>
    Public Sub Movement_NewThenEdit_ClosedRowLocked()
        Using ans As New DialogAnswerer, f As New SMF2110(0)
            f.Show()
            f.cmbIoDiv.SelectedValue = 3
            f.txtItemCD.Text = "T9A" : f.txtLocation.Text = "T9L1" : f.txtIoQty.Text = "4" : f.txtSlipNo.Text = "T9S"
            f.btnSave.PerformClick()
            Assert.Equal(DialogResult.OK, f.DialogResult)
        End Using
        Dim id = CLng(Sql("SELECT row_id FROM t_io WHERE item_cd = 'T9A' AND io_div = 3 AND io_qty = 4 AND io_order_no = 'T9S' AND io_user = 'T9USER'"))

        Using ans As New DialogAnswerer, f As New SMF2110(id)
            f.Show()
            f.cmbIoDiv.SelectedValue = 1 : f.txtIoQty.Text = "6"
            f.btnSave.PerformClick()
            Assert.Equal(DialogResult.OK, f.DialogResult)
        End Using
        ' The edit changed the division and quantity in place and stamped update_user.
        Assert.Equal(1, CInt(Sql("SELECT COUNT(*) FROM t_io WHERE row_id = @p0 AND io_div = 1 AND io_qty = 6 AND update_user = 'T9USER'", id)))

        ' Marks the row as closed by the monthly run.
        Sql("UPDATE t_io SET is_monthly = 1 WHERE row_id = @p0", id)
        Using f As New SMF2110(id)
            f.Show()
            Assert.Equal("6", f.txtIoQty.Text)
            ' A closed row still loads its values but cannot be saved.
            Assert.False(f.btnSave.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub StockTakeMonth_SetsInvMonth()
        Using ans As New DialogAnswerer, f As New SMF2500
            f.Show()
            f.txtMonth.Text = "2099/12"
            f.btnSave.PerformClick()
            ' The slash form is refused with a message naming the yyyy.MM format. The dotted form
            ' is then stored.
            Assert.Contains("yyyy.MM", ans.AllText)
            f.txtMonth.Text = "2099.12"
            f.btnSave.PerformClick()
        End Using
        Assert.Equal("2099.12", getPreferenceStr("INV_MONTH"))
    End Sub

    <Fact>
    Public Sub StockTake_TargetsCountConfirm_StockIsTheCount()
        setPreferenceStr("INV_MONTH", "2099.11")
        ' T9A holds 10 at T9L3. T9B goes in 2 and out 2, so it holds 0.
        AddIo("T9A", "T9L3", 1, 10) : AddIo("T9B", "T9L3", 1, 2) : AddIo("T9B", "T9L3", 2, 2)
        Using ans As New DialogAnswerer, f As New SMF2600
            f.Show()
            f.txtLocation.Text = "T9L3"
            f.btnFillter.PerformClick()
            f.btnAllSel.PerformClick()
            f.btnSave.PerformClick()
            Assert.Equal("対象設定済", f.dgvMain.Rows(0).Cells("status").Value)
        End Using
        ' one line, for the item in stock; T9B (0 in stock) gets none
        Dim id = CLng(Sql("SELECT row_id FROM t_inv_entry WHERE inv_month = '2099.11' AND location = 'T9L3' AND estimate_qty = 10 AND actual_qty = 0"))
        Assert.Equal(1, CInt(Sql("SELECT COUNT(*) FROM t_inv_entry WHERE location = 'T9L3'")))

        ' Saving twice on one line: 5, then 7.
        For Each qty In {"5", "7"}
            Using ans As New DialogAnswerer, f As New SMF2710(id, "2099.11")
                f.Show()
                f.txtActualQty.Text = qty
                f.btnSave.PerformClick()
            End Using
        Next
        ' The second save moved the earlier 5 into prev_qty and stamped entry_user.
        Assert.Equal(5, CInt(Sql("SELECT prev_qty FROM t_inv_entry WHERE row_id = @p0 AND actual_qty = 7 AND entry_user = 'T9USER'", id)))
        ' Id 0 adds a new line, here for T9B, which got none when targets were set.
        Using ans As New DialogAnswerer, f As New SMF2710(0, "2099.11")
            f.Show()
            f.txtLocation.Text = "T9L3" : f.txtItemCD.Text = "T9B" : f.txtActualQty.Text = "2"
            f.btnSave.PerformClick()
            Assert.Equal(DialogResult.OK, f.DialogResult)
        End Using

        Using ans As New DialogAnswerer, f As New SMF2700
            f.Show()
            f.txtLocation.Text = "T9L3"
            f.btnFillter.PerformClick()
            f.btnAllSel.PerformClick()
            f.btnDecide.PerformClick()
            Assert.Contains("棚卸更新を実行しました", ans.AllText)
        End Using
        ' The stock now equals the count: T9A from 10 to 7, T9B from 0 to 2.
        Assert.Equal(7, CInt(Sql("SELECT now_qty FROM dbo.GetStock('T9A', 'T9L3')")))
        Assert.Equal(2, CInt(Sql("SELECT now_qty FROM dbo.GetStock('T9B', 'T9L3')")))
    End Sub

    <Fact>
    Public Sub StockTake_OnlyLineTickedInGrid_ShowsTickedAndIsConfirmed()
        setPreferenceStr("INV_MONTH", "2099.10")
        Sql("INSERT INTO t_inv_target (inv_month, location) VALUES ('2099.10', 'T9L4')")
        ' Seeded directly with no estimate_qty, so only the ticked grid line drives the confirm.
        Sql("INSERT INTO t_inv_entry (inv_month, location, item_cd, actual_qty, entry_date) VALUES ('2099.10', 'T9L4', 'T9A', 3, GETDATE())")
        Using ans As New DialogAnswerer, f As New SMF2700
            f.Show()
            f.txtLocation.Text = "T9L4"
            f.btnFillter.PerformClick()
            ClickCell(f.dgvMain, 0, 0)
            ' answered No: the prompt counts the line just ticked, which then holds a Boolean (shown ticked)
            ans.Answers.Enqueue(DialogResult.No)
            f.btnDecide.PerformClick()
            Assert.Contains("1行の棚卸を確定します", ans.AllText)
            Assert.Equal(True, f.dgvMain.Rows(0).Cells("SEL").Value)
            ' The second click confirms. The io_div 9 row checked below proves it did.
            f.btnDecide.PerformClick()
        End Using
        ' The counted 3 is posted as an io_div 9 movement.
        Assert.Equal(3, CInt(Sql("SELECT io_qty FROM t_io WHERE item_cd = 'T9A' AND location = 'T9L4' AND io_div = 9")))
    End Sub

End Class
