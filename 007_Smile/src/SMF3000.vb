Imports System.Data.SqlClient
Imports ClosedXML.Excel

''' <summary>
''' マスタ系インポート共通画面: reads the first sheet of an .xlsx (row 1 = headings, data from row 2)
''' and imports all its rows of the kind given in one transaction. A row in error is reported with
''' its row number and nothing is imported.
''' </summary>
Public Class SMF3000
    ''' <summary>取込種別 (ARRIVAL, STOCK, PLACE, SERVE, ITEM, RACK_ADDR)</summary>
    Private sKind As String
    ''' <summary>取込済みの拠点・品目 (RACK_ADDR: their rack addresses are replaced once per import)</summary>
    Private hsRack As New HashSet(Of String)

    ''' <summary>
    ''' 種別ごとの画面名、シートの列 (A列から順に。*は必須、#は数値、@は日付)、説明
    ''' </summary>
    Private Shared ReadOnly KindSpec As New Dictionary(Of String, String()) From {
        {"ARRIVAL", {"入出荷データ取込", "入出荷*,拠点CD*,区分#*,納期@*,依頼者,テーブルNo,行No,伝票No,仕入先,品目CD*,規格,単位,数量#*,配膳ID,配送区分,受取区分,備考",
                     "入出荷は「入荷」(入荷予定)か「出荷」(出荷指示)。区分は入荷なら 1:仕入先 2:自社倉庫 3:補充。"}},
        {"STOCK", {"在庫データ一括取込", "品目CD*,ロケーション*,数量#*",
                   "数量がその品目・ロケーションの現在庫になります(差を調整の受払として登録)。"}},
        {"PLACE", {"拠点マスタ取込", "拠点CD*,拠点名", "同じ拠点CDは更新、無ければ追加します。"}},
        {"SERVE", {"配膳マスタ取込", "拠点CD*,配膳ID*,配膳先名", "同じ拠点CD・配膳IDは更新、無ければ追加します。"}},
        {"ITEM", {"品目マスタ取込", "品目CD*,品名,規格,箱入数#,ボール入数#,ケース入数#", "同じ品目CDは更新、無ければ追加します。入数の空欄は0。"}},
        {"RACK_ADDR", {"棚番地マスタ取込", "拠点CD*,品目CD*,棚番地*", "取り込んだ拠点・品目の棚番地はシートの行で置き換わります。"}}}

    ''' <summary>
    ''' The kind must be a key of KindSpec; Load, btnImport_Click and ImportRow all look it up.
    ''' </summary>
    Public Sub New(sKind As String)
        InitializeComponent()
        Me.sKind = sKind
    End Sub

    Private Sub SMF3000_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        formCloseWriteLog(Me.Name, Me.Text)
    End Sub

    Private Sub SMF3000_Load(sender As Object, e As EventArgs) Handles Me.Load
        formLoadWriteLog(Me.Name, Me.Text)
        ' Column letters come from 65 + i: index 0 gives A, 1 gives B. For PLACE the line reads
        ' "A:拠点CD*  B:拠点名". The # and @ markers are removed, * stays, and the description is split
        ' into lines at each 。.
        Dim cols As String() = KindSpec(sKind)(1).Split(","c)
        Label2.Text = KindSpec(sKind)(0)
        lblLayout.Text = "最初のシートの1行目は見出し、2行目から1行1件。(*は必須)" & vbCrLf &
            String.Join("  ", cols.Select(Function(c, i) ChrW(65 + i) & ":" & c.Replace("#", "").Replace("@", ""))) & vbCrLf & KindSpec(sKind)(2).Replace("。", "。" & vbCrLf)
    End Sub

    Private Sub SMF3000_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Enter2Tab(Me, e)
    End Sub

    ''' <summary>
    ''' 参照
    ''' </summary>
    Private Sub btnRef_Click(sender As Object, e As EventArgs) Handles btnRef.Click
        Using dlg As New OpenFileDialog With {.Filter = "Excelファイル|*.xlsx", .Title = Label2.Text}
            If dlg.ShowDialog(Me) = DialogResult.OK Then txtFile.Text = dlg.FileName
        End Using
    End Sub

    ''' <summary>
    ''' 取込
    ''' </summary>
    Private Sub btnImport_Click(sender As Object, e As EventArgs) Handles btnImport.Click
        ' An empty box also fails this check.
        If Not IO.File.Exists(txtFile.Text) Then
            MessageShow(LogDiv.MsgWarning, "取込ファイルを指定してください。", Me.Text)
            Exit Sub
        End If
        If MessageShow(LogDiv.MsgQuestion, Label2.Text & "を実行しますか？" & vbCrLf & txtFile.Text, Me.Text, MessageBoxButtons.YesNo) = DialogResult.No Then
            Exit Sub
        End If

        Dim errs As New List(Of String)
        Dim nCount As Integer = 0
        Cursor.Current = Cursors.WaitCursor
        ' Cleared on every run, so each import again replaces the rack addresses of the place/item
        ' pairs it contains.
        hsRack.Clear()
        Try
            ' Leaving the Using closes the connection, which also rolls back an open transaction.
            Using db As New clsSqlDbIf(sqlPreference, True), wb As New XLWorkbook(txtFile.Text)
                Dim ws As IXLWorksheet = wb.Worksheet(1)
                ' Only as many cells as the spec lists are read from each row; any cells to the
                ' right are ignored.
                Dim nCols As Integer = KindSpec(sKind)(1).Split(","c).Length
                ' A sheet with no used rows gives 0, so the loop does not run and the no-data
                ' message follows.
                Dim nLast As Integer = If(ws.LastRowUsed() Is Nothing, 0, ws.LastRowUsed().RowNumber())
                db.BeginTransaction()
                For r As Integer = 2 To nLast
                    Dim row As IXLRow = ws.Row(r)
                    Dim v As String() = Enumerable.Range(1, nCols).Select(Function(c) CellText(row.Cell(c))).ToArray()
                    ' Fully blank rows are skipped without counting and without an error, so gaps
                    ' in the sheet are allowed.
                    If v.All(Function(s) s = "") Then Continue For
                    Dim sErr As String
                    Try
                        sErr = ImportRow(v, db)
                    Catch ex As Exception
                        ' The database refused the row: the transaction is lost, so stop here.
                        errs.Add($"{r}行目: {ex.Message}")
                        Exit For
                    End Try
                    ' A validation error does not stop the loop, so every bad row is reported in
                    ' one run; only exceptions end it early.
                    If sErr = "" Then nCount += 1 Else errs.Add($"{r}行目: {sErr}")
                Next
                If errs.Count = 0 AndAlso nCount = 0 Then errs.Add("取り込むデータがありません。")
                ' Any error, including one only from validation, rolls back the rows already
                ' written in this run.
                If errs.Count = 0 Then
                    writeLog(LogDiv.DataRegst, $"{Label2.Text}: {nCount}件を取り込みました。{vbCrLf}{txtFile.Text}", Me.Text, db)
                    db.CommitTransaction()
                Else
                    db.RollbackTransaction()
                End If
            End Using
        Catch ex As Exception
            errs.Add(ex.Message)
        End Try
        Cursor.Current = Cursors.Default

        If errs.Count > 0 Then
            ' At most the first 20 errors are listed.
            MessageShow(LogDiv.MsgError, "取り込めませんでした。データは取り込まれていません。" & vbCrLf & String.Join(vbCrLf, errs.Take(20)), Me.Text,
                        MessageBoxButtons.OK, Nothing, txtFile.Text)
        Else
            MessageShow(LogDiv.NoWrite, $"{nCount}件を取り込みました。", Me.Text)
            Me.DialogResult = DialogResult.OK
        End If
    End Sub

    ''' <summary>
    ''' Imports one row; returns what is wrong with it ("" when it was written).
    ''' </summary>
    Private Function ImportRow(v As String(), db As clsSqlDbIf) As String
        ' The marker checks run column by column and return at the first problem. TrimEnd removes
        ' the markers from the name, so a bad 区分#* cell gives "C列(区分)が数値ではありません。". A blank
        ' optional column passes.
        Dim cols As String() = KindSpec(sKind)(1).Split(","c)
        For i As Integer = 0 To cols.Length - 1
            Dim sName As String = $"{ChrW(65 + i)}列({cols(i).TrimEnd("*"c, "#"c, "@"c)})"
            If v(i) = "" Then
                If cols(i).EndsWith("*") Then Return sName & "が未入力です。"
            ElseIf cols(i).Contains("#") AndAlso Not IsNumeric(v(i)) Then
                Return sName & "が数値ではありません。"
            ElseIf cols(i).Contains("@") AndAlso Not IsDate(v(i)) Then
                Return sName & "が日付ではありません。"
            End If
        Next

        Select Case sKind
            Case "ARRIVAL"
                ' v(9) is column J (品目CD).
                If v(0) <> "入荷" AndAlso v(0) <> "出荷" Then Return "A列(入出荷)は「入荷」か「出荷」です。"
                If Not Exists(db, "m_item", "item_cd", v(9)) Then Return $"品目CD[{v(9)}]は品目マスタにありません。"
                Dim bShip As Boolean = (v(0) = "出荷")
                ' B..Q → @p0..@p15
                Dim p As Object() = v.Skip(1).Cast(Of Object).ToArray()
                p(1) = CShort(v(2)) : p(2) = CDate(v(3)) : p(11) = CDec(v(12))
                ' A shipment row also stores remain_qty from @p11, so a quantity of 5 gives
                ' order_qty 5 and remain_qty 5. result_qty starts at 0 in both tables.
                Cmd(db, $"INSERT INTO {If(bShip, "t_shipment", "t_arrival")} (place_cd, order_div, plan_date, request_user, table_no, line_no, order_no, supplier,
                          item_cd, item_spec, item_unit, order_qty, serve_id, dlv_div, receive_div, memo, result_qty{If(bShip, ", remain_qty", "")})
                        VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9, @p10, @p11, @p12, @p13, @p14, @p15, 0{If(bShip, ", @p11", "")})", p).ExecuteNonQuery()

            Case "STOCK"
                Dim sItem As String = v(Col(RackAddrQtyCol.ITEM_NO)), sLoca As String = v(Col(RackAddrQtyCol.ADDR))
                If Not Exists(db, "m_item", "item_cd", sItem) Then Return $"品目CD[{sItem}]は品目マスタにありません。"
                ' 現在庫との差を調整(io_div 9)として登録し、取込数量を現在庫にする
                Dim nDiff As Decimal = CDec(v(Col(RackAddrQtyCol.QTY))) -
                    CDec(Cmd(db, "SELECT ISNULL(SUM(now_qty), 0) FROM dbo.GetStock(@p0, @p1)", sItem, sLoca).ExecuteScalar())
                If nDiff <> 0 Then
                    Cmd(db, "INSERT INTO t_io (item_cd, location, io_qty, io_div, io_order_no, memo, is_monthly, io_date, io_user)
                             VALUES (@p0, @p1, @p2, @p3, NULL, @p4, 0, GETDATE(), @p5)",
                        sItem, sLoca, nDiff, CShort(OrderDiv.StockTake), Label2.Text, LoginInfo.gsUserName).ExecuteNonQuery()
                End If

            Case "PLACE"
                ' The sheet values go straight to @p0 and @p1, and a blank name is stored as NULL
                ' by Cmd.
                Upsert(db, "UPDATE m_place SET place_name=@p1 WHERE place_cd=@p0",
                       "INSERT INTO m_place (place_cd, place_name) VALUES (@p0, @p1)", v)

            Case "SERVE"
                If Not Exists(db, "m_place", "place_cd", v(0)) Then Return $"拠点CD[{v(0)}]は拠点マスタにありません。"
                Upsert(db, "UPDATE m_serve SET serve_name=@p2 WHERE place_cd=@p0 AND serve_id=@p1",
                       "INSERT INTO m_serve (place_cd, serve_id, serve_name) VALUES (@p0, @p1, @p2)", v)

            Case "ITEM"
                ' The first three columns stay text, and the three quantities become Integer, with
                ' blank as 0 instead of NULL. CInt rounds a decimal such as 2.5 to 2.
                Dim p As Object() = v.Select(Function(s, i) If(i < 3, CObj(s), If(s = "", 0, CInt(s)))).ToArray()
                Upsert(db, "UPDATE m_item SET item_name=@p1, item_spec=@p2, box_qty=@p3, big_qty=@p4, cpt_qty=@p5 WHERE item_cd=@p0",
                       "INSERT INTO m_item (item_cd, item_name, item_spec, box_qty, big_qty, cpt_qty) VALUES (@p0, @p1, @p2, @p3, @p4, @p5)", p)

            Case "RACK_ADDR"
                If Not Exists(db, "m_place", "place_cd", v(0)) Then Return $"拠点CD[{v(0)}]は拠点マスタにありません。"
                If Not Exists(db, "m_item", "item_cd", v(1)) Then Return $"品目CD[{v(1)}]は品目マスタにありません。"
                ' Only the first row for a place/item pair deletes its stored addresses; later
                ' rows for the same pair only add, so the pair ends up with exactly the sheet's
                ' addresses.
                If hsRack.Add(v(0) & vbTab & v(1)) Then
                    Cmd(db, "DELETE FROM m_rack_addr WHERE place_cd=@p0 AND item_cd=@p1", v(0), v(1)).ExecuteNonQuery()
                End If
                Cmd(db, "INSERT INTO m_rack_addr (place_cd, item_cd, rack_addr) VALUES (@p0, @p1, @p2)", v).ExecuteNonQuery()
        End Select
        Return ""
    End Function

    ''' <summary>
    ''' A command on the connection and transaction of db, with the values as @p0, @p1, ... ("" and Nothing as NULL).
    ''' </summary>
    Private Function Cmd(db As clsSqlDbIf, sSql As String, ParamArray vals() As Object) As SqlCommand
        Dim c As SqlCommand = db.CreatSqlCommand(sSql)
        For i As Integer = 0 To vals.Length - 1
            ' Equals("") is true only for an empty string; 0, dates and other values are passed
            ' unchanged.
            c.Parameters.AddWithValue("@p" & i, If(vals(i) Is Nothing OrElse vals(i).Equals(""), DBNull.Value, vals(i)))
        Next
        Return c
    End Function

    Private Sub Upsert(db As clsSqlDbIf, sUpdate As String, sInsert As String, vals As Object())
        ' The UPDATE is tried first, and the INSERT runs only when it matched no row.
        If Cmd(db, sUpdate, vals).ExecuteNonQuery() = 0 Then Cmd(db, sInsert, vals).ExecuteNonQuery()
    End Sub

    Private Function Exists(db As clsSqlDbIf, sTable As String, sField As String, sValue As String) As Boolean
        ' The value is passed as a parameter; the table and field names are inserted into the SQL
        ' text from the literals used in this class.
        Return CInt(Cmd(db, $"SELECT COUNT(*) FROM {sTable} WHERE {sField}=@p0", sValue).ExecuteScalar()) > 0
    End Function

    ''' <summary>列記号 → 0始まりの列番号</summary>
    Private Function Col(sLetter As String) As Integer
        ' Only the first character counts: "C" gives 2.
        Return AscW(sLetter) - AscW("A")
    End Function

    ''' <summary>セルの値 (日付は yyyy/MM/dd HH:mm:ss)</summary>
    Private Function CellText(c As IXLCell) As String
        ' Date cells are turned into text that IsDate accepts and CDate parses later.
        If c.DataType = XLDataType.DateTime Then Return c.GetDateTime().ToString("yyyy/MM/dd HH:mm:ss")
        ' Trimming makes a cell holding only spaces count as blank in the required-column and
        ' blank-row checks.
        Return c.GetString().Trim()
    End Function

    Private Sub btnQuit_Click(sender As Object, e As EventArgs) Handles btnQuit.Click
        Me.Close()
    End Sub
End Class
