''' <summary>
''' SMF3000 imports of each kind from workbooks written here, on codes 'T10..' as user T10USER;
''' SMF3100 / SMF3200 list what was imported.
''' </summary>
Public Class ImportTests
    Implements IDisposable

    Private ReadOnly file As String = IO.Path.Combine(IO.Path.GetTempPath(), "T10import.xlsx")

    ''' <summary>Writes the rows from row 2 of a new workbook, imports it as kind; returns the messages shown.
    ''' SetValue keeps a string as text (Value = would read "T10S1" as a date in the ja-JP culture).</summary>
    Private Function Import(kind As String, ParamArray rows()() As Object) As String
        ' A new workbook each call means no rows carry over from an earlier import. Row 1 holds
        ' only a heading, so array element r lands on sheet row r + 2. That is why a bad second
        ' element is reported as "3行目".
        Using wb As New XLWorkbook
            Dim ws = wb.AddWorksheet("Sheet1")
            ws.Cell(1, 1).Value = "見出し"
            For r = 0 To rows.Length - 1
                ' Each row writes only as many cells as it has, so a shorter row such as {"T10C",
                ' "品目C"} leaves its later columns empty.
                For c = 0 To rows(r).Length - 1 : ws.Cell(r + 2, c + 1).SetValue(rows(r)(c)) : Next
            Next
            ' The workbook is saved and closed by End Using before the form is given the path to
            ' read.
            wb.SaveAs(file)
        End Using
        ' The answerer is created before the form, so it is already in place for any message the
        ' import shows. AllText is read before either is disposed.
        Using ans As New DialogAnswerer, f As New SMF3000(kind)
            f.Show()
            f.txtFile.Text = file
            f.btnImport.PerformClick()
            Return ans.AllText
        End Using
    End Function

    ''' <summary>
    ''' xUnit builds a new instance for every Fact, so this seeding and Dispose run around each
    ''' test. Place T10P and item T10A are the existing keys the SERVE, RACK_ADDR, ARRIVAL and STOCK
    ''' rows refer to.
    ''' </summary>
    Public Sub New()
        LoginInfo.gsUserName = "T10USER"
        Sql("INSERT INTO m_place (place_cd, place_name) VALUES ('T10P', 'T10拠点')")
        Sql("INSERT INTO m_item (item_cd, item_name) VALUES ('T10A', 'T10A名')")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Clearing by the T10 prefix removes both the seeded T10A and any item the imports
        ' created, such as T10B and T10C.
        For Each t In {"t_io", "t_arrival", "t_shipment", "m_rack_addr", "m_item"}
            Sql($"DELETE FROM {t} WHERE item_cd LIKE 'T10%'")
        Next
        Sql("DELETE FROM m_serve WHERE place_cd LIKE 'T10%'")
        Sql("DELETE FROM m_place WHERE place_cd LIKE 'T10%'")
        ' Log rows are matched by user name because each import logs as T10USER, which the PLACE
        ' test checks.
        Sql("DELETE FROM l_log WHERE user_name = 'T10USER'")
        ' File.Delete does not throw when the file is already absent.
        IO.File.Delete(file)
    End Sub

    <Fact>
    Public Sub Place_MissingKeyRejectsAll_ThenRowsLandAndUpdate()
        Dim msg = Import("PLACE", {"T10P1", "拠点1"}, {"", "コードなし"})
        Assert.Contains("3行目: A列(拠点CD)が未入力です。", msg)
        ' Row 2 was valid, yet nothing landed: one bad row rejects the whole file. 'T10P_' needs
        ' exactly one more character, so the seeded 'T10P' is not counted.
        Assert.Equal(0, CInt(Sql("SELECT COUNT(*) FROM m_place WHERE place_cd LIKE 'T10P_'")))

        Assert.Contains("2件を取り込みました。", Import("PLACE", {"T10P1", "拠点1"}, {"T10P2", "拠点2"}))
        ' T10P1 exists, so its name is updated. T10P2 is not in this file and still stays, so a
        ' PLACE import does not replace the table.
        Import("PLACE", {"T10P1", "拠点1改"})
        Assert.Equal("T10P1 拠点1改 T10P2 拠点2", String.Join(" ", From r As DataRow In Rows("SELECT * FROM m_place WHERE place_cd LIKE 'T10P_' ORDER BY place_cd").Rows Select r(0) & " " & r(1)))
        ' The pattern matches only a count of 2, so a result of one row shows that the rejected
        ' first import wrote no such log row.
        Assert.Equal(1, CInt(Sql("SELECT COUNT(*) FROM l_log WHERE prog_id = 'SMF3000' AND user_name = 'T10USER' AND contents LIKE '拠点マスタ取込: 2件%'")))
    End Sub

    <Fact>
    Public Sub Serve_RowsLand()
        Import("SERVE", {"T10P", "T10S1", "配膳1"}, {"T10P", "T10S2", "配膳2"})
        Assert.Equal("T10S1 配膳1 T10S2 配膳2", String.Join(" ", From r As DataRow In Rows("SELECT * FROM m_serve WHERE place_cd = 'T10P' ORDER BY serve_id").Rows Select r("serve_id") & " " & r("serve_name")))
    End Sub

    <Fact>
    Public Sub Item_RowsLandWithPackSizes_ShownInItemMaster()
        ' The second row has no spec or pack sizes. The master screen then shows an empty spec
        ' (the double space) and 0 0 0.
        Import("ITEM", {"T10B", "品目B", "規格B", 24, 6, 2}, {"T10C", "品目C"})
        Using f As New SMF3100
            f.Show()
            ' "品目" is part of both item names, so both imported items pass the filter.
            f.txtSeaItemCd.Text = "T10" : f.txtSeaItemName.Text = "品目"
            f.btnFillter.PerformClick()
            Assert.Equal({"T10B 品目B 規格B 24 6 2", "T10C 品目C  0 0 0"},
                         From r As DataGridViewRow In f.dgvMain.Rows Select String.Join(" ", From c As DataGridViewCell In r.Cells Select c.FormattedValue))
        End Using
    End Sub

    <Fact>
    Public Sub RackAddr_UnknownItemRejectsAll_ThenReplacesThatItemsAddresses()
        ' T10X is not in m_item, so sheet row 3 is rejected and the valid row 2 is not stored
        ' either.
        Dim msg = Import("RACK_ADDR", {"T10P", "T10A", "R-01"}, {"T10P", "T10X", "R-02"})
        Assert.Contains("3行目: 品目CD[T10X]は品目マスタにありません。", msg)
        Assert.Equal(0, CInt(Sql("SELECT COUNT(*) FROM m_rack_addr WHERE item_cd LIKE 'T10%'")))

        ' R-01 and R-02 are stored for T10A, then a file naming only R-03 follows. The screen then
        ' lists just R-03, so each import replaces all addresses of the items it names.
        Import("RACK_ADDR", {"T10P", "T10A", "R-01"}, {"T10P", "T10A", "R-02"})
        Import("RACK_ADDR", {"T10P", "T10A", "R-03"})
        Using f As New SMF3200
            f.Show()
            f.txtSeaPlace.Text = "T10P"
            f.btnFillter.PerformClick()
            ' T10A名 is the name seeded in the constructor, so the list joins the item master.
            Assert.Equal({"T10P T10A T10A名 R-03"},
                         From r As DataGridViewRow In f.dgvMain.Rows Select String.Join(" ", From c As DataGridViewCell In r.Cells Select c.FormattedValue))
        End Using
    End Sub

    <Fact>
    Public Sub Arrival_LinesGoToArrivalsAndShipments()
        Dim d As New Date(2030, 1, 15)
        ' The first column picks the target: 入荷 lines go to t_arrival and 出荷 lines to t_shipment.
        ' The shorter second row leaves its trailing cells empty.
        Import("ARRIVAL", {"入荷", "T10P", 1, d, "依頼者", "T1", "1", "O1", "仕入先", "T10A", "規格", "個", 10, "T10S", "", "", "メモ"},
                          {"出荷", "T10P", 2, d, "", "T2", "2", "O2", "", "T10A", "", "", 5, "T10S"})
        ' Single throws unless exactly one row matches, so each line landed once, in its own
        ' table.
        Dim a = Rows("SELECT * FROM t_arrival WHERE item_cd = 'T10A'").Rows.Cast(Of DataRow).Single
        Dim s = Rows("SELECT * FROM t_shipment WHERE item_cd = 'T10A'").Rows.Cast(Of DataRow).Single
        ' A new arrival starts with result_qty 0.
        Assert.Equal("T10P 1 2030/01/15 T1 O1 仕入先 10 0 T10S メモ", String.Join(" ", a("place_cd"), a("order_div"), CDate(a("plan_date")).ToString("yyyy/MM/dd"), a("table_no"), a("order_no"), a("supplier"), CInt(a("order_qty")), CInt(a("result_qty")), a("serve_id"), a("memo")))
        ' A new shipment starts with remain_qty equal to order_qty (5), result_qty 0 and no
        ' pick_no.
        Assert.Equal("2 5 5 0 T10S True", String.Join(" ", s("order_div"), CInt(s("order_qty")), CInt(s("remain_qty")), CInt(s("result_qty")), s("serve_id"), IsDBNull(s("pick_no"))))
    End Sub

    <Fact>
    Public Sub Stock_SetsTheQuantity_SecondImportSetsNotAdds()
        ' T10L1 already holds 4 before any import.
        Sql("INSERT INTO t_io (item_cd, location, io_qty, io_div, is_monthly, io_date) VALUES ('T10A', 'T10L1', 4, 1, 0, GETDATE())")
        Import("STOCK", {"T10A", "T10L1", 10}, {"T10A", "T10L2", 3})
        ' T10L1 goes from 4 to 10 to 7, never 4 + 10 + 7. T10L2 is absent from this file and keeps
        ' 3.
        Import("STOCK", {"T10A", "T10L1", 7})
        ' Both locations come back, so an empty location argument lists every location of the
        ' item.
        Assert.Equal("T10L1 7 T10L2 3", String.Join(" ", From r As DataRow In Rows("SELECT location, now_qty FROM dbo.GetStock('T10A', '') ORDER BY location").Rows Select r(0) & " " & CInt(r(1))))
        ' Three io_div 9 rows, one per imported line (two, then one), all stamped with the login
        ' user.
        Assert.Equal(3, CInt(Sql("SELECT COUNT(*) FROM t_io WHERE item_cd = 'T10A' AND io_div = 9 AND io_user = 'T10USER'")))
    End Sub

End Class
