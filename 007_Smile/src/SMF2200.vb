' Shows monthly stock history per item in a read-only grid, built from t_io_monthly with opening,
' increase, decrease, adjustment and closing quantities summed per month and item, optionally per
' location, and item name and spec joined from m_item. On load it logs, defines the grid columns,
' clears the filters, puts the constructor's item code into the item filter, runs the query,
' restores the saved grid layout and then fills the location and month dropdowns. The filter
' button reruns the same query and keeps the cursor row where it still exists. Closing saves the
' grid layout and logs. The CSV button writes the grid to a user-chosen file and opens that file
' when the export returns a positive value.
Imports System.Drawing.Printing
Imports Microsoft.VisualBasic.FileIO
Imports DrabeNor
Imports System.Text.RegularExpressions

''' <summary>
''' SMF2200 月別確定在庫履歴
''' <br>Create           :2019/08/02</br>
''' <br>Update           :</br>
''' </summary>
''' <remarks></remarks>
Public Class SMF2200

    ''' <summary>
    ''' Result of the last DataLoad. It is the grid's data source and is refilled in place by
    ''' GetDataAll. btnMakeCsv_Click checks its row count to decide whether there is anything to
    ''' export.
    ''' </summary>
    Private dtMain As New DataTable
    Private dtDetail As New DataTable
    ''' <summary>
    ''' Path chosen in the save dialog, shared by btnMakeCsv_Click and bgWorker_DoWork. An empty
    ''' value means no export is done.
    ''' </summary>
    Private sCsvFileName As String = ""

    ''' <summary>
    ''' Item code passed to the second constructor. It stays empty with the parameterless
    ''' constructor.
    ''' </summary>
    Private sSeaItemNo As String = ""
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The item code is only stored here. It reaches txtItemCD in the Load handler, after FormClear
    ''' has already emptied that box.
    ''' </summary>
    Public Sub New(ByVal ItemNo As String)
        InitializeComponent()
        sSeaItemNo = ItemNo
    End Sub

#Region "イベント処理関数"

    ''' <summary>
    ''' フォームクローズ処理
    ''' <br>Create           :2019/08/02</br>
    ''' <br>Update           :</br>
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SMF2200_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' 一覧の状態を保存
        grdSetting.PutFormSize(Me, Me.dgvMain, "", Nothing, Nothing)
        ' The grid layout is saved first and the close is logged after it.
        formCloseWriteLog(Me.Name, Me.Text)
    End Sub

    ''' <summary>
    ''' フォームロード処理
    ''' <br>Create           :2019/08/02</br>
    ''' <br>Update           :</br>
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SMF2200_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The order matters here. FormInit must create the bound columns before DataLoad sets the
        ' data source, because AutoGenerateColumns is off. GetFormSize runs after the grid has
        ' data.
        formLoadWriteLog(Me.Name, Me.Text)
        '各コントロールの値を初期化
        FormInit()
        FormClear()
        ' This must follow FormClear, which blanks txtItemCD, so that the first query is narrowed
        ' to the passed item code.
        txtItemCD.Text = sSeaItemNo
        '初期データセット
        DataLoad()

        ' 一覧の状態を復元
        grdSetting.GetFormSize(Me, Me.dgvMain, "", Nothing, Nothing)

        'コンボ検索事前設定
        cmbSqlSet(cmbLocation, "SELECT location FROM t_io GROUP BY location ORDER BY location", True, Nothing)
        ' The dropdown lists are filled only after the first DataLoad, so the initial query
        ' filters only on values already present in the controls, chiefly the item code.
        cmbSqlSet(cmbMonth, "SELECT monthly FROM t_io_monthly GROUP BY monthly ORDER BY monthly", True, Nothing)

    End Sub

    ''' <summary>
    ''' エンターキーでのフォーカス遷移
    ''' <br>Create           :2019/08/02</br>
    ''' <br>Update           :</br>
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SMF2200_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Every form-level key press is handed to the shared Enter2Tab helper, together with the
        ' form itself.
        Enter2Tab(Me, e)
    End Sub

#End Region

#Region "画面初期化"

    ''' <summary>
    ''' フォーム上の主要コントロールを初期化する
    ''' <br>Create           :2019/08/02</br>
    ''' <br>Update           :</br>
    ''' </summary>
    ''' <remarks>コントロールの初期化を行う</remarks>
    Private Sub FormInit()
        ' The columns are defined by hand and bound through DataPropertyName. Each name must
        ' therefore match a column returned by the query in DataLoad: item_cd, item_name,
        ' item_spec, location, monthly, bgn_qty, in_qty, out_qty, adj_qty and end_qty. A column
        ' the query does not return stays empty instead of raising an error.
        Try
            With dgvMain
                .AutoGenerateColumns = False                                            '列を自動生成しない
                .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .MultiSelect = False
                .RowHeadersWidth = 25
                .RowHeadersVisible = True
                .RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
                .SelectionMode = DataGridViewSelectionMode.RowHeaderSelect
                .AllowUserToAddRows = False                                             '新規行はプログラムで管理
                .AllowUserToDeleteRows = False
                .AllowUserToResizeRows = False
                ' The grid itself allows editing, but every column added below is set to ReadOnly,
                ' so in practice no cell can be edited.
                .ReadOnly = False
                .RowTemplate.Height = 25                                                '標準行の高さ
                ' Existing columns are cleared first so that running FormInit again does not add
                ' duplicate columns.
                .Columns.Clear()
                .Columns.Add("item_cd", "アイテムNO")
                .Columns("item_cd").Visible = True                                      'Visible
                .Columns("item_cd").ReadOnly = True
                .Columns("item_cd").DataPropertyName = "item_cd"                        '連動させるデータテーブルのカラム
                .Columns("item_cd").SortMode = DataGridViewColumnSortMode.NotSortable
                .Columns("item_cd").Width = 100
                .Columns("item_cd").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                .Columns("item_cd").DefaultCellStyle.BackColor = themeColor.colReadonly
                ' The five identifying columns, from item code through month, are frozen so they
                ' stay visible while the quantity columns scroll horizontally.
                .Columns("item_cd").Frozen = True
                .Columns.Add("item_name", "アイテム名")
                .Columns("item_name").Visible = True                                      'Visible
                .Columns("item_name").ReadOnly = True
                .Columns("item_name").DataPropertyName = "item_name"                        '連動させるデータテーブルのカラム
                .Columns("item_name").SortMode = DataGridViewColumnSortMode.NotSortable
                .Columns("item_name").Width = 150
                .Columns("item_name").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                .Columns("item_name").DefaultCellStyle.BackColor = themeColor.colReadonly
                .Columns("item_name").Frozen = True
                .Columns.Add("item_spec", "仕様")
                .Columns("item_spec").Visible = True                                      'Visible
                .Columns("item_spec").ReadOnly = True
                .Columns("item_spec").DataPropertyName = "item_spec"                        '連動させるデータテーブルのカラム
                .Columns("item_spec").SortMode = DataGridViewColumnSortMode.NotSortable
                .Columns("item_spec").Width = 150
                .Columns("item_spec").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                .Columns("item_spec").DefaultCellStyle.BackColor = themeColor.colReadonly
                .Columns("item_spec").Frozen = True
                .Columns.Add("location", "ロケ")
                .Columns("location").Visible = True                                      'Visible
                .Columns("location").ReadOnly = True
                .Columns("location").DataPropertyName = "location"                        '連動させるデータテーブルのカラム
                .Columns("location").SortMode = DataGridViewColumnSortMode.NotSortable
                .Columns("location").Width = 80
                .Columns("location").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                .Columns("location").DefaultCellStyle.BackColor = themeColor.colReadonly
                .Columns("location").Frozen = True
                .Columns.Add("monthly", "月度")
                .Columns("monthly").Visible = True                                      'Visible
                .Columns("monthly").ReadOnly = True
                .Columns("monthly").DataPropertyName = "monthly"                        '連動させるデータテーブルのカラム
                .Columns("monthly").SortMode = DataGridViewColumnSortMode.NotSortable
                .Columns("monthly").Width = 80
                .Columns("monthly").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                .Columns("monthly").DefaultCellStyle.BackColor = themeColor.colReadonly
                .Columns("monthly").Frozen = True
                .Columns.Add("bgn_qty", "月初在庫")
                .Columns("bgn_qty").Visible = True                                      'Visible
                .Columns("bgn_qty").ReadOnly = True
                .Columns("bgn_qty").DataPropertyName = "bgn_qty"                        '連動させるデータテーブルのカラム
                .Columns("bgn_qty").SortMode = DataGridViewColumnSortMode.NotSortable
                .Columns("bgn_qty").Width = 80
                .Columns("bgn_qty").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns("bgn_qty").DefaultCellStyle.BackColor = themeColor.colReadonly
                ' All five quantity columns are right-aligned and use NUM_FMT, the same format
                ' used for the record count label.
                .Columns("bgn_qty").DefaultCellStyle.Format = NUM_FMT
                .Columns.Add("in_qty", "増加数")
                .Columns("in_qty").Visible = True                                      'Visible
                .Columns("in_qty").ReadOnly = True
                .Columns("in_qty").DataPropertyName = "in_qty"                        '連動させるデータテーブルのカラム
                .Columns("in_qty").SortMode = DataGridViewColumnSortMode.NotSortable
                .Columns("in_qty").Width = 80
                .Columns("in_qty").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns("in_qty").DefaultCellStyle.BackColor = themeColor.colReadonly
                .Columns("in_qty").DefaultCellStyle.Format = NUM_FMT
                .Columns.Add("out_qty", "減少数")
                .Columns("out_qty").Visible = True                                      'Visible
                .Columns("out_qty").ReadOnly = True
                .Columns("out_qty").DataPropertyName = "out_qty"                        '連動させるデータテーブルのカラム
                .Columns("out_qty").SortMode = DataGridViewColumnSortMode.NotSortable
                .Columns("out_qty").Width = 80
                .Columns("out_qty").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns("out_qty").DefaultCellStyle.BackColor = themeColor.colReadonly
                .Columns("out_qty").DefaultCellStyle.Format = NUM_FMT
                .Columns.Add("adj_qty", "調整数")
                .Columns("adj_qty").Visible = True                                      'Visible
                .Columns("adj_qty").ReadOnly = True
                .Columns("adj_qty").DataPropertyName = "adj_qty"                        '連動させるデータテーブルのカラム
                .Columns("adj_qty").SortMode = DataGridViewColumnSortMode.NotSortable
                .Columns("adj_qty").Width = 80
                .Columns("adj_qty").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns("adj_qty").DefaultCellStyle.BackColor = themeColor.colReadonly
                .Columns("adj_qty").DefaultCellStyle.Format = NUM_FMT
                .Columns.Add("end_qty", "月末在庫")
                .Columns("end_qty").Visible = True                                      'Visible
                .Columns("end_qty").ReadOnly = True
                .Columns("end_qty").DataPropertyName = "end_qty"                        '連動させるデータテーブルのカラム
                .Columns("end_qty").SortMode = DataGridViewColumnSortMode.NotSortable
                .Columns("end_qty").Width = 80
                .Columns("end_qty").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns("end_qty").DefaultCellStyle.BackColor = themeColor.colReadonly
                .Columns("end_qty").DefaultCellStyle.Format = NUM_FMT
            End With
        Catch ex As Exception
            ' Errors are shown in a message box rather than rethrown, so the Load handler carries
            ' on to DataLoad even with a half-built grid.
            MessageShow(LogDiv.MsgError, "画面初期化時にエラーが発生しました。" & vbNewLine & ex.Message, Me.Text, MessageBoxButtons.OK, Nothing, "")
        End Try
    End Sub

    ''' <summary>
    ''' フォーム上のクリア処理
    ''' <br>Create           :2019/08/02</br>
    ''' <br>Update           :</br>
    ''' </summary>
    ''' <remarks>コントロールの初期化を行う</remarks>
    Private Sub FormClear()
        ' Only the item code, item name and location filters and the count label are reset. The
        ' month dropdown and the location checkbox keep their current values.
        txtItemCD.Text = ""
        txtItemName.Text = ""
        cmbLocation.Text = ""
        lblRecCnt.Text = ""
    End Sub

#End Region

#Region "ボタン押下処理"

    ''' <summary>
    ''' データロード処理
    ''' <br>Create           :2019/08/02</br>
    ''' <br>Update           :</br>
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub btnFillter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFillter.Click
        '抽出処理実行
        DataLoad()
    End Sub

    ''' <summary>
    ''' データロード処理
    ''' <br>Create           :2019/08/02</br>
    ''' <br>Update           :</br>
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub DataLoad()
        ' Builds a WHERE clause from the four filter controls and picks one of two aggregate
        ' queries based on chkIsLoca. It fills dtMain, rebinds the grid, updates the count label
        ' and tries to put the cursor back on the row that was current before the reload.
        Try
            Cursor.Current = Cursors.WaitCursor
            Using cSqlDb As clsSqlDbIf = New clsSqlDbIf(sqlPreference, True)
                ' The base condition "1=1" gives each appended fragment, joined with AND, a valid
                ' condition to follow whichever filters are used.
                Dim sWhere As String = "1=1 "
                sWhere &= cSqlDb.MakeSqlString("t_io_monthly.item_cd", txtItemCD.Text, clsSqlDbIf.MatchPattern.ForwardMatch, "AND")
                ' Item name is not a column of t_io_monthly, so it is matched through a correlated
                ' subquery on m_item. It uses a center match, while the code, location and month
                ' filters use a forward match.
                sWhere &= cSqlDb.MakeSqlString("(SELECT item_name FROM m_item WHERE m_item.item_cd = t_io_monthly.item_cd)", txtItemName.Text, clsSqlDbIf.MatchPattern.CenterMatch, "AND")
                sWhere &= cSqlDb.MakeSqlString("t_io_monthly.location", cmbLocation.Text, clsSqlDbIf.MatchPattern.ForwardMatch, "AND")
                sWhere &= cSqlDb.MakeSqlString("t_io_monthly.monthly", cmbMonth.Text, clsSqlDbIf.MatchPattern.ForwardMatch, "AND")
                'カーソル行の位置を探す
                Dim idx As Integer = -1
                If Me.dgvMain.RowCount > 0 Then
                    idx = Me.dgvMain.CurrentCell.RowIndex
                End If

                Dim sSql = ""
                ' When checked, rows are grouped by month, item and location. Otherwise the
                ' quantities are summed across all locations. For example, one item in one month
                ' with location X at bgn_qty 10 and location Y at bgn_qty 5 gives two rows when
                ' checked, but a single row with 15 when unchecked.
                If chkIsLoca.Checked Then
                    sSql = String.Format("SELECT  TIO.*, m_item.item_name, m_item.item_spec
                        FROM ( 
                            SELECT  monthly, item_cd, location, SUM(bgn_qty) AS bgn_qty,
                                    SUM(in_qty) AS in_qty , SUM(out_qty) AS out_qty, SUM(adj_qty) AS adj_qty, SUM(end_qty) AS end_qty
                            FROM t_io_monthly
                            WHERE {0}
                            GROUP BY monthly, item_cd, location
                             ) AS TIO INNER JOIN
                                m_item ON TIO.item_cd = m_item.item_cd
                        ORDER BY TIO.item_cd, TIO.location, TIO.monthly", sWhere)
                Else
                    ' The grouped subquery has no location column here, so '' AS location is added
                    ' to keep the grid's location column bound (it shows blank). The INNER JOIN
                    ' drops any item_cd that has no m_item record, in both query variants.
                    sSql = String.Format("SELECT  TIO.*, '' AS location, m_item.item_name, m_item.item_spec
                        FROM ( 
                            SELECT  monthly, item_cd, SUM(bgn_qty) AS bgn_qty,
                                    SUM(in_qty) AS in_qty , SUM(out_qty) AS out_qty, SUM(adj_qty) AS adj_qty, SUM(end_qty) AS end_qty
                            FROM t_io_monthly
                            WHERE {0}
                            GROUP BY monthly, item_cd
                             ) AS TIO INNER JOIN
                                m_item ON TIO.item_cd = m_item.item_cd
                        ORDER BY TIO.item_cd, TIO.monthly", sWhere)
                End If
                ' GetDataAll reloads dtMain with the new result, and the grid is rebound to the
                ' same table.
                cSqlDb.GetDataAll(dtMain, sSql)
                Me.dgvMain.DataSource = dtMain
                ' Clearing the view sort keeps the rows in the query's ORDER BY sequence.
                dtMain.DefaultView.Sort = ""

                ' The label counts the rows in dtMain after the reload.
                Me.lblRecCnt.Text = "抽出件数:" & dtMain.Rows.Count.ToString(NUM_FMT) & "件"
                ' The old cursor row is restored only if it still exists. For example, a cursor on
                ' row 7 followed by a reload that returns 5 rows leaves the grid's default
                ' position unchanged.
                If idx >= 0 And idx <= Me.dgvMain.RowCount - 1 Then
                    Me.dgvMain.FirstDisplayedScrollingRowIndex = idx
                    Me.dgvMain.CurrentCell = Me.dgvMain.Rows(idx).Cells(0)
                End If
            End Using
        Catch ex As Exception
            MessageShow(LogDiv.MsgError, ex.Message, Me.Text, MessageBoxButtons.OK, Nothing, "")
        Finally
            ' The wait cursor is reset even when the query fails.
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' 終了ボタンクリック時処理
    ''' <br>Create           :2019/08/02</br>
    ''' <br>Update           :</br>
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub btnQuit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnQuit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' CSV出力
    ''' <br>Create           :2019/08/02</br>
    ''' <br>Update           :</br>
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub btnMakeCsv_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnMakeCsv.Click
        ' The guard checks dtMain, so it reflects the last successful load.
        If dtMain.Rows.Count = 0 Then
            MessageShow(LogDiv.MsgInformation, "出力するデータが存在しません。", Me.Text, MessageBoxButtons.OK, Nothing, "")
            Return
        End If

        Dim iRt As Integer = 0
        ' Builds the suggested file name from the form caption and a "yyyyMMdd-HHmmss" timestamp.
        ' This local variable hides the field, and only the path returned by the dialog is stored
        ' in the field.
        Dim sCsvFileName As String = Me.Text & "_" & Now.ToString("yyyyMMdd-HHmmss") & ".csv"

        ' CSVファイルの保存先をユーザーに指定させる
        Me.sCsvFileName = OpenSaveFile("CSV_EXPORT_" & Me.Text, sCsvFileName, "CSVファイル(*.csv)|*.csv|すべてのファイル(*.*)|*.*", "保存先のファイルを選択してください")

        ' If the dialog returns an empty path, nothing is exported.
        If Me.sCsvFileName <> "" Then

            ' The export reads from dgvMain rather than dtMain, so the output follows the grid's
            ' columns.
            iRt = exportCsv(Me.sCsvFileName, Me.dgvMain)
            ' The written file is opened only when exportCsv returns a positive value.
            If iRt > 0 Then
                OpenExtensionlFile(Me.sCsvFileName)
            End If
        End If

    End Sub


    ''' <summary>
    ''' Has no Handles clause and repeats the export step using the path already stored in
    ''' sCsvFileName. That field must therefore be set before this runs.
    ''' </summary>
    Private Sub bgWorker_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        Dim iRt As Integer = 0
        iRt = exportCsv(Me.sCsvFileName, Me.dgvMain)

        If iRt > 0 Then
            OpenExtensionlFile(Me.sCsvFileName)
        End If
    End Sub
#End Region

End Class
