Imports System.Data.SqlClient

''' <summary>
''' SMF2710 棚卸行編集: enters the counted quantity of one t_inv_entry line (the value entered before
''' is kept in prev_qty), or with a row id of 0 adds a line to a location that is a target of the
''' month. Returns OK after a save so that SMF2700 reloads.
''' </summary>
Public Class SMF2710
    ''' <summary>
    ''' Zero selects new-line mode; any other value is the t_inv_entry.row_id being edited.
    ''' </summary>
    Private nRowID As Long
    ''' <summary>
    ''' Used only in new mode; in edit mode the label is overwritten with the row's own inv_month.
    ''' </summary>
    Private sInvMonth As String

    Public Sub New(_nRowID As Long, Optional _sInvMonth As String = "")
        InitializeComponent()
        nRowID = _nRowID
        sInvMonth = _sInvMonth
    End Sub

    Private Sub SMF2710_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        formCloseWriteLog(Me.Name, Me.Text)
    End Sub

    Private Sub SMF2710_Load(sender As Object, e As EventArgs) Handles Me.Load
        formLoadWriteLog(Me.Name, Me.Text)
        ' In new mode the month comes from the caller, and location and item stay editable.
        lblMonth.Text = sInvMonth
        lblRowId.Text = ""
        lblItemName.Text = ""
        lblEstimateQty.Text = ""
        lblPrevQty.Text = ""
        If nRowID = 0 Then
            lblMode.Text = "新規モード"
            lblMode.BackColor = Color.PaleTurquoise
            Exit Sub
        End If
        ' 更新モード：ロケ・アイテムは変更不可
        txtLocation.ReadOnly = True
        txtItemCD.ReadOnly = True
        Try
            Using cIf As New clsSqlDbIf(sqlPreference, True)
                Dim dtData As New DataTable
                Using cmd As SqlCommand = cIf.CreatSqlCommand("SELECT t_inv_entry.*, m_item.item_name FROM t_inv_entry LEFT OUTER JOIN m_item ON t_inv_entry.item_cd = m_item.item_cd WHERE t_inv_entry.row_id = @id")
                    cmd.Parameters.AddWithValue("@id", nRowID)
                    Using da As New SqlDataAdapter(cmd)
                        da.Fill(dtData)
                    End Using
                End Using
                If dtData.Rows.Count = 0 Then Exit Sub
                With dtData.Rows(0)
                    lblRowId.Text = .Item("row_id") & ""
                    lblMonth.Text = .Item("inv_month") & ""
                    txtLocation.Text = .Item("location") & ""
                    txtItemCD.Text = .Item("item_cd") & ""
                    lblItemName.Text = .Item("item_name") & ""
                    ' estimate_qty is the theoretical stock stored when the line was created;
                    ' prev_qty is blank until a second entry has been made.
                    lblEstimateQty.Text = CDec(.Item("estimate_qty")).ToString(CON_FMT_NUM)
                    If Not IsDBNull(.Item("prev_qty")) Then lblPrevQty.Text = CDec(.Item("prev_qty")).ToString(CON_FMT_NUM)
                    ' 未入力の行は実棚数を空欄で表示
                    If Not IsDBNull(.Item("entry_date")) Then txtActualQty.Text = CDec(.Item("actual_qty")).ToString("0.###")
                    ' A decided line is shown read-only and cannot be saved.
                    If Not IsDBNull(.Item("decide_date")) Then
                        lblMode.Text = "確定済"
                        lblMode.BackColor = Color.LightPink
                        txtActualQty.ReadOnly = True
                        btnSave.Enabled = False
                    End If
                End With
            End Using
        Catch ex As Exception
            MessageShow(LogDiv.MsgError, ex.Message, Me.Text)
        End Try
    End Sub

    Private Sub SMF2710_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Call Enter2Tab(Me, e)
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        If Not IsNumeric(txtActualQty.Text) Then
            MessageShow(LogDiv.MsgWarning, "実棚数を数値で入力してください。", Me.Text)
            Exit Sub
        End If
        Try
            Using cIf As New clsSqlDbIf(sqlPreference, True)
                ' All parameters are added once; each of the queries below uses the ones it needs
                ' from the same command.
                Using cmd As SqlCommand = cIf.CreatSqlCommand("")
                    cmd.Parameters.AddWithValue("@month", lblMonth.Text)
                    cmd.Parameters.AddWithValue("@loca", txtLocation.Text.Trim)
                    cmd.Parameters.AddWithValue("@item", txtItemCD.Text)
                    cmd.Parameters.AddWithValue("@qty", CDec(txtActualQty.Text))
                    cmd.Parameters.AddWithValue("@user", LoginInfo.gsUserName & "")
                    cmd.Parameters.AddWithValue("@id", nRowID)
                    If nRowID = 0 Then
                        ' 新規行：品目マスタにあり、月度の未確定の棚卸対象ロケで、まだ行の無いアイテムのみ
                        Dim sErr As String = ""
                        ' All three lookups run before any check, and the first failing check in
                        ' the order below is the one reported.
                        cmd.CommandText = "SELECT item_name FROM m_item WHERE item_cd = @item"
                        Dim oName As Object = cmd.ExecuteScalar()
                        cmd.CommandText = "SELECT COUNT(*) FROM t_inv_target WHERE inv_month = @month AND location = @loca AND decide_date IS NULL"
                        Dim nTarget As Integer = CInt(cmd.ExecuteScalar())
                        cmd.CommandText = "SELECT COUNT(*) FROM t_inv_entry WHERE inv_month = @month AND location = @loca AND item_cd = @item"
                        Dim nLine As Integer = CInt(cmd.ExecuteScalar())
                        If oName Is Nothing Then
                            sErr = "アイテムNOが品目マスタに存在しません。"
                        ElseIf nTarget <> 1 Then
                            sErr = "棚卸対象に設定されていないロケです。" & vbCrLf & "棚卸対象設定でロケを選択してください。"
                        ElseIf nLine > 0 Then
                            sErr = "このロケ・アイテムの棚卸行は既にあります。"
                        End If
                        If sErr <> "" Then
                            MessageShow(LogDiv.MsgWarning, sErr, Me.Text)
                            Exit Sub
                        End If
                        lblItemName.Text = oName & ""
                        ' 理論在庫は現在庫（dbo.GetStock）
                        cmd.CommandText = "INSERT INTO t_inv_entry ( inv_month, location, item_cd, estimate_qty, actual_qty, origin_div, entry_date, entry_user ) " &
                                          "SELECT @month, @loca, @item, ISNULL(SUM(now_qty), 0), @qty, 2, GETDATE(), @user FROM dbo.GetStock(@item, @loca)"
                    Else
                        ' 入力済なら前の実棚数を前回入力値に残す。確定済の行は更新しない
                        cmd.CommandText = "UPDATE t_inv_entry SET prev_qty = CASE WHEN entry_date IS NULL THEN prev_qty ELSE actual_qty END, " &
                                          "actual_qty = @qty, entry_date = GETDATE(), entry_user = @user WHERE row_id = @id AND decide_date IS NULL"
                    End If
                    ' For the UPDATE, zero rows means the line is decided or missing. The
                    ' INSERT…SELECT uses an aggregate, so it always yields one row.
                    If cmd.ExecuteNonQuery() = 0 Then
                        MessageShow(LogDiv.MsgWarning, "棚卸確定済のため保存できませんでした。", Me.Text)
                        Exit Sub
                    End If
                End Using
            End Using
            MessageShow(LogDiv.MsgInformation, "データを保存しました。", Me.Text)
            ' When the form is shown as a dialog, setting DialogResult closes it and passes OK
            ' back.
            Me.DialogResult = DialogResult.OK
        Catch ex As Exception
            MessageShow(LogDiv.MsgError, ex.Message, Me.Text)
        End Try
    End Sub

    Private Sub btnQuit_Click(sender As Object, e As EventArgs) Handles btnQuit.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub

End Class
