Imports System.Data.SqlClient

''' <summary>
''' SMF2110 受払修正 / 新規受払入力: one t_io row; a row id of 0 means a new movement. Rows already
''' closed by the monthly update (is_monthly = 1) are shown but cannot be saved. Returns OK after a
''' save so that SMF2100 reloads.
''' </summary>
Public Class SMF2110
    ''' <summary>
    ''' Zero selects new-movement mode; any other value is the t_io.row_id that is loaded and later
    ''' updated.
    ''' </summary>
    Private nRowID As Long

    Public Sub New(_nRowID As Long)
        InitializeComponent()
        nRowID = _nRowID
    End Sub

    Private Sub SMF2110_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        formCloseWriteLog(Me.Name, Me.Text)
    End Sub

    Private Sub SMF2110_Load(sender As Object, e As EventArgs) Handles Me.Load
        formLoadWriteLog(Me.Name, Me.Text)
        lblRowId.Text = ""
        lblItemName.Text = ""
        Try
            Using cIf As New clsSqlDbIf(sqlPreference, True)
                ' 種別は受払区分(code_kind = 2)の名称から選ぶ
                Dim dtDiv As New DataTable
                ' The combo box is filled before the mode branch so both new and edit mode have
                ' the list; SelectedValue is the code_num that is saved as io_div.
                cIf.GetDataAll(dtDiv, "SELECT code_num, code_name FROM s_universal_code WHERE code_kind = 2 ORDER BY code_num")
                cmbIoDiv.DisplayMember = "code_name"
                cmbIoDiv.ValueMember = "code_num"
                cmbIoDiv.DataSource = dtDiv

                ' New mode fills only the default date (the current time) and leaves every other
                ' box empty for input.
                If nRowID = 0 Then
                    lblTitle.Text = "新規受払入力"
                    lblMode.Text = "新規モード"
                    lblMode.BackColor = Color.PaleTurquoise
                    txtIoDate.Text = Now.ToString("yyyy/MM/dd HH:mm:ss")
                    Exit Sub
                End If

                Dim dtData As New DataTable
                Using cmd As SqlCommand = cIf.CreatSqlCommand("SELECT t_io.*, m_item.item_name FROM t_io LEFT OUTER JOIN m_item ON t_io.item_cd = m_item.item_cd WHERE t_io.row_id = @id")
                    cmd.Parameters.AddWithValue("@id", nRowID)
                    Using da As New SqlDataAdapter(cmd)
                        da.Fill(dtData)
                    End Using
                End Using
                ' When the id is not found, the form keeps its blank fields.
                If dtData.Rows.Count = 0 Then Exit Sub
                With dtData.Rows(0)
                    lblRowId.Text = .Item("row_id") & ""
                    txtIoDate.Text = CDate(.Item("io_date")).ToString("yyyy/MM/dd HH:mm:ss")
                    ' CInt makes the value match the type of the bound code_num values, so the
                    ' matching entry is selected.
                    cmbIoDiv.SelectedValue = CInt(.Item("io_div"))
                    txtItemCD.Text = .Item("item_cd") & ""
                    lblItemName.Text = .Item("item_name") & ""
                    txtLocation.Text = .Item("location") & ""
                    ' "0.###" drops trailing zeros and keeps up to three decimals: 12.500 shows as
                    ' 12.5 and 3 shows as 3.
                    txtIoQty.Text = CDec(.Item("io_qty")).ToString("0.###")
                    txtSlipNo.Text = .Item("io_order_no") & ""
                    txtMemo.Text = .Item("memo") & ""
                    ' 月次更新済の受払は修正不可
                    If CInt(.Item("is_monthly")) = 1 Then
                        lblMode.Text = "月次確定済"
                        lblMode.BackColor = Color.LightPink
                        ' Only the form's direct child controls are looped over; the combo box and
                        ' the save button are locked separately below.
                        For Each c As Control In Me.Controls
                            If TypeOf c Is TextBox Then CType(c, TextBox).ReadOnly = True
                        Next
                        cmbIoDiv.Enabled = False
                        btnSave.Enabled = False
                    End If
                End With
            End Using
        Catch ex As Exception
            MessageShow(LogDiv.MsgError, ex.Message, Me.Text)
        End Try
    End Sub

    Private Sub SMF2110_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Call Enter2Tab(Me, e)
    End Sub

    ''' <summary>
    ''' The item name of a code in m_item, or Nothing when the code is not there.
    ''' </summary>
    Private Function ItemName(cIf As clsSqlDbIf, sItemCD As String) As String
        Using cmd As SqlCommand = cIf.CreatSqlCommand("SELECT item_name FROM m_item WHERE item_cd = @item")
            cmd.Parameters.AddWithValue("@item", sItemCD)
            Dim v As Object = cmd.ExecuteScalar()
            Return If(v Is Nothing, Nothing, v & "")
        End Using
    End Function

    Private Sub txtItemCD_Validated(sender As Object, e As EventArgs) Handles txtItemCD.Validated
        Try
            Using cIf As New clsSqlDbIf(sqlPreference, True)
                ' & "" turns Nothing into "", so an unknown code clears the label rather than
                ' failing.
                lblItemName.Text = ItemName(cIf, txtItemCD.Text) & ""
            End Using
        Catch ex As Exception
            MessageShow(LogDiv.MsgError, ex.Message, Me.Text)
        End Try
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Dim sErr As String = ""
        ' The checks run in order and only the first failure is shown. IsDate and IsNumeric follow
        ' the current culture, and the same values are later converted with CDate and CDec.
        If Not IsDate(txtIoDate.Text) Then
            sErr = "処理日時を正しく入力してください。"
        ElseIf cmbIoDiv.SelectedValue Is Nothing Then
            sErr = "種別を選択してください。"
        ElseIf txtLocation.Text.Trim = "" Then
            sErr = "ロケを入力してください。"
        ElseIf Not IsNumeric(txtIoQty.Text) Then
            sErr = "数量を数値で入力してください。"
        End If
        If sErr <> "" Then
            MessageShow(LogDiv.MsgWarning, sErr, Me.Text)
            Exit Sub
        End If

        Try
            Using cIf As New clsSqlDbIf(sqlPreference, True)
                ' The item code is checked against the master at save time because the Validated
                ' handler only updates the label.
                Dim sName As String = ItemName(cIf, txtItemCD.Text)
                If sName Is Nothing Then
                    MessageShow(LogDiv.MsgWarning, "アイテムNOが品目マスタに存在しません。", Me.Text)
                    Exit Sub
                End If
                lblItemName.Text = sName

                If MessageShow(LogDiv.MsgQuestion, "表示しているデータを保存します。" & vbCrLf & "よろしいですか？", Me.Text, MessageBoxButtons.YesNo) = DialogResult.No Then
                    Exit Sub
                End If

                Dim sSql As String
                ' The branch is chosen by the row id from the constructor, not by what the form
                ' shows.
                If nRowID = 0 Then
                    sSql = "INSERT INTO t_io ( io_date, io_div, item_cd, location, io_qty, io_order_no, memo, is_monthly, io_user ) " &
                           "VALUES ( @date, @div, @item, @loca, @qty, @slip, @memo, 0, @user )"
                Else
                    ' is_monthly = 0 keeps a row closed in the meantime unchanged
                    sSql = "UPDATE t_io SET io_date = @date, io_div = @div, item_cd = @item, location = @loca, io_qty = @qty, io_order_no = @slip, memo = @memo, " &
                           "update_date = GETDATE(), update_user = @user WHERE row_id = @id AND is_monthly = 0"
                End If
                Using cmd As SqlCommand = cIf.CreatSqlCommand(sSql)
                    cmd.Parameters.AddWithValue("@date", CDate(txtIoDate.Text))
                    cmd.Parameters.AddWithValue("@div", CInt(cmbIoDiv.SelectedValue))
                    cmd.Parameters.AddWithValue("@item", txtItemCD.Text)
                    cmd.Parameters.AddWithValue("@loca", txtLocation.Text.Trim)
                    cmd.Parameters.AddWithValue("@qty", CDec(txtIoQty.Text))
                    ' Empty slip number and memo boxes are stored as NULL rather than as empty
                    ' strings.
                    cmd.Parameters.AddWithValue("@slip", If(txtSlipNo.Text = "", DBNull.Value, CObj(txtSlipNo.Text)))
                    cmd.Parameters.AddWithValue("@memo", If(txtMemo.Text = "", DBNull.Value, CObj(txtMemo.Text)))
                    cmd.Parameters.AddWithValue("@user", LoginInfo.gsUserName & "")
                    ' @id is added in both modes; only the UPDATE text refers to it.
                    cmd.Parameters.AddWithValue("@id", nRowID)
                    ' Zero affected rows means the UPDATE's WHERE matched nothing, because the row
                    ' is missing or has is_monthly set. The dialog result is then left unset.
                    If cmd.ExecuteNonQuery() = 0 Then
                        MessageShow(LogDiv.MsgWarning, "月次更新済のため保存できませんでした。", Me.Text)
                        Exit Sub
                    End If
                End Using
            End Using
            MessageShow(LogDiv.MsgInformation, "データを保存しました。", Me.Text)
            ' When the form is shown as a dialog, setting DialogResult closes it and passes OK to
            ' the caller.
            Me.DialogResult = DialogResult.OK
        Catch ex As Exception
            MessageShow(LogDiv.MsgError, ex.Message, Me.Text)
        End Try
    End Sub

    Private Sub btnQuit_Click(sender As Object, e As EventArgs) Handles btnQuit.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub

End Class
