Imports System.Data.SqlClient

Public Class SMF0000
    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        '***************************************************************************
        '機能      : ログイン(m_user のユーザーIDとパスワードを照合)
        '返り値    : なし
        '***************************************************************************
        Dim dt As New DataTable
        Try
            Using db As New clsSqlDbIf(sqlPreference, True)
                ' The row comes back only when both the ID and the password match; a password
                ' stored as NULL is read as an empty string, so such a user matches an empty
                ' password box.
                Using cmd As SqlCommand = db.CreatSqlCommand("SELECT user_id, user_name, user_level FROM m_user WHERE user_id = @id AND ISNULL(password, '') = @pw")
                    cmd.Parameters.AddWithValue("@id", txtUserID.Text)
                    cmd.Parameters.AddWithValue("@pw", txtPassword.Text)
                    dt.Load(cmd.ExecuteReader())
                End Using
            End Using
        Catch ex As Exception
            MessageShow(LogDiv.MsgError, ex.Message, Me.Text)
            Exit Sub
        End Try

        ' 一致しなければ、入力し直してもらう
        If dt.Rows.Count = 0 Then
            MessageShow(LogDiv.MsgWarning, "ユーザーIDまたはパスワードが違います。", Me.Text)
            ' Only the password is cleared, so the user ID stays filled in for the retry.
            txtPassword.Text = ""
            txtUserID.Focus()
            Exit Sub
        End If

        LoginInfo.gsUserID = dt.Rows(0)("user_id").ToString
        LoginInfo.gsUserName = dt.Rows(0)("user_name").ToString
        ' Val reads a leading number and gives 0 for an empty or non-numeric level.
        LoginInfo.gnUserLevel = CInt(Val(dt.Rows(0)("user_level").ToString))
        LoginInfo.gsTermID = gsMyTermID

        ' The LoginInfo fields are set before this call because writeLog takes the user name from
        ' LoginInfo.gsUserName, so the login row already carries the new user.
        writeLog(LogDiv.LogInOut, String.Format("ログインしました。 User {0}:{1} TermID:{2}", _
                                                LoginInfo.gsUserID, LoginInfo.gsUserName, _
                                                LoginInfo.gsTermID), Me.Text, Nothing)
        Me.DialogResult = DialogResult.OK
    End Sub
End Class
