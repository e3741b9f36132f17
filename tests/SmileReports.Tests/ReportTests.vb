Imports System.IO
Imports System.Data.SqlClient

' Pick numbers from SMF1300 and the lists of clsRep7100 / clsRep7200, printed directly and through the
' preview, as the print-engine stand-in (stubs/jvrapi) writes them; against the SQL Server stand-in
' (stubs/sqlserver/start.sh). Every code starts with T8 and is removed again.
Public Class ReportTests
    Implements IDisposable

    ''' <summary>
    ''' Each print test deletes this file first, so what it reads afterwards comes from that print
    ''' alone.
    ''' </summary>
    Private Shared ReadOnly PrinterFile As String = Path.Combine(Path.GetTempPath(), "jvrapi100-printer.txt")
    ''' <summary>
    ''' Read by Driver when frmJvSelect appears. Setting it before a print click chooses preview or
    ''' direct print.
    ''' </summary>
    Private bPreview As Boolean
    ''' <summary>
    ''' Filled by Driver from the preview's viewer before its print button is pressed. The tests
    ''' compare it with the printed pages.
    ''' </summary>
    Private sViewerText As String

    Public Sub New()
        LoginInfo.gsUserName = "T8USER"
        gsMyPlaceCd = "T8"
        ioDivArrval = "入庫"
        ' Dispose runs first, so T8 rows left by an aborted earlier run do not clash with the
        ' inserts below.
        Dispose()
        Rows("INSERT INTO m_item (item_cd, item_name, box_qty, big_qty, cpt_qty) VALUES ('T8ITEM1', 'T8品目一', 12, 4, 2), ('T8ITEM2', 'T8品目二', 10, 0, 0)")
        Rows("INSERT INTO m_serve (place_cd, serve_id, serve_name) VALUES ('T8', 'T8SV', 'T8配膳')")
        Rows("INSERT INTO m_rack_addr (place_cd, item_cd, rack_addr) VALUES ('T8', 'T8ITEM1', 'T8-R01')")
        ' Stock of 100 at T8LOC1 and 50 at T8LOC2, enough to cover the picks below.
        Rows("INSERT INTO t_io (item_cd, location, io_qty, io_div, io_date, is_monthly) VALUES ('T8ITEM1', 'T8LOC1', 100, 1, @p0, 0), ('T8ITEM2', 'T8LOC2', 50, 1, @p0, 0)", Now)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each t In {"t_picking", "t_allocate", "t_shipment", "t_arrival", "t_supply", "t_io", "m_rack_addr", "m_item"}
            Rows("DELETE FROM " & t & " WHERE item_cd LIKE 'T8%'")
        Next
        Rows("DELETE FROM m_serve WHERE place_cd = 'T8'")
        Rows("DELETE FROM l_log WHERE user_name = 'T8USER'")
    End Sub

    ' Ticks every row of a list screen's grid.
    Private Shared Sub TickAll(dgv As DataGridView)
        ' Sets sel on the bound DataTable rows rather than on grid cells. The cast fails if the
        ' grid's DataSource is not a DataTable.
        For Each r As DataRow In CType(dgv.DataSource, DataTable).Rows
            r("sel") = 1
        Next
    End Sub

    ' Answers the dialogs the screens open: SMF1910 runs, frmJvSelect prints (bPreview), frmJvPreview is read and prints.
    Private Function Driver(Optional more As Action(Of Form) = Nothing) As FormDriver
        ' One callback serves every dialog type in turn. The optional extra action runs afterwards
        ' on the same form.
        Return New FormDriver(Sub(f)
                                  If TypeOf f Is SMF1910 Then CType(f, SMF1910).btnExec.PerformClick()
                                  If TypeOf f Is frmJvSelect Then
                                      CType(f, frmJvSelect).chkPreview.Checked = bPreview
                                      CType(f, frmJvSelect).btnExec.PerformClick()
                                  End If
                                  If TypeOf f Is frmJvPreview Then
                                      ' The viewer text is captured before printing, so it can be
                                      ' compared with the printer file.
                                      sViewerText = CType(f, frmJvPreview).jvViewer.Text
                                      CType(f, frmJvPreview).btnPrint.PerformClick()
                                  End If
                                  If more IsNot Nothing Then more(f)
                              End Sub)
    End Function

    ' The printed text from the first page on (the header lines name the printer), without the print time.
    Private Shared Function Pages(text As String) As String
        ' If "--- page 1 ---" is absent, IndexOf gives -1 and Substring throws. Removing every
        ' PrintDate line lets two prints made at different times compare equal.
        Return System.Text.RegularExpressions.Regex.Replace(text.Substring(text.IndexOf("--- page 1 ---")), "  PrintDate=.*\n", "")
    End Function

    ' Prints the ticked rows directly, once with the report's form file gone and once with the printer's
    ' folder gone: each failure is shown, and nothing is reported as printed.
    Private Sub PrintFails(btnPrint As Button, ans As DialogAnswerer, sJfm As String)
        bPreview = False
        ' Counts the success messages seen so far. The final assert shows that neither failing
        ' print added one.
        Dim nPrinted = ans.Texts.Where(Function(t) t.Contains("印刷しました")).Count
        ' The printer folder follows TMPDIR, so pointing it at a missing folder is how the second
        ' failure is produced. The old value is saved so it can be restored.
        Dim sTmpDir = Environment.GetEnvironmentVariable("TMPDIR")
        File.Move(sJfm, sJfm & ".T8")
        Try
            btnPrint.PerformClick()
            Assert.Contains("フォームファイルのオープンに失敗しました。", ans.AllText)
            ' The form file is restored before TMPDIR changes, so each print fails for one cause
            ' only.
            File.Move(sJfm & ".T8", sJfm)
            Environment.SetEnvironmentVariable("TMPDIR", "/nonexistent-T8")
            btnPrint.PerformClick()
            Assert.Contains("jvEndDoc Error -2", ans.AllText)
        Finally
            ' Finally restores the form file and TMPDIR even when an assert fails, so later tests
            ' still find them. The Exists check covers the case where the file was already moved
            ' back.
            If File.Exists(sJfm & ".T8") Then File.Move(sJfm & ".T8", sJfm)
            Environment.SetEnvironmentVariable("TMPDIR", sTmpDir)
        End Try
        Assert.Equal(nPrinted, ans.Texts.Where(Function(t) t.Contains("印刷しました")).Count)
    End Sub

    <Fact>
    Public Sub PicksShipmentLinesAndPrintsThePickingList()
        ' Two shipment lines dated today: T8ITEM1 for 31, with a memo, and T8ITEM2 for 7, with
        ' none.
        Rows("INSERT INTO t_shipment (place_cd, order_div, order_qty, remain_qty, plan_date, table_no, line_no, order_no, item_cd, serve_id, memo) VALUES " &
             "('T8', 1, 31, 31, @p0, 'T8TB', '1', 'T8ORD1', 'T8ITEM1', 'T8SV', 'T8メモ'), ('T8', 1, 7, 7, @p0, 'T8TB', '2', 'T8ORD2', 'T8ITEM2', 'T8SV', NULL)", Today)
        ' Yes answers the confirmations. Driver answers the run and print dialogs. Using disposes
        ' the three in reverse order.
        Using frm As New SMF1300, ans As New DialogAnswerer(DialogResult.Yes), drv = Driver()
            frm.Show()
            frm.txtItemCD.Text = "T8"
            frm.btnFillter.PerformClick()
            TickAll(frm.dgvMain)
            ' btnAssign prints as well, so the file is cleared first.
            File.Delete(PrinterFile)
            frm.btnAssign.PerformClick()

            Dim nPick As Long = Rows("SELECT pick_no FROM t_shipment WHERE item_cd = 'T8ITEM1'").Rows(0)(0)
            Dim dtPick = Rows("SELECT location, order_qty, is_allocate FROM t_picking WHERE pick_no = @p0 ORDER BY location", nPick)
            ' Each line is picked from the one location holding its item: 31 from T8LOC1 (100) and
            ' 7 from T8LOC2 (50).
            Assert.Equal({"T8LOC1 31 1", "T8LOC2 7 1"}, dtPick.Rows.Cast(Of DataRow).Select(Function(r) $"{r(0)} {CInt(r(1))} {r(2)}"))
            ' The allocation covers both lines in full: 31 + 7 = 38.
            Assert.Equal(38, CInt(Rows("SELECT SUM(alloc_qty) FROM t_allocate WHERE pick_no = @p0", nPick).Rows(0)(0)))
            ' Both lines share the pick number, and assigning leaves remain_qty equal to
            ' order_qty.
            Assert.Equal(2, Rows("SELECT row_id FROM t_shipment WHERE pick_no = @p0 AND remain_qty = order_qty", nPick).Rows.Count)
            Assert.Contains("ピッキングリストを 1枚 印刷しました。", ans.AllText)

            Dim sText As String = File.ReadAllText(PrinterFile)
            Dim sDate As String = Today.ToString("yy/MM/dd")
            Assert.StartsWith("JVRAPI100 STAND-IN" & vbLf & "document=ピッキングリスト" & vbLf, sText)
            Assert.Contains($"--- page 1 ---{vbLf}[page_header]{vbLf}  PicQR=PIC{vbTab}{nPick}{vbLf}", sText)
            ' Qty 31 with sizes 12/4/2: box = 31 \ 12 = 2, remainder 7; big = 7 \ 4 = 1, remainder
            ' 3; cpt = 3 \ 2 = 1, leaving Bara 1. Rows alternate between [row] and [row_even].
            Assert.Contains($"  ThisPage=  1/  1{vbLf}  ReportTitle=ピッキングリスト　【出庫】{vbLf}  PickNo={nPick}{vbLf}[row_line]{vbLf}[row]{vbLf}  Location=T8LOC1{vbLf}" &
                            $"  TableNo=T8TB{vbLf}  LineNo=1{vbLf}  OrderNo=T8ORD1{vbLf}  ItemCD=T8ITEM1{vbLf}  ItemName=T8品目一{vbLf}  Qty=31{vbLf}  Contain=12{vbLf}" &
                            $"  box=2{vbLf}  big=1{vbLf}  cpt=1{vbLf}  Bara=1{vbLf}  DlvDate={sDate}{vbLf}  RackAddr=T8-R01{vbLf}  ServeName=T8配膳{vbLf}  Memo=T8メモ{vbLf}" &
                            $"[row_line]{vbLf}[row_even]{vbLf}  Location=T8LOC2{vbLf}", sText)
            ' Qty 7 with a box of 10 gives no box, and the zero counts print blank, leaving Bara
            ' 7. T8ITEM2 has no rack address and no memo.
            Assert.EndsWith($"  Qty=7{vbLf}  Contain=10{vbLf}  box={vbLf}  big={vbLf}  cpt={vbLf}  Bara=7{vbLf}  DlvDate={sDate}{vbLf}  RackAddr={vbLf}  ServeName=T8配膳{vbLf}  Memo={vbLf}--- end: 1 page(s) ---{vbLf}", sText)

            ' The same list again, through the preview, which shows the RDF and prints it.
            TickAll(frm.dgvMain)
            bPreview = True
            File.Delete(PrinterFile)
            frm.btnPrint.PerformClick()
            ' The preview shows exactly the pages a direct print writes, apart from the print
            ' time.
            Assert.Equal(Pages(sText), Pages(sViewerText))
            Assert.Equal(Pages(sText), Pages(File.ReadAllText(PrinterFile)))
            ' The viewer text equals the .rdf file in the jfm folder, so the preview displays the
            ' written report file.
            Assert.Equal(sViewerText, File.ReadAllText(Path.Combine(Application.StartupPath, "jfm", "ピッキングリスト.rdf")))
            PrintFails(frm.btnPrint, ans, Path.Combine(Application.StartupPath, "jfm", "ピッキングリスト.jfm"))

            TickAll(frm.dgvMain)
            frm.btnRelease.PerformClick()
            Assert.Contains("ピックリストを解除しました。", ans.AllText)
            ' Releasing deletes the picking and allocation rows of that pick number.
            Assert.Equal(0, Rows("SELECT pick_no FROM t_picking WHERE pick_no = @p0 UNION ALL SELECT pick_no FROM t_allocate WHERE pick_no = @p0", nPick).Rows.Count)
            ' Both shipment lines have pick_no cleared again, so they can be picked anew.
            Assert.Equal(2, Rows("SELECT row_id FROM t_shipment WHERE item_cd LIKE 'T8%' AND pick_no IS NULL").Rows.Count)
        End Using
    End Sub

    <Fact>
    Public Sub AddsEditsPicksAndDeletesSupplyLines()
        ' The SMF1310 handler reads sQty each time the dialog opens. Changing it between clicks
        ' drives add (6), edit (8) and delete (empty).
        Dim sQty As String = "6"
        Dim sPrinted As String = ""
        Using frm As New SMF1300, ans As New DialogAnswerer(DialogResult.Yes),
              drv = Driver(Sub(f)
                               If TypeOf f Is SMF1310 Then
                                   With CType(f, SMF1310)
                                       .txtItemCD.Text = "T8ITEM2"
                                       .txtRackAddr.Text = "T8-S01"
                                       .txtOrderQty.Text = sQty
                                       ' An empty quantity is the test's signal to delete the line
                                       ' rather than save it.
                                       If sQty = "" Then .btnDelete.PerformClick() Else .btnSave.PerformClick()
                                   End With
                               End If
                           End Sub)
            frm.Show()
            frm.optSupply.Checked = True
            frm.txtItemCD.Text = "T8"
            frm.btnAdd.PerformClick()
            Assert.Equal(1, frm.dgvMain.Rows.Count)
            sQty = "8"
            frm.btnEdit.PerformClick()
            ' The edit saved 8 over the 6 entered on add.
            Assert.Equal(8, CInt(frm.dgvMain.Rows(0).Cells("order_qty").Value))

            TickAll(frm.dgvMain)
            File.Delete(PrinterFile)
            frm.btnAssign.PerformClick()
            ' Supply picking lines carry order_div 2.
            Dim dtPick = Rows("SELECT location, rack_addr, order_qty FROM t_picking WHERE item_cd = 'T8ITEM2' AND order_div = 2")
            ' The location comes from where T8ITEM2 is stocked. The rack address T8-S01 comes from
            ' the supply line, since m_rack_addr has none for T8ITEM2.
            Assert.Equal("T8LOC2 T8-S01 8", $"{dtPick.Rows(0)(0)} {dtPick.Rows(0)(1)} {CInt(dtPick.Rows(0)(2))}")
            Assert.Contains($"  ReportTitle=ピッキングリスト　【補充】{vbLf}", File.ReadAllText(PrinterFile))
            ' Qty 8 with a box of 10: no box, and Bara 8.
            Assert.Contains($"  Location=T8LOC2{vbLf}  ItemCD=T8ITEM2{vbLf}  ItemName=T8品目二{vbLf}  Qty=8{vbLf}  Contain=10{vbLf}  box={vbLf}  big={vbLf}  cpt={vbLf}  Bara=8{vbLf}  RackAddr=T8-S01{vbLf}", File.ReadAllText(PrinterFile))

            TickAll(frm.dgvMain)
            frm.btnRelease.PerformClick()
            Assert.Equal(0, Rows("SELECT pick_no FROM t_picking WHERE item_cd = 'T8ITEM2'").Rows.Count)
            sQty = ""
            frm.btnEdit.PerformClick()
            Assert.Equal(0, frm.dgvMain.Rows.Count)
        End Using
    End Sub

    <Fact>
    Public Sub PrintsTheReceivingListOfTickedArrivals()
        ' Two order_div 1 arrivals today and one order_div 2 arrival tomorrow.
        Rows("INSERT INTO t_arrival (place_cd, order_div, order_qty, plan_date, table_no, line_no, order_no, item_cd, serve_id) VALUES " &
             "('T8', 1, 31, @p0, 'T8TA', '1', 'T8A1', 'T8ITEM1', 'T8SV'), ('T8', 1, 5, @p0, 'T8TA', '2', 'T8A2', 'T8ITEM2', 'T8SV'), ('T8', 2, 12, @p1, 'T8TA', '1', 'T8A3', 'T8ITEM1', 'T8SV')",
             Today, Today.AddDays(1))
        Using frm As New SMF1100, ans As New DialogAnswerer(DialogResult.Yes), drv = Driver()
            frm.Show()
            frm.txtItemCD.Text = "T8"
            frm.btnFillter.PerformClick()
            TickAll(frm.dgvMain)
            File.Delete(PrinterFile)
            frm.btnPrint.PerformClick()
            ' Two sheets, one per date and order_div group, as the two page titles show.
            Assert.Contains("入庫リストを 2枚 印刷しました。", ans.AllText)

            Dim sText As String = File.ReadAllText(PrinterFile)
            Dim d1 = Today, d2 = Today.AddDays(1)
            Assert.Contains($"--- page 1 ---{vbLf}[page_header]{vbLf}", sText)
            ' Arrival rows print an empty Location. T8ITEM1 31 breaks down as in the picking list:
            ' 2/1/1/1.
            Assert.Contains($"  ThisPage=  1/  2{vbLf}  ReportTitle=【{d1:MM/dd}分】　入庫リスト （国内仕入先）{vbLf}[row]{vbLf}  Location={vbLf}  TableNo=T8TA{vbLf}  LineNo=1{vbLf}  OrderNo=T8A1{vbLf}" &
                            $"  ItemCD=T8ITEM1{vbLf}  ItemName=T8品目一{vbLf}  Qty=31{vbLf}  Contain=12{vbLf}  box=2{vbLf}  big=1{vbLf}  cpt=1{vbLf}  Bara=1{vbLf}  DlvDate={d1:yy/MM/dd}{vbLf}" &
                            $"  RackAddr=T8-R01{vbLf}  ServeName=T8配膳{vbLf}  Memo={vbLf}[row_even]{vbLf}", sText)
            Assert.Contains($"  OrderNo=T8A2{vbLf}  ItemCD=T8ITEM2{vbLf}  ItemName=T8品目二{vbLf}  Qty=5{vbLf}  Contain=10{vbLf}  box={vbLf}  big={vbLf}  cpt={vbLf}  Bara=5{vbLf}", sText)
            Assert.Contains($"--- page 2 ---{vbLf}[page_header]{vbLf}", sText)
            Assert.Contains($"  ThisPage=  2/  2{vbLf}  ReportTitle=【{d2:MM/dd}分】　入庫リスト （国内社内）{vbLf}[row]{vbLf}", sText)
            ' Qty 12 with a box of 12: box = 1, remainder 0, so big, cpt and Bara print blank.
            Assert.EndsWith($"  Qty=12{vbLf}  Contain=12{vbLf}  box=1{vbLf}  big={vbLf}  cpt={vbLf}  Bara={vbLf}  DlvDate={d2:yy/MM/dd}{vbLf}  RackAddr=T8-R01{vbLf}  ServeName=T8配膳{vbLf}  Memo={vbLf}--- end: 2 page(s) ---{vbLf}", sText)

            bPreview = True
            File.Delete(PrinterFile)
            frm.btnPrint.PerformClick()
            Assert.Equal(Pages(sText), Pages(sViewerText))
            Assert.Equal(Pages(sText), Pages(File.ReadAllText(PrinterFile)))
            PrintFails(frm.btnPrint, ans, Path.Combine(Application.StartupPath, "jfm", "入庫リスト.jfm"))
        End Using
    End Sub

    <Fact>
    Public Sub ReceivingListGoesOnToANewPageWhenAGroupFillsOne()
        ' 22 one-piece lines in one group (same date, order_div 1). The {n:00} format keeps
        ' T8A01..T8A22 sorting in numeric order.
        Rows("INSERT INTO t_arrival (place_cd, order_div, order_qty, plan_date, table_no, line_no, order_no, item_cd, serve_id) VALUES " &
             String.Join(", ", Enumerable.Range(1, 22).Select(Function(n) $"('T8', 1, 1, @p0, 'T8TA', '{n:00}', 'T8A{n:00}', 'T8ITEM2', 'T8SV')")), Today)
        Using frm As New SMF1100, ans As New DialogAnswerer(DialogResult.Yes), drv = Driver()
            frm.Show()
            frm.txtItemCD.Text = "T8"
            frm.btnFillter.PerformClick()
            TickAll(frm.dgvMain)
            frm.btnPrint.PerformClick()
            ' One group, yet two sheets: the page break comes from overflow, not from a new group.
            Assert.Contains("入庫リストを 2枚 印刷しました。", ans.AllText)
            ' A page holds its header, 19 rows and the footer (stand-in heights); the 20th row opens page 2.
            Dim sText As String = Pages(File.ReadAllText(PrinterFile))
            ' T8A19 is the last row on page 1 and T8A20 the first on page 2. The {3} skips
            ' Location, TableNo and LineNo after [row].
            Assert.Matches($"OrderNo=T8A19\n(.*\n)*--- page 2 ---\n\[page_header\]\n  ThisPage=  2/  2\n.*\n\[row\]\n(.*\n){{3}}  OrderNo=T8A20\n", sText)
        End Using
    End Sub
End Class

''' <summary>
''' Runs an action once on each dialog (not a message box) that becomes visible, as DialogAnswerer does.
''' </summary>
Public Class FormDriver
    Implements IDisposable

    Private ReadOnly act As Action(Of Form)
    ''' <summary>
    ''' Each dialog is handled only once, even though the timer keeps firing while it stays open.
    ''' </summary>
    Private ReadOnly done As New HashSet(Of Form)
    ''' <summary>
    ''' A WinForms Timer ticks on the UI thread's message loop, which also runs while a modal dialog
    ''' is shown. That lets it reach dialogs opened by PerformClick.
    ''' </summary>
    Private WithEvents tmr As New Timer With {.Interval = 50}

    Public Sub New(a As Action(Of Form))
        act = a
        tmr.Start()
    End Sub

    Private Sub tmr_Tick(sender As Object, e As EventArgs) Handles tmr.Tick
        ' ToList takes a snapshot, because the action can open or close forms while the loop runs.
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
            ' Posted, so that the timer is free again for the dialogs the action opens.
            If f.Visible AndAlso f.Modal AndAlso done.Add(f) Then f.BeginInvoke(act, f)
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        tmr.Stop()
        tmr.Dispose()
    End Sub
End Class
