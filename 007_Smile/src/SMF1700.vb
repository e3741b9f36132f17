' Exports arrival and shipment result records into Excel workbooks, one workbook per place_cd and
' order_div group, using a background worker that runs the two exports one after the other.
' btnExport_Click checks the mode and the output folder, fills the shared fields bNew, dtBgn,
' dtEnd and sTargetFolder, and starts bgWorker. DoWork calls MakeArrivalResultFile before
' MakeShipmentResultFile. Each export reads its rows in place/order order, copies a template for
' each group, and fills the header cells plus one sheet row per record. In new-output mode it also
' stamps the written rows, inside the same transaction. The UI handlers read three shared fields:
' the progress text, the list of saved file names and the cancel flag.
Imports ClosedXML.Excel

Public Class SMF1700

    ''' <summary>
    ''' Template paths are relative to Application.StartupPath. Each group's workbook is opened
    ''' fresh from the template, so every saved file starts from the same layout.
    ''' </summary>
    Private ARRIVAL_RESULT_FILE_NAME As String = "Xlsx\入庫実績テンプレート.xlsx"
    Private SHIPMENT_RESULT_FILE_NAME As String = "Xlsx\出庫実績テンプレート.xlsx"
    ''' <summary>
    ''' First sheet row that receives data. The record at position n within its group lands on row
    ''' BASE_ROW + n, so a group's third record goes to row 13.
    ''' </summary>
    Private BASE_ROW As Integer = 11

    ''' <summary>
    ''' Read on the worker thread and again by RunWorkerCompleted, so it must be assigned before
    ''' RunWorkerAsync is called.
    ''' </summary>
    Private sTargetFolder As String = ""
    ''' <summary>
    ''' The worker writes this just before each ReportProgress call, and bgWorker_ProgressChanged
    ''' copies it into lblProgress. It holds the latest counter text, such as 3/120.
    ''' </summary>
    Private sProgressLine As String = ""

    ''' <summary>
    ''' True selects rows never stamped with result_output_date. False selects rows by plan_date
    ''' between dtBgn and dtEnd and leaves their stamps untouched.
    ''' </summary>
    Private bNew As Boolean
    ''' <summary>
    ''' Assigned only in re-output mode.
    ''' </summary>
    Private dtBgn As Date
    Private dtEnd As Date

    ''' <summary>
    ''' DoWork resets this flag, and btnCancel_Click or either export's Catch sets it. Each export
    ''' checks it on entry, before opening the first template and after each written row. As a
    ''' result, a failure in the arrival export also skips the shipment export.
    ''' </summary>
    Private bCancelFlag As Boolean = False
    ''' <summary>
    ''' Cleared before each run, then appended with each saved file name and a line break. A
    ''' non-empty value after the run is what makes RunWorkerCompleted report success and remember
    ''' the folder.
    ''' </summary>
    Private sOutputFileName As String = ""

    Private Sub SMF1700_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        formCloseWriteLog(Me.Name, Me.Text)

        grdSetting.PutFormSize(Me, Nothing, "", Nothing, Nothing)
    End Sub

    Private Sub SMF1700_Load(sender As Object, e As EventArgs) Handles Me.Load
        formLoadWriteLog(Me.Name, Me.Text)

        grdSetting.GetFormSize(Me, Nothing, "", Nothing, Nothing)

        ' This is the folder from the last run that saved at least one file; RunWorkerCompleted
        ' writes it back.
        txtOutputFolder.Text = getPreferenceStr("RESULT_EXPORT_FOLDER", Nothing)

        FormClear()

    End Sub

    Private Sub FormClear()
        dpeBgn.Text = ""
        dpeEnd.Text = ""

        lblProgress.Text = ""

        ' When the state changes, checking this raises optCheckedChanged, which hides the date
        ' range inputs that only re-output uses.
        optNewOutput.Checked = True

        btnExport.Visible = True
        ' Only one of Export and Cancel is shown at a time. btnExport_Click and RunWorkerCompleted
        ' swap them around each run.
        btnCancel.Visible = False

    End Sub

    Private Sub SMF1700_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Call Enter2Tab(Me, e)
    End Sub

    Private Sub btnRefFolder_Click(sender As Object, e As EventArgs) Handles btnRefFolder.Click
        Dim fldDlg As New FolderBrowserDialog

        fldDlg.Description = "実績出力フォルダを指定してください。"
        fldDlg.SelectedPath = txtOutputFolder.Text
        fldDlg.ShowNewFolderButton = True

        If fldDlg.ShowDialog(Me) = DialogResult.OK Then
            txtOutputFolder.Text = fldDlg.SelectedPath
        End If

    End Sub

    ''' <summary>
    ''' The date range is visible only while re-output is selected, matching the only mode in which
    ''' dtBgn and dtEnd are read.
    ''' </summary>
    Private Sub optCheckedChanged(sender As Object, e As EventArgs) Handles optNewOutput.CheckedChanged, optReOutput.CheckedChanged
        lblOutputCondition.Visible = optReOutput.Checked
        dpeBgn.Visible = optReOutput.Checked
        lblKara.Visible = optReOutput.Checked
        dpeEnd.Visible = optReOutput.Checked
    End Sub

    Private Sub btnQuit_Click(sender As Object, e As EventArgs) Handles btnQuit.Click
        Me.Close()
    End Sub

    Private Sub btnExport_Click(sender As Object, e As EventArgs) Handles btnExport.Click


        If optReOutput.Checked = True Then
            ' Both ends of the range are required. If either is missing, the handler returns
            ' before bNew or the dates are assigned.
            If dpeBgn.IsNull Or dpeEnd.IsNull Then
                MessageShow(LogDiv.MsgInformation, "再出力時は、対象納期をFrom～Toで指定してください。", Me.Text, MessageBoxButtons.OK, Nothing, "")
                Exit Sub
            End If

            bNew = False
            dtBgn = dpeBgn.Value
            dtEnd = dpeEnd.Value

        Else
            bNew = True
        End If

        ' The worker writes here; also used to open Explorer at completion.
        sTargetFolder = txtOutputFolder.Text

        ' The folder is checked before the confirmation prompt, so a missing folder never reaches
        ' the worker.
        If IO.Directory.Exists(sTargetFolder) = False Then
            MessageShow(LogDiv.MsgInformation, "出力先フォルダが存在しません。", Me.Text, MessageBoxButtons.OK, Nothing, "")
            Exit Sub
        End If

        If MessageShow(LogDiv.MsgQuestion, "指定条件の実績を出力しますか？", Me.Text, MessageBoxButtons.YesNo, Nothing, "") = DialogResult.No Then
            Exit Sub
        End If

        ' Swapping the buttons before starting keeps Export from being pressed again while the
        ' worker is busy.
        btnCancel.Visible = True
        btnExport.Visible = False

        sOutputFileName = ""

        bgWorker.RunWorkerAsync()

    End Sub

    Private Sub bgWorker_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bgWorker.DoWork

        ' Clearing the flag here, at the start of each run, drops any cancel request left over
        ' from an earlier run.
        bCancelFlag = False

        ' These run in sequence on the worker thread. MakeShipmentResultFile does nothing if the
        ' arrival step was cancelled or failed, because both of those set bCancelFlag.
        MakeArrivalResultFile()
        MakeShipmentResultFile()

    End Sub

    Private Sub bgWorker_ProgressChanged(sender As Object, e As System.ComponentModel.ProgressChangedEventArgs) Handles bgWorker.ProgressChanged
        ' The worker only sets sProgressLine and passes 0 as the percentage. This handler runs on
        ' the UI thread and is what puts the text on the label.
        lblProgress.Text = sProgressLine
        lblProgress.Refresh()
    End Sub

    Private Sub bgWorker_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgWorker.RunWorkerCompleted

        ' Any saved file counts, even if a later step failed or was cancelled, because
        ' sOutputFileName is appended as each workbook is saved.
        If sOutputFileName <> "" Then
            setPreferenceStr("RESULT_EXPORT_FOLDER", sTargetFolder, Nothing)
            If MessageShow(LogDiv.MsgQuestion, "実績を出力しました。" + vbCrLf + sOutputFileName + vbCrLf + "出力したフォルダをエクスプローラーで開きますか？", Me.Text, MessageBoxButtons.YesNo, Nothing, "") = DialogResult.Yes Then
                OpneFolderExplorer(sTargetFolder)
            End If
        End If

        lblProgress.Text = ""
        btnCancel.Visible = False
        btnExport.Visible = True

    End Sub

    ''' <summary>
    ''' Writes arrival results to one workbook per place_cd and order_div group and, in new-output
    ''' mode, stamps the written rows. All of this runs inside one transaction that is committed
    ''' only after every file is saved and every row is marked. The function returns True only on
    ''' that path; an empty result, a cancel or any exception leaves it False.
    ''' </summary>
    Private Function MakeArrivalResultFile() As Boolean

        Dim cnDB As New clsSqlDbIf(sqlPreference, False)
        Dim dtResult As New DataTable
        Dim sSQL As String = ""

        MakeArrivalResultFile = False

        ' If a cancel arrived before the worker reached this step, the step is skipped entirely
        ' and no connection is opened.
        If bCancelFlag = False Then

            Try

                System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

                cnDB.Connect()
                cnDB.BeginTransaction()

                ' New output picks rows that have an arrival date and were never stamped.
                ' Re-output filters on plan_date between the chosen dates and includes rows
                ' already stamped. Both orderings put each place_cd and order_div group in one
                ' contiguous run, which the grouping loop depends on.
                If bNew = True Then
                    sSQL = "SELECT t_arrival.*, m_item.item_name 
                        FROM t_arrival 
                            INNER JOIN
                                m_item ON t_arrival.item_cd = m_item.item_cd
                        WHERE result_output_date IS NULL AND arr_date IS NOT NULL
                        ORDER BY place_cd, order_div, row_id"
                Else
                    sSQL = String.Format("SELECT t_arrival.*, m_item.item_name 
                        FROM t_arrival 
                            INNER JOIN
                                m_item ON t_arrival.item_cd = m_item.item_cd
                        WHERE {0} AND arr_date IS NOT NULL
                        ORDER BY place_cd, order_div, row_id",
                        cnDB.MakeSqlDateRange("plan_date", dtBgn, dtEnd, ""))
                End If

                ' Zero rows is only reported and logged; no workbook is created and nothing is
                ' marked.
                If cnDB.GetDataAll(dtResult, sSQL) <= 0 Then

                    MessageShow(LogDiv.FileExport, "入庫実績で対象のデータが存在しないため、実績ファイルは作成されませんでした。", Me.Text, MessageBoxButtons.OK, cnDB, "SQL:" + sSQL)

                Else
                    ' The group key is place_cd and order_div joined as text, taken from the first
                    ' row so the first file's header describes that group. Concatenating with an
                    ' empty string turns a DBNull into an empty string.
                    Dim sPrevKey As String = dtResult.Rows(0)("place_cd") & dtResult.Rows(0)("order_div") & ""
                    Dim sPrevPlace As String = dtResult.Rows(0)("place_cd") & ""
                    Dim sPrevOrder As String = dtResult.Rows(0)("order_div") & ""
                    Dim nCurLine As Integer = 0
                    Dim sFileName As String


                    If bCancelFlag = True Then
                        Throw New Exception("実績出力を中断しました。")
                    End If

                    ' The first workbook opens from the template. Each later group gets its own
                    ' fresh copy after the previous workbook is saved and disposed.
                    Dim xlWorkbook As New XLWorkbook(IO.Path.Combine(Application.StartupPath, ARRIVAL_RESULT_FILE_NAME))
                    Dim xlWorksheet As IXLWorksheet = xlWorkbook.Worksheets.FirstOrDefault

                    ' Header cells: Q1 holds the creation time, and D3 holds the place code with
                    ' its m_place name. D5 holds the order division with its s_universal_code name
                    ' (code_kind 1), and C8 holds either the new-output label or the re-output
                    ' date range.
                    xlWorksheet.Cell(1, "Q").Value = String.Format("作成 {0}", Now.ToString("yyyy/MM/dd HH:mm:ss"))
                    xlWorksheet.Cell(3, "D").Value = sPrevPlace + ":" + cnDB.DLookup("place_name", "m_place", "place_cd=" + cnDB.sqlStrEsc(sPrevPlace))
                    xlWorksheet.Cell(5, "D").Value = sPrevOrder + ":" + cnDB.DLookup("code_name", "s_universal_code", "code_kind=1 AND code_num=" + cnDB.sqlNumEsc(sPrevOrder))
                    xlWorksheet.Cell(8, "C").Value = If(bNew = True, "未出力分", "再出力　納期：" + dtBgn.ToString + "～" + dtEnd.ToString)

                    ' Example: with rows keyed (P1,1), (P1,1), (P2,1), the first two fill rows 11
                    ' and 12 of one sheet. The third row differs from sPrevKey, so the P1/1
                    ' workbook is saved, a fresh template is opened and that row goes to row 11.
                    ' The save after the loop writes the P2/1 workbook.
                    For nCount As Integer = 0 To dtResult.Rows.Count - 1

                        ' The counter is one-based, so the last row shows Rows.Count/Rows.Count.
                        sProgressLine = String.Format("入庫実績出力中…　{0}/{1}", nCount + 1, dtResult.Rows.Count)
                        bgWorker.ReportProgress(0)

                        ' A key change closes the current group. The file name is built from
                        ' sPrevPlace and sPrevOrder, which still hold the finished group's values,
                        ' so they may be updated only after this save.
                        If sPrevKey <> dtResult.Rows(nCount)("place_cd") & dtResult.Rows(nCount)("order_div") & "" Then
                            ' The yyMMdd-HHmmss stamp is taken at save time, so files from
                            ' different groups in one run can carry different stamps.
                            sFileName = IO.Path.Combine(sTargetFolder, String.Format("ArrResult_{0}_{1}_{2}.xlsx", sPrevPlace, sPrevOrder, Now.ToString("yyMMdd-HHmmss")))
                            xlWorkbook.SaveAs(sFileName)
                            xlWorkbook.Dispose()
                            sOutputFileName += IO.Path.GetFileName(sFileName) + vbCrLf

                            ' Resetting nCurLine puts the new group's first record back on
                            ' BASE_ROW.
                            nCurLine = 0
                            sPrevPlace = dtResult.Rows(nCount)("place_cd") & ""
                            sPrevOrder = dtResult.Rows(nCount)("order_div") & ""

                            xlWorkbook = New XLWorkbook(IO.Path.Combine(Application.StartupPath, ARRIVAL_RESULT_FILE_NAME))
                            xlWorksheet = xlWorkbook.Worksheets.FirstOrDefault

                            ' The new sheet's header is filled the same way as the first one, now
                            ' with the new group's place and order.
                            xlWorksheet.Cell(1, "Q").Value = String.Format("作成 {0}", DateAndTime.Now.ToString("yyyy/MM/dd HH:mm:ss"))
                            xlWorksheet.Cell(3, "D").Value = sPrevPlace + ":" + cnDB.DLookup("place_name", "m_place", "place_cd=" + cnDB.sqlStrEsc(sPrevPlace))
                            xlWorksheet.Cell(5, "D").Value = sPrevOrder + ":" + cnDB.DLookup("code_name", "s_universal_code", "code_kind=1 AND code_num=" + cnDB.sqlNumEsc(sPrevOrder))
                            xlWorksheet.Cell(8, "C").Value = If(bNew = True, "未出力分", "再出力　納期：" + dtBgn.ToString + "～" + dtEnd.ToString)

                        End If
                        ' Updated on every row, after the rollover check, so the next row is
                        ' compared against this one.
                        sPrevKey = dtResult.Rows(nCount)("place_cd") & dtResult.Rows(nCount)("order_div") & ""

                        ' Columns C through R, except L, take this record's fields. Each value is
                        ' written as text, so a DBNull becomes an empty string.
                        xlWorksheet.Cell(BASE_ROW + nCurLine, "C").Value = dtResult.Rows(nCount)("request_user") & ""
                        xlWorksheet.Cell(BASE_ROW + nCurLine, "D").Value = dtResult.Rows(nCount)("table_no") & ""
                        xlWorksheet.Cell(BASE_ROW + nCurLine, "E").Value = dtResult.Rows(nCount)("line_no") & ""
                        xlWorksheet.Cell(BASE_ROW + nCurLine, "F").Value = dtResult.Rows(nCount)("order_no") & ""
                        xlWorksheet.Cell(BASE_ROW + nCurLine, "G").Value = dtResult.Rows(nCount)("supplier") & ""
                        xlWorksheet.Cell(BASE_ROW + nCurLine, "H").Value = dtResult.Rows(nCount)("item_cd") & ""
                        xlWorksheet.Cell(BASE_ROW + nCurLine, "I").Value = dtResult.Rows(nCount)("item_name") & ""
                        xlWorksheet.Cell(BASE_ROW + nCurLine, "J").Value = dtResult.Rows(nCount)("item_spec") & ""
                        xlWorksheet.Cell(BASE_ROW + nCurLine, "K").Value = dtResult.Rows(nCount)("result_qty") & ""
                        xlWorksheet.Cell(BASE_ROW + nCurLine, "M").Value = dtResult.Rows(nCount)("item_unit") & ""
                        xlWorksheet.Cell(BASE_ROW + nCurLine, "N").Value = dtResult.Rows(nCount)("serve_id") & ""
                        ' Column O holds the arrival date, which both queries require to be
                        ' non-null.
                        xlWorksheet.Cell(BASE_ROW + nCurLine, "O").Value = dtResult.Rows(nCount)("arr_date") & ""
                        xlWorksheet.Cell(BASE_ROW + nCurLine, "P").Value = dtResult.Rows(nCount)("dlv_div") & ""
                        xlWorksheet.Cell(BASE_ROW + nCurLine, "Q").Value = dtResult.Rows(nCount)("receive_div") & ""
                        xlWorksheet.Cell(BASE_ROW + nCurLine, "R").Value = dtResult.Rows(nCount)("memo") & ""

                        nCurLine += 1

                        ' Checked after each row is written, so a cancel takes effect within one
                        ' row. The throw goes to Catch, which rolls back the transaction, while
                        ' workbooks already saved stay in the folder.
                        If bCancelFlag = True Then
                            Throw New Exception("実績出力を中断しました。")
                        End If

                    Next

                    ' The loop never saves the last group, so it is saved here. With a single
                    ' group, this is the only save.
                    sFileName = IO.Path.Combine(sTargetFolder, String.Format("ArrResult_{0}_{1}_{2}.xlsx", sPrevPlace, sPrevOrder, Now.ToString("yyMMdd-HHmmss")))
                    xlWorkbook.SaveAs(sFileName)
                    xlWorkbook.Dispose()
                    sOutputFileName += IO.Path.GetFileName(sFileName) + vbCrLf


                    ' Only new output stamps rows. Re-output writes a log entry and leaves
                    ' result_output_date unchanged, so re-exported rows keep their first stamp.
                    If bNew = True Then
                        writeLog(LogDiv.FileExport, "未出力分の入庫実績を出力しました。" + vbCrLf +
                                 "件数:" & dtResult.Rows.Count & " " +
                                 "SQL:" + sSQL, Me.Text, cnDB)

                        ' Only the rows selected and written above are marked, each by its row_id.
                        sSQL = String.Format("UPDATE t_arrival SET result_output_date=GETDATE(), result_output_user={0},
                                              update_date=GETDATE(), update_user={1}
                                          WHERE result_output_date IS NULL AND arr_date IS NOT NULL AND row_id = @row_id",
                                             cnDB.sqlStrEsc(LoginInfo.gsUserName),
                                             cnDB.sqlStrEsc(LoginInfo.gsUserName))

                        MarkWrittenRows(cnDB, sSQL, dtResult)
                    Else

                        writeLog(LogDiv.FileExport, "入庫実績を再出力しました。" + vbCrLf +
                                    "件数:" & dtResult.Rows.Count & " " +
                                    "SQL:" + sSQL, Me.Text, cnDB)

                    End If

                    MakeArrivalResultFile = True

                    ' Committing last makes the stamps permanent only after every file of this
                    ' export has been saved.
                    cnDB.CommitTransaction()

                End If

            Catch ex As Exception
                ' Setting the flag makes MakeShipmentResultFile skip its work, so one failure ends
                ' the whole run. The message includes the exception text, which for a cancel is
                ' the interruption message thrown in the loop.
                bCancelFlag = True
                Call MessageShow(LogDiv.MsgError, "入庫実績の作成に失敗しました。" + ex.Message, Me.Name, MessageBoxButtons.OK, cnDB, "")
                cnDB.RollbackTransaction()
            Finally
                ' Runs on every path, including the empty-result path.
                cnDB.Disconnect()
                System.Windows.Forms.Cursor.Current = Cursors.Default
            End Try
        End If

    End Function

    ''' <summary>
    ''' Runs the marking UPDATE once for each row written, with that row's row_id as @row_id.
    ''' </summary>
    Private Sub MarkWrittenRows(cnDB As clsSqlDbIf, sSQL As String, dtResult As DataTable)
        ' Issues one UPDATE per row, so 120 written rows mean 120 commands, each disposed by its
        ' Using block.
        For Each dr As DataRow In dtResult.Rows
            Using cmd = cnDB.CreatSqlCommand(sSQL)
                ' row_id is the only parameter; the caller has already placed the user name in the
                ' SQL text.
                cmd.Parameters.AddWithValue("@row_id", dr("row_id"))
                cmd.ExecuteNonQuery()
            End Using
        Next
    End Sub

    ''' <summary>
    ''' Follows the same flow as MakeArrivalResultFile, but over t_shipment. It uses ship_date in
    ''' place of arr_date, ShipResult_ file names and the shipment template. It does work only if
    ''' bCancelFlag is still False after the arrival export.
    ''' </summary>
    Private Function MakeShipmentResultFile() As Boolean

        Dim cnDB As New clsSqlDbIf(sqlPreference, False)
        Dim dtResult As New DataTable
        Dim sSQL As String = ""

        MakeShipmentResultFile = False

        If bCancelFlag = False Then

            Try

                System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

                cnDB.Connect()
                cnDB.BeginTransaction()

                ' As in the arrival export, both queries order by place_cd, order_div and row_id
                ' so each group is contiguous.
                If bNew = True Then
                    sSQL = "SELECT t_shipment.*, m_item.item_name 
                        FROM t_shipment 
                            INNER JOIN
                                m_item ON t_shipment.item_cd = m_item.item_cd
                        WHERE result_output_date IS NULL AND ship_date IS NOT NULL
                        ORDER BY place_cd, order_div, row_id"
                Else
                    sSQL = String.Format("SELECT t_shipment.*, m_item.item_name 
                        FROM t_shipment
                            INNER JOIN
                                m_item ON t_shipment.item_cd = m_item.item_cd
                        WHERE {0} AND ship_date IS NOT NULL
                        ORDER BY place_cd, order_div, row_id",
                        cnDB.MakeSqlDateRange("plan_date", dtBgn, dtEnd, ""))
                End If

                If cnDB.GetDataAll(dtResult, sSQL) <= 0 Then

                    MessageShow(LogDiv.FileExport, "出庫実績で対象のデータが存在しないため、実績ファイルは作成されませんでした。", Me.Text, MessageBoxButtons.OK, cnDB, "SQL:" + sSQL)

                Else
                    Dim sPrevKey As String = dtResult.Rows(0)("place_cd") & dtResult.Rows(0)("order_div") & ""
                    Dim sPrevPlace As String = dtResult.Rows(0)("place_cd") & ""
                    Dim sPrevOrder As String = dtResult.Rows(0)("order_div") & ""
                    Dim nCurLine As Integer = 0
                    Dim sFileName As String


                    If bCancelFlag = True Then
                        Throw New Exception("実績出力を中断しました。")
                    End If

                    Dim xlWorkbook As New XLWorkbook(IO.Path.Combine(Application.StartupPath, SHIPMENT_RESULT_FILE_NAME))
                    Dim xlWorksheet As IXLWorksheet = xlWorkbook.Worksheets.FirstOrDefault

                    xlWorksheet.Cell(1, "Q").Value = String.Format("作成 {0}", Now.ToString("yyyy/MM/dd HH:mm:ss"))
                    xlWorksheet.Cell(3, "D").Value = sPrevPlace + ":" + cnDB.DLookup("place_name", "m_place", "place_cd=" + cnDB.sqlStrEsc(sPrevPlace))
                    xlWorksheet.Cell(5, "D").Value = sPrevOrder + ":" + cnDB.DLookup("code_name", "s_universal_code", "code_kind=1 AND code_num=" + cnDB.sqlNumEsc(sPrevOrder))
                    xlWorksheet.Cell(8, "C").Value = If(bNew = True, "未出力分", "再出力　納期：" + dtBgn.ToString + "～" + dtEnd.ToString)

                    For nCount As Integer = 0 To dtResult.Rows.Count - 1

                        sProgressLine = String.Format("出庫実績出力中…　{0}/{1}", nCount + 1, dtResult.Rows.Count)
                        bgWorker.ReportProgress(0)

                        ' Group rollover works as in the arrival export: save under the finished
                        ' group's place and order, then open a fresh template for the new key.
                        If sPrevKey <> dtResult.Rows(nCount)("place_cd") & dtResult.Rows(nCount)("order_div") & "" Then
                            sFileName = IO.Path.Combine(sTargetFolder, String.Format("ShipResult_{0}_{1}_{2}.xlsx", sPrevPlace, sPrevOrder, Now.ToString("yyMMdd-HHmmss")))
                            xlWorkbook.SaveAs(sFileName)
                            xlWorkbook.Dispose()
                            sOutputFileName += IO.Path.GetFileName(sFileName) + vbCrLf

                            nCurLine = 0
                            sPrevPlace = dtResult.Rows(nCount)("place_cd") & ""
                            sPrevOrder = dtResult.Rows(nCount)("order_div") & ""

                            xlWorkbook = New XLWorkbook(IO.Path.Combine(Application.StartupPath, SHIPMENT_RESULT_FILE_NAME))
                            xlWorksheet = xlWorkbook.Worksheets.FirstOrDefault

                            xlWorksheet.Cell(1, "Q").Value = String.Format("作成 {0}", DateAndTime.Now.ToString("yyyy/MM/dd HH:mm:ss"))
                            xlWorksheet.Cell(3, "D").Value = sPrevPlace + ":" + cnDB.DLookup("place_name", "m_place", "place_cd=" + cnDB.sqlStrEsc(sPrevPlace))
                            xlWorksheet.Cell(5, "D").Value = sPrevOrder + ":" + cnDB.DLookup("code_name", "s_universal_code", "code_kind=1 AND code_num=" + cnDB.sqlNumEsc(sPrevOrder))
                            xlWorksheet.Cell(8, "C").Value = If(bNew = True, "未出力分", "再出力　納期：" + dtBgn.ToString + "～" + dtEnd.ToString)

                        End If
                        sPrevKey = dtResult.Rows(nCount)("place_cd") & dtResult.Rows(nCount)("order_div") & ""

                        xlWorksheet.Cell(BASE_ROW + nCurLine, "C").Value = dtResult.Rows(nCount)("request_user") & ""
                        xlWorksheet.Cell(BASE_ROW + nCurLine, "D").Value = dtResult.Rows(nCount)("table_no") & ""
                        xlWorksheet.Cell(BASE_ROW + nCurLine, "E").Value = dtResult.Rows(nCount)("line_no") & ""
                        xlWorksheet.Cell(BASE_ROW + nCurLine, "F").Value = dtResult.Rows(nCount)("order_no") & ""
                        xlWorksheet.Cell(BASE_ROW + nCurLine, "G").Value = dtResult.Rows(nCount)("supplier") & ""
                        xlWorksheet.Cell(BASE_ROW + nCurLine, "H").Value = dtResult.Rows(nCount)("item_cd") & ""
                        xlWorksheet.Cell(BASE_ROW + nCurLine, "I").Value = dtResult.Rows(nCount)("item_name") & ""
                        xlWorksheet.Cell(BASE_ROW + nCurLine, "J").Value = dtResult.Rows(nCount)("item_spec") & ""
                        xlWorksheet.Cell(BASE_ROW + nCurLine, "K").Value = dtResult.Rows(nCount)("result_qty") & ""
                        xlWorksheet.Cell(BASE_ROW + nCurLine, "M").Value = dtResult.Rows(nCount)("item_unit") & ""
                        xlWorksheet.Cell(BASE_ROW + nCurLine, "N").Value = dtResult.Rows(nCount)("serve_id") & ""
                        ' Column O holds the shipment date, which both queries require to be
                        ' non-null.
                        xlWorksheet.Cell(BASE_ROW + nCurLine, "O").Value = dtResult.Rows(nCount)("ship_date") & ""
                        xlWorksheet.Cell(BASE_ROW + nCurLine, "P").Value = dtResult.Rows(nCount)("dlv_div") & ""
                        xlWorksheet.Cell(BASE_ROW + nCurLine, "Q").Value = dtResult.Rows(nCount)("receive_div") & ""
                        xlWorksheet.Cell(BASE_ROW + nCurLine, "R").Value = dtResult.Rows(nCount)("memo") & ""

                        nCurLine += 1

                        If bCancelFlag = True Then
                            Throw New Exception("実績出力を中断しました。")
                        End If

                    Next

                    ' Saves the final group, which the loop never saves.
                    sFileName = IO.Path.Combine(sTargetFolder, String.Format("ShipResult_{0}_{1}_{2}.xlsx", sPrevPlace, sPrevOrder, Now.ToString("yyMMdd-HHmmss")))
                    xlWorkbook.SaveAs(sFileName)
                    xlWorkbook.Dispose()
                    sOutputFileName += IO.Path.GetFileName(sFileName) + vbCrLf


                    ' New output stamps each written shipment row by its row_id. The WHERE clause
                    ' also requires result_output_date to be NULL, so a row that is already
                    ' stamped stays as it was.
                    If bNew = True Then
                        writeLog(LogDiv.FileExport, "未出力分の出庫実績を出力しました。" + vbCrLf +
                                 "件数:" & dtResult.Rows.Count & " " +
                                 "SQL:" + sSQL, Me.Text, cnDB)

                        sSQL = String.Format("UPDATE t_shipment SET result_output_date=GETDATE(), result_output_user={0},
                                               update_date=GETDATE(), update_user={1}
                                           WHERE result_output_date IS NULL AND ship_date IS NOT NULL AND row_id = @row_id",
                                             cnDB.sqlStrEsc(LoginInfo.gsUserName),
                                             cnDB.sqlStrEsc(LoginInfo.gsUserName))

                        MarkWrittenRows(cnDB, sSQL, dtResult)
                    Else

                        writeLog(LogDiv.FileExport, "出庫実績を再出力しました。" + vbCrLf +
                                    "件数:" & dtResult.Rows.Count & " " +
                                    "SQL:" + sSQL, Me.Text, cnDB)

                    End If

                    MakeShipmentResultFile = True

                    ' The shipment stamps commit separately from the arrival transaction, which
                    ' has already been committed by this point.
                    cnDB.CommitTransaction()

                End If

            Catch ex As Exception
                ' Catching here ends the run, since DoWork calls nothing after this export.
                bCancelFlag = True
                Call MessageShow(LogDiv.MsgError, "出庫実績の作成に失敗しました。" + ex.Message, Me.Name, MessageBoxButtons.OK, cnDB, "")
                cnDB.RollbackTransaction()
            Finally
                cnDB.Disconnect()
                System.Windows.Forms.Cursor.Current = Cursors.Default
            End Try
        End If

    End Function

    ''' <summary>
    ''' This only raises bCancelFlag. The worker notices it at its next check, after the current
    ''' row, and the export in progress rolls back. Files saved earlier, and an arrival export that
    ''' has already committed, remain.
    ''' </summary>
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click

        If MessageShow(LogDiv.MsgQuestion, "実績出力処理を取り消しますか？" + vbCrLf +
                       "既に出力済の分は取り消す事ができません。出力途中の分は取り消されます。", Me.Text, MessageBoxButtons.YesNo, Nothing, "") = DialogResult.Yes Then
            bCancelFlag = True
        End If

    End Sub

End Class
