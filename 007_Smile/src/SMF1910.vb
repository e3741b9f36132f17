''' <summary>
''' Assigns a picking number to a set of selected instruction rows, or clears it from them, in
''' either shipment or supply mode. The constructor chooses the table and which options can be used:
''' a new number, an existing number from the combo, or undo. Load fills the combo with pick numbers
''' that still have remaining quantity. The execute button hands off to SetPickNo or UndoPickNo,
''' each of which runs all row updates in one transaction and sets the dialog result from its
''' Boolean.
''' </summary>
Public Class SMF1910
    Private drRow() As DataRow
    ''' <summary>
    ''' nMode picks the table name and is also passed on to allocation, undo and printing.
    ''' </summary>
    Private nMode As Integer = SHIPPMENT
    Private sTable As String

    Public Sub New(ByVal _drRow() As DataRow, ByVal _nMode As Integer, ByVal _bNewMode As Boolean)

        ' このコードはデザイナーで必要です。
        Call InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        nMode = _nMode
        ' Only these two modes set a table name, and sTable is joined into every SQL statement
        ' this form builds.
        Select Case nMode
            Case SHIPPMENT
                sTable = "t_shipment"
            Case SUPPLYMENT
                sTable = "t_supply"
        End Select

        drRow = _drRow

        ' In new mode only options 1 and 2 can be used, with a new number preselected; otherwise
        ' only option 3 (undo) can be used and is preselected.
        If _bNewMode Then
            opt01.Enabled = True
            opt02.Enabled = True
            lblPickNo.Enabled = True
            cmbPickNo.Enabled = True

            opt03.Enabled = False

            opt01.Checked = True
        Else
            opt01.Enabled = False
            opt02.Enabled = False
            lblPickNo.Enabled = False
            cmbPickNo.Enabled = False

            opt03.Enabled = True

            opt03.Checked = True
        End If
    End Sub

    Private Sub btnQuit_Click(sender As Object, e As EventArgs) Handles btnQuit.Click
        ' 前の画面に戻る
        Me.DialogResult = DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' The combo lists distinct pick numbers from the mode's table that still have remaining
    ''' quantity, newest first.
    ''' </summary>
    Private Sub SMF1910_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' ピックNOコンボを設定
        Call cmbSqlSet(cmbPickNo, "SELECT pick_no FROM " & sTable & " WHERE pick_no IS NOT NULL AND remain_qty > 0 GROUP BY pick_no ORDER BY pick_no DESC", True, Nothing)
    End Sub

    Private Sub btnExec_Click(sender As Object, e As EventArgs) Handles btnExec.Click
        ' Select Case True runs the first branch whose option is checked, and each branch maps its
        ' helper's Boolean to OK or Cancel.
        Select Case True
            Case opt01.Checked
                If SetPickNo(0) = True Then
                    Me.DialogResult = DialogResult.OK
                Else
                    Me.DialogResult = DialogResult.Cancel
                End If

            Case opt02.Checked
                ' Val returns 0 for empty or non-numeric text such as "" or "abc". The dialog then
                ' stays open with a message instead of passing 0, which SetPickNo would treat as a
                ' request for a new number.
                If Val(cmbPickNo.Text) = 0 Then
                    Call MessageShow(LogDiv.MsgInformation, "正しいピックNOを選択してください。", Me.Text, MessageBoxButtons.OK, Nothing, "")
                    Exit Sub
                End If

                If SetPickNo(CLng(Val(cmbPickNo.Text))) = True Then
                    Me.DialogResult = DialogResult.OK
                Else
                    Me.DialogResult = DialogResult.Cancel
                End If

            Case opt03.Checked
                If UndoPickNo() = True Then
                    Me.DialogResult = DialogResult.OK
                Else
                    Me.DialogResult = DialogResult.Cancel
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Passing 0 makes it take a new number from GetNumber inside the same transaction. It returns
    ''' True only when every row was allocated in full and committed.
    ''' </summary>
    Private Function SetPickNo(ByVal nPickNo As Long) As Boolean
        ' Purpose   : ピッキングNOを採番し指定する
        ' Retrun    : True 採番したピックNO
        Dim bRtn As Boolean = False
        Dim strSQL As String = ""
        Dim db As New clsSqlDbIf(sqlPreference, False)
        Dim strLogText As String = ""  ' ログ表示用

        Try
            Cursor.Current = Cursors.WaitCursor

            db.Connect()

            db.BeginTransaction()

            If nPickNo = 0 Then
                ' 新しいピックNOを採番
                nPickNo = GetNumber("PICKING_NO", db)
            End If

            ' Supply rows pass their rack_addr as the location to allocate from, while shipment
            ' rows pass an empty string.
            For Each r As DataRow In drRow
                Dim strLocationCd As String = ""
                If nMode = SUPPLYMENT Then
                    strLocationCd = r("rack_addr")
                End If

                ' ピック対象在庫の割当
                Dim nNotEnough As Decimal = AllocPickList(nPickNo, nMode, r("row_id"), r("item_cd"), r("order_qty"), strLocationCd, db)

                ' A shortage is logged and clears the row's sel column in the caller's DataRow,
                ' but the row update still runs. For example, order_qty 10 with 3 returned as
                ' short gives one log line, and the whole transaction is rolled back after the
                ' loop.
                If nNotEnough > 0 Then
                    strLogText &= String.Format("行ID:{0} 品目CD:{1} 指示数:{2} 不足数:{3}", r("row_id"), r("item_cd"), r("order_qty"), nNotEnough) & vbCrLf
                    r("sel") = 0
                End If

                ' SQL文の作成
                strSQL = "UPDATE " & sTable & " SET pick_no=" & db.sqlNumEsc(nPickNo) & ", result_qty = 0, remain_qty = order_qty, update_date=GETDATE(), update_user=" & db.sqlStrEsc(LoginInfo.gsUserName)
                strSQL &= " WHERE " & db.MakeSqlNumber("row_id", r("row_id"), "=", "")

                ' SQL文の実行
                Call db.ExecuteSql(strSQL, -1)
            Next

            ' An empty log means no row was short, so the commit comes before the print prompt.
            If strLogText = "" Then
                bRtn = True

                Call db.CommitTransaction()

                If MessageShow(LogDiv.MsgInformation, "ピックNO:" & nPickNo & vbCrLf & _
                       "ピッキングリストを作成しました。" & vbCrLf & _
                       "作成したピッキングリストを印刷しますか？", Me.Text, MessageBoxButtons.YesNo, db, "") = DialogResult.Yes Then
                    Dim smfPrint As New clsRep7100

                    ' 帳票印刷
                    smfPrint.PrintReport(nPickNo.ToString, nMode)
                End If
            Else
                ' Any shortage rolls back every row's allocation and update together, writes the
                ' shortfall list to the log file and shows it; bRtn stays False.
                db.RollbackTransaction()

                ' ログを残す
                Call writeLogFile("ピック対象棚の割当で、在庫が不足しているか（補充時）、棚番地が未設定のため（出庫時）、以下の在庫が割当できませんでした。" & vbCrLf & _
                                  "ピックリストは作成されていません。指示を見直して作成し直して下さい。" & vbCrLf & _
                                  strLogText, True)

                Call MessageShow(LogDiv.MsgWarning, "ピック対象棚の割当で、在庫が不足しているか（補充時）、棚番地が未設定のため（出庫時）、以下の在庫が割当できませんでした。" & vbCrLf & _
                                 "在庫の不足している行のチェックを外しました。ピックリストは作成されていません。指示を見直して作成し直して下さい。",
                                 Me.Text, MessageBoxButtons.OK, db, strLogText)
            End If

        Catch ex As Exception
            ' On any exception the work is rolled back and False is returned; Finally disconnects
            ' and restores the cursor in every case.
            Call db.RollbackTransaction()
            Call MessageShow(LogDiv.MsgError, ex.Message, Me.Text, MessageBoxButtons.OK, Nothing, "")
        Finally
            Call db.Disconnect()

            Cursor.Current = Cursors.Default
        End Try

        Return bRtn
    End Function

    ''' <summary>
    ''' For each row, the pick list data is removed using the row's own pick_no, and then pick_no is
    ''' cleared and the quantities reset, all in one transaction.
    ''' </summary>
    Private Function UndoPickNo() As Boolean
        Dim strSQL As String = ""
        Dim db As New clsSqlDbIf(sqlPreference, False)
        Dim strLogText As String = ""  ' ログ表示用

        Try
            Cursor.Current = Cursors.WaitCursor

            db.Connect()

            db.BeginTransaction()

            For Each r As DataRow In drRow
                ' ピックリストデータの削除
                Call UndoPickList(r("pick_no"), nMode, r("row_id"), db)

                ' 指示テーブルのピックNOをクリア
                strSQL = "UPDATE " & sTable & " SET pick_no=NULL, result_qty = 0, remain_qty = order_qty, update_date=GETDATE(), update_user=" & db.sqlStrEsc(LoginInfo.gsUserName)
                strSQL &= " WHERE " & db.MakeSqlNumber("row_id", r("row_id"), "=", "")

                ' SQL文の実行
                Call db.ExecuteSql(strSQL, -1)

                ' The executed statements are gathered only as detail text for the message below.
                strLogText &= strSQL & vbCrLf
            Next

            ' The message is shown before the commit, so the transaction stays open while the user
            ' reads it.
            Call MessageShow(LogDiv.MsgInformation, "ピックリストを解除しました。", Me.Text, MessageBoxButtons.OK, db, strLogText)

            db.CommitTransaction()
            ' Assigning to the function name sets the result; if this line is not reached, the
            ' function returns False.
            UndoPickNo = True
        Catch ex As Exception
            db.RollbackTransaction()

            Call MessageShow(LogDiv.MsgError, ex.Message, Me.Text, MessageBoxButtons.OK, Nothing, "")
        Finally
            db.Disconnect()

            Cursor.Current = Cursors.Default
        End Try
    End Function
End Class
