''' <summary>
''' Lists the stock-take entries for the stock-take month held in preferences, lets the user filter,
''' tick and confirm them, and opens SMF2710 to edit or add an entry. Load builds the grid columns,
''' reads the month and calls DataLoad, which queries t_inv_entry joined to m_item into dtMain,
''' binds it to dgvMain and colours each row by status in SetGridColor. Ticking one row's check box
''' ticks every row of the same location, so confirmation always works on whole locations. btnDecide
''' passes the distinct ticked locations to DecideInventory, which writes t_io, t_inv_entry and
''' t_inv_target in one transaction and then reloads.
''' </summary>
Public Class SMF2700

    ' ローカル変数 SET
    Private dtMain As New DataTable
    Private dtCsv As New DataTable

    Private Sub SMF2700_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' 画面サイズ/位置・列幅・列位置を保存
        grdSetting.PutFormSize(Me, dgvMain)
        ' 画面クローズログ出力
        Call formCloseWriteLog(Name, Text)

    End Sub

    ''' <summary>
    ''' The order matters: FormInit creates the grid columns and the SEL column of dtMain before
    ''' anything is bound, and FormClear blanks lblMonth, so the month must be read from preferences
    ''' after it, not before.
    ''' </summary>
    Private Sub SMF2700_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' 画面オープンログ出力
        Call formLoadWriteLog(Name, Text)
        ' 画面初期化
        Call FormInit()
        ' クリア
        Call FormClear()
        ' 画面サイズ/位置・列幅・列位置を復元
        grdSetting.GetFormSize(Me, dgvMain)

        '---------------------------------------
        ' 環境設定
        '---------------------------------------
        ' 環境設定:棚卸月度を取得
        lblMonth.Text = getPreferenceStr("INV_MONTH")
        If lblMonth.Text = "" Then
            Call MessageShow(LogDiv.MsgWarning, "棚卸月度が設定されていません。" & vbCrLf & "棚卸月度を設定してから棚卸対象を選択してください。", Me.Text)
            Me.Close()
        End If

        ' The first load uses whatever state the status check boxes have when the form opens.
        Call DataLoad()

    End Sub

    Private Sub SMF2700_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' キー押下処理
        Call Enter2Tab(Me, e)

    End Sub

    ''' <summary>
    ''' Columns are defined by hand, and AutoGenerateColumns is off, so only these columns appear.
    ''' Each DataPropertyName must equal a column name in the SELECT built in DataLoad, or that
    ''' column stays empty. Renaming a column in the query therefore needs the same change here and
    ''' in SetGridColor, btnEdit_Click and dgvMain_CellValueChanged, which read cells by these
    ''' names.
    ''' </summary>
    Private Sub FormInit()
        Try
            With Me.dgvMain
                .AutoGenerateColumns = False
                .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .MultiSelect = False
                .RowHeadersWidth = 25
                .RowHeadersVisible = True
                .RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
                ' With MultiSelect off, a row header click selects only one row; choosing several
                ' rows is done with the SEL check boxes instead.
                .SelectionMode = DataGridViewSelectionMode.RowHeaderSelect
                .AllowUserToAddRows = False
                .AllowUserToDeleteRows = False
                .AllowUserToResizeRows = False
                ' The grid as a whole is editable, but every column except SEL sets ReadOnly True
                ' below, so the check box is the only cell a user can change.
                .ReadOnly = False
                .RowTemplate.Height = 25
                .Columns.Clear()

                Dim col1 As DataGridViewCheckBoxColumn = New DataGridViewCheckBoxColumn()
                col1.Name = "SEL"
                col1.HeaderText = "選択"
                col1.DataPropertyName = "SEL"
                ' Only FalseValue is set; the column is bound to the Boolean SEL column of dtMain.
                col1.FalseValue = False
                .Columns.Add(col1)
                ' SEL is Boolean in the table too: Mono's check box cell shows only Boolean values.
                dtMain.Columns.Add("SEL", GetType(Boolean))
                ' Named as it is looked up: Mono's column lookup by name is case-sensitive.
                .Columns("SEL").Visible = True
                .Columns("SEL").ReadOnly = False
                .Columns("SEL").Width = 45
                .Columns("SEL").DataPropertyName = "SEL"
                .Columns("SEL").SortMode = DataGridViewColumnSortMode.NotSortable
                .Columns("SEL").DefaultCellStyle.BackColor = themeColor.colInput
                ' SEL, row_id, location and item_cd are frozen, so they stay visible while the
                ' user scrolls the quantity and date columns sideways.
                .Columns("SEL").Frozen = True

                .Columns.Add("row_id", "行ID")
                ' Hidden, but btnEdit_Click reads this cell to tell SMF2710 which entry to open.
                .Columns("row_id").Visible = False
                .Columns("row_id").ReadOnly = True
                .Columns("row_id").DataPropertyName = "row_id"
                .Columns("row_id").SortMode = DataGridViewColumnSortMode.NotSortable
                .Columns("row_id").Width = 50
                .Columns("row_id").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                .Columns("row_id").DefaultCellStyle.BackColor = themeColor.colReadonly
                .Columns("row_id").Frozen = True

                .Columns.Add("location", "ロケ")
                .Columns("location").Visible = True
                .Columns("location").ReadOnly = True
                .Columns("location").DataPropertyName = "location"
                .Columns("location").SortMode = DataGridViewColumnSortMode.NotSortable
                .Columns("location").Width = 100
                .Columns("location").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                .Columns("location").DefaultCellStyle.BackColor = themeColor.colReadonly
                .Columns("location").Frozen = True

                .Columns.Add("item_cd", "アイテムNO")
                .Columns("item_cd").Visible = True
                .Columns("item_cd").ReadOnly = True
                .Columns("item_cd").DataPropertyName = "item_cd"
                .Columns("item_cd").SortMode = DataGridViewColumnSortMode.NotSortable
                .Columns("item_cd").Width = 100
                .Columns("item_cd").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                .Columns("item_cd").DefaultCellStyle.BackColor = themeColor.colReadonly
                .Columns("item_cd").Frozen = True

                .Columns.Add("item_name", "アイテム名")
                .Columns("item_name").Visible = True
                .Columns("item_name").ReadOnly = True
                .Columns("item_name").DataPropertyName = "item_name"
                .Columns("item_name").SortMode = DataGridViewColumnSortMode.NotSortable
                .Columns("item_name").Width = 150
                .Columns("item_name").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                .Columns("item_name").DefaultCellStyle.BackColor = themeColor.colReadonly

                .Columns.Add("estimate_qty", "理論在庫")
                .Columns("estimate_qty").Visible = True
                .Columns("estimate_qty").ReadOnly = True
                .Columns("estimate_qty").DataPropertyName = "estimate_qty"
                .Columns("estimate_qty").SortMode = DataGridViewColumnSortMode.NotSortable
                .Columns("estimate_qty").Width = 80
                .Columns("estimate_qty").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns("estimate_qty").DefaultCellStyle.BackColor = themeColor.colReadonly
                ' The format gives thousands separators and at most one decimal place: 1234.5
                ' shows as "1,234.5" and 1200 as "1,200".
                .Columns("estimate_qty").DefaultCellStyle.Format = "#,#0.#"

                .Columns.Add("actual_qty", "実棚在庫")
                .Columns("actual_qty").Visible = True
                .Columns("actual_qty").ReadOnly = True
                .Columns("actual_qty").DataPropertyName = "actual_qty"
                .Columns("actual_qty").SortMode = DataGridViewColumnSortMode.NotSortable
                .Columns("actual_qty").Width = 80
                .Columns("actual_qty").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns("actual_qty").DefaultCellStyle.BackColor = themeColor.colReadonly
                .Columns("actual_qty").DefaultCellStyle.Format = "#,#0.#"

                ' diff_qty has no stored value; the query computes it as actual_qty minus
                ' estimate_qty, so actual 8 against estimate 10 shows -2. SetGridColor and the
                ' status filters use the same difference.
                .Columns.Add("diff_qty", "差異")
                .Columns("diff_qty").Visible = True
                .Columns("diff_qty").ReadOnly = True
                .Columns("diff_qty").DataPropertyName = "diff_qty"
                .Columns("diff_qty").SortMode = DataGridViewColumnSortMode.NotSortable
                .Columns("diff_qty").Width = 80
                .Columns("diff_qty").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns("diff_qty").DefaultCellStyle.BackColor = themeColor.colReadonly
                .Columns("diff_qty").DefaultCellStyle.Format = "#,#0.#"

                .Columns.Add("entry_date", "実棚入力日時")
                .Columns("entry_date").Visible = True
                .Columns("entry_date").ReadOnly = True
                .Columns("entry_date").DataPropertyName = "entry_date"
                .Columns("entry_date").SortMode = DataGridViewColumnSortMode.NotSortable
                .Columns("entry_date").Width = 150
                .Columns("entry_date").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .Columns("entry_date").DefaultCellStyle.BackColor = themeColor.colReadonly
                ' A two-digit year and a 24-hour clock; the format only applies when the cell
                ' holds a date value, and an empty cell stays blank.
                .Columns("entry_date").DefaultCellStyle.Format = "yy/MM/dd HH:mm:ss"

                .Columns.Add("entry_user", "実棚入力者")
                .Columns("entry_user").Visible = True
                .Columns("entry_user").ReadOnly = True
                .Columns("entry_user").DataPropertyName = "entry_user"
                .Columns("entry_user").SortMode = DataGridViewColumnSortMode.NotSortable
                .Columns("entry_user").Width = 100
                .Columns("entry_user").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                .Columns("entry_user").DefaultCellStyle.BackColor = themeColor.colReadonly

                .Columns.Add("decide_date", "棚卸確定日時")
                .Columns("decide_date").Visible = True
                .Columns("decide_date").ReadOnly = True
                .Columns("decide_date").DataPropertyName = "decide_date"
                .Columns("decide_date").SortMode = DataGridViewColumnSortMode.NotSortable
                .Columns("decide_date").Width = 150
                .Columns("decide_date").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .Columns("decide_date").DefaultCellStyle.BackColor = themeColor.colReadonly
                .Columns("decide_date").DefaultCellStyle.Format = "yy/MM/dd HH:mm:ss"

                .Columns.Add("decide_user", "確定者")
                .Columns("decide_user").Visible = True
                .Columns("decide_user").ReadOnly = True
                .Columns("decide_user").DataPropertyName = "decide_user"
                .Columns("decide_user").SortMode = DataGridViewColumnSortMode.NotSortable
                .Columns("decide_user").Width = 100
                .Columns("decide_user").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                .Columns("decide_user").DefaultCellStyle.BackColor = themeColor.colReadonly

                .Columns.Add("prev_qty", "前回入力値")
                .Columns("prev_qty").Visible = True
                .Columns("prev_qty").ReadOnly = True
                .Columns("prev_qty").DataPropertyName = "prev_qty"
                .Columns("prev_qty").SortMode = DataGridViewColumnSortMode.NotSortable
                .Columns("prev_qty").Width = 100
                .Columns("prev_qty").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                .Columns("prev_qty").DefaultCellStyle.BackColor = themeColor.colReadonly
                .Columns("prev_qty").DefaultCellStyle.Format = "#,#0.#"

                .Columns.Add("adjust_qty", "確定調整数")
                .Columns("adjust_qty").Visible = True
                .Columns("adjust_qty").ReadOnly = True
                .Columns("adjust_qty").DataPropertyName = "adjust_qty"
                .Columns("adjust_qty").SortMode = DataGridViewColumnSortMode.NotSortable
                .Columns("adjust_qty").Width = 100
                .Columns("adjust_qty").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                .Columns("adjust_qty").DefaultCellStyle.BackColor = themeColor.colReadonly
                .Columns("adjust_qty").DefaultCellStyle.Format = "#,#0.#"

                .Columns.Add("origin_div", "作成由来")
                .Columns("origin_div").Visible = False
                .Columns("origin_div").ReadOnly = True
                .Columns("origin_div").DataPropertyName = "origin_div"
                .Columns("origin_div").SortMode = DataGridViewColumnSortMode.NotSortable
                .Columns("origin_div").Width = 50
                .Columns("origin_div").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns("origin_div").DefaultCellStyle.BackColor = themeColor.colReadonly

            End With
        Catch ex As Exception
            ' A failure here is reported but not rethrown, so Load goes on to read the month and
            ' load data.
            Call MessageShow(LogDiv.MsgError, "画面初期化時にエラーが発生しました。" & vbCrLf & ex.Message, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' Blanks the month label too, which is why Load reads the month preference only after this
    ''' call.
    ''' </summary>
    Private Sub FormClear()

        lblMonth.Text = ""
        txtLocation.Text = ""
        txtItemCD.Text = ""

    End Sub

    Private Sub btnQuit_Click(sender As Object, e As EventArgs) Handles btnQuit.Click
        Me.Close()
    End Sub

    Private Sub btnFillter_Click(sender As Object, e As EventArgs) Handles btnFillter.Click
        ' Reruns the query with the current text boxes and status check boxes; the month always
        ' comes from lblMonth.
        Call DataLoad()
    End Sub

    ''' <summary>
    ''' Rebuilds dtMain from the database with the current filters, rebinds it, recounts and
    ''' recolours the rows, and tries to put the cursor back on the row that was current. Called on
    ''' load, by the filter button and after any edit, add or confirmation. Every reload resets all
    ''' ticks, because the query returns 0 for SEL.
    ''' </summary>
    Private Sub DataLoad()
        Dim sSql As String = ""
        Try
            Cursor.Current = Cursors.WaitCursor

            Using clsSql = New clsSqlDbIf(sqlPreference, True)
                '------------------------------------
                ' 表示データ取得
                '------------------------------------
                ' 抽出条件編集
                Dim sWhere As String = "1=1 "
                ' The month must match exactly, while item code and location are prefix matches,
                ' each added with AND after the "1=1" seed so every term can start with AND.
                sWhere &= clsSql.MakeSqlString("t_inv_entry.inv_month", lblMonth.Text, clsSqlDbIf.MatchPattern.FullMatch, "AND")
                sWhere &= clsSql.MakeSqlString("t_inv_entry.item_cd", txtItemCD.Text, clsSqlDbIf.MatchPattern.ForwardMatch, "AND")
                sWhere &= clsSql.MakeSqlString("t_inv_entry.location", txtLocation.Text, clsSqlDbIf.MatchPattern.ForwardMatch, "AND")

                ' 対象ステータスによる抽出条件の編集
                If (chkNone.Checked And chkMache.Checked And chkUnMatch.Checked And chkDone.Checked) Or (chkNone.Checked = False And chkMache.Checked = False And chkUnMatch.Checked = False And chkDone.Checked = False) Then
                    ' 対象全て
                Else
                    ' All four boxes ticked or none ticked both mean no status filter. Otherwise
                    ' each ticked status adds one alternative, joined with Or inside one
                    ' parenthesis. The statuses are: not entered (no entry_date), matched
                    ' (entered, not confirmed, difference 0), unmatched (entered, not confirmed,
                    ' difference not 0) and confirmed (decide_date set). With only chkNone and
                    ' chkDone ticked the result is " AND ( entry_date IS NULL Or decide_date IS
                    ' NOT NULL ) ".
                    Dim sWhereStatus As String = ""
                    If chkNone.Checked Then
                        ' The separator is added only once the string already holds a term, so the
                        ' first term has no leading Or.
                        sWhereStatus &= If(sWhereStatus = "", "", " Or ") & " t_inv_entry.entry_date IS NULL "
                    End If
                    If chkMache.Checked Then
                        ' SQL evaluates AND before OR, so each multi-part status stays one
                        ' alternative when joined with Or to the others.
                        sWhereStatus &= If(sWhereStatus = "", "", " Or ") & " t_inv_entry.entry_date IS NOT NULL AND t_inv_entry.decide_date IS NULL AND ( t_inv_entry.actual_qty - t_inv_entry.estimate_qty ) = 0 "
                    End If
                    If chkUnMatch.Checked Then
                        sWhereStatus &= If(sWhereStatus = "", "", " Or ") & " t_inv_entry.entry_date IS NOT NULL AND t_inv_entry.decide_date IS NULL AND ( t_inv_entry.actual_qty - t_inv_entry.estimate_qty ) <> 0 "
                    End If
                    If chkDone.Checked Then
                        sWhereStatus &= If(sWhereStatus = "", "", " Or ") & " t_inv_entry.decide_date IS NOT NULL "
                    End If
                    If sWhereStatus <> "" Then
                        sWhere &= " AND ( " & sWhereStatus & " ) "
                    End If
                End If

                ' 現在行がある場合退避（再表示用）
                Dim intSaveIdx As Integer = -1
                ' The current row index is kept before the table is refilled; -1 means there was
                ' no row to return to.
                If dgvMain.RowCount > 0 Then
                    intSaveIdx = dgvMain.CurrentCell.RowIndex
                End If

                ' SQL生成・表示データ取得
                sSql = String.Format("SELECT  0 AS SEL, t_inv_entry.row_id, t_inv_entry.location, t_inv_entry.item_cd, m_item.item_name," & vbCrLf &
                                     "                                 t_inv_entry.estimate_qty, t_inv_entry.actual_qty, ( t_inv_entry.actual_qty - t_inv_entry.estimate_qty ) AS diff_qty, t_inv_entry.origin_div," & vbCrLf &
                                     "                                 t_inv_entry.entry_date, t_inv_entry.entry_user, t_inv_entry.decide_date, t_inv_entry.decide_user, t_inv_entry.prev_qty, t_inv_entry.adjust_qty" & vbCrLf &
                                     "                         FROM   t_inv_entry INNER JOIN" & vbCrLf &
                                     "                                            m_item ON t_inv_entry.item_cd = m_item.item_cd" & vbCrLf &
                                     "                         WHERE  {0}" & vbCrLf &
                                     "                         ORDER BY t_inv_entry.location, t_inv_entry.item_cd", sWhere)

                ' ORDER BY location then item_cd keeps rows of one location together, which makes
                ' the per-location ticking easy to see.
                clsSql.GetDataAll(dtMain, sSql)

                ' データグリッドビュー編集
                dgvMain.DataSource = dtMain

                ' The count is taken from dtMain, so it shows the number of rows the filters
                ' returned.
                lblRecCnt.Text = "抽出件数:" & dtMain.Rows.Count.ToString(NUM_FMT) & "件"

                ' Must run after binding, because it colours the grid rows and reads their cells.
                Call SetGridColor()

                ' The saved index is restored only when it still exists in the new result. For
                ' example, a saved index 10 and a reload returning 5 rows gives a last index of 4,
                ' so no row is restored.
                If intSaveIdx >= 0 And dgvMain.RowCount - 1 >= intSaveIdx Then
                    dgvMain.FirstDisplayedScrollingRowIndex = intSaveIdx       ' 表示開始行
                    ' Column 0 is SEL, so the cursor returns to the check box of the same
                    ' position, not necessarily the same entry if the data changed.
                    dgvMain.CurrentCell = dgvMain.Rows(intSaveIdx).Cells(0)    '現在行を設定
                End If

            End Using

        Catch ex As Exception
            Call MessageShow(LogDiv.MsgError, ex.Message, Me.Text)
        Finally
            ' The cursor is reset in Finally, so it also returns to normal after a failed query.
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Colours each row with the back colour of the status check box it would match, so those check
    ''' boxes also serve as the legend. Tests run in order: not entered, then difference 0, then any
    ''' other difference. A confirmed row is then recoloured, whatever came first. For example, a
    ''' row entered with difference -2 and a decide_date first gets the unmatched colour, then the
    ''' confirmed colour.
    ''' </summary>
    Private Sub SetGridColor()
        For Each row As DataGridViewRow In dgvMain.Rows
            ' Concatenating with "" makes a DBNull or Nothing value compare as the empty string,
            ' so a row without an entry date takes this branch.
            If row.Cells("entry_date").Value & "" = "" Then
                row.DefaultCellStyle.BackColor = chkNone.BackColor
            ElseIf row.Cells("diff_qty").Value = 0 Then
                row.DefaultCellStyle.BackColor = chkMache.BackColor
            Else
                row.DefaultCellStyle.BackColor = chkUnMatch.BackColor
            End If
            ' Tested last and not in the If chain, so the confirmed colour always overrides the
            ' other three.
            If row.Cells("decide_date").Value IsNot System.DBNull.Value Then
                row.DefaultCellStyle.BackColor = chkDone.BackColor
            End If
        Next
    End Sub

    ''' <summary>
    ''' Also reached by double-clicking a row. Confirmed rows are refused. Otherwise SMF2710 gets
    ''' the row_id and the month, and the list reloads only when that form returns OK.
    ''' </summary>
    Private Sub btnEdit_Click(sender As Object, e As EventArgs) Handles btnEdit.Click
        If dgvMain.CurrentRow Is Nothing Then
            Exit Sub
        End If

        If dgvMain.CurrentRow.Cells("decide_date").Value IsNot System.DBNull.Value Then
            Call MessageShow(LogDiv.MsgInformation, "棚卸確定済の行は編集できません。", Me.Text)
        Else
            If OpenForm(New SMF2710(dgvMain.CurrentRow.Cells("row_id").Value, lblMonth.Text)) = DialogResult.OK Then
                Call DataLoad()
            End If
        End If
    End Sub

    Private Sub btnAdd_Click(sender As Object, e As EventArgs) Handles btnAdd.Click
        ' Same as editing, but no row is needed and 0 is passed where the row_id would go.
        If OpenForm(New SMF2710(0, lblMonth.Text)) = DialogResult.OK Then
            Call DataLoad()
        End If
    End Sub

    ''' <summary>
    ''' Confirms every location that has at least one ticked row. The user first sees a count of
    ''' ticked rows and must answer Yes.
    ''' </summary>
    Private Sub btnDecide_Click(sender As Object, e As EventArgs) Handles btnDecide.Click
        ' 調整数と差異を更新
        ' 差異0以外の場合は受払を作成（棚卸調整）

        ' The edit of the row just ticked is ended first, so that Select sees it.
        dgvMain.EndEdit()
        ' Ends the row-level edit of the bound DataRowView too, so the new SEL value is stored in
        ' dtMain itself.
        Me.BindingContext(dtMain).EndCurrentEdit()

        ' Reads the ticks from dtMain, not from the grid, so rows ticked by btnAllSel count as
        ' well.
        Dim rows As DataRow() = dtMain.Select("sel=1")
        If rows.Count() <= 0 Then
            Call MessageShow(LogDiv.MsgInformation, "処理するデータを選択してください。", Me.Text)
            Return
        End If

        ' The count shown is ticked rows, not locations, and No leaves everything unchanged.
        If MessageShow(LogDiv.MsgWarning, $"選択された、{rows.Count()}行の棚卸を確定します。{vbCrLf}棚卸確定を実行しますか？", Me.Text, MessageBoxButtons.YesNo) = DialogResult.No Then
            Exit Sub
        End If
        ' ロケアイテム配列
        Dim sLocaAry As New List(Of String)
        ' Because ticks spread to a whole location, several ticked rows usually share a location;
        ' Distinct below reduces them. For example, rows in locations A, A, A, B, B give the list
        ' {A, B}, while the dialog said 5 rows.
        For Each ConsRow In rows
            ' 選択行を更新リストに設定
            sLocaAry.Add(ConsRow("location").ToString())
        Next

        Call DecideInventory(sLocaAry.Distinct().ToArray())

    End Sub

    ''' <summary>
    ''' A check box change normally reaches CellValueChanged only when the cell is left. Committing
    ''' at once for column 0 (SEL) makes the per-location spreading happen on the click itself.
    ''' </summary>
    Private Sub dgvMain_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles dgvMain.CurrentCellDirtyStateChanged
        If dgvMain.CurrentCellAddress.X = 0 AndAlso dgvMain.IsCurrentCellDirty Then
            dgvMain.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If
    End Sub

    ''' <summary>
    ''' Copies the new tick state of the changed cell to every row with the same location, so a
    ''' location is always ticked or cleared as a whole. The handler detaches itself first, because
    ''' setting SEL cells in the loop raises CellValueChanged again and would re-enter this method
    ''' for each row.
    ''' </summary>
    Private Sub dgvMain_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles dgvMain.CellValueChanged
        Try
            ' 自身のイベントを無効化する
            RemoveHandler dgvMain.CellValueChanged, AddressOf dgvMain_CellValueChanged
            Dim bChk As Boolean = CType(dgvMain.Item(e.ColumnIndex, e.RowIndex).Value, Boolean)
            Dim sLocation As String = dgvMain.Rows(e.RowIndex).Cells("location").Value

            For Each row As DataGridViewRow In dgvMain.Rows
                If row.Cells("location").Value = sLocation Then
                    If bChk = True Then
                        row.Cells("SEL").Value = 1
                    Else
                        row.Cells("SEL").Value = 0
                    End If
                End If
            Next

        Catch ex As Exception
            Call MessageShow(LogDiv.MsgError, ex.Message, Me.Text)
        Finally
            ' チェック状態を確定する
            dgvMain.CommitEdit(DataGridViewDataErrorContexts.Commit)
            ' Runs in Finally, so the commit happens and the handler is attached again even when
            ' the loop throws; without that, ticking would stop spreading for the rest of the
            ' session.
            dgvMain.Update()
            ' 自身のイベントを有効化する
            AddHandler dgvMain.CellValueChanged, AddressOf dgvMain_CellValueChanged
        End Try
    End Sub

    ''' <summary>
    ''' The button's text doubles as the toggle state. Values are written straight into dtMain, so
    ''' every row changes without going through the grid's per-location handler.
    ''' </summary>
    Private Sub btnAllSel_Click(sender As Object, e As EventArgs) Handles btnAllSel.Click
        If btnAllSel.Text = "全選択" Then
            btnAllSel.Text = "全解除"
            If dtMain.Rows.Count > 0 Then
                For i As Integer = 0 To dtMain.Rows.Count - 1
                    dtMain.Rows(i).Item("SEL") = 1
                Next
            End If
        Else
            btnAllSel.Text = "全選択"
            If dtMain.Rows.Count > 0 Then
                For i As Integer = 0 To dtMain.Rows.Count - 1
                    dtMain.Rows(i).Item("SEL") = 0
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs in one transaction on its own connection, one location at a time. A location is handled
    ''' only when t_inv_target has exactly one unconfirmed row for the month and location. Each of
    ''' its entries gets adjust_qty = actual_qty - estimate_qty and is stamped as confirmed; a
    ''' nonzero difference also adds a stock-take movement to t_io. Then the target row is stamped.
    ''' Any exception rolls back every location, so none is left half confirmed.
    ''' </summary>
    Private Sub DecideInventory(sLocaAry As String())
        ' 棚卸確定
        ' 指定されたアイテムの棚卸確定処理を行う
        '　　実行時ckbChk.Checkがオンのアイテムを対象とする
        '　　画面に抽出されたデータに関わらない
        '　　画面で選択されたchckbox.checkがオンのアイテム/ロケに対し実施

        ' 入力パラメータ
        Dim conDbCons As New clsSqlDbIf(sqlPreference, False)
        ' Collects each SQL statement and a per-location summary; it is written as one log entry
        ' just before the commit.
        Dim opeLog As String

        Try
            Cursor.Current = Cursors.WaitCursor

            conDbCons.Connect()

            ' Every statement below runs on this connection inside this transaction until the
            ' commit or rollback.
            Call conDbCons.BeginTransaction()

            'データベース更新処理(t_inv_entry 棚卸データ Update)
            opeLog = String.Format("棚卸更新を実行します。対象ロケ件数{0}", sLocaAry.Count()) & vbCrLf & vbCrLf

            Dim sLoca As String         ' ロケアイテム
            Dim sWhere As String
            Dim sSql As String          ' SQL文字列
            For Each sLoca In sLocaAry
                ' One condition on month and location serves the target count, the entry query and
                ' the target update, so all three act on the same location.
                sWhere = conDbCons.MakeSqlString("inv_month", lblMonth.Text, clsSqlDbIf.MatchPattern.FullMatch) & " AND " &
                         conDbCons.MakeSqlString("location", sLoca, clsSqlDbIf.MatchPattern.FullMatch)
                ' A count of 0 means no target row or one already confirmed; a count above 1 is
                ' skipped too, so only one clear target is processed.
                If conDbCons.RecordCount("t_inv_target", sWhere & " AND decide_date IS NULL") <> 1 Then
                    ' 未選択または既に棚卸確定済で更新対象外の場合はスキップ
                    Continue For
                End If
                ' -- 調整数と差異を更新
                '    差異0以外の場合は受払を作成（棚卸調整）
                sSql = "SELECT * FROM t_inv_entry WHERE " & sWhere & " ORDER BY row_id"
                Dim dtEntry As New DataTable
                ' A location with no entries still falls through to the target update below and is
                ' marked confirmed.
                If conDbCons.GetDataAll(dtEntry, sSql) > 0 Then
                    For Each drEntry As DataRow In dtEntry.Rows
                        ' For example, actual 8 and estimate 10 give -2: a t_io row with io_qty -2
                        ' and adjust_qty -2. Actual 10 against estimate 10 gives no t_io row and
                        ' adjust_qty 0.
                        Dim decVal As Decimal = drEntry("actual_qty") - drEntry("estimate_qty")
                        ' 調整数が0で無ければ更新
                        If decVal = 0 Then
                            opeLog &= "調整数が0の為、受払は未作成。" & vbCrLf
                        Else
                            ' INSERT INTO t_io
                            sSql = "INSERT INTO t_io ( item_cd, location, io_qty, io_div, io_order_no, memo, is_monthly, io_date, io_user ) VALUES ( "
                            sSql &= "  " & conDbCons.sqlStrEsc(drEntry("item_cd"))                ' item_cd
                            sSql &= ", " & conDbCons.sqlStrEsc(drEntry("location"))               ', location
                            sSql &= ", " & conDbCons.sqlNumEsc(decVal)                               ', io_qty
                            ' io_div is the StockTake value of OrderDiv, and io_order_no below
                            ' holds the stock-take month, which ties the movement to this stock
                            ' take.
                            sSql &= ", " & conDbCons.sqlNumEsc(CStr(CType(OrderDiv.StockTake, Short))) ', io_div
                            sSql &= ", " & conDbCons.sqlStrEsc(lblMonth.Text)                        ', io_order_no
                            sSql &= ", NULL"                                                    ', memo
                            sSql &= ", 0"                                                       ', is_monthly
                            sSql &= ", GETDATE()"                                               ', io_date
                            sSql &= ", " & conDbCons.sqlStrEsc(LoginInfo.gsUserName)            ', io_user
                            sSql &= " )"
                            Call conDbCons.ExecuteSql(sSql, -1)
                            ' ログ出力
                            opeLog &= sSql & vbCrLf
                        End If
                        ' UPDATE t_inv_entry
                        sSql = "UPDATE t_inv_entry SET "
                        ' Written for every entry, including a difference of 0.
                        sSql &= " adjust_qty =" & conDbCons.sqlNumEsc(decVal)           ', adjust_qty
                        sSql &= ",decide_date=GETDATE()"                                ', decide_date
                        sSql &= ",decide_user=" & conDbCons.sqlStrEsc(LoginInfo.gsUserName) ', decide_user
                        ' Each UPDATE is limited to one entry by its row_id.
                        sSql &= " WHERE row_id=" & conDbCons.sqlNumEsc(drEntry("row_id"))
                        Call conDbCons.ExecuteSql(sSql, -1)
                        ' ログ出力
                        opeLog &= sSql & vbCrLf

                    Next
                End If

                ' UPDATE t_inv_target 
                sSql = "UPDATE t_inv_target SET "
                ' The target is stamped only after all its entries, inside the same transaction.
                sSql &= " decide_date=GETDATE()"                                    ', decide_date
                sSql &= ",decide_user=" & conDbCons.sqlStrEsc(LoginInfo.gsUserName) ', decide_user
                sSql &= " WHERE " & sWhere
                Call conDbCons.ExecuteSql(sSql, -1)
                ' ログ出力
                opeLog &= sSql & vbCrLf & vbCrLf
                ' The summary counts the entry rows read for the location, including those with
                ' difference 0.
                opeLog &= String.Format("棚卸更新 InvMonth:{0} Location:{1} 更新行数{2}", lblMonth.Text, sLoca, dtEntry.Rows.Count()) & vbCrLf & vbCrLf

            Next

            '操作ログ書き込み
            Call writeLog(LogDiv.DataRegst, opeLog, Me.Text, conDbCons)

            ' The log is written with the same connection before the commit, so a later failure
            ' rolls it back with the data.
            Call conDbCons.CommitTransaction()

            ' データベース更新後のメッセージボックス表示をはさむ（トランザクション時間短縮のため）
            Call MessageShow(LogDiv.MsgInformation, String.Format("選択したロケの棚卸更新を実行しました。"), Me.Text, MessageBoxButtons.OK, conDbCons)

            ' Reloading also clears every tick, because DataLoad selects SEL as 0.
            Call DataLoad()

        Catch ex As Exception
            ' ロールバック
            Call conDbCons.RollbackTransaction()

            ' Shown after the rollback, so the user is informed only once nothing from this run
            ' remains.
            Call MessageShow(LogDiv.MsgError, ex.Message, Me.Text)
        Finally
            ' Disconnect
            conDbCons.Disconnect()

            ' Disconnect and the cursor reset run on success and failure alike.
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub dgvMain_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvMain.CellDoubleClick
        ' RowIndex -1 is the column header, so double-clicking a header opens nothing; otherwise
        ' the double-clicked row is already current and the edit rules apply.
        If e.RowIndex >= 0 Then
            Call btnEdit_Click(sender, e)
        End If
    End Sub

End Class
