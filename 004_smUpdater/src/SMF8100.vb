' Rolls unprocessed stock movements in t_io up into per-item, per-location monthly balances in
' t_io_monthly, one business month at a time, then deletes old movements that are already rolled
' up. FormInit reads the preferences and stores the target period, the delete cutoff and the
' on-screen counts in fields. The BackgroundWorker's DoWork reads those fields and calls
' ExecuteUpdate until no unprocessed row is left in the period. Business months are yyyyMM
' integers made by GetBizMonth and turned back into closing dates by GetCloseDate. With the single
' argument AUTO, the form starts the update on load and closes itself when it finishes.
Imports System.ComponentModel        'BackgroundWorkerを使用するのに必要

Public Class SMF8100
    ''' <summary>
    ''' Target business month as a yyyyMM integer, for example 202410; set by FormInit.
    ''' </summary>
    Private gnTrgBizMonth As Integer
    ''' <summary>
    ''' Earliest unprocessed io_date up to the close, or 1900/01/01 when there is none; queries use
    ''' only its date part, so that whole day is included.
    ''' </summary>
    Private gdTrgBgn As DateTime
    ''' <summary>
    ''' Closing date of the target month; every query uses the following day as an exclusive upper
    ''' bound, so rows with a time on the closing day are still included.
    ''' </summary>
    Private gdTrgEnd As DateTime
    ''' <summary>
    ''' Set only in Load. It decides whether errors are logged or shown in a dialog, and whether the
    ''' form closes after the worker ends.
    ''' </summary>
    Private gbAutoStart As Boolean = False

    'Preference
    Private gnUpdateCloseDay As Integer                 '(Preference)月次更新の締日 0:締め日なし(末日が〆) 1~31:その日が〆。大きすぎる場合も末日が〆日
    Private gnUpdateSpanMonth As Integer                '(Preference)月次更新の更新猶予月数 2 なら 自動更新日が12/10以降の時、10/10以降のデータは更新
    Private gnUpdateKeepLogMonth As Integer             '(Preference)月次更新済みの過去履歴(t_io)を削除する月数 6 なら 自動更新日が12/10以降の時、6/10以前のデータは削除
    Private gdDeleteDate As DateTime                    'gnUpdateKeepLogMonthで計算した削除する基準日(この日を含めて以前のデータ)

    ''' <summary>
    ''' Detail text that ExecuteUpdate collects for one business month. DoWork clears it before each
    ''' call and writes it afterwards, so a month that throws leaves its detail unwritten.
    ''' </summary>
    Private sLog As String = ""
    ''' <summary>
    ''' Set on the worker thread just before ReportProgress, so that ProgressChanged can copy it to
    ''' the label on the UI thread.
    ''' </summary>
    Private sProgressLine As String

    Private Sub SMF8100_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim sCmdArray() As String

        'Grid情報の復元
        grdSetting.GetFormSize(Me, Nothing, "", Nothing, Nothing)

        '実行モードをチェック
        sCmdArray = System.Environment.GetCommandLineArgs()
        'ほかの実行と同様の方法とする。。。　0:コマンド名 1以降:パラメータ
        '連続自動実行の時は"AUTO"というパラメータが渡ってくる
        If sCmdArray.Length = 2 AndAlso sCmdArray(1) = "AUTO" Then
            gbAutoStart = True
        End If

        'Form初期化
        Dim sMsg As String = "月次更新処理 Ver." & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Revision & " が起動しました。" & vbNewLine
        ' FormInit must run before the worker starts, because DoWork depends on the period and the
        ' cutoff it stores. gbAutoStart is already set here, so a failure is logged instead of
        ' shown.
        FormInit()
        sMsg = sMsg & String.Format("対象月度：{0} 更新済月度：{1} 対象期間：{2}～{3} 対象件数：{4} 自動実行モード：{5}", lblTrgMonth.Text, lblDoneMonth.Text, lblTrgBgn.Text, lblTrgEnd.Text, lblTrgCnt.Text, gbAutoStart)
        writeLog(LogDiv.Batch, sMsg, Me.Text, Nothing)

        If gbAutoStart = True Then
            'パラメータ=AUTO で実行されている場合は自動更新を行う
            btnExecute.Enabled = False
            btnReturn.Enabled = False
            bgWorker.RunWorkerAsync()
            'backgroundworkerで今月度を更新
            '終了後、画面再表示
            'すべて終わったら画面終了
        End If
    End Sub

    ''' <summary>
    ''' Counterpart to the layout restore in Load.
    ''' </summary>
    Private Sub SMF8100_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        'Grid情報の保存
        grdSetting.PutFormSize(Me, Nothing, "", Nothing, Nothing)
    End Sub


    ''' <summary>
    ''' Loads the three preferences with one connection and replaces invalid values with defaults.
    ''' It derives the target month and its date range, the last rolled-up month, the unprocessed
    ''' row count and the delete cutoff, and writes them to fields and labels. It runs at load and
    ''' again after each manual run to refresh the screen.
    ''' </summary>
    Private Sub FormInit()
        Dim nDoneMonth As Integer
        Dim dtSvrDate As DateTime
        Dim sTergetDate As String
        Dim nDeleteMonth As Integer

        Try
            'SQL関連
            Using sqlAccess As New clsSqlDbIf(sqlPreference, True)
                gnUpdateCloseDay = getPreferenceInt("UPDATE_CLOSING_DATE", sqlAccess)
                ' A close day of zero or less stores 20 and closes the form before any period is
                ' computed. The span and keep checks below allow zero but not negative values.
                If (gnUpdateCloseDay <= 0) Then
                    setPreferenceInt("UPDATE_CLOSING_DATE", 20, sqlAccess)
                    MessageShow(LogDiv.MsgError, "月次更新の締め日が設定されていません。Preference.UPDATE_CLOSING_DATE" & vbNewLine & "とりあえず20日をセットしました。適切な締め日に変更してください。", Me.Text, MessageBoxButtons.OK, Nothing, "")
                    Me.Close()
                    Exit Sub
                End If

                gnUpdateSpanMonth = getPreferenceInt("UPDATE_SPAN_MONTH", sqlAccess)
                If (gnUpdateSpanMonth < 0) Then
                    setPreferenceInt("UPDATE_SPAN_MONTH", 2, sqlAccess)
                    MessageShow(LogDiv.MsgError, "月次更新の更新猶予月数が設定されていません。Preference.UPDATE_SPAN_MONTH" & vbNewLine & "とりあえず2カ月をセットしました。適切な猶予月数に変更してください。", Me.Text, MessageBoxButtons.OK, Nothing, "")
                    Me.Close()
                    Exit Sub
                End If

                gnUpdateKeepLogMonth = getPreferenceInt("UPDATE_KEEP_LOG_MONTH", sqlAccess)
                If (gnUpdateKeepLogMonth < 0) Then
                    setPreferenceInt("UPDATE_KEEP_LOG_MONTH", 6, sqlAccess)
                    MessageShow(LogDiv.MsgError, "月次更新の済の履歴を削除する月数が設定されていません。Preference.UPDATE_KEEP_LOG_MONTH" & vbNewLine & "とりあえず6カ月をセットしました。適切な猶予月数に変更してください。", Me.Text, MessageBoxButtons.OK, Nothing, "")
                    Me.Close()
                    Exit Sub
                End If

                'サーバの日付取得
                dtSvrDate = sqlAccess.GetServerDateTime()

                '対象月度 = (締め日がきている場合サーバーの月度 きていない場合、前月度の更新)
                gnTrgBizMonth = GetBizMonth(dtSvrDate.AddMonths(-gnUpdateSpanMonth))
                ' Example: server date 2024/12/15, span 2, close day 20. 2024/10/15 is on or
                ' before the 20th, so the target is 202410, shown as 2024/10.
                Me.lblTrgMonth.Text = gnTrgBizMonth.ToString("0000/00") & "  [〆:" & gnUpdateCloseDay & "]"

                '最終更新月度そんざい
                nDoneMonth = CInt(Val(sqlAccess.DLookup("MAX(monthly)", "t_io_monthly", "")))
                ' A MAX result that Val reads as 0 means no month has been rolled up yet.
                If nDoneMonth = 0 Then
                    Me.lblDoneMonth.Text = "未更新"
                Else
                    Me.lblDoneMonth.Text = nDoneMonth.ToString("0000/00")
                End If

                '期間は今月度の締日と前月度の締日の間のデータ
                gdTrgEnd = GetCloseDate(gnTrgBizMonth)
                ' There is no lower bound here, so unprocessed rows from earlier months are part
                ' of the period and are rolled up first.
                sTergetDate = sqlAccess.DLookup("MIN(io_date)", "t_io", String.Format("io_date < {0} AND is_monthly = 0", sqlAccess.sqlDatEsc(gdTrgEnd.AddDays(1).ToString("yyyy/MM/dd"))))
                gdTrgBgn = If(IsDate(sTergetDate), CDate(sTergetDate), CDate("1900/01/01 00:00:00"))
                sTergetDate = sqlAccess.DLookup("MAX(io_date)", "t_io", String.Format("io_date < {0} AND is_monthly = 0", sqlAccess.sqlDatEsc(gdTrgEnd.AddDays(1).ToString("yyyy/MM/dd"))))
                Me.lblTrgBgn.Text = gdTrgBgn.ToString("yyyy/MM/dd HH:mm:ss")
                ' The label shows the latest unprocessed row, or 2100/01/01 when there is none;
                ' gdTrgEnd itself keeps the closing date.
                Me.lblTrgEnd.Text = Format(If(IsDate(sTergetDate), CDate(sTergetDate), CDate("2100/01/01 00:00:00")), "yyyy/MM/dd HH:mm:ss")

                '件数カウント
                Me.lblTrgCnt.Text = sqlAccess.RecordCount("t_io",
                                                          String.Format("{0} <= io_date 
                                                                AND io_date < {1} AND is_monthly = 0",
                                                                        sqlAccess.sqlDatEsc(gdTrgBgn.ToString("yyyy/MM/dd")), sqlAccess.sqlDatEsc(gdTrgEnd.AddDays(1).ToString("yyyy/MM/dd")))
                                                          ).ToString("#,0")

                lblProgress.Text = ""

                '過去の受払の削除 月次更新にて更新済みであることが条件(is_monthly=1)
                nDeleteMonth = GetBizMonth(dtSvrDate.AddMonths(-gnUpdateKeepLogMonth - gnUpdateSpanMonth))
                ' Example: server 2024/12/15, keep 6, span 2, close day 20. 2024/04/15 falls in
                ' 202404, whose close is 2024/04/20, so the cutoff is 2024/04/21. Rolled-up rows
                ' dated before that day are counted here and deleted by DoWork.
                gdDeleteDate = GetCloseDate(nDeleteMonth).AddDays(1)
                Me.lblDeleteDate.Text = Format(gdDeleteDate, "yyyy/MM/dd") & " 以前"
                Me.lblDeleteCnt.Text = sqlAccess.RecordCount("t_io", "io_date < " & sqlAccess.sqlDatEsc(CStr(gdDeleteDate)) & " AND is_monthly=1").ToString("#,0")

            End Using

        Catch ex As Exception
            ' An AUTO run has no one to answer a dialog, so there the error is only logged.
            If gbAutoStart Then
                writeLog(LogDiv.Batch, "月次更新画面の初期化とパラメータセットに失敗しました。" & vbNewLine & ex.Message, Me.Text, Nothing)
            Else
                MessageShow(LogDiv.MsgError, "月次更新画面の初期化とパラメータセットに失敗しました。" & vbNewLine & ex.Message, Me.Text, MessageBoxButtons.OK, Nothing, "")
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Runs on the worker thread with its own connection and uses only fields that FormInit set.
    ''' First it rolls up every unprocessed row in the period, then it deletes rolled-up rows older
    ''' than gdDeleteDate.
    ''' </summary>
    Private Sub bgWorker_DoWork(sender As Object, e As DoWorkEventArgs) Handles bgWorker.DoWork
        Dim sWhere As String

        Try
            'マウスカーソル変更 砂時計
            Cursor.Current = Cursors.WaitCursor

            Using sqlAccess As New clsSqlDbIf(sqlPreference, True)

                '対象月の更新
                'ここのwhere句で対象月かつ対象が全部処理されるまで繰り返す
                sWhere = String.Format("{0} <= io_date AND io_date < {1} AND is_monthly = 0", sqlAccess.sqlDatEsc(gdTrgBgn.ToString("yyyy/MM/dd")),
                                       sqlAccess.sqlDatEsc(gdTrgEnd.AddDays(1).ToString("yyyy/MM/dd")))

                ' Each ExecuteUpdate call handles only the business month of the oldest
                ' unprocessed row, so a backlog of several months takes several passes. The loop
                ' ends when all rows in this range are marked is_monthly=1.
                Do While sqlAccess.RecordCount("t_io", sWhere) <> 0
                    'データがある間、繰り返す
                    '更新
                    sLog = ""
                    ExecuteUpdate(sqlAccess)
                    If sLog <> "" Then
                        writeLog(LogDiv.Batch, sLog, Me.Text, sqlAccess)
                    End If
                    '繰り返し判定
                Loop

                '完了した受払データの削除
                If sqlAccess.RecordCount("t_io", "io_date < " & sqlAccess.sqlDatEsc(CStr(gdDeleteDate)) & " AND is_monthly=1") > 0 Then
                    '削除対象あり
                    sqlAccess.BeginTransaction()

                    ' Deletion runs after all roll-ups, in its own transaction, and removes only
                    ' rows already marked rolled up, whether in this run or an earlier one.
                    Dim sSql As String = "DELETE FROM t_io WHERE io_date < " & sqlAccess.sqlDatEsc(CStr(gdDeleteDate)) & " AND is_monthly=1"
                    Dim nCnt As Integer = sqlAccess.ExecuteSql(sSql, -1)

                    sqlAccess.CommitTransaction()
                    writeLog(LogDiv.Batch, String.Format("更新済の過去の受払履歴を削除しました。{0}削除件数:{1}{2}SQL:{3}", vbNewLine, nCnt, vbNewLine, sSql), Me.Text, sqlAccess)
                End If

            End Using

        Catch ex As Exception
            Dim sMsg As String
            sMsg = "月次更新処理でエラーが発生しました。処理を中止します。" & vbNewLine & ex.Message
            ' Cancel tells RunWorkerCompleted that the close was aborted, not completed.
            e.Cancel = True
            If gbAutoStart Then
                writeLog(LogDiv.Batch, sMsg, Me.Text, Nothing)
            Else
                MessageShow(LogDiv.MsgError, sMsg, Me.Text, MessageBoxButtons.OK, Nothing, "")
            End If
        Finally
            'マウスカーソル変更
            Cursor.Current = Cursors.Default

        End Try

    End Sub

    ''' <summary>
    ''' Runs on the UI thread after DoWork. In manual mode FormInit reloads the labels to show the
    ''' new state. e.Cancelled is true when DoWork's catch set e.Cancel.
    ''' </summary>
    Private Sub bgWorker_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles bgWorker.RunWorkerCompleted
        btnExecute.Enabled = True
        btnReturn.Enabled = True

        If gbAutoStart Then
            '自動モードなら終了
            Me.Close()
        Else
            FormInit()
            If Not e.Cancelled Then lblProgress.Text = "月次更新が完了しました。"
        End If
    End Sub


    Private Sub btnExecute_Click(sender As Object, e As EventArgs) Handles btnExecute.Click
        ' RunWorkerAsync throws while the worker is busy, so a second start is refused here.
        If bgWorker.IsBusy Then
            MessageShow(LogDiv.MsgInformation, "月次更新が実行中です。", Me.Text, MessageBoxButtons.OK, Nothing, "")
            Exit Sub
        End If
        If MessageShow(LogDiv.MsgQuestion, "月次更新処理を行いますか？", Me.Text, MessageBoxButtons.YesNo, Nothing, "") = DialogResult.No Then Exit Sub
        '更新処理実行
        btnExecute.Enabled = False
        btnReturn.Enabled = False
        bgWorker.RunWorkerAsync()
    End Sub
    ''' <summary>
    ''' Maps a date to the business month it closes into. Example with close day 20: 2024/03/20
    ''' gives 202403 and 2024/03/21 gives 202404. With 99, every day is on or before the close day,
    ''' so the calendar month is returned.
    ''' </summary>
    Private Function GetBizMonth(ByVal dtTrgDate As Date) As Integer
        If gnUpdateCloseDay >= dtTrgDate.Day Then
            GetBizMonth = CInt(dtTrgDate.ToString("yyyyMM"))
        Else
            GetBizMonth = CInt(dtTrgDate.AddMonths(1).ToString("yyyyMM"))
        End If
    End Function
    ''' <summary>
    ''' Turns a yyyyMM month back into its closing date; the "0000/00" format makes 202404 into
    ''' 2024/04.
    ''' </summary>
    Private Function GetCloseDate(ByVal nBizMonth As Integer) As Date
        Dim dtP1 As Date
        Dim dtP2 As Date
        Dim sDat As String
        ' Example: 202402 gives 2024/03/01 minus one day, which is 2024/02/29.
        If gnUpdateCloseDay = 99 Then
            '締め日が99 の時は月の末日
            dtP1 = CDate(nBizMonth.ToString("0000/00") & "/01")
            dtP2 = dtP1.AddMonths(1)
            GetCloseDate = dtP2.AddDays(-1)
        Else
            '締日があるかチェック
            sDat = nBizMonth.ToString("0000/00") & "/" & gnUpdateCloseDay
            ' A close day the month lacks falls back to the last day. Example: close day 31 with
            ' 202404 gives 2024/04/31, which is not a date, so the result is 2024/04/30.
            If IsDate(sDat) Then
                GetCloseDate = CDate(sDat)
            Else
                dtP2 = CDate(nBizMonth.ToString("0000/00") & "/01").AddMonths(1)
                GetCloseDate = dtP2.AddDays(-1)
            End If
        End If
    End Function
    ''' <summary>
    ''' Rolls up one business month, the one holding the oldest unprocessed row before the day after
    ''' gdTrgEnd. It adds the movement totals into t_io_monthly and marks those rows processed, in
    ''' one transaction. The early exits do not touch the database; they only leave a reason in
    ''' sLog.
    ''' </summary>
    Private Sub ExecuteUpdate(ByRef sqlDb As clsSqlDbIf)
        '処理対象取得

        '処理対象の最少のデータは
        Dim sSql As String = "SELECT MIN(io_date) FROM t_io WHERE io_date < {0} AND is_monthly = 0"
        sSql = String.Format(sSql, sqlDb.sqlDatEsc(gdTrgEnd.AddDays(1).ToString("yyyy/MM/dd")))
        Dim dtbTrgData As New DataTable
        If sqlDb.GetDataAll(dtbTrgData, sSql) = 0 Then
            sLog = sLog & String.Format("対象のデータは存在しません。理由：0件 SQL:{0}{1}", sSql, vbNewLine)
            Exit Sub
        End If

        'データのあるその月度がそれに当たる
        Dim sTergetDate As String = dtbTrgData.Rows(0).Item(0) & ""
        ' When no unprocessed row exists, MIN returns NULL, which does not pass IsDate, so nothing
        ' is done.
        If Not IsDate(sTergetDate) Then
            sLog = sLog & String.Format("対象のデータは存在しません。理由：日付なし{0}", vbNewLine)
            Exit Sub
        End If

        '処理対象の範囲(日付)※脳内月度に変換
        Dim dDate As DateTime = CDate(sTergetDate).AddMonths(1)
        Dim sTrgStrDat As String
        Dim sTrgEndDat As String
        Dim nTrgBizMonth As Integer

        ' Example: oldest row 2024/09/25 10:00 with close day 20 falls in 202410, whose close is
        ' 2024/10/20. The range is from that timestamp up to, but not including, 2024/10/21.
        sTrgEndDat = GetCloseDate(GetBizMonth(sTergetDate))
        dDate = CDate(sTrgEndDat).AddDays(1)
        sTrgEndDat = dDate.ToString("yyyy/MM/dd")
        nTrgBizMonth = GetBizMonth(sTergetDate)
        sTrgStrDat = sTergetDate

        '処理対象を抽出して、更新する
        Dim sqlWhere As String = String.Format("{0} <= io_date AND io_date < {1} AND is_monthly = 0",
                                               sqlDb.sqlDatEsc(sTrgStrDat), sqlDb.sqlDatEsc(sTrgEndDat))


        Dim nCnt As Integer = sqlDb.RecordCount("t_io", sqlWhere)
        Dim dtbTrg As New DataTable
        If nCnt = 0 Then
            sLog = sLog & String.Format("対象のデータは存在しません。理由：受払なし 対象月度：{0}", nTrgBizMonth) & vbNewLine
            Exit Sub
        End If

        ' The monthly writes and the marking of t_io share this transaction, which is committed
        ' below.
        sqlDb.BeginTransaction()

        sLog = sLog & String.Format("月次更新を開始します。Begin {0}対象月度：{1}　対象受払件数：{2}{3}",
                                    vbNewLine, nTrgBizMonth, nCnt, vbNewLine)

        '受払の集計値抽出
        sSql = String.Format("   SELECT item_cd, t_io.location, {0} AS montly
                            ,SUM((Case t_io.io_div When 1 Then t_io.io_qty When 3 Then t_io.io_qty Else 0 End)) As in_qty 
                            ,SUM((Case t_io.io_div When 2 Then t_io.io_qty When 4 Then t_io.io_qty Else 0 End)) As out_qty 
                            ,SUM((Case t_io.io_div When 9 Then t_io.io_qty Else 0 End)) As adj_qty 
                        FROM t_io 
                        WHERE {1}
                        GROUP BY t_io.item_cd, t_io.location ", nTrgBizMonth, sqlWhere)

        ' In-quantity sums io_div 1 and 3, out-quantity sums 2 and 4, and adjustment sums 9. Any
        ' other code adds nothing to the totals, but its rows are still marked processed below.
        If sqlDb.GetDataAll(dtbTrg, sSql) > 0 Then

            For ii = 0 To dtbTrg.Rows.Count - 1

                '途中経過
                sProgressLine = String.Format("対象月度:{0} 更新済:{1}/{2}", nTrgBizMonth, ii + 1, dtbTrg.Rows.Count)
                ' The percentage is always 0; only the text in sProgressLine carries the progress.
                bgWorker.ReportProgress(0)

                '件数ループしてUPDATE
                Dim dtbMtl As New DataTable
                Dim sItemCd As String
                Dim sLocation As String
                Dim sMonWhere As String
                Dim dBgnQty As Decimal
                Dim dInQty As Decimal
                Dim dOutQty As Decimal
                Dim dAdjQty As Decimal
                Dim dEndQty As Decimal

                sItemCd = dtbTrg.Rows(ii).Item("item_cd")
                sLocation = dtbTrg.Rows(ii).Item("location")
                'その品目の最新の集計結果を取得
                sMonWhere = String.Format("monthly<={0} AND item_cd={1} AND location={2}",
                                          sqlDb.sqlNumEsc(nTrgBizMonth), sqlDb.sqlStrEsc(sItemCd), sqlDb.sqlStrEsc(sLocation))
                ' The newest row at or before the target month is either this month's own row (a
                ' rerun) or the last earlier month, whose end_qty is the opening balance.
                sqlDb.GetDataAll(dtbMtl, "SELECT TOP(1) * FROM t_io_monthly WHERE " & sMonWhere & " ORDER BY monthly DESC")

                ' On a rerun, the new totals are added to the stored ones and the opening balance
                ' is kept. Example: bgn 100, stored in 10, out 5, adj 0, plus new in 20, out 8,
                ' adj -2, gives in 30, out 13, adj -2 and end 100+30-13-2=115.
                If dtbMtl.Rows.Count > 0 AndAlso dtbMtl.Rows(0).Item("monthly") = nTrgBizMonth Then
                    '対象月度がデータがある時
                    dBgnQty = dtbMtl.Rows(0).Item("bgn_qty")
                    dInQty = dtbTrg.Rows(ii).Item("in_qty") + dtbMtl.Rows(0).Item("in_qty")
                    dOutQty = dtbTrg.Rows(ii).Item("out_qty") + dtbMtl.Rows(0).Item("out_qty")
                    dAdjQty = dtbTrg.Rows(ii).Item("adj_qty") + dtbMtl.Rows(0).Item("adj_qty")
                    dEndQty = dBgnQty + dInQty - dOutQty + dAdjQty

                    '既存データを更新
                    sSql = "UPDATE t_io_monthly SET "
                    sSql = sSql & "in_qty=" & sqlDb.sqlNumEsc(dInQty) & ","
                    sSql = sSql & "out_qty=" & sqlDb.sqlNumEsc(dOutQty) & ","
                    sSql = sSql & "adj_qty=" & sqlDb.sqlNumEsc(dAdjQty) & ","
                    sSql = sSql & "end_qty=" & sqlDb.sqlNumEsc(dEndQty) & ","
                    sSql = sSql & "exec_date=GETDATE() "
                    sSql = sSql & String.Format("WHERE monthly={0} AND item_cd={1} AND location={2}",
                                                    sqlDb.sqlNumEsc(nTrgBizMonth), sqlDb.sqlStrEsc(sItemCd), sqlDb.sqlStrEsc(sLocation))
                    sqlDb.ExecuteSql(sSql, -1)

                    '更新前と更新後の値を出力
                    sLog = sLog & String.Format("{0} : [UDT:OLD] month:{1} item_cd:{2} location:{3} bgnQty:{4} inQty:{5} outQty:{6} adjQty:{7} endQty:{8}",
                                                 ii.ToString("00000"), nTrgBizMonth, sItemCd, sLocation, dtbMtl.Rows(0).Item("bgn_qty"), dtbMtl.Rows(0).Item("in_qty"), dtbMtl.Rows(0).Item("out_qty"), dtbMtl.Rows(0).Item("adj_qty"), dtbMtl.Rows(0).Item("end_qty")) & vbNewLine
                    sLog = sLog & String.Format("{0} : [UDT:NEW] month:{1} item_cd:{2} location:{3} bgnQty:{4} inQty:{5} outQty:{6} adjQty:{7} endQty:{8}",
                                                 ii.ToString("00000"), nTrgBizMonth, sItemCd, sLocation, dBgnQty, dInQty, dOutQty, dAdjQty, dEndQty) & vbNewLine


                Else
                    'データがない場合
                    dBgnQty = 0
                    dInQty = dtbTrg.Rows(ii).Item("in_qty")
                    dOutQty = dtbTrg.Rows(ii).Item("out_qty")
                    dAdjQty = dtbTrg.Rows(ii).Item("adj_qty")
                    ' The balance is carried forward from the latest earlier month. Example:
                    ' previous end 115, with in 5, out 3, adj 0, gives bgn 115 and end 117. With
                    ' no earlier month, bgn stays 0.
                    If dtbMtl.Rows.Count > 0 Then
                        '最新のレコードがある場合は、前月度終了数を起点にする
                        dBgnQty = dtbMtl.Rows(0).Item("end_qty")
                    End If
                    dEndQty = dBgnQty + dInQty - dOutQty + dAdjQty

                    '新規データを登録
                    sSql = "INSERT INTO t_io_monthly ( monthly, item_cd, location, bgn_qty, in_qty, out_qty, adj_qty, end_qty, exec_date ) VALUES ( "
                    sSql = sSql & sqlDb.sqlNumEsc(nTrgBizMonth) & ","
                    sSql = sSql & sqlDb.sqlStrEsc(sItemCd) & ","
                    sSql = sSql & sqlDb.sqlStrEsc(sLocation) & ","
                    sSql = sSql & sqlDb.sqlNumEsc(dBgnQty) & ","
                    sSql = sSql & sqlDb.sqlNumEsc(dInQty) & ","
                    sSql = sSql & sqlDb.sqlNumEsc(dOutQty) & ","
                    sSql = sSql & sqlDb.sqlNumEsc(dAdjQty) & ","
                    sSql = sSql & sqlDb.sqlNumEsc(dEndQty) & ","
                    sSql = sSql & "GETDATE() )"
                    sqlDb.ExecuteSql(sSql, -1)

                    '登録した値を出力
                    sLog = sLog & String.Format("{0} : [INS:NEW] month:{1} item_cd:{2} location:{3} bgnQty:{4} inQty:{5} outQty:{6} adjQty:{7} endQty:{8}",
                                                 ii.ToString("00000"), nTrgBizMonth, sItemCd, sLocation, dBgnQty, dInQty, dOutQty, dAdjQty, dEndQty) & vbNewLine

                End If

            Next

            '処理済を反映
            sSql = "UPDATE t_io SET is_monthly=1, update_date=GETDATE(), update_user='smUpdater' WHERE " & sqlWhere
            ' The same where clause marks exactly the rows that were summed, which removes them
            ' from the count that drives the DoWork loop.
            nCnt = sqlDb.ExecuteSql(sSql, -1)
            sLog = sLog & String.Format("t_ioを更新済にしました。対象月度:{0} SQL:{1} 更新件数:{2}{3}", nTrgBizMonth, sSql, nCnt, vbNewLine)

        End If

        ' The commit is also reached when the aggregate returned no rows, in which case nothing
        ' was written.
        sqlDb.CommitTransaction()

        sLog = sLog & String.Format("月次更新が完了しました。Commit 対象月度：{0}{1}", nTrgBizMonth, vbNewLine)

    End Sub

    ''' <summary>
    ''' Closing raises FormClosed, which saves the layout.
    ''' </summary>
    Private Sub btnReturn_Click(sender As Object, e As EventArgs) Handles btnReturn.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs on the UI thread. Refresh repaints the label at once, while the worker keeps running.
    ''' </summary>
    Private Sub bgWorker_ProgressChanged(sender As Object, e As ProgressChangedEventArgs) Handles bgWorker.ProgressChanged
        lblProgress.Text = sProgressLine
        lblProgress.Refresh()
    End Sub
End Class
