Imports System.Data.SqlClient

''' <summary>
''' SMF1300 出荷／払出状況照会 (opened by 出荷状況照会 and 払出状況照会): shipment lines (t_shipment,
''' mode 1) or supply lines (t_supply, mode 2). Ticked rows get or lose a pick number through
''' SMF1910, which offers to print the picking list; supply lines are added, edited and deleted
''' through SMF1310. The list reloads after each.
''' </summary>
Public Class SMF1300

    ''' <summary>
    ''' A new table replaces this one on every load, because the two modes return different column
    ''' sets.
    ''' </summary>
    Private dtMain As New DataTable
    ''' <summary>
    ''' The current mode, SHIPPMENT or SUPPLYMENT, chooses the query, the visible columns and the
    ''' buttons, and it is passed on to SMF1910 and the picking report.
    ''' </summary>
    Private nMode As Integer = SHIPPMENT

    Private Sub SMF1300_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        '一覧の幅を記録
        grdSetting.PutFormSize(Me, dgvMain)
        formCloseWriteLog(Me.Name, Me.Text)
    End Sub

    ''' <summary>
    ''' FormInit must run before the mode is set, because the switch handler shows and hides columns
    ''' by name.
    ''' </summary>
    Private Sub SMF1300_Load(sender As Object, e As EventArgs) Handles Me.Load
        formLoadWriteLog(Me.Name, Me.Text)
        FormInit()
        dtpBgn.Text = ""
        dtpEnd.Text = ""
        txtItemCD.Text = ""
        txtPickNo.Text = ""
        ' The status index drives DataLoad: 1 keeps rows with no pick number, 2 keeps rows that
        ' have one, and 0 keeps all.
        cmbStatus.Items.AddRange({"すべて", "未割当", "割当済"})
        cmbStatus.SelectedIndex = 0
        lblRecCnt.Text = ""
        ' 出荷モードで読込（切替イベントで一覧を読む）
        optShipment.Checked = True
        '一覧の幅を適用
        grdSetting.GetFormSize(Me, dgvMain)
    End Sub

    Private Sub SMF1300_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Call Enter2Tab(Me, e)
    End Sub

    Private Sub FormInit()
        Try
            With dgvMain
                .AutoGenerateColumns = False
                .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .MultiSelect = False
                .RowHeadersWidth = 25
                .RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
                .SelectionMode = DataGridViewSelectionMode.RowHeaderSelect
                .AllowUserToAddRows = False
                .AllowUserToDeleteRows = False
                .AllowUserToResizeRows = False
                ' 選択列のみ入力可
                .ReadOnly = False
                .RowTemplate.Height = 25
                .Columns.Clear()
                ' The columns of both modes are built once here; the mode switch only shows or
                ' hides them.
                .Columns.Add(New DataGridViewCheckBoxColumn With {.Name = "sel", .HeaderText = "選択", .DataPropertyName = "sel", .Width = 45})
            End With
            AddGridColumn(dgvMain, "row_id", "行ID", 60, "0")
            AddGridColumn(dgvMain, "pick_no", "ピックNO", 80, "0")
            AddGridColumn(dgvMain, "plan_date", "納期", 90, CON_FMT_DATE)
            AddGridColumn(dgvMain, "table_no", "テーブルNO", 90, "")
            AddGridColumn(dgvMain, "line_no", "行NO", 60, "")
            AddGridColumn(dgvMain, "order_no", "伝票NO", 100, "")
            AddGridColumn(dgvMain, "item_cd", "アイテムNO", 120, "")
            AddGridColumn(dgvMain, "item_name", "アイテム名", 200, "")
            AddGridColumn(dgvMain, "rack_addr", "棚番地", 100, "")
            AddGridColumn(dgvMain, "order_qty", "指示数", 70, NUM_FMT)
            AddGridColumn(dgvMain, "result_qty", "実績数", 70, NUM_FMT)
            AddGridColumn(dgvMain, "remain_qty", "残数", 70, NUM_FMT)
            AddGridColumn(dgvMain, "done_date", "出荷日", 90, CON_FMT_DATE)
            AddGridColumn(dgvMain, "serve_name", "配膳先", 120, "")
            AddGridColumn(dgvMain, "memo", "摘要", 150, "")
        Catch ex As Exception
            MessageShow(LogDiv.MsgError, "画面初期化時にエラーが発生しました。" & vbCrLf & ex.Message, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' 出荷(t_shipment) と 補充(t_supply) の切替: the columns and buttons of the mode, then a reload.
    ''' </summary>
    Private Sub optShipment_CheckedChanged(sender As Object, e As EventArgs) Handles optShipment.CheckedChanged
        ' The mode follows optShipment alone: when it is unchecked, the form is in supply mode.
        nMode = If(optShipment.Checked, SHIPPMENT, SUPPLYMENT)
        For Each sCol As String In {"table_no", "line_no", "order_no", "serve_name", "memo"}
            ' Shipment-only columns are hidden in supply mode, and rack_addr is shown only in that
            ' mode.
            dgvMain.Columns(sCol).Visible = (nMode = SHIPPMENT)
        Next
        dgvMain.Columns("rack_addr").Visible = (nMode = SUPPLYMENT)
        dgvMain.Columns("plan_date").HeaderText = If(nMode = SHIPPMENT, "納期", "指示日")
        dgvMain.Columns("done_date").HeaderText = If(nMode = SHIPPMENT, "出荷日", "補充日")
        ' The date filter label copies the current header, so it reads 納期 for shipments and 指示日
        ' for supplies.
        lblDate.Text = dgvMain.Columns("plan_date").HeaderText
        ' Only supply lines can be added or edited; a double click on a row reaches btnEdit_Click
        ' even while the button is disabled, so that handler checks the mode itself.
        btnAdd.Enabled = (nMode = SUPPLYMENT)
        btnEdit.Enabled = (nMode = SUPPLYMENT)
        DataLoad()
    End Sub

    Private Sub btnFillter_Click(sender As Object, e As EventArgs) Handles btnFillter.Click
        DataLoad()
    End Sub

    Private Sub DataLoad()
        Try
            Cursor.Current = Cursors.WaitCursor
            Using fdc As New clsSqlDbIf(sqlPreference, True)
                ' The date filter and the sort both use this column, which is the one shown as
                ' plan_date in each mode.
                Dim sDate As String = If(nMode = SHIPPMENT, "S.plan_date", "S.sup_order_date")
                Dim sSql As String
                If nMode = SHIPPMENT Then
                    sSql = "SELECT  CAST(0 AS bit) AS sel, S.row_id, S.pick_no, S.plan_date, S.table_no, S.line_no, S.order_no, S.item_cd, m_item.item_name,
                                    S.order_qty, S.result_qty, S.remain_qty, S.ship_date AS done_date, m_serve.serve_name, S.memo
                            FROM    t_shipment AS S
                                        LEFT OUTER JOIN m_item ON S.item_cd = m_item.item_cd
                                        LEFT OUTER JOIN m_serve ON S.place_cd = m_serve.place_cd AND S.serve_id = m_serve.serve_id"
                Else
                    ' The supply query renames its dates to plan_date and done_date so the same
                    ' grid columns bind in both modes; it has no table, line, order, serve or memo
                    ' fields, and those columns are hidden in this mode.
                    sSql = "SELECT  CAST(0 AS bit) AS sel, S.row_id, S.pick_no, S.sup_order_date AS plan_date, S.item_cd, m_item.item_name, S.rack_addr,
                                    S.order_qty, S.result_qty, S.remain_qty, S.sup_result_date AS done_date
                            FROM    t_supply AS S
                                        LEFT OUTER JOIN m_item ON S.item_cd = m_item.item_cd"
                End If
                ' Dates are a range of whole days, the item number matches from the start (LIKE
                ' wildcards typed are escaped), the pick number exactly.
                sSql &= " WHERE 1=1"
                If IsDate(dtpBgn.Text) Then sSql &= " AND " & sDate & " >= @bgn"
                If IsDate(dtpEnd.Text) Then sSql &= " AND " & sDate & " < @end"
                If txtItemCD.Text <> "" Then sSql &= " AND S.item_cd LIKE @item"
                ' The pick number must match exactly; Val reads its leading digits, so 12a
                ' searches for 12, and text with no number searches for 0.
                If txtPickNo.Text <> "" Then sSql &= " AND S.pick_no = @pick"
                Select Case cmbStatus.SelectedIndex
                    Case 1 : sSql &= " AND S.pick_no IS NULL"
                    Case 2 : sSql &= " AND S.pick_no IS NOT NULL"
                End Select
                Using cmd As SqlCommand = fdc.CreatSqlCommand(sSql & " ORDER BY " & sDate & ", S.row_id")
                    If IsDate(dtpBgn.Text) Then cmd.Parameters.AddWithValue("@bgn", CDate(dtpBgn.Text).Date)
                    ' The end day becomes the next midnight, compared with less-than, so the whole
                    ' end day is included.
                    If IsDate(dtpEnd.Text) Then cmd.Parameters.AddWithValue("@end", CDate(dtpEnd.Text).Date.AddDays(1))
                    cmd.Parameters.AddWithValue("@item", LikeParamText(txtItemCD.Text) & "%")
                    cmd.Parameters.AddWithValue("@pick", CLng(Val(txtPickNo.Text)))
                    ' A fresh table is used, not Clear, so the columns match the mode just
                    ' switched to; the grid is rebound to it below.
                    dtMain = New DataTable
                    Using da As New SqlDataAdapter(cmd)
                        da.Fill(dtMain)
                    End Using
                End Using
                dgvMain.DataSource = dtMain
                lblRecCnt.Text = "抽出件数:" & dtMain.Rows.Count.ToString(NUM_FMT) & "件"
            End Using
        Catch ex As Exception
            MessageShow(LogDiv.MsgError, ex.Message, Me.Text)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ' チェックをすぐ行データに反映
    Private Sub dgvMain_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles dgvMain.CurrentCellDirtyStateChanged
        If dgvMain.IsCurrentCellDirty Then dgvMain.CommitEdit(DataGridViewDataErrorContexts.Commit)
    End Sub

    ''' <summary>
    ''' The ticked rows (sel = 1), with any pending edit of the grid ended first.
    ''' </summary>
    Private Function CheckedRows() As DataRow()
        ' Ending both edits moves a tick still held by the grid or the binding into dtMain before
        ' the filter runs.
        dgvMain.EndEdit()
        Me.BindingContext(dtMain).EndCurrentEdit()
        Return dtMain.Select("sel = 1")
    End Function

    Private Sub btnAssign_Click(sender As Object, e As EventArgs) Handles btnAssign.Click
        PickNoProc(True)
    End Sub

    Private Sub btnRelease_Click(sender As Object, e As EventArgs) Handles btnRelease.Click
        PickNoProc(False)
    End Sub

    ''' <summary>
    ''' Sends the ticked rows to SMF1910: bNewMode assigns a pick number to rows that have none,
    ''' otherwise the rows' pick numbers are released.
    ''' </summary>
    Private Sub PickNoProc(bNewMode As Boolean)
        Dim drSel() As DataRow = CheckedRows()
        If drSel.Length = 0 Then
            MessageShow(LogDiv.MsgInformation, "対象の行を選択してください。", Me.Text)
            Exit Sub
        End If
        ' Every ticked row must suit the action: when assigning, a row that already has a pick
        ' number stops it, and when releasing, a row without one does; for example, assigning with
        ' rows of pick number NULL and 7 ticked gives the warning.
        If drSel.Any(Function(r) IsDBNull(r("pick_no")) <> bNewMode) Then
            MessageShow(LogDiv.MsgWarning, If(bNewMode, "ピックNOが割当済の行が選択されています。", "ピックNOが未割当の行が選択されています。"), Me.Text)
            Exit Sub
        End If
        ' SMF1910 receives the rows, the mode and the action; the list reloads whatever the dialog
        ' returns, so new or removed pick numbers show.
        OpenForm(New SMF1910(drSel, nMode, bNewMode), Me)
        DataLoad()
    End Sub

    ''' <summary>
    ''' Prints the picking lists of the pick numbers of the ticked rows again.
    ''' </summary>
    Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click
        ' Rows without a pick number are skipped and repeated numbers are sent once; ticking rows
        ' with 5, 5 and none prints 5 alone.
        Dim lstPickNo As List(Of String) = CheckedRows().Where(Function(r) Not IsDBNull(r("pick_no"))).Select(Function(r) r("pick_no").ToString).Distinct.ToList
        If lstPickNo.Count = 0 Then
            MessageShow(LogDiv.MsgInformation, "ピックNOが割当済の行を選択してください。", Me.Text)
            Exit Sub
        End If
        Call New clsRep7100().PrintReport(String.Join(",", lstPickNo), nMode)
    End Sub

    Private Sub btnAdd_Click(sender As Object, e As EventArgs) Handles btnAdd.Click
        ' SMF1310 is opened with 0 where Edit passes a row_id, and the list reloads after it
        ' closes.
        OpenForm(New SMF1310(0), Me)
        DataLoad()
    End Sub

    Private Sub btnEdit_Click(sender As Object, e As EventArgs) Handles btnEdit.Click
        ' This guard covers the double-click path, which calls the handler even in shipment mode
        ' or with no current row.
        If nMode <> SUPPLYMENT OrElse dgvMain.CurrentRow Is Nothing Then Exit Sub
        OpenForm(New SMF1310(CLng(dgvMain.CurrentRow.Cells("row_id").Value)), Me)
        DataLoad()
    End Sub

    Private Sub dgvMain_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvMain.CellDoubleClick
        ' The header row (index -1) and the tick column are excluded, so clicking a check box
        ' twice does not open the editor.
        If e.RowIndex >= 0 AndAlso dgvMain.Columns(e.ColumnIndex).Name <> "sel" Then btnEdit_Click(sender, e)
    End Sub

    Private Sub btnQuit_Click(sender As Object, e As EventArgs) Handles btnQuit.Click
        Me.Close()
    End Sub

End Class
