''' <summary>
''' Shows the rows of the m_place table in a grid whose two columns are read-only, and keeps that
''' grid in step with the table. On load the form writes a log entry, builds the grid columns,
''' clears the count label and runs DataLoad. The filter button runs DataLoad again, and so does an
''' import that returns OK. DataLoad refills the dtMain field, binds it to the grid, updates the
''' count label and puts the user back on the row they were on. The grid-size calls through
''' grdSetting run after the first load and again when the form closes.
''' </summary>
Public Class SMF3500
    ''' <summary>抽出データ</summary>
    Private dtMain As New DataTable
    ''' <summary>CSV出力ファイル名</summary>
    Private sCsvFileName As String = ""

    ''' <summary>
    ''' フォームクローズ時処理
    ''' </summary>
    Private Sub SMF3500_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Called with the same arguments as GetFormSize in the load handler, so both work on the
        ' same form and grid pair.
        grdSetting.PutFormSize(Me, dgvMain, "", Nothing, Nothing)
        '画面クローズ表示
        formCloseWriteLog(Me.Name, Me.Text)
    End Sub

    ''' <summary>
    ''' フォームロード
    ''' </summary>
    Private Sub SMF3500_Load(sender As Object, e As EventArgs) Handles Me.Load
        '画面ロード表示
        formLoadWriteLog(Me.Name, Me.Text)
        'フォーム初期化
        FormInit()
        'フォームクリア
        FormClear()
        'データ抽出
        DataLoad()
        '============================================
        'グリッド設定　フォームサイズの取得
        '============================================
        grdSetting.GetFormSize(Me, dgvMain, "", Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' EnterキーでのTab
    ''' </summary>
    Private Sub SMF3500_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        ' This handler is bound to MyBase.KeyDown, so keys pressed inside child controls reach it
        ' only when the form's KeyPreview is on.
        Call Enter2Tab(Me, e)
    End Sub

    ''' <summary>
    ''' フォーム初期化
    ''' </summary>
    Private Sub FormInit()
        ' An error while building the columns is shown in a message box and the load goes on, so
        ' FormClear and DataLoad still run.
        Try
#Region "グリッドコントロール"
            With Me.dgvMain
                ' The columns are defined by hand below and matched to the table through
                ' DataPropertyName; without this line, binding the SELECT * result would add a
                ' grid column for every table column.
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
                ' The grid itself stays editable, but every column added below is set ReadOnly, so
                ' no cell can be changed.
                .ReadOnly = False
                .RowTemplate.Height = 25
                ' Clearing first means a second call would not add columns whose names already
                ' exist.
                .Columns.Clear()

                'カラム定義
                .Columns.Add("place_cd", "拠点CD")
                .Columns("place_cd").Visible = True
                .Columns("place_cd").ReadOnly = True
                .Columns("place_cd").DataPropertyName = "place_cd"
                .Columns("place_cd").SortMode = DataGridViewColumnSortMode.NotSortable
                .Columns("place_cd").Width = 80
                .Columns("place_cd").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                ' The read-only theme colour marks the column as one that cannot be edited.
                .Columns("place_cd").DefaultCellStyle.BackColor = themeColor.colReadonly

                .Columns.Add("place_name", "拠点名")
                .Columns("place_name").Visible = True
                .Columns("place_name").ReadOnly = True
                .Columns("place_name").DataPropertyName = "place_name"
                .Columns("place_name").SortMode = DataGridViewColumnSortMode.NotSortable
                .Columns("place_name").Width = 100
                .Columns("place_name").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                .Columns("place_name").DefaultCellStyle.BackColor = themeColor.colReadonly

            End With
#End Region
        Catch ex As Exception
            Call MessageShow(LogDiv.MsgError, "画面初期化時にエラーが発生しました。" + vbNewLine + ex.Message, Me.Text, MessageBoxButtons.OK, Nothing, "")
        End Try
    End Sub

    ''' <summary>
    ''' フォームクリア
    ''' </summary>
    Private Sub FormClear()
        '画面クリア
        Me.lblRecCnt.Text = ""
    End Sub

    ''' <summary>
    ''' 抽出
    ''' </summary>
    Private Sub btnFillter_Click(sender As Object, e As EventArgs) Handles btnFillter.Click
        '=====================================================
        '処理共通
        '抽出条件は、拠点マスタは無し
        '=====================================================

        '=====================================================
        'データ抽出処理
        '=====================================================
        DataLoad()
    End Sub

    ''' <summary>
    ''' データロード
    ''' </summary>
    Private Sub DataLoad()

        ' Any failure in the query or the binding is reported in a message box, and the Finally
        ' block resets the cursor in every case.
        Try
#Region "拠点マスタ データ抽出"
            '=================================================
            '拠点マスタ
            '=================================================
            '------------------------------------------------------------------------------------------------------------
            ' データ取得
            '------------------------------------------------------------------------------------------------------------
            Using cSem As New clsSqlDbIf(sqlPreference, True)
                ' グリッドの行位置を保存
                Dim iRow As Integer = -1
                ' CurrentCell is read only when rows exist; on the first load RowCount is 0, so
                ' iRow stays -1 and no position is restored.
                If Me.dgvMain.RowCount > 0 Then
                    iRow = Me.dgvMain.CurrentCell.RowIndex
                End If
                '-------------------------------------------------
                'SQLステートメント生成
                '-------------------------------------------------
                Dim sSql As String = ""
                ' Every column of m_place is fetched and the database sorts by place_cd; only
                ' place_cd and place_name are shown, and the empty DefaultView sort below keeps
                ' this order.
                sSql = "SELECT * " _
                       & vbNewLine & "                            FROM m_place " _
                       & vbNewLine & "                            ORDER BY place_cd" _
                       & vbNewLine & "                            "
                '-------------------------------------------------
                'SQL発行
                '-------------------------------------------------
                'SQL発行：全データ
                Call cSem.GetDataAll(Me.dtMain, sSql)
                'バインド
                Me.dgvMain.DataSource = Me.dtMain
                '並び替え処理（バインドした後でないと、キーがセットされない）
                Me.dtMain.DefaultView.Sort = ""

                'ステータスバーに件数を表示
                Me.lblRecCnt.Text = "抽出件数:" + dtMain.Rows.Count.ToString(NUM_FMT) + "件"

                'グリッドの行位置を復元
                If 0 <= iRow And iRow <= Me.dgvMain.RowCount - 1 Then
                    ' If the user was on row 5 and the reload returns 4 rows, 5 falls outside 0 to
                    ' 3 and the grid keeps its default position. With 10 rows, row 5 is scrolled
                    ' to the top and its first cell becomes current.
                    Me.dgvMain.FirstDisplayedScrollingRowIndex = iRow
                    Me.dgvMain.CurrentCell = Me.dgvMain.Rows(iRow).Cells(0)
                End If

            End Using
#End Region
        Catch ex As Exception
            Call MessageShow(LogDiv.MsgError, ex.Message, Me.Text, MessageBoxButtons.OK, Nothing, "")
        Finally
            ' This method never sets the cursor itself, so the reset ends any wait cursor that a
            ' caller set before the load.
            Cursor.Current = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' 戻るボタン押下
    ''' </summary>
    Private Sub btnQuit_Click(sender As Object, e As EventArgs) Handles btnQuit.Click
        ' Closing raises FormClosed, which runs the grid-size and log steps in the close handler.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Excel取込
    ''' </summary>
    Private Sub btnImport_Click(sender As Object, e As EventArgs) Handles btnImport.Click
        'マスタ系インポート共通画面へ
        ' An import that went through (OK) reloads the grid.
        If OpenForm(New SMF3000("PLACE"), Nothing) = DialogResult.OK Then DataLoad()
    End Sub

End Class
