Imports System.Data.SqlClient

''' <summary>
''' SMF1100 入荷状況照会: arrival lines (t_arrival). 入庫リスト印刷 prints the receiving list
''' (clsRep7200) for the ticked rows.
''' </summary>
Public Class SMF1100

    ''' <summary>
    ''' Each reload clears and refills this same table, so the grid and the print button work on one
    ''' instance.
    ''' </summary>
    Private dtMain As New DataTable

    ''' <summary>
    ''' The grid widths are saved on close, and SMF1100_Load reads them back on the next open.
    ''' </summary>
    Private Sub SMF1100_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        '一覧の幅を記録
        grdSetting.PutFormSize(Me, dgvMain)
        formCloseWriteLog(Me.Name, Me.Text)
    End Sub

    ''' <summary>
    ''' FormInit builds the columns before DataLoad binds the table, and the stored widths are
    ''' applied last, once the columns exist.
    ''' </summary>
    Private Sub SMF1100_Load(sender As Object, e As EventArgs) Handles Me.Load
        formLoadWriteLog(Me.Name, Me.Text)
        FormInit()
        dtpBgn.Text = ""
        dtpEnd.Text = ""
        txtItemCD.Text = ""
        ' The order-division combo lists the names of s_universal_code kind 1, the same kind the
        ' list query joins on, with a blank first item that means no filter.
        cmbSqlSet(cmbOrderDiv, "SELECT code_name FROM s_universal_code WHERE code_kind = 1 ORDER BY code_num", True)
        ' The status index drives DataLoad: 0 shows all rows, 1 rows with no arrival date, and 2
        ' rows that have one.
        cmbStatus.Items.AddRange({"すべて", "未入荷", "入荷済"})
        cmbStatus.SelectedIndex = 0
        lblRecCnt.Text = ""
        DataLoad()
        '一覧の幅を適用
        grdSetting.GetFormSize(Me, dgvMain)
    End Sub

    Private Sub SMF1100_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Call Enter2Tab(Me, e)
    End Sub

    Private Sub FormInit()
        Try
            With dgvMain
                ' Columns are added by hand and bound by DataPropertyName, so only the fields
                ' listed here are shown, whatever the query returns.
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
                ' The check-box column binds to the sel bit, which DataLoad selects as 0 for every
                ' row, so nothing starts ticked.
                .Columns.Add(New DataGridViewCheckBoxColumn With {.Name = "sel", .HeaderText = "選択", .DataPropertyName = "sel", .Width = 45})
            End With
            AddGridColumn(dgvMain, "row_id", "行ID", 60, "0")
            AddGridColumn(dgvMain, "plan_date", "入荷予定日", 90, CON_FMT_DATE)
            AddGridColumn(dgvMain, "order_div_name", "区分", 90, "")
            AddGridColumn(dgvMain, "table_no", "テーブルNO", 90, "")
            AddGridColumn(dgvMain, "line_no", "行NO", 60, "")
            AddGridColumn(dgvMain, "order_no", "伝票NO", 100, "")
            AddGridColumn(dgvMain, "supplier", "仕入先", 120, "")
            AddGridColumn(dgvMain, "item_cd", "アイテムNO", 120, "")
            AddGridColumn(dgvMain, "item_name", "アイテム名", 200, "")
            AddGridColumn(dgvMain, "order_qty", "予定数", 70, NUM_FMT)
            AddGridColumn(dgvMain, "result_qty", "実績数", 70, NUM_FMT)
            AddGridColumn(dgvMain, "arr_date", "入荷日", 90, CON_FMT_DATE)
            AddGridColumn(dgvMain, "serve_name", "配膳先", 120, "")
            AddGridColumn(dgvMain, "memo", "摘要", 150, "")
        Catch ex As Exception
            MessageShow(LogDiv.MsgError, "画面初期化時にエラーが発生しました。" & vbCrLf & ex.Message, Me.Text)
        End Try
    End Sub

    Private Sub btnFillter_Click(sender As Object, e As EventArgs) Handles btnFillter.Click
        DataLoad()
    End Sub

    Private Sub DataLoad()
        Try
            Cursor.Current = Cursors.WaitCursor
            Using fdc As New clsSqlDbIf(sqlPreference, True)
                Dim sSql As String = "SELECT  CAST(0 AS bit) AS sel, A.row_id, A.plan_date, UC.code_name AS order_div_name, A.table_no, A.line_no, A.order_no, A.supplier,
                                              A.item_cd, m_item.item_name, A.order_qty, A.result_qty, A.arr_date, m_serve.serve_name, A.memo
                                      FROM    t_arrival AS A
                                                  LEFT OUTER JOIN m_item ON A.item_cd = m_item.item_cd
                                                  LEFT OUTER JOIN m_serve ON A.place_cd = m_serve.place_cd AND A.serve_id = m_serve.serve_id
                                                  LEFT OUTER JOIN s_universal_code AS UC ON UC.code_kind = 1 AND A.order_div = UC.code_num
                                      WHERE   1=1"
                ' Dates are a range of whole days, the item number matches from the start (LIKE
                ' wildcards typed are escaped).
                If IsDate(dtpBgn.Text) Then sSql &= " AND A.plan_date >= @bgn"
                If IsDate(dtpEnd.Text) Then sSql &= " AND A.plan_date < @end"
                ' The division is filtered by its name through the joined code table, not by its
                ' code number.
                If cmbOrderDiv.Text <> "" Then sSql &= " AND UC.code_name = @div"
                If txtItemCD.Text <> "" Then sSql &= " AND A.item_cd LIKE @item"
                Select Case cmbStatus.SelectedIndex
                    Case 1 : sSql &= " AND A.arr_date IS NULL"
                    Case 2 : sSql &= " AND A.arr_date IS NOT NULL"
                End Select
                Using cmd As SqlCommand = fdc.CreatSqlCommand(sSql & " ORDER BY A.plan_date, A.order_div, A.table_no, A.line_no, A.order_no")
                    If IsDate(dtpBgn.Text) Then cmd.Parameters.AddWithValue("@bgn", CDate(dtpBgn.Text).Date)
                    ' The end bound is the day after the chosen end date, compared with less-than,
                    ' so rows at any time on the end day are included; the start is the chosen day
                    ' at midnight.
                    If IsDate(dtpEnd.Text) Then cmd.Parameters.AddWithValue("@end", CDate(dtpEnd.Text).Date.AddDays(1))
                    cmd.Parameters.AddWithValue("@div", cmbOrderDiv.Text)
                    ' The trailing % turns the typed text into a prefix match; for example, AB
                    ' finds AB, AB1 and ABX.
                    cmd.Parameters.AddWithValue("@item", LikeParamText(txtItemCD.Text) & "%")
                    ' Clearing the table, rather than replacing it, keeps the one the grid is
                    ' already bound to; its columns stay as the first fill made them.
                    dtMain.Clear()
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
    ''' Prints the receiving list of the ticked rows.
    ''' </summary>
    Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click
        ' Ending both the grid edit and the binding's current edit pushes the last tick into
        ' dtMain before Select reads it.
        dgvMain.EndEdit()
        Me.BindingContext(dtMain).EndCurrentEdit()
        ' sel is a bit column, so the filter sel = 1 picks the ticked rows.
        Dim drSel() As DataRow = dtMain.Select("sel = 1")
        If drSel.Length = 0 Then
            MessageShow(LogDiv.MsgInformation, "印刷する行を選択してください。", Me.Text)
            Exit Sub
        End If
        ' The report gets the row_id values of the ticked rows joined by commas; for example, rows
        ' 12 and 15 give 12,15.
        Call New clsRep7200().PrintReport(String.Join(",", drSel.Select(Function(r) r("row_id").ToString)))
    End Sub

    Private Sub btnQuit_Click(sender As Object, e As EventArgs) Handles btnQuit.Click
        Me.Close()
    End Sub

End Class
