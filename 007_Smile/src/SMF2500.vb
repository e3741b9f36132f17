''' <summary>
''' SMF2500 棚卸月度設定: sets the preference INV_MONTH ("yyyy.MM") that SMF2600 and SMF2700 work on.
''' </summary>
Public Class SMF2500

    Private Sub SMF2500_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        formCloseWriteLog(Me.Name, Me.Text)
    End Sub

    Private Sub SMF2500_Load(sender As Object, e As EventArgs) Handles Me.Load
        formLoadWriteLog(Me.Name, Me.Text)
        Try
            ' If the preference read fails, the label is cleared and the error is shown, but the
            ' form stays open.
            lblNowMonth.Text = getPreferenceStr("INV_MONTH")
        Catch ex As Exception
            lblNowMonth.Text = ""
            MessageShow(LogDiv.MsgError, ex.Message, Me.Text)
        End Try
        ' Without a stored month, the box defaults to the current month in the same yyyy.MM form.
        txtMonth.Text = If(lblNowMonth.Text = "", Now.ToString("yyyy.MM"), lblNowMonth.Text)
    End Sub

    Private Sub SMF2500_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Call Enter2Tab(Me, e)
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        ' The pattern needs a four-digit year, a dot and a two-digit month 01–12. For example,
        ' 2022.04 passes, while 2022.4 and 2022.13 fail.
        If Not System.Text.RegularExpressions.Regex.IsMatch(txtMonth.Text, "^\d{4}\.(0[1-9]|1[0-2])$") Then
            MessageShow(LogDiv.MsgWarning, "棚卸月度を yyyy.MM の形式で入力してください。（例）2022.04", Me.Text)
            Exit Sub
        End If
        Try
            setPreferenceStr("INV_MONTH", txtMonth.Text)
            MessageShow(LogDiv.MsgInformation, "棚卸月度を " & txtMonth.Text & " に設定しました。", Me.Text)
            ' OK is set only after a successful save.
            Me.DialogResult = DialogResult.OK
        Catch ex As Exception
            MessageShow(LogDiv.MsgError, ex.Message, Me.Text)
        End Try
    End Sub

    Private Sub btnQuit_Click(sender As Object, e As EventArgs) Handles btnQuit.Click
        Me.Close()
    End Sub

End Class
