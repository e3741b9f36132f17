''' <summary>
''' Lists rows of the l_log table, each joined to its code_kind 99 name in s_universal_code,
''' filtered by log date range, log category, program ID, user name and content text. On load the
''' form writes a load log entry, clears the filter controls and fills the filter combos from values
''' already present in l_log. It then builds a fixed set of grid columns and restores the saved grid
''' size; on close it saves that size and writes a close log entry. The filter button runs DataLoad,
''' which rebuilds the WHERE clause from the controls each time and binds a new DataTable to the
''' grid. Double-clicking a row opens SMF9210 for that row's ID, and the CSV button exports what the
''' grid currently shows.
''' </summary>
Public Class SMF9200

    ''' <summary>フォームロード</summary>
    Private Sub SMF9200_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        '画面ロード書き込み
        Call formLoadWriteLog(Me.Name, Me.Text)

        '画面初期化
        Call FormClear()

        '画面項目初期化
        Call formInit()

        'グリッド表示サイズ復元
        Call grdSetting.GetFormSize(Me, dgvMain, "", Nothing, Nothing)

    End Sub

    ''' <summary>フォームクローズ</summary>
    Private Sub SMF9200_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed

        'グリッド表示サイズ保存
        Call grdSetting.PutFormSize(Me, dgvMain, "", Nothing, Nothing)

        '画面クローズ書き込み
        Call formCloseWriteLog(Me.Name, Me.Text)

    End Sub

    ''' <summary>画面初期化</summary>
    Private Sub FormClear()

        '項目クリア
        depLogDateBgn.Text = ""
        depLogDateEnd.Text = ""
        mcbLogDiv.Text = ""
        cmbProgID.Text = ""
        cmbUserName.Text = ""
        txtContents.Text = ""
        lblRecQty.Text = ""
        lblLogDivName.Text = ""

        'コンボボックス設定
        Call cmbSqlSet(cmbProgID, "SELECT prog_id FROM l_log GROUP BY prog_id ORDER BY prog_id", True, Nothing)
        ' Both text combos are filled with GROUP BY, so each program ID or user name that occurs
        ' in the log appears once, in sorted order.
        Call cmbSqlSet(cmbUserName, "SELECT user_name FROM l_log GROUP BY user_name ORDER BY user_name", True, Nothing)
        ' The category combo gets a code and a name for each category, but only for categories
        ' that occur in l_log and also have a code_kind 99 entry, because the inner join drops the
        ' rest.
        Call mcbSqlSet(mcbLogDiv, "SELECT l_log.log_div, UC.code_name FROM l_log INNER JOIN 
            ( SELECT code_num, code_name FROM s_universal_code WHERE code_kind = 99 ) AS UC ON l_log.log_div = code_num GROUP BY l_log.log_div, UC.code_name ORDER BY l_log.log_div", Nothing)

    End Sub

    ''' <summary>画面項目初期化</summary>
    Private Sub formInit()

        ' A failure while building the columns is shown as a message instead of escaping the Load
        ' handler, so the form still opens.
        Try

            'グリッド初期化
            With dgvMain

                '行ヘッダー非表示
                .AutoGenerateColumns = False
                ' With AutoGenerateColumns off, binding the DataTable in DataLoad shows only the
                ' columns added below, each matched to a table column through DataPropertyName;
                ' any other l_log fields stay out of the grid.
                .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .MultiSelect = False
                .RowHeadersWidth = 25
                .RowHeadersVisible = False
                .SelectionMode = DataGridViewSelectionMode.CellSelect
                .EditMode = DataGridViewEditMode.EditOnEnter
                .AllowUserToAddRows = False
                .AllowUserToDeleteRows = False
                .AllowUserToResizeRows = False
                .ReadOnly = True
                .RowTemplate.Height = 25

                '列初期化
                .Columns.Clear()

                'ログID
                .Columns.Add("row_id", "ログID")
                ' The double-click handler reads this column by the name row_id, so renaming it
                ' breaks opening the detail window.
                .Columns("row_id").Visible = True
                .Columns("row_id").ReadOnly = True
                .Columns("row_id").DataPropertyName = "row_id"
                .Columns("row_id").SortMode = DataGridViewColumnSortMode.NotSortable
                .Columns("row_id").Width = 60
                .Columns("row_id").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns("row_id").DefaultCellStyle.BackColor = themeColor.colReadonly

                'ログ日付
                .Columns.Add("log_date", "ログ日付")
                .Columns("log_date").Visible = True
                .Columns("log_date").ReadOnly = True
                .Columns("log_date").DataPropertyName = "log_date"
                .Columns("log_date").SortMode = DataGridViewColumnSortMode.NotSortable
                .Columns("log_date").Width = 120
                .Columns("log_date").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                ' The yy/MM/dd HH:mm:ss pattern takes effect only when the bound value is a date
                ' type; a plain string would be shown unformatted.
                .Columns("log_date").DefaultCellStyle.Format = "yy/MM/dd HH:mm:ss"
                .Columns("log_date").DefaultCellStyle.BackColor = themeColor.colReadonly

                'ログ区分
                .Columns.Add("log_div", "ログ区分")
                ' The numeric category is kept but hidden; the visible code_name column shows its
                ' name under the same header text.
                .Columns("log_div").Visible = False
                .Columns("log_div").ReadOnly = False
                .Columns("log_div").DataPropertyName = "log_div"
                .Columns("log_div").SortMode = DataGridViewColumnSortMode.NotSortable
                .Columns("log_div").Width = 80
                .Columns("log_div").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns("log_div").DefaultCellStyle.BackColor = themeColor.colReadonly

                'ログ区分名
                .Columns.Add("code_name", "ログ区分")
                .Columns("code_name").Visible = True
                .Columns("code_name").ReadOnly = False
                .Columns("code_name").DataPropertyName = "code_name"
                .Columns("code_name").SortMode = DataGridViewColumnSortMode.NotSortable
                .Columns("code_name").Width = 80
                .Columns("code_name").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                .Columns("code_name").DefaultCellStyle.BackColor = themeColor.colReadonly

                'プログラムID
                .Columns.Add("prog_id", "プログラムID")
                .Columns("prog_id").Visible = True
                .Columns("prog_id").ReadOnly = True
                .Columns("prog_id").DataPropertyName = "prog_id"
                .Columns("prog_id").SortMode = DataGridViewColumnSortMode.NotSortable
                .Columns("prog_id").Width = 80
                .Columns("prog_id").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                .Columns("prog_id").DefaultCellStyle.BackColor = themeColor.colReadonly

                'ログ内容
                .Columns.Add("contents", "ログ内容")
                .Columns("contents").Visible = True
                .Columns("contents").ReadOnly = True
                .Columns("contents").DataPropertyName = "contents"
                .Columns("contents").SortMode = DataGridViewColumnSortMode.NotSortable
                .Columns("contents").Width = 80
                .Columns("contents").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                .Columns("contents").DefaultCellStyle.BackColor = themeColor.colReadonly
                ' Fill mode hands this column the width left over by the others, so the content
                ' column grows with the form.
                .Columns("contents").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

                '実行者
                .Columns.Add("user_name", "実行者")
                .Columns("user_name").Visible = True
                .Columns("user_name").ReadOnly = True
                .Columns("user_name").DataPropertyName = "user_name"
                .Columns("user_name").SortMode = DataGridViewColumnSortMode.NotSortable
                .Columns("user_name").Width = 80
                .Columns("user_name").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                .Columns("user_name").DefaultCellStyle.BackColor = themeColor.colReadonly

                '端末ID
                .Columns.Add("term_name", "端末ID")
                .Columns("term_name").Visible = True
                .Columns("term_name").ReadOnly = True
                .Columns("term_name").DataPropertyName = "term_name"
                .Columns("term_name").SortMode = DataGridViewColumnSortMode.NotSortable
                .Columns("term_name").Width = 50
                .Columns("term_name").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                .Columns("term_name").DefaultCellStyle.BackColor = themeColor.colReadonly

            End With

        Catch ex As Exception

            ' The exception text is added under a fixed message, and the form stays open with
            ' whatever columns were added before the failure.
            Call MessageShow(LogDiv.MsgError, "画面初期化時にエラーが発生しました。" & vbCrLf & ex.Message, Me.Text, MessageBoxButtons.OK, Nothing, "")

        End Try

    End Sub

    ''' <summary>DB読み込み処理</summary>
    Private Sub DataLoad()

        Dim sqlDbIf As New clsSqlDbIf(sqlPreference, False)
        ' A new DataTable is made on each search, so binding it replaces the previous results
        ' instead of adding to them.
        Dim dstMain As New DataTable

        Try

            ' The wait cursor is reset in the Finally block, so it returns to normal even when the
            ' query fails.
            Windows.Forms.Cursor.Current = Cursors.WaitCursor

            'DB接続
            sqlDbIf.Connect()

            'WHERE文作成
            Dim strSql As String = "1=1"
            ' Starting from 1=1 lets each fragment be appended with the AND connector passed to
            ' it, whichever filters the user has filled in.
            strSql = strSql & sqlDbIf.MakeSqlDateRange("log_date", depLogDateBgn.Text, depLogDateEnd.Text, "AND")
            ' The filter uses the combo's code (TextCode), not its displayed text, and compares it
            ' as a number with =.
            strSql = strSql & sqlDbIf.MakeSqlNumber("log_div", mcbLogDiv.TextCode, "=", "AND")
            strSql = strSql & sqlDbIf.MakeSqlString("prog_id", cmbProgID.Text, clsSqlDbIf.MatchPattern.FullMatch, "AND")
            strSql = strSql & sqlDbIf.MakeSqlString("user_name", cmbUserName.Text, clsSqlDbIf.MatchPattern.FullMatch, "AND")
            ' Program ID and user name need a full match, while the content text uses CenterMatch,
            ' a match on part of the text.
            strSql = strSql & sqlDbIf.MakeSqlString("contents", txtContents.Text, clsSqlDbIf.MatchPattern.CenterMatch, "AND")

            'SQL文の発行
            Dim usedSql As String = String.Format("SELECT {0} l_log.*, UC.code_name
                                   FROM l_log
                                        INNER JOIN
                                            (
                                                SELECT code_num, code_name FROM s_universal_code WHERE code_kind = 99 
                                            ) AS UC ON l_log.log_div = code_num
                                  WHERE {1}
                                  ORDER BY row_id DESC", gsTop, strSql)
            ' gsTop is placed right after SELECT and strSql becomes the WHERE body; rows come back
            ' newest row_id first, and log rows whose log_div has no code_kind 99 name are left
            ' out by the inner join.
            sqlDbIf.GetDataAll(dstMain, usedSql)

            'DataGridViewに設定
            dgvMain.DataSource = dstMain

            '件数設定
            lblRecQty.Text = "件数:" + dstMain.Rows.Count.ToString("#,0") + "件"

        Catch ex As Exception

            ' A failed connect or query shows its message, and the grid keeps its previous data
            ' source and count.
            Call MessageShow(LogDiv.MsgError, ex.Message, Me.Text, MessageBoxButtons.OK, Nothing, "")

        Finally

            'DB切断
            sqlDbIf.Disconnect()

            ' Disconnect runs in Finally, so the connection opened above is closed on success and
            ' on failure alike.
            Windows.Forms.Cursor.Current = Cursors.Default

        End Try

    End Sub

    ''' <summary>コンボボックス選択変更処理</summary>
    Private Sub mcbLogDiv_mcbSelectedValid(sender As Object, e As EventArgs) Handles mcbLogDiv.mcbSelectedValid

        'ログ区分名を表示
        lblLogDivName.Text = mcbLogDiv.TextName

    End Sub

    ''' <summary>コンボボックス選択変更処理</summary>
    Private Sub mcbLogDiv_mcbSelectedError(sender As Object, e As EventArgs) Handles mcbLogDiv.mcbSelectedError

        'ログ区分名をクリア
        lblLogDivName.Text = ""

    End Sub

    ''' <summary>フィルター処理</summary>
    Private Sub btnFillter_Click(sender As Object, e As EventArgs) Handles btnFillter.Click

        Call DataLoad()

    End Sub

    ''' <summary>グリッドダブルクリック処理</summary>
    Private Sub dgvMain_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvMain.CellDoubleClick

        '行インデックスチェック
        If e.RowIndex < 0 Then
            ' A double-click on the column header gives a RowIndex of -1, which has no row to
            ' open.
            Exit Sub
        End If

        'dgvMainから選択したログIDの取得
        Dim lngRowId As Long = CLng(dgvMain.CurrentRow.Cells("row_id").Value)
        ' The ID comes from CurrentRow, which is the clicked row at this point; the window is
        ' shown modeless, so several detail windows can be open at once.
        Dim frmWindow As New SMF9210(lngRowId)
        frmWindow.Show()

    End Sub

    ''' <summary>終了処理</summary>
    Private Sub btnQuit_Click(sender As Object, e As EventArgs) Handles btnQuit.Click

        ' Close raises FormClosed, which saves the grid size and writes the close log entry.
        Close()

    End Sub

    ''' <summary>CSV出力処理</summary>
    Private Sub btnCsvExport_Click(sender As Object, e As EventArgs) Handles btnCsvExport.Click

        '一覧にデータがあればCSV出力
        If dgvMain.Rows.Count > 0 Then
            ' AllowUserToAddRows is off, so Rows.Count counts only real data rows and an empty
            ' result reaches the no-data message instead.
            If MessageShow(LogDiv.MsgQuestion, "表示しているデータをCSVに出力しますか？", Me.Text, MessageBoxButtons.YesNo, Nothing, "") = DialogResult.No Then
                Exit Sub
            End If
        Else
            Call MessageShow(LogDiv.NoWrite, "出力するデータが存在しません。", Me.Text, MessageBoxButtons.OK, Nothing, "")
            Exit Sub
        End If

        ' The default file name carries the current date and time in yyyyMMdd_HHmmss form, so
        ' repeated exports get different names.
        Dim strFilePath As String = OpenSaveFile("EXPORT_FILE",
                                                 "log_" & Format(Now(), "yyyyMMdd_HHmmss") & ".csv",
                                                 "CSVファイル(*.csv)|*.csv|すべてのファイル(*.*)|*.*",
                                                 "保存先のファイルを選択してください")
        ' An empty path from the dialog ends the export without writing anything.
        If strFilePath <> "" Then

            ' exportCsv writes the grid's rows and returns a count; only a positive count leads to
            ' the confirmation and the offer to open the file.
            Dim iResult As Integer = exportCsv(strFilePath, dgvMain)

            '件数あり
            If iResult > 0 Then
                If MessageShow(LogDiv.MsgQuestion, "表示しているデータを" + iResult.ToString("#,0") + "件、CSVに出力しました。" & vbCrLf & "出力したCSVファイルを登録されたプログラムで開きますか？", Me.Text, MessageBoxButtons.YesNo, Nothing, "") = DialogResult.Yes Then
                    ' On Yes the file is opened with the program registered for its extension.
                    Call OpenExtensionlFile(strFilePath)
                End If
            End If

        End If

    End Sub


End Class
