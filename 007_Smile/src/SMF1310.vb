''' <summary>
''' Edits one t_supply record in a dialog, chosen by the row id passed to the constructor: zero
''' opens an empty new-record form, and any other value loads that row for update. DataLoad fills
''' the fields from t_supply joined to m_item. Save builds an INSERT or an UPDATE from the same
''' fields, and Delete removes the row. nRowID is fixed at construction and drives every SQL
''' statement. Each successful save or delete sets DialogResult to OK, and Quit sets Cancel, so a
''' caller using ShowDialog can tell whether the data changed.
''' </summary>
Public Class SMF1310
    ''' <summary>
    ''' Row id of the edited record. Zero means new, which selects INSERT on save; any other value
    ''' is the key for the load, update and delete WHERE clauses.
    ''' </summary>
    Private nRowID As Long

    Public Sub New(ByVal _nRowID As Long)
        InitializeComponent()

        nRowID = _nRowID
        ' A zero id has no stored row, so the form is blanked and Delete is hidden rather than
        ' offered for a row that does not exist.
        If nRowID = 0 Then
            lblMode.Text = "新規モード"
            lblMode.BackColor = Color.PaleTurquoise
            FormClear()
            btnDelete.Visible = False
        Else
            lblMode.Text = "更新モード"
            lblMode.BackColor = Color.PaleGreen
            ' Update mode fills the fields from the database before the form is shown.
            DataLoad()
        End If
    End Sub
    Private Sub FormClear()
        lblRowId.Text = ""
        lblPickNo.Text = ""
        txtItemCD.Text = ""
        lblItemName.Text = ""
        txtOrderQty.Text = ""

        txtSupOrderDate.Text = ""
        txtSupOrderUser.Text = ""
        txtSupQty.Text = ""
        txtSupResultDate.Text = ""
        txtSupResultUser.Text = ""
    End Sub
    ''' <summary>
    ''' Reads the single row whose row_id equals nRowID. Because of the inner join, a row whose
    ''' item_cd has no m_item entry returns nothing, and the fields stay unfilled.
    ''' </summary>
    Private Sub DataLoad()
        Dim sSql As String
        Dim dtData As DataTable
        sSql = ""
        Try
            Using cIf As clsSqlDbIf = New clsSqlDbIf(sqlPreference, True)
                sSql = "SELECT t_supply.row_id, t_supply.pick_no, t_supply.item_cd, m_item.item_name, t_supply.rack_addr, t_supply.order_qty, 
                               t_supply.result_qty, t_supply.remain_qty, t_supply.sup_order_date, t_supply.sup_order_user, t_supply.sup_result_date, t_supply.sup_result_user
                        FROM   t_supply INNER JOIN
                                            m_item ON t_supply.item_cd = m_item.item_cd
                        WHERE  " & cIf.MakeSqlNumber("row_id", CStr(nRowID), "=", "")

                dtData = New DataTable
                ' Only the first returned row is used, and nothing is written to the form when the
                ' count is zero.
                If cIf.GetDataAll(dtData, sSql) > 0 Then
                    ' Concatenating with "" turns a DBNull column into an empty string instead of
                    ' raising an error on assignment.
                    lblRowId.Text = dtData.Rows(0).Item("row_id") & ""
                    lblPickNo.Text = dtData.Rows(0).Item("pick_no") & ""
                    txtItemCD.Text = dtData.Rows(0).Item("item_cd") & ""
                    lblItemName.Text = dtData.Rows(0).Item("item_name") & ""
                    txtRackAddr.Text = dtData.Rows(0).Item("rack_addr") & ""
                    txtOrderQty.Text = dtData.Rows(0).Item("order_qty") & ""
                    txtSupOrderDate.Text = dtData.Rows(0).Item("sup_order_date") & ""
                    txtSupOrderUser.Text = dtData.Rows(0).Item("sup_order_user") & ""
                    ' The restocked-quantity box shows result_qty. remain_qty is read but not
                    ' displayed, because save recomputes it.
                    txtSupQty.Text = dtData.Rows(0).Item("result_qty") & ""
                    txtSupResultDate.Text = dtData.Rows(0).Item("sup_result_date") & ""
                    txtSupResultUser.Text = dtData.Rows(0).Item("sup_result_user") & ""
                End If
            End Using
        Catch ex As Exception
            ' Load errors are reported but leave the dialog open with whatever fields were already
            ' set.
            MessageShow(LogDiv.MsgError, ex.Message, Me.Text, MessageBoxButtons.OK, Nothing, "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click
        Dim sSql As String

        ' Answering No returns before any database work.
        If MessageShow(LogDiv.MsgQuestion, "表示しているデータを削除します。" & vbCrLf & "よろしいですか？", Me.Text, MessageBoxButtons.YesNo, Nothing, "") = DialogResult.No Then
            Exit Sub
        End If

        Try
            Using cIf As clsSqlDbIf = New clsSqlDbIf(sqlPreference, True)
                ' The delete is keyed only by row_id, so it removes just the record being shown.
                sSql = "DELETE FROM t_supply WHERE " & cIf.MakeSqlNumber("row_id", CStr(nRowID), "=", "")
                cIf.ExecuteSql(sSql, -1)
            End Using

            MessageShow(LogDiv.MsgInformation, "データを削除しました。", Me.Text, MessageBoxButtons.OK, Nothing, "")
        Catch ex As Exception
            MessageShow(LogDiv.MsgError, ex.Message, Me.Text, MessageBoxButtons.OK, Nothing, "")
            Exit Sub
        Finally
            Cursor.Current = Cursors.Default
        End Try
        ' Setting DialogResult closes a dialog shown with ShowDialog; after an error it stays open.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    ''' <summary>
    ''' Writes the form to t_supply. It inserts when nRowID is zero and updates that row otherwise.
    ''' </summary>
    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Dim sSql As String
        Dim dValue As Double

        If MessageShow(LogDiv.MsgQuestion, "表示しているデータを保存します。" & vbCrLf & "よろしいですか？", Me.Text, MessageBoxButtons.YesNo, Nothing, "") = DialogResult.No Then
            Exit Sub
        End If

        Try
            Using cIf As clsSqlDbIf = New clsSqlDbIf(sqlPreference, True)
                sSql = ""
                If nRowID = 0 Then
                    ' The values appended below must follow this column order one for one. row_id
                    ' and pick_no are not written here.
                    sSql = sSql & "INSERT INTO t_supply ( item_cd, rack_addr, order_qty, sup_order_date, sup_order_user, remain_qty,  
                                                    result_qty, sup_result_date, sup_result_user, insert_date, insert_user ) VALUES ( "

                    sSql = sSql & cIf.sqlStrEsc(txtItemCD.Text)
                    sSql = sSql & ", " & cIf.sqlStrEsc(txtRackAddr.Text)
                    sSql = sSql & ", " & cIf.sqlNumEsc(txtOrderQty.Text)
                    sSql = sSql & ", " & cIf.sqlDatEsc(txtSupOrderDate.Text)
                    sSql = sSql & ", " & cIf.sqlStrEsc(txtSupOrderUser.Text)
                    ' remain_qty is always recomputed as ordered minus restocked, from the numbers
                    ' as they are stored (0 for empty or non-numeric text), so "120" and "45" store
                    ' 75, "1,000" and "" store 1000.
                    dValue = Val(cIf.sqlNumEsc(txtOrderQty.Text)) - Val(cIf.sqlNumEsc(txtSupQty.Text))
                    sSql = sSql & ", " & cIf.sqlNumEsc(CStr(dValue))
                    sSql = sSql & ", " & cIf.sqlNumEsc(txtSupQty.Text)
                    sSql = sSql & ", " & cIf.sqlDatEsc(txtSupResultDate.Text)
                    sSql = sSql & ", " & cIf.sqlStrEsc(txtSupResultUser.Text)
                    ' insert_date takes the database server's clock, not the client's.
                    sSql = sSql & ", GETDATE()"
                    ' The logged-in user name is stored as the creator of the row.
                    sSql = sSql & ", " & cIf.sqlStrEsc(LoginInfo.gsUserName) & " )"
                Else
                    ' An update rewrites every edited column and stamps update_date and
                    ' update_user, leaving insert_date and insert_user as they were.
                    sSql = sSql & "UPDATE t_supply SET "
                    sSql = sSql & " item_cd=" & cIf.sqlStrEsc(txtItemCD.Text)
                    sSql = sSql & ",rack_addr=" & cIf.sqlStrEsc(txtRackAddr.Text)
                    sSql = sSql & ",order_qty=" & cIf.sqlStrEsc(txtOrderQty.Text)
                    sSql = sSql & ",sup_order_date=" & cIf.sqlDatEsc(txtSupOrderDate.Text)
                    sSql = sSql & ",sup_order_user=" & cIf.sqlStrEsc(txtSupOrderUser.Text)
                    dValue = Val(cIf.sqlNumEsc(txtOrderQty.Text)) - Val(cIf.sqlNumEsc(txtSupQty.Text))
                    sSql = sSql & ",remain_qty=" & cIf.sqlStrEsc(CStr(dValue))
                    sSql = sSql & ",result_qty=" & cIf.sqlStrEsc(txtSupQty.Text)
                    sSql = sSql & ",sup_result_date=" & cIf.sqlDatEsc(txtSupResultDate.Text)
                    sSql = sSql & ",sup_result_user=" & cIf.sqlStrEsc(txtSupResultUser.Text)
                    sSql = sSql & ",update_date=GETDATE()"
                    sSql = sSql & ",update_user=" & cIf.sqlStrEsc(LoginInfo.gsUserName)
                    ' Without this WHERE clause every row in t_supply would be overwritten.
                    sSql = sSql & (" WHERE " & cIf.MakeSqlNumber("row_id", CStr(nRowID), "=", ""))
                End If
                cIf.ExecuteSql(sSql, -1)

                ' The success message is only reached when ExecuteSql did not throw.
                MessageShow(LogDiv.MsgInformation, "データを保存しました。", Me.Text, MessageBoxButtons.OK, Nothing, "")
            End Using
        Catch ex As Exception
            MessageShow(LogDiv.MsgError, ex.Message, Me.Text, MessageBoxButtons.OK, Nothing, "")
            ' On failure the method returns before DialogResult is set, so the dialog stays open
            ' with the user's input intact.
            Exit Sub
        Finally
            Cursor.Current = Cursors.Default
        End Try
        ' Reached only after a successful save, which closes a dialog shown with ShowDialog.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub btnQuit_Click(sender As Object, e As EventArgs) Handles btnQuit.Click
        ' Closes without touching the database, and the caller sees Cancel.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' All setup happens in the constructor, so this handler has nothing to do.
    ''' </summary>
    Private Sub SMF1310_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub
End Class
