''' <summary>
''' Lists on-hand stock per location and item by summing the rows returned by dbo.GetStock, joined
''' to m_item for the item name and spec, and shows them in a read-only grid. On Load, FormInit
''' defines the grid columns and FormClear blanks the filters. The item number given to the
''' constructor is then put in the item code box, and DataLoad runs the first query. The filter
''' button re-runs DataLoad with whatever is in the three filter boxes. The CSV button exports the
''' grid. dtMain is the table shared by DataLoad, the grid binding and the CSV row check.
''' </summary>
Public Class SMF1600
    ''' <summary>
    ''' With this constructor sSeaItemNo stays empty, so Load puts an empty item code into the
    ''' filter box.
    ''' </summary>
    Sub New()
        ' この呼び出しはデザイナーで必要です。
        InitializeComponent()
    End Sub
    ''' <summary>
    ''' The item number is only stored here; Load copies it into the item code box after FormClear,
    ''' so the first load is already filtered on it.
    ''' </summary>
    Sub New(ItemNo As String)
        ' この呼び出しはデザイナーで必要です。
        InitializeComponent()
        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        '初期値設定
        sSeaItemNo = ItemNo
    End Sub
    '***************************************************************************************
    '   機能：フォームclosedイベント
    '   引数：sender：呼出し先オブジェクト e：イベント
    '   戻値：なし
    '   備考：
    '***************************************************************************************
    Private Sub SMF1600_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        'フォーム位置サイズ保持
        grdSetting.PutFormSize(Me, dgvMain)
        'ログ書き込み
        formCloseWriteLog(Me.Name, Me.Text)
    End Sub
    '***************************************************************************************
    '   機能：フォームLOADイベント
    '   引数：sender：呼出し先オブジェクト e：イベント
    '   戻値：なし
    '   備考：
    '***************************************************************************************
    Private Sub SMF1600_Load(sender As Object, e As EventArgs) Handles Me.Load
        'ログ書き込み
        formLoadWriteLog(Me.Name, Me.Text)
        '初期処理
        FormInit()
        ' FormClear must run before the item code is copied in, because it blanks txtItemCD along
        ' with the other filters.
        FormClear()

        txtItemCD.Text = sSeaItemNo

        'データ読込
        DataLoad()

        'フォーム位置サイズ反映
        Call grdSetting.GetFormSize(Me, dgvMain)

        ' The location list is filled from the distinct locations in t_io only after the first
        ' DataLoad, so that load uses the location text left by FormClear.
        cmbSqlSet(cmbLocation, "SELECT location FROM t_io GROUP BY location ORDER BY location", True)

    End Sub
    '***************************************************************************************
    '   機能：フォームKeyDownイベント
    '   引数：sender：呼出し先オブジェクト e：イベント
    '   戻値：なし
    '   備考：
    '***************************************************************************************
    Private Sub SMF1600_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' Every key press on the form is passed to Enter2Tab together with the form itself.
        Call Enter2Tab(Me, e)
    End Sub
    '***************************************************************************************
    '   機能：グリッド初期化処理
    '   引数：なし
    '   戻値：なし
    '   備考：
    '***************************************************************************************
    Private Sub FormInit()
        ' Any exception while building the columns is reported, and the grid is left with whatever
        ' columns were added up to that point; Load still goes on to run DataLoad.
        Try
            With Me.dgvMain
                ' Only the columns defined below are shown, even though dtMain is bound as the
                ' data source later.
                .AutoGenerateColumns = False
                .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .MultiSelect = False
                .RowHeadersWidth = 25
                .RowHeadersVisible = True
                .RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
                .SelectionMode = DataGridViewSelectionMode.RowHeaderSelect

                '追加、編集、削除不可
                .AllowUserToAddRows = False
                .AllowUserToDeleteRows = False
                .AllowUserToResizeRows = False
                '明細部の入力許可（キーのみReadOnlyで制御）
                .ReadOnly = False

                '行の高さ
                .RowTemplate.Height = 25

                '列の定義をクリア
                .Columns.Clear()

                'DB列定義
                .Columns.Add("location", "ロケ")
                .Columns("location").Visible = True
                .Columns("location").ReadOnly = True
                ' Each DataPropertyName must match a column alias in the SELECT in DataLoad; a
                ' mismatch leaves that grid column empty.
                .Columns("location").DataPropertyName = "location"
                .Columns("location").SortMode = DataGridViewColumnSortMode.NotSortable
                .Columns("location").Width = 150
                .Columns("location").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                .Columns("location").DefaultCellStyle.BackColor = themeColor.colReadonly
                ' Location and the next three item columns are frozen, so they stay in view while
                ' the quantity columns scroll sideways.
                .Columns("location").Frozen = True

                .Columns.Add("item_cd", "アイテムNO")
                .Columns("item_cd").Visible = True
                .Columns("item_cd").ReadOnly = True
                .Columns("item_cd").DataPropertyName = "item_cd"
                .Columns("item_cd").SortMode = DataGridViewColumnSortMode.NotSortable
                .Columns("item_cd").Width = 150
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
                .Columns("item_name").Frozen = True

                .Columns.Add("item_spec", "仕様")
                .Columns("item_spec").Visible = True
                .Columns("item_spec").ReadOnly = True
                .Columns("item_spec").DataPropertyName = "item_spec"
                .Columns("item_spec").SortMode = DataGridViewColumnSortMode.NotSortable
                .Columns("item_spec").Width = 150
                .Columns("item_spec").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                .Columns("item_spec").DefaultCellStyle.BackColor = themeColor.colReadonly
                .Columns("item_spec").Frozen = True

                ' The five quantity columns are right-aligned, use NUM_FMT and are not frozen, so
                ' they are the only part that scrolls.
                .Columns.Add("bgn_qty", "月初在庫")
                .Columns("bgn_qty").Visible = True
                .Columns("bgn_qty").ReadOnly = True
                .Columns("bgn_qty").DataPropertyName = "bgn_qty"
                .Columns("bgn_qty").SortMode = DataGridViewColumnSortMode.NotSortable
                .Columns("bgn_qty").Width = 80
                .Columns("bgn_qty").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns("bgn_qty").DefaultCellStyle.BackColor = themeColor.colReadonly
                .Columns("bgn_qty").DefaultCellStyle.Format = NUM_FMT

                .Columns.Add("in_qty", "増加数")
                .Columns("in_qty").Visible = True
                .Columns("in_qty").ReadOnly = True
                .Columns("in_qty").DataPropertyName = "in_qty"
                .Columns("in_qty").SortMode = DataGridViewColumnSortMode.NotSortable
                .Columns("in_qty").Width = 80
                .Columns("in_qty").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns("in_qty").DefaultCellStyle.BackColor = themeColor.colReadonly
                .Columns("in_qty").DefaultCellStyle.Format = NUM_FMT

                .Columns.Add("out_qty", "減少数")
                .Columns("out_qty").Visible = True
                .Columns("out_qty").ReadOnly = True
                .Columns("out_qty").DataPropertyName = "out_qty"
                .Columns("out_qty").SortMode = DataGridViewColumnSortMode.NotSortable
                .Columns("out_qty").Width = 80
                .Columns("out_qty").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns("out_qty").DefaultCellStyle.BackColor = themeColor.colReadonly
                .Columns("out_qty").DefaultCellStyle.Format = NUM_FMT

                .Columns.Add("adj_qty", "調整数")
                .Columns("adj_qty").Visible = True
                .Columns("adj_qty").ReadOnly = True
                .Columns("adj_qty").DataPropertyName = "adj_qty"
                .Columns("adj_qty").SortMode = DataGridViewColumnSortMode.NotSortable
                .Columns("adj_qty").Width = 80
                .Columns("adj_qty").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns("adj_qty").DefaultCellStyle.BackColor = themeColor.colReadonly
                .Columns("adj_qty").DefaultCellStyle.Format = NUM_FMT

                .Columns.Add("now_qty", "現在庫数")
                .Columns("now_qty").Visible = True
                .Columns("now_qty").ReadOnly = True
                .Columns("now_qty").DataPropertyName = "now_qty"
                .Columns("now_qty").SortMode = DataGridViewColumnSortMode.NotSortable
                .Columns("now_qty").Width = 80
                .Columns("now_qty").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns("now_qty").DefaultCellStyle.BackColor = themeColor.colReadonly
                .Columns("now_qty").DefaultCellStyle.Format = NUM_FMT

            End With
        Catch ex As Exception
            ' The message adds the exception text under a fixed heading line.
            MessageShow(LogDiv.MsgError, ("画面初期化時にエラーが発生しました。" & vbCrLf & ex.Message), Me.Text)
            Return
        End Try

    End Sub
    '***************************************************************************************
    '   機能：フォームクリア処理
    '   引数：なし
    '   戻値：なし
    '   備考：
    '***************************************************************************************
    Private Sub FormClear()
        ' Clears the three filter inputs and the record count label; the grid and dtMain are left
        ' as they are.
        txtItemCD.Text = ""
        txtItemName.Text = ""
        cmbLocation.Text = ""
        lblRecCnt.Text = ""
    End Sub
    '***************************************************************************************
    '   機能：フィルタボタンクリックイベント
    '   引数：sender：呼出し先オブジェクト e：イベント
    '   戻値：なし
    '   備考：
    '***************************************************************************************
    Private Sub btnFillter_Click(sender As Object, e As EventArgs) Handles btnFillter.Click
        ' Re-queries with the current contents of the item code, item name and location boxes.
        DataLoad()
    End Sub
    '***************************************************************************************
    '   機能：データ読込
    '   引数：なし
    '   戻値：なし
    '***************************************************************************************
    Private Sub DataLoad()
        Dim sSql As String
        Dim sWhere As String
        Dim nCurRow As Integer

        Try
            ' The wait cursor is set before the query; the Finally block puts the default cursor
            ' back on both success and error.
            Cursor.Current = Cursors.WaitCursor

            ' fdc is disposed when the Using block ends, including when an exception leaves it.
            Using fdc As New clsSqlDbIf(sqlPreference, True)

                '検索条件
                sWhere = "now_qty <> 0 "
                ' Each MakeSqlString call adds one condition joined by AND: item code and location
                ' as forward matches, item name as a center match.
                sWhere = sWhere & fdc.MakeSqlString("GST.item_cd", txtItemCD.Text, clsSqlDbIf.MatchPattern.ForwardMatch, "AND")
                sWhere = sWhere & fdc.MakeSqlString("m_item.item_name", txtItemName.Text, clsSqlDbIf.MatchPattern.CenterMatch, "AND")
                sWhere = sWhere & fdc.MakeSqlString("GST.location", cmbLocation.Text, clsSqlDbIf.MatchPattern.ForwardMatch, "AND")

                'カレント行の記憶
                nCurRow = -1
                ' The current row index is remembered so the cursor can return to the same
                ' position after the reload.
                If Me.dgvMain.RowCount > 0 Then
                    nCurRow = Me.dgvMain.CurrentCell.RowIndex
                End If

                'データ抽出
                sSql = ""
                ' Rows are grouped by location and item, and the five quantities are summed, which
                ' gives one grid row per location and item pair.
                sSql = "SELECT  GST.location, GST.item_cd, m_item.item_name, m_item.item_spec,
                                SUM(GST.bgn_qty) AS bgn_qty, SUM(GST.in_qty) AS in_qty, SUM(GST.out_qty) AS out_qty, SUM(GST.adj_qty) AS adj_qty, SUM(GST.now_qty) AS now_qty
                        FROM    dbo.GetStock('','') AS GST
                                    INNER JOIN
                                m_item ON GST.item_cd = m_item.item_cd
                        WHERE  " & sWhere & "
                        GROUP BY GST.location, GST.item_cd, m_item.item_name, m_item.item_spec
                        ORDER BY GST.location, GST.item_cd, now_qty DESC"

                ' dtMain is filled with the query result; it is the same table the grid binds to
                ' and the CSV button checks.
                fdc.GetDataAll(dtMain, sSql)

                'データ表示
                dgvMain.DataSource = dtMain
                ' Clearing the view sort keeps the grid in the order given by the SQL ORDER BY.
                dtMain.DefaultView.Sort = ""

                ' The count comes from dtMain, so it matches the number of rows bound to the grid.
                lblRecCnt.Text = "抽出件数:" & dtMain.Rows.Count.ToString(NUM_FMT) & "件"

                '行位置を戻す
                If nCurRow >= 0 And Me.dgvMain.RowCount - 1 >= nCurRow Then
                    ' For example, if row 5 was current and the reload returns 10 rows, 9 >= 5, so
                    ' row 5 is scrolled to the top and selected. If only 4 rows come back, 3 >= 5
                    ' fails and the position is not restored.
                    dgvMain.FirstDisplayedScrollingRowIndex = nCurRow
                    dgvMain.CurrentCell = dgvMain.Rows(nCurRow).Cells(0)
                End If

            End Using
        Catch ex As Exception
            ' Errors from the connection, the query or the binding are all shown here; the grid
            ' keeps whatever it was bound to before.
            MessageShow(LogDiv.MsgError, ex.Message, Me.Text)
            Return
        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Sub
    '***************************************************************************************
    '   機能：戻るボタンクリックイベント
    '   引数：sender：呼出し先オブジェクト e：イベント
    '   戻値：なし
    '   備考：
    '***************************************************************************************
    Private Sub btnQuit_Click(sender As Object, e As EventArgs) Handles btnQuit.Click
        ' Closing raises FormClosed, which saves the form size and grid layout and writes the
        ' close log.
        Me.Close()
    End Sub
    '***************************************************************************************
    '   機能：CSV出力ボタンクリックイベント
    '   引数：sender：呼出し先オブジェクト e：イベント
    '   戻値：なし
    '   備考：
    '***************************************************************************************
    Private Sub btnMakeCsv_Click(sender As Object, e As EventArgs) Handles btnMakeCsv.Click
        Dim sDefFileName As String
        Dim lngRet As Integer

        'データ存在チェック
        If dtMain.Rows.Count = 0 Then
            MessageShow(LogDiv.MsgInformation, "出力するデータが存在しません。", Me.Text)
            Return
        End If

        'デフォルトファイル名設定
        sDefFileName = Me.Text & "_" & Now.ToString("yyyyMMdd-HHmmss") & ".csv"

        'デフォルトファイル選択
        sCsvFileName = OpenSaveFile("CSV_EXPORT_" & Me.Text, sDefFileName, "CSVファイル(*.csv)|*.csv|すべてのファイル(*.*)|*.*", "保存先のファイルを選択してください")

        ' Nothing is written unless a non-empty path comes back from the dialog.
        If sCsvFileName <> "" Then
            'DataGridViewの内容をCSVファイルに出力
            lngRet = exportCsv(sCsvFileName, dgvMain)

            '出力した行がある場合
            If lngRet > 0 Then
                '出力したファイルを開く
                OpenExtensionlFile(sCsvFileName)
            End If
        End If

    End Sub

#Region " 内部変数 "
    '内部変数
    Private dtMain As DataTable = New DataTable           'メインデータテーブル
    ''' <summary>
    ''' This table is declared alongside dtMain but is not filled or bound by any method of this
    ''' form.
    ''' </summary>
    Private dtDetail As DataTable = New DataTable         '明細表示用データテーブル
    ''' <summary>
    ''' Holds the last chosen export path and is overwritten on each click of the CSV button.
    ''' </summary>
    Private sCsvFileName As String = ""                   'CSVファイル名
    ''' <summary>
    ''' Set only by the one-argument constructor and read once in Load to prefill the item code
    ''' filter.
    ''' </summary>
    Private sSeaItemNo As String = ""
#End Region

End Class
