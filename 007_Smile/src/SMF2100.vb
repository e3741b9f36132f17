''' <summary>
''' Shows a searchable list of stock movement records from t_io joined to m_item, colours the rows
''' by movement kind, exports the grid to CSV and opens SMF2110 to add or edit a record. Load runs
''' FormInit to build the grid columns and label the five kind check boxes, then FormClear to empty
''' the filter inputs, then DataLoad to query. The filter button and an OK result from SMF2110 both
''' call DataLoad again. DataLoad refills dtMain, which is bound to dgvMain and which the CSV button
''' checks for rows. SetGridColor runs after every load and every sort, and column widths are saved
''' on close and restored on load through grdSetting.
''' </summary>
Public Class SMF2100

    ''' <summary>データテーブル</summary>
    Private dtMain As New DataTable

    ''' <summary>Csvファイル名</summary>
    Private sCsvFileName As String = ""

    ''' <summary>
    ''' Column widths are stored here so that the GetFormSize call at the end of Load can restore
    ''' them the next time the form opens.
    ''' </summary>
    Private Sub SMF2100_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        '一覧の幅を記録
        grdSetting.PutFormSize(Me, Me.dgvMain, "", Nothing, Nothing)
        basCommon.formCloseWriteLog(Me.Name, Me.Text)
    End Sub

    ''' <summary>
    ''' The order matters: columns must exist before DataLoad binds data to them, and saved widths
    ''' are applied last so they replace the defaults set in FormInit.
    ''' </summary>
    Private Sub SMF2100_Load(sender As Object, e As EventArgs) Handles Me.Load
        basCommon.formLoadWriteLog(Me.Name, Me.Text)

        '画面項目の初期化
        FormInit()

        '画面クリア
        FormClear()

        'データの読込
        DataLoad()

        '一覧の幅を適用
        grdSetting.GetFormSize(Me, Me.dgvMain, "", Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' フォーム初期化
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub FormInit()
        Try
            With dgvMain
                ' Automatic columns are turned off so that only the columns declared below appear;
                ' otherwise binding dtMain would add a column for each query field, such as
                ' is_monthly, which has no declared column here.
                .AutoGenerateColumns = False
                .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .MultiSelect = False
                .RowHeadersWidth = 25
                .RowHeadersVisible = True
                .RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
                .SelectionMode = DataGridViewSelectionMode.RowHeaderSelect
                .AllowUserToAddRows = False
                .AllowUserToDeleteRows = False
                .AllowUserToResizeRows = False
                .ReadOnly = False
                .RowTemplate.Height = 25

                ' Existing columns are removed first, so running FormInit a second time rebuilds
                ' the grid instead of adding duplicates.
                .Columns.Clear()
                ' Each column binds to a query field through DataPropertyName, while the column
                ' name is what other code uses to read cells, as in btnEdit_Click reading
                ' "row_id". The first columns are frozen so they stay in view during horizontal
                ' scrolling.
                .Columns.Add("row_id", "処理通番") : .Columns("row_id").Visible = True : .Columns("row_id").ReadOnly = True : .Columns("row_id").DataPropertyName = "row_id" : .Columns("row_id").SortMode = DataGridViewColumnSortMode.Automatic
                .Columns("row_id").Width = 100 : .Columns("row_id").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight : .Columns("row_id").DefaultCellStyle.BackColor = themeColor.colReadonly : .Columns("row_id").Frozen = True

                .Columns.Add("io_date", "処理日時") : .Columns("io_date").Visible = True : .Columns("io_date").ReadOnly = True : .Columns("io_date").DataPropertyName = "io_date" : .Columns("io_date").SortMode = DataGridViewColumnSortMode.Automatic
                .Columns("io_date").Width = 150 : .Columns("io_date").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter : .Columns("io_date").DefaultCellStyle.BackColor = themeColor.colReadonly : .Columns("io_date").DefaultCellStyle.Format = "yy/MM/dd HH:mm:ss" : .Columns("io_date").Frozen = True

                ' io_div stays in the grid while hidden because SetGridColor reads its numeric
                ' value to pick a row colour; io_name shows the text label for the same kind.
                .Columns.Add("io_div", "種別") : .Columns("io_div").Visible = False : .Columns("io_div").ReadOnly = True : .Columns("io_div").DataPropertyName = "io_div" : .Columns("io_div").SortMode = DataGridViewColumnSortMode.Automatic
                .Columns("io_div").Width = 50 : .Columns("io_div").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight : .Columns("io_div").DefaultCellStyle.BackColor = themeColor.colReadonly : .Columns("io_div").Frozen = True

                .Columns.Add("io_name", "種別") : .Columns("io_name").Visible = True : .Columns("io_name").ReadOnly = True : .Columns("io_name").DataPropertyName = "io_name" : .Columns("io_name").SortMode = DataGridViewColumnSortMode.Automatic
                .Columns("io_name").Width = 80 : .Columns("io_name").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft : .Columns("io_name").DefaultCellStyle.BackColor = themeColor.colReadonly : .Columns("io_name").Frozen = True

                .Columns.Add("item_cd", "アイテムNO") : .Columns("item_cd").Visible = True : .Columns("item_cd").ReadOnly = True : .Columns("item_cd").DataPropertyName = "item_cd" : .Columns("item_cd").SortMode = DataGridViewColumnSortMode.Automatic
                .Columns("item_cd").Width = 80 : .Columns("item_cd").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft : .Columns("item_cd").DefaultCellStyle.BackColor = themeColor.colReadonly : .Columns("item_cd").Frozen = True

                .Columns.Add("item_name", "アイテム名") : .Columns("item_name").Visible = True : .Columns("item_name").ReadOnly = True : .Columns("item_name").DataPropertyName = "item_name" : .Columns("item_name").SortMode = DataGridViewColumnSortMode.Automatic
                .Columns("item_name").Width = 120 : .Columns("item_name").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft : .Columns("item_name").DefaultCellStyle.BackColor = themeColor.colReadonly : .Columns("item_name").DefaultCellStyle.Format = basSmileCommon.NUM_FMT

                .Columns.Add("location", "ロケ") : .Columns("location").Visible = True : .Columns("location").ReadOnly = True : .Columns("location").DataPropertyName = "location" : .Columns("location").SortMode = DataGridViewColumnSortMode.Automatic
                .Columns("location").Width = 100 : .Columns("location").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft : .Columns("location").DefaultCellStyle.BackColor = themeColor.colReadonly

                ' Each quantity header is the kind label followed by 数. The query puts io_qty only
                ' into the column matching the row's kind, so each row shows its quantity in one
                ' of these five columns and 0 in the others. The format "#,#0.#" shows 1234.56 as
                ' 1,234.6 and 12 as 12.
                .Columns.Add("arr_qty", String.Format("{0}数", basSmileCommon.ioDivArrval)) : .Columns("arr_qty").Visible = True : .Columns("arr_qty").ReadOnly = True : .Columns("arr_qty").DataPropertyName = "arr_qty" : .Columns("arr_qty").SortMode = DataGridViewColumnSortMode.Automatic
                .Columns("arr_qty").Width = 80 : .Columns("arr_qty").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight : .Columns("arr_qty").DefaultCellStyle.BackColor = themeColor.colReadonly : .Columns("arr_qty").DefaultCellStyle.Format = "#,#0.#"

                .Columns.Add("ship_qty", String.Format("{0}数", basSmileCommon.ioDivShipment)) : .Columns("ship_qty").Visible = True : .Columns("ship_qty").ReadOnly = True : .Columns("ship_qty").DataPropertyName = "ship_qty" : .Columns("ship_qty").SortMode = DataGridViewColumnSortMode.Automatic
                .Columns("ship_qty").Width = 80 : .Columns("ship_qty").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight : .Columns("ship_qty").DefaultCellStyle.BackColor = themeColor.colReadonly : .Columns("ship_qty").DefaultCellStyle.Format = "#,#0.#"

                .Columns.Add("in_qty", String.Format("{0}数", basSmileCommon.ioDivRackIn)) : .Columns("in_qty").Visible = True : .Columns("in_qty").ReadOnly = True : .Columns("in_qty").DataPropertyName = "in_qty" : .Columns("in_qty").SortMode = DataGridViewColumnSortMode.Automatic
                .Columns("in_qty").Width = 80 : .Columns("in_qty").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight : .Columns("in_qty").DefaultCellStyle.BackColor = themeColor.colReadonly : .Columns("in_qty").DefaultCellStyle.Format = "#,#0.#"

                .Columns.Add("out_qty", String.Format("{0}数", basSmileCommon.ioDivRackOut)) : .Columns("out_qty").Visible = True : .Columns("out_qty").ReadOnly = True : .Columns("out_qty").DataPropertyName = "out_qty" : .Columns("out_qty").SortMode = DataGridViewColumnSortMode.Automatic
                .Columns("out_qty").Width = 80 : .Columns("out_qty").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight : .Columns("out_qty").DefaultCellStyle.BackColor = themeColor.colReadonly : .Columns("out_qty").DefaultCellStyle.Format = "#,#0.#"

                .Columns.Add("adj_qty", String.Format("{0}数", basSmileCommon.ioDivAdjusment)) : .Columns("adj_qty").Visible = True : .Columns("adj_qty").ReadOnly = True : .Columns("adj_qty").DataPropertyName = "adj_qty" : .Columns("adj_qty").SortMode = DataGridViewColumnSortMode.Automatic
                .Columns("adj_qty").Width = 80 : .Columns("adj_qty").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight : .Columns("adj_qty").DefaultCellStyle.BackColor = themeColor.colReadonly : .Columns("adj_qty").DefaultCellStyle.Format = "#,#0.#"

                ' The grid column is named slip_no but binds to the io_order_no field of the
                ' query.
                .Columns.Add("slip_no", "伝票番号") : .Columns("slip_no").Visible = True : .Columns("slip_no").ReadOnly = True : .Columns("slip_no").DataPropertyName = "io_order_no" : .Columns("slip_no").SortMode = DataGridViewColumnSortMode.Automatic
                .Columns("slip_no").Width = 100 : .Columns("slip_no").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft : .Columns("slip_no").DefaultCellStyle.BackColor = themeColor.colReadonly

                .Columns.Add("io_user", "担当者") : .Columns("io_user").Visible = True : .Columns("io_user").ReadOnly = True : .Columns("io_user").DataPropertyName = "io_user" : .Columns("io_user").SortMode = DataGridViewColumnSortMode.Automatic
                .Columns("io_user").Width = 100 : .Columns("io_user").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft : .Columns("io_user").DefaultCellStyle.BackColor = themeColor.colReadonly

                .Columns.Add("memo", "適用") : .Columns("memo").Visible = True : .Columns("memo").ReadOnly = True : .Columns("memo").DataPropertyName = "memo" : .Columns("memo").SortMode = DataGridViewColumnSortMode.Automatic
                .Columns("memo").Width = 100 : .Columns("memo").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft : .Columns("memo").DefaultCellStyle.BackColor = themeColor.colReadonly

                .Columns.Add("update_date", "修正日") : .Columns("update_date").Visible = True : .Columns("update_date").ReadOnly = True : .Columns("update_date").DataPropertyName = "update_date" : .Columns("update_date").SortMode = DataGridViewColumnSortMode.Automatic
                .Columns("update_date").Width = 100 : .Columns("update_date").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft : .Columns("update_date").DefaultCellStyle.BackColor = themeColor.colReadonly : .Columns("update_date").DefaultCellStyle.Format = "yy/MM/dd HH:mm:ss"

                .Columns.Add("update_user", "修正者") : .Columns("update_user").Visible = True : .Columns("update_user").ReadOnly = True : .Columns("update_user").DataPropertyName = "update_user" : .Columns("update_user").SortMode = DataGridViewColumnSortMode.Automatic
                .Columns("update_user").Width = 100 : .Columns("update_user").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft : .Columns("update_user").DefaultCellStyle.BackColor = themeColor.colReadonly

            End With

            ' The check boxes take the same kind labels that the query's CASE and the quantity
            ' headers use, so all three show the same wording. Their BackColor values also act as
            ' the row colours in SetGridColor.
            chkArrival.Text = basSmileCommon.ioDivArrval
            chkShipment.Text = basSmileCommon.ioDivShipment
            chkRackIn.Text = basSmileCommon.ioDivRackIn
            chkRackOut.Text = basSmileCommon.ioDivRackOut
            chkAdjust.Text = basSmileCommon.ioDivAdjusment

        Catch ex As Exception
            MessageShow(LogDiv.MsgError, "画面初期化時にエラーが発生しました。" & vbCrLf & ex.Message, Me.Text, MessageBoxButtons.OK, Nothing, "")
        End Try
    End Sub

    ''' <summary>
    ''' フォームクリア
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub FormClear()
        ' Only these five inputs are cleared; the kind check boxes and txtItemName keep the state
        ' they had in the designer.
        dtpIoBgn.Text = ""
        dtpIoEnd.Text = ""
        txtItemCD.Text = ""
        txtLocation.Text = ""
        txtSlipNo.Text = ""
    End Sub

    Private Sub btnFillter_Click(sender As Object, e As EventArgs) Handles btnFillter.Click
        'データの読込
        DataLoad()
    End Sub

    ''' <summary>
    ''' データの読み込み
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub DataLoad()
        ' The WHERE text starts as "1=1" so each helper can add its own "AND" clause whether or
        ' not any earlier clause was added. Item code, location and slip number use forward
        ' matching, while item name uses center matching.
        Try
            Cursor.Current = Cursors.WaitCursor

            Using cSqlDb As clsSqlDbIf = New clsSqlDbIf(basMain.sqlPreference, True)
                Dim sConditions As String = "1=1" '検索(WHERE)文

                sConditions &= cSqlDb.MakeSqlDateRange("t_io.io_date", dtpIoBgn.Text, dtpIoEnd.Text, "AND")
                sConditions &= cSqlDb.MakeSqlString("t_io.item_cd", txtItemCD.Text, clsSqlDbIf.MatchPattern.ForwardMatch, "AND")
                sConditions &= cSqlDb.MakeSqlString("t_io.location", txtLocation.Text, clsSqlDbIf.MatchPattern.ForwardMatch, "AND")
                sConditions &= cSqlDb.MakeSqlString("t_io.io_order_no", txtSlipNo.Text, clsSqlDbIf.MatchPattern.ForwardMatch, "AND")
                sConditions &= cSqlDb.MakeSqlString("m_item.item_name", txtItemName.Text, clsSqlDbIf.MatchPattern.CenterMatch, "AND")

                '受払い区分での絞込
                If (chkArrival.Checked And chkShipment.Checked And chkRackIn.Checked And chkRackOut.Checked And chkAdjust.Checked) _
                    Or (Not chkArrival.Checked And Not chkShipment.Checked And Not chkRackIn.Checked And Not chkRackOut.Checked And Not chkAdjust.Checked) Then
                    '全選択または１つも選択していないときはすべて表示
                Else
                    ' When only some kinds are ticked, each ticked box adds an io_div equality,
                    ' joined by Or. For example, with arrival and adjustment ticked this gives "
                    ' t_io.io_div = 1  Or  t_io.io_div = 9 ". Ticking all boxes or none adds no
                    ' kind filter at all.
                    Dim sWhereDiv As String = ""

                    If chkArrival.Checked Then
                        sWhereDiv &= If(sWhereDiv <> "", " Or ", "") & " t_io.io_div = 1 "
                    End If
                    If chkShipment.Checked Then
                        sWhereDiv &= If(sWhereDiv <> "", " Or ", "") & " t_io.io_div = 2 "
                    End If
                    If chkRackIn.Checked Then
                        sWhereDiv &= If(sWhereDiv <> "", " Or ", "") & " t_io.io_div = 3 "
                    End If
                    If chkRackOut.Checked Then
                        sWhereDiv &= If(sWhereDiv <> "", " Or ", "") & " t_io.io_div = 4 "
                    End If
                    If chkAdjust.Checked Then
                        sWhereDiv &= If(sWhereDiv <> "", " Or ", "") & " t_io.io_div = 9 "
                    End If

                    If sWhereDiv <> "" Then
                        ' The parentheses keep the Or terms together, so they are not mixed with
                        ' the preceding AND conditions.
                        sConditions &= " AND ( " & sWhereDiv & " ) "
                    End If
                End If

                ' The current row index is recorded before rebinding so the view can return to the
                ' same place afterwards; -1 means the grid was empty.
                Dim iFirstRow As Integer = -1
                If dgvMain.RowCount > 0 Then iFirstRow = dgvMain.CurrentCell.RowIndex

                Dim sqlstr As String = ""
                ' TOP(30000) together with ORDER BY row_id DESC keeps the 30000 highest row_ids.
                ' The CASE expressions spread io_qty across five kind columns, and the kind labels
                ' are filled into {0}-{4} by String.Format. A kind other than 1, 2, 3, 4 or 9 gets
                ' the label '－－' and 0 in every quantity column.
                sqlstr = String.Format(
                        "SELECT TOP(30000) t_io.row_id, t_io.item_cd, t_io.io_div, m_item.item_name, 
                                CASE t_io.io_div WHEN 1 THEN '{0}' WHEN 2 THEN '{1}' 
                                                 WHEN 3 THEN '{2}' WHEN 4 THEN '{3}' WHEN 9 THEN '{4}' ELSE '－－' END AS io_name,
                                CASE t_io.io_div WHEN 1 THEN io_qty ELSE 0 END AS arr_qty,
                                CASE t_io.io_div WHEN 2 THEN io_qty ELSE 0 END AS ship_qty,
                                CASE t_io.io_div WHEN 3 THEN io_qty ELSE 0 END AS in_qty,
                                CASE t_io.io_div WHEN 4 THEN io_qty ELSE 0 END AS out_qty,
                                CASE t_io.io_div WHEN 9 THEN io_qty ELSE 0 END AS adj_qty,
                                t_io.location, t_io.io_order_no, t_io.is_monthly, t_io.memo,
                                t_io.io_date, t_io.io_user, t_io.update_date, t_io.update_user
                        FROM    t_io
                                    INNER JOIN
                                m_item ON t_io.item_cd = m_item.item_cd
                        WHERE  ", basSmileCommon.ioDivArrval, basSmileCommon.ioDivShipment, basSmileCommon.ioDivRackIn, basSmileCommon.ioDivRackOut, basSmileCommon.ioDivAdjusment) & sConditions & "
                        ORDER BY t_io.row_id DESC"
                cSqlDb.GetDataAll(dtMain, sqlstr)
                dgvMain.DataSource = dtMain
                ' Clearing the view's sort removes any order left from an earlier header click, so
                ' the rows show in the query's row_id DESC order.
                dtMain.DefaultView.Sort = ""

                '件数表示
                lblRecCnt.Text = "抽出件数:" & dtMain.Rows.Count.ToString(NUM_FMT) & "件"

                ' Colours are applied after binding because the grid rows exist only once
                ' DataSource is set.
                SetGridColor()

                '元の位置に戻す
                If iFirstRow >= 0 And iFirstRow <= dgvMain.RowCount - 1 Then
                    ' The old position is restored only if it still exists. For example, if row
                    ' 120 was current and the new result has 50 rows, the range check fails and
                    ' the grid keeps its default position.
                    dgvMain.FirstDisplayedScrollingRowIndex = iFirstRow
                    dgvMain.CurrentCell = dgvMain.Rows(iFirstRow).Cells(0)
                End If

                ' A row count of exactly 30000 is taken to mean the TOP limit was reached, so the
                ' user is asked to narrow the filter.
                If dtMain.Rows.Count = 30000 Then
                    MessageShow(LogDiv.MsgInformation, "対象データが多すぎるため、上位3万件のみ表示しています。" & vbCrLf &
                                                       "もう少し条件を絞り込んでください。", Me.Text, MessageBoxButtons.OK, Nothing, "")
                End If
            End Using
        Catch ex As Exception
            MessageShow(LogDiv.MsgError, ex.Message, Me.Text, MessageBoxButtons.OK, Nothing, "")
        Finally
            ' Finally resets the cursor whether the load succeeds or raises an error.
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub btnQuit_Click(sender As Object, e As EventArgs) Handles btnQuit.Click
        Me.Close()
    End Sub

    Private Sub SMF2100_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Call Enter2Tab(Me, e)
    End Sub

    Private Sub btnMakeCsv_Click(sender As Object, e As EventArgs) Handles btnMakeCsv.Click
        Dim iResCnt As Integer = 0

        ' The check is made on dtMain, but the export below is given dgvMain, so the written file
        ' comes from the grid rather than from the table.
        If dtMain.Rows.Count = 0 Then
            MessageShow(LogDiv.MsgInformation, "出力するデータが存在しません。", Me.Text, MessageBoxButtons.OK, Nothing, "")
            Exit Sub
        End If

        ' The suggested file name is the form title, an underscore and a yyyyMMdd-HHmmss
        ' timestamp.
        Dim sFileTitle As String = Me.Text & "_" & Now.ToString("yyyyMMdd-HHmmss") & ".csv"
        sCsvFileName = OpenSaveFile("CSV_EXPORT_" & Me.Text, sFileTitle, "CSVファイル(*.csv)|*.csv|すべてのファイル(*.*)|*.*", "保存先のファイルを選択してください")

        If sCsvFileName <> "" Then
            iResCnt = exportCsv(sCsvFileName, Me.dgvMain)
            ' The file is opened only when exportCsv returns a positive count.
            If iResCnt > 0 Then OpenExtensionlFile(sCsvFileName)
        End If
    End Sub

    Private Sub btnEdit_Click(sender As Object, e As EventArgs) Handles btnEdit.Click
        If Me.dgvMain.CurrentRow IsNot Nothing Then
            ' SMF2110 receives the row_id of the selected movement.
            ' The list reloads only when the dialog returns OK, so cancelling leaves the current
            ' list and position as they are.
            If OpenForm(New SMF2110(CLng(Me.dgvMain.CurrentRow.Cells("row_id").Value)), Nothing) = DialogResult.OK Then
                'データの読込
                DataLoad()
            End If
        End If
    End Sub

    Private Sub btnAdd_Click(sender As Object, e As EventArgs) Handles btnAdd.Click
        ' Passing 0 instead of a row_id is the add path; as with editing, the list reloads only
        ' when the dialog returns OK.
        If OpenForm(New SMF2110(0), Nothing) = DialogResult.OK Then
            'データの読込
            DataLoad()
        End If
    End Sub

    Private Sub dgvMain_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvMain.CellDoubleClick
        ' A negative row index means a header cell was double-clicked, so that case is ignored.
        If e.RowIndex < 0 Then Exit Sub

        ' Reusing the Edit handler gives double-click the same CurrentRow check and the same
        ' reload-on-OK behaviour as the Edit button.
        Call btnEdit_Click(sender, e)
    End Sub

    Private Sub dgvMain_Sorted(sender As Object, e As EventArgs) Handles dgvMain.Sorted
        ' Row colours are set on each DataGridViewRow rather than in the data, so they are applied
        ' again after every sort.
        Call SetGridColor()
    End Sub

    Private Sub SetGridColor()
        'グリッドの色でわかりやすくする
        For Each cRow As DataGridViewRow In dgvMain.Rows
            ' The hidden io_div cell picks the colour: kinds 1, 2, 3, 4 and 9 take the BackColor
            ' of the arrival, shipment, rack-in, rack-out and adjustment check boxes. For example,
            ' an io_div 2 row takes chkShipment's colour. Any other value leaves the row's style
            ' unchanged.
            Select Case cRow.Cells("io_div").Value
                Case 1
                    cRow.DefaultCellStyle.BackColor = chkArrival.BackColor
                Case 2
                    cRow.DefaultCellStyle.BackColor = chkShipment.BackColor
                Case 3
                    cRow.DefaultCellStyle.BackColor = chkRackIn.BackColor
                Case 4
                    cRow.DefaultCellStyle.BackColor = chkRackOut.BackColor
                Case 9
                    cRow.DefaultCellStyle.BackColor = chkAdjust.BackColor
            End Select
        Next
    End Sub

End Class
