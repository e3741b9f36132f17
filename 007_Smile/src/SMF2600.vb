Imports System.Data.SqlClient

''' <summary>
''' SMF2600 棚卸対象設定: lists the locations holding stock for the stock-take month (INV_MONTH).
''' Each ticked location not yet a target gets one t_inv_target row and one t_inv_entry line per
''' item in stock there (estimate_qty = dbo.GetStock now_qty, actual_qty 0), which SMF2700 lists
''' and confirms.
''' </summary>
Public Class SMF2600

    ''' <summary>
    ''' Replaced with a new table on each load, so the sel column and the rows are always built
    ''' fresh from the query.
    ''' </summary>
    Private dtMain As New DataTable

    Private Sub SMF2600_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        grdSetting.PutFormSize(Me, dgvMain)
        formCloseWriteLog(Me.Name, Me.Text)
    End Sub

    Private Sub SMF2600_Load(sender As Object, e As EventArgs) Handles Me.Load
        formLoadWriteLog(Me.Name, Me.Text)
        FormInit()
        txtLocation.Text = ""
        lblRecCnt.Text = ""
        grdSetting.GetFormSize(Me, dgvMain)
        ' Everything on this form depends on the month from SMF2500. Without it the form closes
        ' before any query runs.
        lblMonth.Text = getPreferenceStr("INV_MONTH")
        If lblMonth.Text = "" Then
            MessageShow(LogDiv.MsgWarning, "棚卸月度が設定されていません。" & vbCrLf & "棚卸月度を設定してから棚卸対象を選択してください。", Me.Text)
            Me.Close()
            Exit Sub
        End If
        DataLoad()
    End Sub

    Private Sub SMF2600_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Call Enter2Tab(Me, e)
    End Sub

    Private Sub FormInit()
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
            .RowTemplate.Height = 25
            .Columns.Clear()
            ' 選択列のみ入力可
            Dim col As New DataGridViewCheckBoxColumn With {.Name = "sel", .HeaderText = "選択", .DataPropertyName = "sel", .Width = 45,
                                                             .SortMode = DataGridViewColumnSortMode.NotSortable}
            col.DefaultCellStyle.BackColor = themeColor.colInput
            .Columns.Add(col)
        End With
        AddGridColumn(dgvMain, "location", "ロケ", 150, "")
        AddGridColumn(dgvMain, "item_cnt", "アイテム数", 100, NUM_FMT)
        AddGridColumn(dgvMain, "now_qty", "現在庫数", 100, NUM_FMT)
        AddGridColumn(dgvMain, "status", "棚卸状況", 100, "")
    End Sub

    Private Sub btnFillter_Click(sender As Object, e As EventArgs) Handles btnFillter.Click
        DataLoad()
    End Sub

    Private Sub DataLoad()
        Try
            Cursor.Current = Cursors.WaitCursor
            Using cIf As New clsSqlDbIf(sqlPreference, True)
                Using cmd As SqlCommand = cIf.CreatSqlCommand(
                        "SELECT  CAST(0 AS bit) AS sel, STK.location, STK.item_cnt, STK.now_qty,
                                 CASE WHEN TGT.location IS NULL THEN '' WHEN TGT.decide_date IS NULL THEN '対象設定済' ELSE '棚卸確定済' END AS status
                         FROM    ( SELECT location, COUNT(*) AS item_cnt, SUM(now_qty) AS now_qty FROM dbo.GetStock('','') WHERE now_qty <> 0 GROUP BY location ) AS STK
                                     LEFT OUTER JOIN
                                 t_inv_target AS TGT ON STK.location = TGT.location AND TGT.inv_month = @month
                         WHERE   STK.location LIKE @loca
                         ORDER BY STK.location")
                    cmd.Parameters.AddWithValue("@month", lblMonth.Text)
                    ' Prefix match on location; an empty box gives "%" and lists every location.
                    cmd.Parameters.AddWithValue("@loca", LikeParamText(txtLocation.Text) & "%")
                    dtMain = New DataTable
                    Using da As New SqlDataAdapter(cmd)
                        da.Fill(dtMain)
                    End Using
                End Using
                dgvMain.DataSource = dtMain
                lblRecCnt.Text = "抽出件数:" & dtMain.Rows.Count.ToString(NUM_FMT) & "件"
                ' Fresh rows are all unticked, so the toggle button goes back to its select-all
                ' state.
                btnAllSel.Text = "全選択"
            End Using
        Catch ex As Exception
            MessageShow(LogDiv.MsgError, ex.Message, Me.Text)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub btnAllSel_Click(sender As Object, e As EventArgs) Handles btnAllSel.Click
        ' The button text holds the toggle state: the select-all caption ticks every row and
        ' switches to the clear-all caption, and the reverse unticks them.
        Dim nSel As Integer = If(btnAllSel.Text = "全選択", 1, 0)
        btnAllSel.Text = If(nSel = 1, "全解除", "全選択")
        For Each r As DataRow In dtMain.Rows
            r("sel") = nSel
        Next
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        ' Commits a tick still being edited in the current cell, so the last checkbox click
        ' reaches dtMain before the Select below.
        dgvMain.EndEdit()
        Dim rows As DataRow() = dtMain.Select("sel = 1")
        If rows.Length = 0 Then
            MessageShow(LogDiv.MsgInformation, "処理するデータを選択してください。", Me.Text)
            Exit Sub
        End If
        If MessageShow(LogDiv.MsgQuestion, $"選択された{rows.Length}ロケを {lblMonth.Text} の棚卸対象に設定します。{vbCrLf}よろしいですか？", Me.Text, MessageBoxButtons.YesNo) = DialogResult.No Then
            Exit Sub
        End If

        ' Here the connection is opened explicitly with Connect and wrapped in one transaction, so
        ' either every ticked location is set up or, after any exception, none is.
        Dim cIf As New clsSqlDbIf(sqlPreference, False)
        Dim nLoca As Integer = 0, nLine As Integer = 0
        Dim opeLog As String = $"棚卸対象設定 InvMonth:{lblMonth.Text}" & vbCrLf
        Try
            Cursor.Current = Cursors.WaitCursor
            cIf.Connect()
            cIf.BeginTransaction()
            ' A single command is reused: the parameters stay and only CommandText and the @loca
            ' value change for each row and step.
            Using cmd As SqlCommand = cIf.CreatSqlCommand("")
                cmd.Parameters.AddWithValue("@month", lblMonth.Text)
                cmd.Parameters.AddWithValue("@loca", "")
                For Each r As DataRow In rows
                    cmd.Parameters("@loca").Value = r("location").ToString
                    ' 既に対象のロケ（確定済を含む）は作り直さない
                    cmd.CommandText = "SELECT COUNT(*) FROM t_inv_target WHERE inv_month = @month AND location = @loca"
                    ' For example, with three ticked locations of which one is already a target,
                    ' one skip line is logged and nLoca ends at 2.
                    If CInt(cmd.ExecuteScalar()) > 0 Then
                        opeLog &= $"Location:{r("location")} 設定済のためスキップ" & vbCrLf
                        Continue For
                    End If
                    cmd.CommandText = "INSERT INTO t_inv_target ( inv_month, location ) VALUES ( @month, @loca )"
                    cmd.ExecuteNonQuery()
                    ' One line per item in stock at the location, joined to m_item so stock of
                    ' codes missing from the master gets no line. estimate_qty takes now_qty,
                    ' actual_qty starts at 0 and origin_div 1 marks the line as generated here.
                    cmd.CommandText = "INSERT INTO t_inv_entry ( inv_month, location, item_cd, estimate_qty, actual_qty, origin_div ) " &
                                      "SELECT @month, GST.location, GST.item_cd, GST.now_qty, 0, 1 " &
                                      "FROM dbo.GetStock('', @loca) AS GST INNER JOIN m_item ON GST.item_cd = m_item.item_cd WHERE GST.now_qty <> 0"
                    Dim n As Integer = cmd.ExecuteNonQuery()
                    opeLog &= $"Location:{r("location")} 棚卸行{n}件" & vbCrLf
                    nLoca += 1
                    nLine += n
                Next
            End Using
            ' The log is written on cIf before the commit.
            writeLog(LogDiv.DataRegst, opeLog, Me.Text, cIf)
            cIf.CommitTransaction()
            MessageShow(LogDiv.MsgInformation, $"{nLoca}ロケ（棚卸行{nLine}件）を棚卸対象に設定しました。", Me.Text)
            ' Reloading refreshes the status column so the new targets show as set.
            DataLoad()
        Catch ex As Exception
            cIf.RollbackTransaction()
            MessageShow(LogDiv.MsgError, ex.Message, Me.Text)
        Finally
            cIf.Disconnect()
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub btnQuit_Click(sender As Object, e As EventArgs) Handles btnQuit.Click
        Me.Close()
    End Sub

End Class
