Imports System.IO
Imports System.Threading
Imports ClosedXML.Excel

''' <summary>
''' Smile's screens as the program shows them after a login (user T7USER, place T7), on rows coded
''' 'T7..', and the rules they rest on: AllocPickList, UndoPickList and CalcPack.
''' </summary>
Public Class SmileTests
    Implements IDisposable

    ''' <summary>
    ''' Temporary folder for the CSV and Excel files the screens export, deleted with its contents
    ''' in Dispose.
    ''' </summary>
    Private ReadOnly tmp As String = Path.Combine(Path.GetTempPath(), "SmileTests-" & Guid.NewGuid.ToString("N"))
    ''' <summary>
    ''' Field initializers run before the constructor body, so these four preferences are captured
    ''' untouched; Dispose writes them back, and the SMF2800 test compares ARR_LOCA with its
    ''' original.
    ''' </summary>
    Private ReadOnly prefs As Dictionary(Of String, String) =
        {"INV_MONTH", "ARR_LOCA", "SHIP_LOCA", "RESULT_EXPORT_FOLDER"}.ToDictionary(Function(k) k, Function(k) getPreferenceStr(k))
    ''' <summary>
    ''' Globals and LoginInfo are kept by position before New overwrites them; Dispose restores them
    ''' by the same indexes, so the order here and there must match.
    ''' </summary>
    Private ReadOnly saved As Object() = {gsMyTermID, gsMyPlaceCd, gsArrivalLoca, gsShippingLoca, gbPickIncludeArrival, LoginInfo}

    ''' <summary>
    ''' Turns cell values into culture-independent text: decimals with up to three places and no
    ''' trailing zeros (10.000 gives "10"), dates as yyyy/MM/dd, anything else through
    ''' Convert.ToString. That gives "" for DBNull and Nothing, which is why expected strings carry
    ''' empty fields such as "T7L2  ".
    ''' </summary>
    Private Shared Function N(o As Object) As String
        If TypeOf o Is Decimal Then Return CDec(o).ToString("0.###")
        If TypeOf o Is Date Then Return CDate(o).ToString("yyyy/MM/dd")
        Return Convert.ToString(o)
    End Function

    ''' <summary>The rows of a query, values joined by " " and rows by "|".</summary>
    Private Shared Function Joined(text As String, ParamArray values() As Object) As String
        Return String.Join("|", Rows(text, values).Rows.Cast(Of DataRow).Select(Function(r) String.Join(" ", r.ItemArray.Select(AddressOf N))))
    End Function

    Private Shared Function GridText(g As DataGridView, ParamArray cols() As String) As String
        ' The grid's new-row placeholder is skipped, and cells are read by column name, so column
        ' order on screen does not matter.
        Return String.Join("|", g.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) String.Join(" ", cols.Select(Function(c) N(r.Cells(c).Value)))))
    End Function

    Private Shared Sub AddIo(item As String, loc As String, div As Integer, qty As Decimal, Optional slip As String = "")
        Sql("INSERT INTO t_io (item_cd, location, io_qty, io_div, io_order_no, is_monthly, io_date, io_user) VALUES (@p0, @p1, @p2, @p3, @p4, 0, GETDATE(), 'T7USER')", item, loc, qty, div, slip)
    End Sub

    ''' <summary>The lines of t_shipment or t_supply ticked, as the status lists hand them to SMF1910.</summary>
    Private Shared Function Lines(table As String) As DataRow()
        ' A constant sel = 1 column marks every T7 line as ticked, in row_id order, as the lists
        ' pass them to SMF1910.
        Return Rows("SELECT 1 AS sel, * FROM " & table & " WHERE item_cd LIKE 'T7%' ORDER BY row_id").Rows.Cast(Of DataRow).ToArray
    End Function

    ''' <summary>
    ''' The file name is built from the form's Name, and DialogAnswerer types it into the save
    ''' dialog during the click. The file is read back as Shift_JIS, and each test expects one line
    ''' more than the rows left in its grid.
    ''' </summary>
    Private Function Csv(ans As DialogAnswerer, btn As Button) As String()
        ans.SaveFileName = Path.Combine(tmp, btn.FindForm.Name & ".csv")
        btn.PerformClick()
        Return File.ReadAllLines(ans.SaveFileName, Text.Encoding.GetEncoding("shift_jis"))
    End Function

    Public Sub New()
        ' gsMyTermID is set before LoginInfo because LoginInfo copies it.
        gsMyTermID = "T7T" : gsMyPlaceCd = "T7" : gsArrivalLoca = "T7ARR" : gsShippingLoca = "T7SHIP" : gbPickIncludeArrival = False
        LoginInfo = New typeLoginInfo With {.gsUserID = "T7USER", .gsUserName = "T7USER", .gnUserLevel = 2, .gsTermID = gsMyTermID}
        Directory.CreateDirectory(tmp)
        ' Place T7 and items T7A (box of 12) and T7B (no spec, box_qty 0) exist for every test;
        ' Dispose removes them again.
        Sql("INSERT INTO m_place (place_cd, place_name) VALUES ('T7', 'T7拠点')")
        Sql("INSERT INTO m_item (item_cd, item_name, item_spec, box_qty) VALUES ('T7A', 'T7品目A', 'T7仕様', 12), ('T7B', 'T7品目B', NULL, 0)")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Rows are removed by the T7 item-code prefix. Inventory targets are removed by location,
        ' serve and place rows by place T7, and users and log lines by their T7 names.
        For Each t In {"t_io", "t_io_monthly", "t_picking", "t_allocate", "t_shipment", "t_arrival", "t_supply", "t_inv_entry", "m_rack_addr", "m_item"}
            Sql("DELETE FROM " & t & " WHERE item_cd LIKE 'T7%'")
        Next
        Sql("DELETE FROM t_inv_target WHERE location LIKE 'T7%'; DELETE FROM m_serve WHERE place_cd = 'T7'; DELETE FROM m_place WHERE place_cd = 'T7'")
        Sql("DELETE FROM m_user WHERE user_id LIKE 'T7%'; DELETE FROM l_log WHERE user_name = 'T7USER'")
        For Each p In prefs : setPreferenceStr(p.Key, p.Value) : Next
        gsMyTermID = saved(0) : gsMyPlaceCd = saved(1) : gsArrivalLoca = saved(2) : gsShippingLoca = saved(3) : gbPickIncludeArrival = saved(4) : LoginInfo = saved(5)
        Directory.Delete(tmp, True)
    End Sub

    <Fact>
    Public Sub SMF1600_ListsStockByLocationWithFiltersAndExportsCsv()
        ' T7L1 gets 10 in. At T7L2, div 3 adds 5 and div 4 takes away 2, so now_qty there is 5 - 2
        ' = 3.
        AddIo("T7A", "T7L1", 1, 10) : AddIo("T7A", "T7L2", 3, 5) : AddIo("T7A", "T7L2", 4, 2)
        Using ans As New DialogAnswerer, f As New SMF1600("T7A")
            f.Show()
            Assert.Equal("T7L1 T7A 10|T7L2 T7A 3", GridText(f.dgvMain, "location", "item_cd", "now_qty"))
            ' Filters by location and by part of the item name ("品目A" within "T7品目A"), leaving
            ' T7L2 with begin 0, in 5, out 2, now 3.
            f.cmbLocation.Text = "T7L2" : f.txtItemName.Text = "品目A"
            f.btnFillter.PerformClick()
            Assert.Equal("T7L2 0 5 2 3", GridText(f.dgvMain, "location", "bgn_qty", "in_qty", "out_qty", "now_qty"))
            Assert.Equal(2, Csv(ans, f.btnMakeCsv).Length)
        End Using
    End Sub

    ''' <summary>Exports with SMF1700 into the temporary folder; returns the names of the T7 files.</summary>
    Private Function Export(again As Boolean) As String()
        ' Yes/No questions default to No with one Yes queued, so only the first question is
        ' accepted. The export runs while btnCancel is visible, so messages are pumped for up to
        ' 60 seconds until it hides.
        Using ans As New DialogAnswerer(DialogResult.No), f As New SMF1700
            ans.Answers.Enqueue(DialogResult.Yes)
            f.Show()
            f.txtOutputFolder.Text = tmp
            ' Re-output mode with a date range of today only.
            If again Then f.optReOutput.Checked = True : f.dpeBgn.Value = Date.Today : f.dpeEnd.Value = Date.Today
            f.btnExport.PerformClick()
            Dim limit = Now.AddSeconds(60)
            Do While f.btnCancel.Visible AndAlso Now < limit : Application.DoEvents() : Thread.Sleep(20) : Loop
        End Using
        ' Returns only this test's workbooks, matched by place code T7 in the name and sorted, so
        ' arrival files come before shipment files.
        Return Directory.GetFiles(tmp, "*_T7_*.xlsx").Select(Function(p) Path.GetFileName(p)).OrderBy(Function(p) p).ToArray
    End Function

    Private Function Cells(file As String, ParamArray addr() As String) As String
        Using wb As New XLWorkbook(Path.Combine(tmp, file))
            Return String.Join(" ", addr.Select(Function(a) wb.Worksheet(1).Cell(a).GetString()))
        End Using
    End Function

    <Fact>
    Public Sub SMF1700_ExportsUnexportedResultsPerPlaceAndOrderAndMarksOnlyThoseWritten()
        ' Three lines arrived today: T7B with order_div 2, and T7A and T7Z with order_div 1. T7Z
        ' has no m_item row.
        Sql("INSERT INTO t_arrival (place_cd, order_div, item_cd, order_qty, result_qty, plan_date, arr_date) VALUES ('T7', 2, 'T7B', 3, 3, @p0, @p0), ('T7', 1, 'T7A', 5, 5, @p0, @p0), ('T7', 1, 'T7Z', 1, 1, @p0, @p0)", Date.Today)
        ' A T7A line ordered but not yet arrived (no result_qty or arr_date).
        Sql("INSERT INTO t_arrival (place_cd, order_div, item_cd, order_qty, plan_date) VALUES ('T7', 1, 'T7A', 9, @p0)", Date.Today)
        Sql("INSERT INTO t_shipment (place_cd, order_div, item_cd, order_qty, result_qty, plan_date, ship_date) VALUES ('T7', 1, 'T7A', 4, 4, @p0, @p0)", Date.Today)
        Dim files = Export(False)
        ' One workbook per kind, place and order_div; the part after the last underscore is cut
        ' off before comparing.
        Assert.Equal({"ArrResult_T7_1", "ArrResult_T7_2", "ShipResult_T7_1"}, files.Select(Function(p) p.Substring(0, p.LastIndexOf("_"))))
        ' In the order_div 1 arrival sheet, D3 holds the place, D5 the order division, and C8 the
        ' unexported mode. Row 11 holds T7A with its name, and row 12 is empty, so T7Z was not
        ' written.
        Assert.Equal("T7:T7拠点 1:国内仕入先 未出力分 T7A T7品目A ", Cells(files(0), "D3", "D5", "C8", "H11", "I11", "H12"))
        ' The line not yet arrived and the one whose item is not in m_item were not written, so stay unmarked.
        Assert.Equal("T7A 1|T7A 0|T7B 1|T7Z 0", Joined("SELECT item_cd, COUNT(result_output_date) FROM t_arrival WHERE place_cd = 'T7' GROUP BY item_cd, arr_date ORDER BY item_cd, 2 DESC"))
        ' Exactly the one shipped line is marked, with the logged-in user as result_output_user.
        Assert.Equal(1, CInt(Sql("SELECT COUNT(*) FROM t_shipment WHERE place_cd = 'T7' AND result_output_user = 'T7USER'")))
    End Sub

    <Fact>
    Public Sub SMF1700_ReExportsByDueDateWithoutMarking()
        ' T7A arrived today and was already output on 2020/01/01.
        Sql("INSERT INTO t_arrival (place_cd, order_div, item_cd, order_qty, result_qty, plan_date, arr_date, result_output_date) VALUES ('T7', 1, 'T7A', 5, 5, @p0, @p0, @p1)", Date.Today, New Date(2020, 1, 1))
        ' An unmarked T7B arrival dated three days back, outside today's range.
        Sql("INSERT INTO t_arrival (place_cd, order_div, item_cd, order_qty, result_qty, plan_date, arr_date) VALUES ('T7', 1, 'T7B', 2, 2, @p0, @p0)", Date.Today.AddDays(-3))
        ' An unmarked shipment dated today.
        Sql("INSERT INTO t_shipment (place_cd, order_div, item_cd, order_qty, result_qty, plan_date, ship_date) VALUES ('T7', 1, 'T7A', 4, 4, @p0, @p0)", Date.Today)
        Dim files = Export(True)
        ' Two workbooks: today's arrival and today's shipment; the T7B line from three days back
        ' is left out.
        Assert.Equal(2, files.Length)
        ' Cell C8 names the re-output mode.
        Assert.StartsWith("再出力", Cells(files(0), "C8"))
        ' Only T7A is listed; row 12 is empty.
        Assert.Equal("T7A ", Cells(files(0), "H11", "H12"))
        ' Re-output marks nothing: only the 2020/01/01 mark remains, and the T7B and shipment
        ' lines stay unmarked.
        Assert.Equal("T7A 2020/01/01", Joined("SELECT item_cd, result_output_date FROM t_arrival WHERE place_cd = 'T7' AND result_output_date IS NOT NULL UNION ALL SELECT item_cd, result_output_date FROM t_shipment WHERE place_cd = 'T7' AND result_output_date IS NOT NULL"))
    End Sub

    <Fact>
    Public Sub SMF1910_AddsSupplyLinesToAnExistingPickNoAndRefusesShortOnes()
        ' Stock of 5 T7B at T7L1 for the supply lines below, which ask for 2, 3 and 9.
        AddIo("T7B", "T7L1", 1, 5)
        Sql("INSERT INTO t_supply (item_cd, rack_addr, order_qty, remain_qty) VALUES ('T7B', 'T7R1', 2, 2), ('T7B', 'T7R2', 3, 3), ('T7B', 'T7R3', 9, 9)")
        Dim ln = Lines("t_supply")
        Using ans As New DialogAnswerer(DialogResult.No), f As New SMF1910({ln(0)}, SUPPLYMENT, True)
            f.Show() : f.btnExec.PerformClick()
        End Using
        ' The new pick number is read back from the supply line it was given to.
        Dim pick = CStr(Sql("SELECT pick_no FROM t_supply WHERE rack_addr = 'T7R1'"))
        For Each sel In {({ln(1), ln(2)}), ({ln(1)})}
            Using ans As New DialogAnswerer(DialogResult.No), f As New SMF1910(sel, SUPPLYMENT, True)
                f.Show()
                f.opt02.Checked = True : f.cmbPickNo.Text = pick
                f.btnExec.PerformClick()
                Assert.Equal(If(sel.Length = 1, DialogResult.OK, DialogResult.Cancel), f.DialogResult)
            End Using
        Next
        ' The refusal unticked the short line in the DataRow handed to the form.
        Assert.Equal(0, ln(2)("sel"))
        ' Both accepted lines share the pick number; T7R3 never reached t_picking.
        Assert.Equal($"{pick} T7R1 2|{pick} T7R2 3", Joined("SELECT pick_no, rack_addr, order_qty FROM t_picking WHERE item_cd = 'T7B' ORDER BY rack_addr"))
    End Sub

    <Fact>
    Public Sub SMF2100_ListsMovementsByFiltersAndTypeInTheirColoursAndExportsCsv()
        ' T7S1 arrives 5 (div 1), T7S2 adjusts by -1 (div 9), and T7S3 ships 2 of T7B at T7L2 (div
        ' 2).
        AddIo("T7A", "T7L1", 1, 5, "T7S1") : AddIo("T7A", "T7L1", 9, -1, "T7S2") : AddIo("T7B", "T7L2", 2, 2, "T7S3")
        Using ans As New DialogAnswerer, f As New SMF2100
            f.Show()
            f.txtItemCD.Text = "T7" : f.btnFillter.PerformClick()
            Assert.Equal("T7B 0 2 0|T7A 0 0 -1|T7A 5 0 0", GridText(f.dgvMain, "item_cd", "arr_qty", "ship_qty", "adj_qty"))
            ' Each row is coloured like the checkbox of its movement type.
            Assert.Equal({f.chkShipment.BackColor, f.chkAdjust.BackColor, f.chkArrival.BackColor}, f.dgvMain.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.DefaultCellStyle.BackColor))
            ' Once types are ticked, only those show. Together with location T7L1 and slip prefix
            ' T7S, this leaves T7S1: T7S2 is an unticked adjustment and T7S3 is at T7L2.
            f.chkArrival.Checked = True : f.chkShipment.Checked = True : f.txtLocation.Text = "T7L1" : f.txtSlipNo.Text = "T7S"
            f.btnFillter.PerformClick()
            Assert.Equal("T7S1", GridText(f.dgvMain, "slip_no"))
            Assert.Equal(2, Csv(ans, f.btnMakeCsv).Length)
        End Using
    End Sub

    <Fact>
    Public Sub SMF2200_ListsClosedMonthsPerItemOrLocationWithFiltersAndExportsCsv()
        ' Two T7A locations in 202401 and one in 202402.
        Sql("INSERT INTO t_io_monthly (monthly, item_cd, location, bgn_qty, in_qty, out_qty, end_qty) VALUES (202401, 'T7A', 'T7L1', 1, 5, 2, 4), (202401, 'T7A', 'T7L2', 0, 6, 0, 6), (202402, 'T7A', 'T7L1', 4, 0, 0, 4)")
        Using ans As New DialogAnswerer, f As New SMF2200("T7A")
            f.Show()
            ' Per-item view sums locations: 202401 begins 1 + 0, takes in 5 + 6 = 11, puts out 2
            ' and ends 4 + 6 = 10; the location column stays empty.
            Assert.Equal("202401  1 11 2 10|202402  4 0 0 4", GridText(f.dgvMain, "monthly", "location", "bgn_qty", "in_qty", "out_qty", "end_qty"))
            ' Per-location view for 202401 only, narrowed by part of the item name.
            f.chkIsLoca.Checked = True : f.txtItemName.Text = "品目A" : f.cmbMonth.Text = "202401"
            f.btnFillter.PerformClick()
            Assert.Equal("T7L1 4|T7L2 6", GridText(f.dgvMain, "location", "end_qty"))
            Assert.Equal(3, Csv(ans, f.btnMakeCsv).Length)
        End Using
    End Sub

    <Fact>
    Public Sub SMF2200_ItemNameFilterIgnoresLetterCaseAndTakesATypedPercentLiterally()
        ' "Beta 5%" and "Beta 50" differ only where a wildcard % would match either.
        Sql("INSERT INTO m_item (item_cd, item_name) VALUES ('T7C', 'T7 Beta 5% gear'), ('T7D', 'T7 Beta 50 gear')")
        Sql("INSERT INTO t_io_monthly (monthly, item_cd, location, bgn_qty, in_qty, out_qty, end_qty) VALUES (202401, 'T7C', 'T7L1', 0, 1, 0, 1), (202401, 'T7D', 'T7L1', 0, 2, 0, 2)")
        Using ans As New DialogAnswerer, f As New SMF2200("T7")
            f.Show()
            f.txtItemName.Text = "beta 5%"
            f.btnFillter.PerformClick()
            ' Lower-case "beta" still matches "Beta", and % matches only a literal percent sign,
            ' so T7D is left out.
            Assert.Equal("T7C", GridText(f.dgvMain, "item_cd"))
        End Using
    End Sub

    <Fact>
    Public Sub SMF2700_ListsFiltersTicksByLocationAndPostsActualLessEstimateAsAdjustment()
        ' The inventory screen works on INV_MONTH; Dispose restores it.
        setPreferenceStr("INV_MONTH", "T7.01")
        Sql("INSERT INTO t_inv_target (inv_month, location) VALUES ('T7.01', 'T7L1'), ('T7.01', 'T7L2')")
        ' The differences (actual - estimate) are T7L1/T7A 8 - 10 = -2, T7L1/T7B 0, and T7L2/T7A 4
        ' - 3 = +1.
        Sql("INSERT INTO t_inv_entry (inv_month, location, item_cd, estimate_qty, actual_qty, entry_date) VALUES ('T7.01', 'T7L1', 'T7A', 10, 8, GETDATE()), ('T7.01', 'T7L1', 'T7B', 5, 5, GETDATE()), ('T7.01', 'T7L2', 'T7A', 3, 4, GETDATE())")
        Using ans As New DialogAnswerer, f As New SMF2700
            f.Show()
            Assert.Equal(3, f.dgvMain.RowCount)
            ' Unmatched-only plus item T7A leaves the two nonzero T7A rows.
            f.chkUnMatch.Checked = True : f.txtItemCD.Text = "T7A"
            f.btnFillter.PerformClick()
            Assert.Equal("T7L1 -2|T7L2 1", GridText(f.dgvMain, "location", "diff_qty"))
            f.chkUnMatch.Checked = False : f.txtItemCD.Text = ""
            f.btnFillter.PerformClick()
            ' Ticking the first row ticks every row at its location (both T7L1 rows) and nothing
            ' at T7L2.
            f.dgvMain.Rows(0).Cells("SEL").Value = 1
            Assert.Equal("True True False", String.Join(" ", f.dgvMain.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("SEL").Value)))
            f.btnDecide.PerformClick()
        End Using
        ' Only the -2 difference becomes a movement: an adjustment (div 9) carrying the month as
        ' order number. The zero difference posts nothing.
        Assert.Equal("T7A T7L1 -2 9 T7.01", Joined("SELECT item_cd, location, io_qty, io_div, io_order_no FROM t_io WHERE item_cd LIKE 'T7%'"))
        ' Both decided T7L1 entries record adjust_qty and the user; the unticked T7L2 entry stays
        ' empty.
        Assert.Equal("T7L1 -2 T7USER|T7L1 0 T7USER|T7L2  ", Joined("SELECT location, adjust_qty, decide_user FROM t_inv_entry WHERE inv_month = 'T7.01' ORDER BY location, item_cd"))
        ' Only the decided location's target is stamped with the user.
        Assert.Equal("T7L1 T7USER|T7L2 ", Joined("SELECT location, decide_user FROM t_inv_target WHERE inv_month = 'T7.01' ORDER BY location"))
    End Sub

    <Fact>
    Public Sub SMF2800_SavesTheIniSettingsAndTheArrivalAndShippingLocations()
        ' The INI file is saved byte for byte; Finally writes it back and rebuilds sqlPreference
        ' from it, because saving changes both.
        Dim ini = File.ReadAllBytes(clsIni.IniFileName)
        Try
            Using ans As New DialogAnswerer, f As New SMF2800
                f.Show()
                Assert.Equal(prefs("ARR_LOCA"), f.txtArrLoca.Text)
                f.mcbMyPlace.Text = "T7" : f.txtArrLoca.Text = "T7ARR2" : f.txtShipLoca.Text = "T7SHIP2" : f.txtTermID.Text = "T7T2"
                ' A database that cannot be reached is not reported as saved; the screen stays open.
                Dim sDbName = f.txtDBName.Text
                ' A database that cannot be reached must block the save.
                f.txtDBName.Text = "T7nodb"
                f.btnSave.PerformClick()
                Assert.DoesNotContain("保存しました", ans.AllText)
                Assert.True(f.Visible)
                f.txtDBName.Text = sDbName
                f.btnSave.PerformClick()
                Assert.Contains("保存しました", ans.AllText)
            End Using
            ' The two locations were stored as preferences; Dispose restores them through prefs.
            Assert.Equal("T7ARR2 T7SHIP2", getPreferenceStr("ARR_LOCA") & " " & getPreferenceStr("SHIP_LOCA"))
            ' TermID and MyPlaceCD were written to the INI, and LoginInfo.gsTermID and
            ' gsArrivalLoca were updated in memory.
            Assert.Equal("T7T2 T7 T7T2 T7ARR2", String.Join(" ", clsIni.sGetIniFile("Setting", "TermID"), clsIni.sGetIniFile("Setting", "MyPlaceCD"), LoginInfo.gsTermID, gsArrivalLoca))
        Finally
            File.WriteAllBytes(clsIni.IniFileName, ini)
            sqlPreference = New clsSqlPreference(clsIni.IniFileName, 15)
        End Try
    End Sub

    <Fact>
    Public Sub SMF3300_SavesAUserTypedIntoTheGridsNewRow()
        ' T7U1 has a password and T7U2 has none.
        Sql("INSERT INTO m_user (user_id, user_name, password) VALUES ('T7U1', 'T7一', 'T7pw'), ('T7U2', 'T7二', NULL)")
        ' Total before the save, so the test can check that exactly one user is added.
        Dim before = CInt(Sql("SELECT COUNT(*) FROM m_user"))
        Using ans As New DialogAnswerer, f As New SMF3300
            f.Show()
            ' Passwords show masked and are kept as they are.
            Dim pw = f.dgvMain.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells(0).Value = "T7U1").Cells("パスワード")
            ' FormattedValue is masked, while the stored password is checked unchanged after the
            ' save.
            Assert.Equal("****", pw.FormattedValue)
            ' Entering and leaving the masked cell must not replace the password with the mask.
            ClickCell(f.dgvMain, pw.ColumnIndex, pw.RowIndex)  ' entered and left without typing
            ClickCell(f.dgvMain, 2, pw.RowIndex)
            ClickCell(f.dgvMain, 0, f.dgvMain.NewRowIndex)
            f.dgvMain.BeginEdit(True)  ' as the first keystroke does
            ' Types the new user's id into the new row's editor.
            f.dgvMain.EditingControl.Text = "T7U3"
            f.btnSave.Select()  ' focus leaves the grid, as a click on 保存 makes it
            f.btnSave.PerformClick()
            Assert.Contains("保存しました", ans.AllText)
        End Using
        ' The table grows by one, and the new user is saved with user_level 2.
        Assert.Equal($"{before + 1} 2", Joined("SELECT (SELECT COUNT(*) FROM m_user), user_level FROM m_user WHERE user_id = 'T7U3'"))
        Assert.Equal("T7pw", Sql("SELECT password FROM m_user WHERE user_id = 'T7U1'"))
        Assert.Equal("6|8|7", Joined("SELECT log_div FROM l_log WHERE prog_id = 'SMF3300' AND user_name = 'T7USER' ORDER BY row_id"))  ' opened, saved, closed
    End Sub

    <Fact>
    Public Sub SMF3300_RollsBackOnADuplicateUserId()
        ' An existing T7U1; the snapshot covers the whole table.
        Sql("INSERT INTO m_user (user_id, user_name) VALUES ('T7U1', 'T7元')")
        Dim before = Joined("SELECT user_id, user_name FROM m_user ORDER BY user_id")
        Using ans As New DialogAnswerer, f As New SMF3300
            f.Show()
            ' A new row that repeats T7U1's id.
            f.dgvMain.Rows.Add("T7U1", Nothing, "T7新")
            f.btnSave.PerformClick()
            Assert.Contains("user_id が重複しています", ans.AllText)
        End Using
        ' The duplicate error undoes the whole save, so the table matches the snapshot.
        Assert.Equal(before, Joined("SELECT user_id, user_name FROM m_user ORDER BY user_id"))
    End Sub

    <Fact>
    Public Sub SMF1310_SavesANewLineAndStaysOpenWithTheInputWhenSavingFails()
        ' Row id 0 opens an empty form for a new supply line; "1,000" is accepted with its
        ' thousands separator.
        Using ans As New DialogAnswerer, f As New SMF1310(0)
            f.Show()
            f.txtItemCD.Text = "T7B" : f.txtOrderQty.Text = "1,000"
            f.btnSave.PerformClick()
            Assert.Equal(DialogResult.OK, f.DialogResult)
        End Using
        ' A new line starts with remain_qty equal to order_qty.
        Assert.Equal("1000 1000", Joined("SELECT order_qty, remain_qty FROM t_supply WHERE item_cd = 'T7B'"))
        ' Changed behind the form, so a later save that wrote anyway would show.
        Sql("UPDATE t_supply SET order_qty = 5 WHERE item_cd = 'T7B'")
        Using ans As New DialogAnswerer, f As New SMF1310(CLng(Sql("SELECT row_id FROM t_supply WHERE item_cd = 'T7B'")))
            f.Show()
            ' "8x" is not a number: nothing is saved, the form stays open and keeps the input, and
            ' the table still holds 5.
            f.txtOrderQty.Text = "8x"
            f.btnSave.PerformClick()
            Assert.DoesNotContain("保存しました", ans.AllText)
            Assert.NotEqual(DialogResult.OK, f.DialogResult)
            Assert.Equal("8x", f.txtOrderQty.Text)
        End Using
        Assert.Equal("5", Joined("SELECT order_qty FROM t_supply WHERE item_cd = 'T7B'"))
    End Sub

    <Fact>
    Public Sub SMF3500AndSMF3600_ListPlacesAndTheServeDestinationsOfAPlace()
        ' Inserted out of order; the list is expected sorted by serve_id.
        Sql("INSERT INTO m_serve (place_cd, serve_id, serve_name) VALUES ('T7', 'T7S2', '配膳2'), ('T7', 'T7S1', '配膳1')")
        Using ans As New DialogAnswerer, f As New SMF3500
            f.Show()
            ' Contains, because other places may be listed too.
            Assert.Contains("T7 T7拠点", GridText(f.dgvMain, "place_cd", "place_name"))
        End Using
        Using ans As New DialogAnswerer, f As New SMF3600
            f.Show()
            f.mcbSeaPlace.Text = "T7"
            f.btnFillter.PerformClick()
            Assert.Equal("T7 T7S1 配膳1|T7 T7S2 配膳2", GridText(f.dgvMain, "place_cd", "serve_id", "serve_name"))
        End Using
    End Sub

    <Fact>
    Public Sub AllocPickList_TakesTheLargestStockFirstAndOnlyFreeQuantity()
        ' 4 T7B at T7L1 and 8 at T7L2.
        AddIo("T7B", "T7L1", 1, 4) : AddIo("T7B", "T7L2", 1, 8)
        Using db As New clsSqlDbIf(sqlPreference, True)
            ' The return value is the shortfall: 10 takes 8 from T7L2 (largest first), then 2 from
            ' T7L1, leaving 0.
            Assert.Equal(0D, AllocPickList(70001, SUPPLYMENT, 1, "T7B", 10, "T7R1", db))
            AddIo("T7B", "T7L2", 2, 8)  ' shipped out while still allocated: T7L2 is allocated beyond its stock
            ' T7L1 still holds 4 with 2 allocated, so 2 are free; the over-allocated T7L2 gives
            ' nothing, and 3 requested leaves 1 short.
            Assert.Equal(1D, AllocPickList(70002, SUPPLYMENT, 2, "T7B", 3, "T7R1", db))
        End Using
        ' Each allocation has a picking line at the same location that carries the requested rack.
        Assert.Equal("70001 T7L2 8 T7R1|70001 T7L1 2 T7R1|70002 T7L1 2 T7R1", Joined("SELECT a.pick_no, a.location, a.alloc_qty, p.rack_addr FROM t_allocate a JOIN t_picking p ON p.pick_no = a.pick_no AND p.location = a.location WHERE a.item_cd = 'T7B' ORDER BY a.pick_no, a.alloc_qty DESC"))
    End Sub

    <Fact>
    Public Sub AllocPickList_NeverTakesFromShippingAndFromArrivalOnlyWhenIncluded()
        AddIo("T7B", "T7ARR", 1, 5) : AddIo("T7B", "T7SHIP", 1, 6) : AddIo("T7B", "T7L1", 1, 1)
        Using db As New clsSqlDbIf(sqlPreference, True)
            ' Arrival and shipping locations are skipped, so only 1 comes from T7L1 and 3 - 1 = 2
            ' are short.
            Assert.Equal(2D, AllocPickList(70001, SUPPLYMENT, 1, "T7B", 3, "", db))
            gbPickIncludeArrival = True
            ' With arrival included, 5 come from T7ARR; T7L1's 1 is already allocated, so 6 - 5 =
            ' 1 is short.
            Assert.Equal(1D, AllocPickList(70002, SUPPLYMENT, 2, "T7B", 6, "", db))
        End Using
        Assert.Equal("70001 T7L1 1|70002 T7ARR 5", Joined("SELECT pick_no, location, alloc_qty FROM t_allocate WHERE item_cd = 'T7B' ORDER BY pick_no"))
    End Sub

    <Fact>
    Public Sub AllocPickList_ShipmentTakesTheHomeRackBelowABoxAndForTheShortfall()
        ' Home racks of T7A at place T7, listed with T7R2 first.
        Sql("INSERT INTO m_rack_addr (place_cd, item_cd, rack_addr) VALUES ('T7', 'T7A', 'T7R2'), ('T7', 'T7A', 'T7R1')")
        AddIo("T7A", "T7L1", 1, 20)
        Using db As New clsSqlDbIf(sqlPreference, True)
            ' 5 is below a box of 12, so nothing is allocated; an unallocated line for the home
            ' rack T7R1 is made, and no t_allocate row.
            Assert.Equal(0D, AllocPickList(70001, SHIPPMENT, 1, "T7A", 5, "", db))
            ' 30 takes all 20 from T7L1 as an allocated line; the remaining 10 goes to home rack
            ' T7R1.
            Assert.Equal(0D, AllocPickList(70002, SHIPPMENT, 2, "T7A", 30, "", db))
            gsMyPlaceCd = "T8"  ' a place without racks for the item: the shortfall stays
            ' Place T8 has no rack, and T7L1's stock is fully allocated to 70002, so all 10 stay
            ' short and no picking line is made.
            Assert.Equal(10D, AllocPickList(70003, SHIPPMENT, 3, "T7A", 10, "", db))
        End Using
        Assert.Equal("70001 0 T7R1 5 |70002 1 T7L1 20 |70002 0 T7R1 10 ", Joined("SELECT pick_no, is_allocate, location, order_qty, rack_addr FROM t_picking WHERE item_cd = 'T7A' ORDER BY pick_no, is_allocate DESC"))
        Assert.Equal("70002 20", Joined("SELECT pick_no, alloc_qty FROM t_allocate WHERE item_cd = 'T7A'"))
    End Sub

    <Fact>
    Public Sub CalcPack_SplitsIntoBoxesBigPacksCartonsAndLoosePieces()
        Dim box, big, cpt, bara As Integer
        ' 100 is 4 × 24 = 96 with 4 left, which makes 0 of 6 and 2 of 2, so nothing is loose.
        CalcPack(100, 24, 6, 2, box, big, cpt, bara) : Assert.Equal({4, 0, 2, 0}, {box, big, cpt, bara})
        ' 31 is 2 × 12 = 24 with 7 left, then 1 × 5 with 2 left, then 1 × 2.
        CalcPack(31, 12, 5, 2, box, big, cpt, bara) : Assert.Equal({2, 1, 1, 0}, {box, big, cpt, bara})
        ' With the first size 0, all 7 pieces stay loose, even though 5 and 2 could pack them.
        CalcPack(7, 0, 5, 2, box, big, cpt, bara) : Assert.Equal({0, 0, 0, 7}, {box, big, cpt, bara})
    End Sub

    <Fact>
    Public Sub ClsCsv_TrimsFieldsUnlessTurnedOff()
        Dim sFile = Path.Combine(tmp, "trim.csv")
        ' Fields padded with spaces, written in the encoding clsCsv is expected to read.
        File.WriteAllText(sFile, " a , b " & vbCrLf, Text.Encoding.GetEncoding("shift_jis"))
        Dim csv As New clsCsv
        csv.ReadCsv(sFile) : Assert.Equal({"a", "b"}, csv.Records(0))
        csv.SetTrimWhiteSpaceFALSE()
        ' After SetTrimWhiteSpaceFALSE, rereading the same file keeps the spaces.
        csv.ReadCsv(sFile) : Assert.Equal({" a ", " b "}, csv.Records(0))
    End Sub
End Class
