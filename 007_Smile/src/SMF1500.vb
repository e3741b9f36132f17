Imports System.Data.SqlClient

''' <summary>
''' SMF1500 在庫照会（品目別）: dbo.GetStock summed per item. The current row opens SMF1600 (by
''' location) and SMF2200 (closed months) for its item.
''' </summary>
Public Class SMF1500

    ''' <summary>
    ''' Kept as one instance across reloads: DataLoad clears and refills it rather than replacing
    ''' it, so the grid stays bound to the same table, and the CSV button checks its row count.
    ''' </summary>
    Private dtMain As New DataTable
    Private sCsvFileName As String = ""

    Private Sub SMF1500_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        '一覧の幅を記録
        grdSetting.PutFormSize(Me, dgvMain)
        formCloseWriteLog(Me.Name, Me.Text)
    End Sub

    ''' <summary>
    ''' FormInit must run before DataLoad so the fixed grid columns exist when the data is bound.
    ''' GetFormSize runs last so saved widths are applied to those columns.
    ''' </summary>
    Private Sub SMF1500_Load(sender As Object, e As EventArgs) Handles Me.Load
        formLoadWriteLog(Me.Name, Me.Text)
        FormInit()
        txtItemCD.Text = ""
        txtItemName.Text = ""
        lblRecCnt.Text = ""
        DataLoad()
        '一覧の幅を適用
        grdSetting.GetFormSize(Me, dgvMain)
    End Sub

    Private Sub SMF1500_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Call Enter2Tab(Me, e)
    End Sub

    Private Sub FormInit()
        Try
            With dgvMain
                ' With AutoGenerateColumns off, only the columns added below appear; their first
                ' arguments are the same names the query in DataLoad returns.
                .AutoGenerateColumns = False
                .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .MultiSelect = False
                .RowHeadersWidth = 25
                .RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
                .SelectionMode = DataGridViewSelectionMode.RowHeaderSelect
                .AllowUserToAddRows = False
                .AllowUserToDeleteRows = False
                .AllowUserToResizeRows = False
                .ReadOnly = True
                .RowTemplate.Height = 25
                .Columns.Clear()
            End With
            AddGridColumn(dgvMain, "item_cd", "アイテムNO", 120, "")
            AddGridColumn(dgvMain, "item_name", "アイテム名", 180, "")
            AddGridColumn(dgvMain, "item_spec", "仕様", 120, "")
            AddGridColumn(dgvMain, "bgn_qty", "月初在庫", 80, NUM_FMT)
            AddGridColumn(dgvMain, "in_qty", "増加数", 80, NUM_FMT)
            AddGridColumn(dgvMain, "out_qty", "減少数", 80, NUM_FMT)
            AddGridColumn(dgvMain, "adj_qty", "調整数", 80, NUM_FMT)
            AddGridColumn(dgvMain, "now_qty", "現在庫数", 80, NUM_FMT)
        Catch ex As Exception
            MessageShow(LogDiv.MsgError, "画面初期化時にエラーが発生しました。" & vbCrLf & ex.Message, Me.Text)
        End Try
    End Sub

    Private Sub btnFillter_Click(sender As Object, e As EventArgs) Handles btnFillter.Click
        DataLoad()
    End Sub

    ''' <summary>
    ''' Rebuilds the item list from the two filter boxes; the Load handler and the filter button
    ''' both call it. The cursor is reset in Finally, so it returns to normal even when the query
    ''' fails.
    ''' </summary>
    Private Sub DataLoad()
        Try
            Cursor.Current = Cursors.WaitCursor
            Using fdc As New clsSqlDbIf(sqlPreference, True)
                ' Item number matches from the start, item name anywhere; LIKE wildcards typed in
                ' the boxes are escaped.
                Dim sWhere As String = "1=1"
                ' A clause is added only for a non-empty box, but both parameters are still added
                ' below. With both boxes empty the filter stays "1=1" and every item is listed.
                If txtItemCD.Text <> "" Then sWhere &= " AND GST.item_cd LIKE @item"
                If txtItemName.Text <> "" Then sWhere &= " AND m_item.item_name LIKE @name"
                Using cmd As SqlCommand = fdc.CreatSqlCommand(
                        "SELECT  GST.item_cd, m_item.item_name, m_item.item_spec,
                                 SUM(GST.bgn_qty) AS bgn_qty, SUM(GST.in_qty) AS in_qty, SUM(GST.out_qty) AS out_qty, SUM(GST.adj_qty) AS adj_qty, SUM(GST.now_qty) AS now_qty
                         FROM    dbo.GetStock('','') AS GST
                                     INNER JOIN
                                 m_item ON GST.item_cd = m_item.item_cd
                         WHERE   " & sWhere & "
                         GROUP BY GST.item_cd, m_item.item_name, m_item.item_spec
                         HAVING  SUM(GST.now_qty) <> 0
                         ORDER BY GST.item_cd")
                    ' Prefix match, so typing A1 gives "A1%", which matches A100 and A1X but not
                    ' XA1.
                    cmd.Parameters.AddWithValue("@item", LikeParamText(txtItemCD.Text) & "%")
                    ' Contains match: the typed text is wrapped in % on both sides.
                    cmd.Parameters.AddWithValue("@name", "%" & LikeParamText(txtItemName.Text) & "%")
                    ' Clearing before Fill stops a reload from appending to the previous result,
                    ' including after a filter change.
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

    Private Sub btnLocation_Click(sender As Object, e As EventArgs) Handles btnLocation.Click
        ' Does nothing when the grid has no current row, for example after a filter that returns
        ' no items.
        If dgvMain.CurrentRow IsNot Nothing Then
            OpenForm(New SMF1600(dgvMain.CurrentRow.Cells("item_cd").Value.ToString), Me)
        End If
    End Sub

    Private Sub btnMonthly_Click(sender As Object, e As EventArgs) Handles btnMonthly.Click
        If dgvMain.CurrentRow IsNot Nothing Then
            OpenForm(New SMF2200(dgvMain.CurrentRow.Cells("item_cd").Value.ToString), Me)
        End If
    End Sub

    Private Sub dgvMain_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvMain.CellDoubleClick
        ' A double-click on the column header gives a RowIndex of -1 and is ignored; a
        ' double-click on a data row opens the by-location view for that row.
        If e.RowIndex >= 0 Then btnLocation_Click(sender, e)
    End Sub

    Private Sub btnQuit_Click(sender As Object, e As EventArgs) Handles btnQuit.Click
        Me.Close()
    End Sub

    Private Sub btnMakeCsv_Click(sender As Object, e As EventArgs) Handles btnMakeCsv.Click
        ' An empty result is reported instead of asking for a file name.
        If dtMain.Rows.Count = 0 Then
            MessageShow(LogDiv.MsgInformation, "出力するデータが存在しません。", Me.Text)
            Return
        End If
        ' The suggested name is the form caption followed by the current time as yyyyMMdd-HHmmss;
        ' an empty return from the dialog skips the export.
        sCsvFileName = OpenSaveFile("CSV_EXPORT_" & Me.Text, Me.Text & "_" & Now.ToString("yyyyMMdd-HHmmss") & ".csv", "CSVファイル(*.csv)|*.csv|すべてのファイル(*.*)|*.*", "保存先のファイルを選択してください")
        If sCsvFileName <> "" Then
            ' The file is opened only when exportCsv returns a count above zero.
            If exportCsv(sCsvFileName, dgvMain) > 0 Then OpenExtensionlFile(sCsvFileName)
        End If
    End Sub

End Class
