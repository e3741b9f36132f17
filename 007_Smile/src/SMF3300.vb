''' <summary>
''' Maintains the m_user table through an editable grid. On load, six grid columns are mapped to
''' m_user fields, then every user (ordered by user_id) is read into dtTbl and copied into the grid
''' row by row. Saving copies the grid back into dtTbl, then in one transaction deletes all m_user
''' rows and inserts each row again, rejecting duplicate or blank user_id and rolling back on any
''' error. Password cells show asterisks, the 権限 editor accepts only digits, and a checkbox switches
''' between cell and row selection. dtTbl is the state shared by load and save.
''' </summary>
Public Class SMF3300
    ''' <summary>
    ''' Holds m_user's rows after the load, and is refilled from the grid on each save so DataSave
    ''' can read its columns by name.
    ''' </summary>
    Dim dtTbl As DataTable = New DataTable

    Private Sub SMF3300_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Must run before DataLoad, which reads each grid column's DataPropertyName to pick values
        ' from the loaded rows.
        Call Me.forminit()
        Call DataLoad()
        ' Runs after the columns exist. It pairs with PutFormSize in FormClosed.
        Call grdSetting.GetFormSize(Me, dgvMain)

        '##ログ出力
        Call formLoadWriteLog(Me.Name, Me.Text)
    End Sub
    Private Sub SMF3300_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        '##ログ出力
        Call formCloseWriteLog(Me.Name, Me.Text)
        ' グリッド位置保存
        Call grdSetting.PutFormSize(Me, dgvMain)
    End Sub

    ' フォーム初期設定
    Private Sub forminit()
        Try
            ' Adding and deleting rows start disabled here and are turned on by DataLoad only
            ' after the rows are filled. If the load fails, the grid offers no new row and no
            ' deletes.
            With Me.dgvMain
                .AutoGenerateColumns = False
                .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .MultiSelect = False
                .RowHeadersWidth = 25
                .RowHeadersVisible = True
                .RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing  '行ヘッダー幅を変更できなくする
                .SelectionMode = DataGridViewSelectionMode.CellSelect
                .EditMode = DataGridViewEditMode.EditOnEnter
                .AllowUserToAddRows = False
                .AllowUserToDeleteRows = False
                .AllowUserToResizeRows = False
                .ReadOnly = False
                .RowTemplate.Height = 25
                .Columns.Clear()
                .Columns.Add("ユーザーID", "ユーザーID")
                .Columns("ユーザーID").Visible = True
                .Columns("ユーザーID").ReadOnly = False
                .Columns("ユーザーID").DataPropertyName = "user_id"
                .Columns("ユーザーID").SortMode = DataGridViewColumnSortMode.NotSortable
                .Columns("ユーザーID").Width = 90
                .Columns("ユーザーID").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                .Columns("ユーザーID").DefaultCellStyle.BackColor = themeColor.colInput
                ' The grid's MaxInputLength values (8, 20, 20, 1, 10, 50) limit typed input only.
                ' No other length check runs before the INSERT.
                CType(.Columns("ユーザーID"), DataGridViewTextBoxColumn).MaxInputLength = 8

                .Columns.Add("所属", "所属")
                .Columns("所属").Visible = True
                .Columns("所属").ReadOnly = False
                .Columns("所属").DataPropertyName = "user_section"
                .Columns("所属").SortMode = DataGridViewColumnSortMode.NotSortable
                .Columns("所属").Width = 90
                .Columns("所属").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                .Columns("所属").DefaultCellStyle.BackColor = themeColor.colInput
                CType(.Columns("所属"), DataGridViewTextBoxColumn).MaxInputLength = 20

                .Columns.Add("ユーザー名", "ユーザー名")
                .Columns("ユーザー名").Visible = True
                .Columns("ユーザー名").ReadOnly = False
                .Columns("ユーザー名").DataPropertyName = "user_name"
                .Columns("ユーザー名").SortMode = DataGridViewColumnSortMode.NotSortable
                .Columns("ユーザー名").Width = 90
                .Columns("ユーザー名").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                .Columns("ユーザー名").DefaultCellStyle.BackColor = themeColor.colInput
                CType(.Columns("ユーザー名"), DataGridViewTextBoxColumn).MaxInputLength = 20

                .Columns.Add("権限", "権限")
                .Columns("権限").Visible = True
                .Columns("権限").ReadOnly = False
                .Columns("権限").DataPropertyName = "user_level"
                .Columns("権限").SortMode = DataGridViewColumnSortMode.NotSortable
                .Columns("権限").Width = 50
                .Columns("権限").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns("権限").DefaultCellStyle.BackColor = themeColor.colInput
                ' With the digit-only KeyPress filter, a length of 1 lets 権限 take a single
                ' character from 0 to 9.
                CType(.Columns("権限"), DataGridViewTextBoxColumn).MaxInputLength = 1

                .Columns.Add("パスワード", "パスワード")
                .Columns("パスワード").Visible = True
                .Columns("パスワード").ReadOnly = False
                .Columns("パスワード").DataPropertyName = "password"
                .Columns("パスワード").SortMode = DataGridViewColumnSortMode.NotSortable
                .Columns("パスワード").Width = 90
                .Columns("パスワード").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                .Columns("パスワード").DefaultCellStyle.BackColor = themeColor.colInput
                CType(.Columns("パスワード"), DataGridViewTextBoxColumn).MaxInputLength = 10

                .Columns.Add("メモ", "メモ")
                .Columns("メモ").Visible = True
                .Columns("メモ").ReadOnly = False
                .Columns("メモ").DataPropertyName = "memo"
                .Columns("メモ").SortMode = DataGridViewColumnSortMode.NotSortable
                .Columns("メモ").Width = 100
                .Columns("メモ").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                .Columns("メモ").DefaultCellStyle.BackColor = themeColor.colInput
                CType(.Columns("メモ"), DataGridViewTextBoxColumn).MaxInputLength = 50

            End With

        Catch ex As Exception
            ' On failure the error is shown and the form stays open with whatever columns were
            ' added.
            Call MessageShow(LogDiv.MsgError, ex.Message, Me.Text)
            Return
        End Try
    End Sub

    ' データ読込
    Private Sub DataLoad()
        Try

            ' The connection is opened for this read and released when the Using block ends.
            Using db As New clsSqlDbIf(sqlPreference, True)

                Dim Sql As String

                Sql = "SELECT * FROM m_user ORDER BY user_id"
                Call db.GetDataAll(dtTbl, Sql)
                ' The grid is filled, not bound: under Mono a row typed into the new row of a grid bound
                ' to a DataTable is thrown away with an exception. btnSave_Click copies the grid back.
                For Each dr As DataRow In dtTbl.Rows
                    ' Builds one object array in grid column order, taking each value from the
                    ' DataRow by that column's DataPropertyName. Rows.Add assigns the array by
                    ' position. Every DataPropertyName must be a column returned by the SELECT *.
                    Me.dgvMain.Rows.Add(Me.dgvMain.Columns.Cast(Of DataGridViewColumn).Select(Function(c) dr(c.DataPropertyName)).ToArray)
                Next
                Me.dgvMain.RefreshEdit()    ' the first cell's editor (EditOnEnter) opened before it was filled

                Me.dgvMain.AllowUserToAddRows = True
                Me.dgvMain.AllowUserToDeleteRows = True

            End Using

        Catch ex As Exception
            Call MessageShow(LogDiv.MsgError, ex.Message, Me.Text)
            Return
        End Try
    End Sub

    '●終了ボタンクリック
    Private Sub btnQuit_Click(sender As Object, e As EventArgs) Handles btnQuit.Click
        Me.Close()
    End Sub

    '●保存ボタンクリック
    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        ' Clear empties the rows but keeps the columns from the load. NewRow and the by-name
        ' assignments below depend on those columns.
        dtTbl.Clear()
        For Each row As DataGridViewRow In dgvMain.Rows
            ' The blank row at the bottom for new input is skipped, so only real rows reach dtTbl.
            If row.IsNewRow Then Continue For
            Dim dr As DataRow = dtTbl.NewRow
            For Each c As DataGridViewCell In row.Cells
                ' A cell whose value concatenates to an empty string (Nothing or "") is stored as
                ' DBNull instead of an empty string.
                dr(c.OwningColumn.DataPropertyName) = If(c.Value & "" = "", DBNull.Value, c.Value)
            Next
            dtTbl.Rows.Add(dr)
        Next
        Call DataSave()
    End Sub

    ' データ保存
    Private Sub DataSave()

        ' Here the connection is opened and closed by hand, not through Using. This lets the Catch
        ' roll back and the Finally disconnect on every path.
        Dim db As New clsSqlDbIf(sqlPreference, False)
        Try
            db.Connect()
            db.BeginTransaction()

            Dim Sql As String

            ' The whole table is replaced. Because the delete and the inserts share one
            ' transaction, a rollback on any error leaves m_user as it was.
            Call db.ExecuteSql("DELETE FROM m_user")
            With dtTbl
                For i As Integer = 0 To .Rows.Count - 1
                    If .Rows(i).RowState <> DataRowState.Deleted Then
                        ' The table was emptied first, so a match can only be a row inserted
                        ' earlier in this same save. Example: if rows 2 and 5 are both A001, the
                        ' check fails at i = 4 and the message names row 5.
                        If db.RecordCount("m_user", "user_id = " & db.sqlStrEsc(.Rows(i).Item("user_id") & "")) > 0 Then
                            ' i + 1 gives the one-based position among the grid's saved rows, in
                            ' grid order.
                            Throw New Exception(String.Format("{0}行目の user_id が重複しています。", i + 1))
                        End If
                        If .Rows(i).Item("user_id") & "" = "" Then
                            Throw New Exception(String.Format("{0}行目の user_id が空欄です。", i + 1))
                        End If

                        ' 新しいレコードを追加
                        Sql = "INSERT INTO m_user ( "
                        Sql += "user_id, "
                        Sql += "user_section, "
                        Sql += "user_name, "
                        Sql += "user_level, "
                        Sql += "password, "
                        Sql += "memo "
                        Sql += ") VALUES ( "
                        Sql += db.sqlStrEsc(.Rows(i).Item("user_id") & "") & ","
                        Sql += db.sqlStrEsc(.Rows(i).Item("user_section") & "") & ","
                        Sql += db.sqlStrEsc(.Rows(i).Item("user_name") & "") & ","
                        ' user_level is the only field passed through sqlNumEsc. The other five go
                        ' through sqlStrEsc.
                        Sql += db.sqlNumEsc(.Rows(i).Item("user_level") & "", 2) & ","
                        Sql += db.sqlStrEsc(.Rows(i).Item("password") & "") & ","
                        Sql += db.sqlStrEsc(.Rows(i).Item("memo") & "") & " )"

                        Call db.ExecuteSql(Sql)
                    End If
                Next
            End With
            ' This is reached only if every row passed its checks and inserted without error.
            db.CommitTransaction()

            Call MessageShow(LogDiv.DataRegst, "ユーザーマスタを保存しました。", Me.Text)
            ' The form closes only after a successful commit. On error it stays open with the
            ' user's edits still in the grid, so they can correct them and save again.
            Me.Close()
            Return

        Catch ex As Exception

            ' Any thrown check or SQL error undoes the delete and any inserts made so far.
            db.RollbackTransaction()
            Call MessageShow(LogDiv.MsgError, ex.Message, Me.Text)
            Return

        Finally
            db.Disconnect()
        End Try

    End Sub

    '●行・セル選択チェック状態が変わったとき
    Private Sub chkRowMode_CheckedChanged(sender As Object, e As EventArgs) Handles chkRowMode.CheckedChanged
        ' Row mode selects whole rows and opens the editor only on F2. Cell mode restores the
        ' settings from forminit.
        If chkRowMode.Checked Then
            chkRowMode.Text = "行選択"
            dgvMain.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvMain.EditMode = DataGridViewEditMode.EditOnF2   'ダブルクリックでは編集状態にしない　※EnterがF2に統合されている
        Else
            chkRowMode.Text = "セル選択"
            dgvMain.SelectionMode = DataGridViewSelectionMode.CellSelect
            dgvMain.EditMode = DataGridViewEditMode.EditOnEnter
        End If
    End Sub

    ' コントロール設定イベント
    Private Sub dgvMain_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles dgvMain.EditingControlShowing
        With CType(sender, DataGridView)
            If TypeOf e.Control Is DataGridViewTextBoxEditingControl Then

                Dim txt As DataGridViewTextBoxEditingControl = CType(e.Control, DataGridViewTextBoxEditingControl)
                ' The editing control is reused across cells. Removing the handler first stops it
                ' from stacking up, and stops the digit filter from leaking into other columns.
                RemoveHandler txt.KeyPress, AddressOf dataGridViewTextBox_KeyPress
                ' Setting Nothing clears a mask left over when the reused control last edited a
                ' password cell.
                txt.PasswordChar = If(.CurrentCell.OwningColumn.Name = "パスワード", "*"c, Nothing)
                If txt.PasswordChar = "*"c Then txt.Text = .CurrentCell.Value & ""    ' the password itself, not its masked display
                ' Only the 権限 column gets the digit filter.
                If .CurrentCell.OwningColumn.Name = "権限" Then
                    AddHandler txt.KeyPress, AddressOf dataGridViewTextBox_KeyPress
                End If

            End If
        End With
    End Sub

    '●パスワードは伏せ字で表示する
    Private Sub dgvMain_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles dgvMain.CellFormatting
        ' Checking ColumnIndex >= 0 avoids indexing Columns with -1. Empty passwords are left
        ' alone.
        If e.ColumnIndex >= 0 AndAlso dgvMain.Columns(e.ColumnIndex).Name = "パスワード" AndAlso e.Value & "" <> "" Then
            ' Only the displayed text changes. For example, "abc12" shows as "*****", while the
            ' cell value, which btnSave_Click copies, stays "abc12".
            e.Value = New String("*"c, CStr(e.Value).Length)
            e.FormattingApplied = True
        End If
    End Sub

    '●数字 (0～9)、およびバックスペース キー以外が押されたときにキー入力イベントを取り消す
    Private Sub dataGridViewTextBox_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        ' Keys.D0 to Keys.D9 convert to the characters 0 to 9, and Keys.Back to backspace. Any
        ' other key press is cancelled.
        If (e.KeyChar < Chr(Keys.D0) OrElse Chr(Keys.D9) < e.KeyChar) AndAlso e.KeyChar <> Chr(Keys.Back) Then    '数値 (0～9)、およびバックスペース キー以外が押されたとき
            e.Handled = True
        End If
    End Sub

End Class
