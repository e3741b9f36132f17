''' <summary>
''' Smile's start: the login (SMF0000) against m_user, the caption of a message box's button, and the menu (SMF1000) with every button.
''' </summary>
Public Class MenuTests

    <Fact>
    Public Sub Login_RightAndWrongPassword()
        ' DialogAnswerer answers every message box and records its text, so the refusal's OK box
        ' does not block PerformClick.
        Using ans As New DialogAnswerer, frm As New SMF0000
            frm.Show()
            frm.txtUserID.Text = "admin"
            frm.txtPassword.Text = "wrong"
            frm.btnOK.PerformClick()
            Application.DoEvents()
            Assert.NotEqual(DialogResult.OK, frm.DialogResult)
            Assert.Contains("パスワードが違います", ans.AllText)

            ' The same form is retried with the right password; a successful login fills LoginInfo
            ' with the user and the terminal from gsMyTermID.
            frm.txtPassword.Text = "admin"
            frm.btnOK.PerformClick()
            Assert.Equal(DialogResult.OK, frm.DialogResult)
            Assert.Equal("admin", LoginInfo.gsUserID)
            Assert.Equal(gsMyTermID, LoginInfo.gsTermID)
        End Using
    End Sub

    <Fact>
    Public Sub MessageBoxButton_ShowsItsCaption()
        ' Mono's message boxes (the login refusal's OK among them) draw their buttons 75 x 23 px in the default font.
        Using btn As New Button With {.Text = "OK", .Size = New Size(75, 23)}, bmp As New Bitmap(75, 23)
            ' A standalone button of the message box's size is drawn into a bitmap, and the inner
            ' area x 10..64, y 4..18 is scanned, away from the border. A pixel with R, G and B all
            ' under 100 counts as caption ink, so a font that renders nothing gives dark = 0.
            btn.DrawToBitmap(bmp, New Rectangle(0, 0, 75, 23))
            Dim dark As Integer = 0
            For x = 10 To 64 : For y = 4 To 18
                Dim c As Color = bmp.GetPixel(x, y)
                If c.R < 100 AndAlso c.G < 100 AndAlso c.B < 100 Then dark += 1
            Next : Next
            Assert.True(dark > 0, "no caption drawn in " & Control.DefaultFont.Name)
        End Using
    End Sub

    <Fact>
    Public Sub Menu_ShowsLoginAndOpensEveryScreen()
        ' LoginInfo is filled directly, as a login would, because the menu shows "user : name" and
        ' the terminal from it.
        LoginInfo.gsUserID = "admin" : LoginInfo.gsUserName = "管理者" : LoginInfo.gsTermID = "T01"
        Dim sMonth As String = getPreferenceStr("INV_MONTH")
        ' INV_MONTH is saved first and written back in Finally, so the change to "2099.12" cannot
        ' outlive the test even when an assertion fails.
        setPreferenceStr("INV_MONTH", "2099.12")
        Try
            Using ans As New DialogAnswerer With {.CloseForms = True}, frm As New SMF1000
                frm.Show()
                Assert.Equal("admin : 管理者", frm.lblLogin.Text)
                Assert.Equal("T01", frm.lblTermID.Text)
                ' Each entry is "button number:expected form Name". Button 1200 opens SMF1300, and
                ' both 1400 and 3800 open SMF3000.
                Dim buttons = {"1100:SMF1100", "1200:SMF1300", "1500:SMF1500", "1600:SMF1600",
                               "1700:SMF1700", "2100:SMF2100", "2200:SMF2200", "2500:SMF2500", "2600:SMF2600",
                               "2700:SMF2700", "2800:SMF2800", "3100:SMF3100", "3200:SMF3200", "3300:SMF3300",
                               "3500:SMF3500", "3600:SMF3600", "1400:SMF3000", "3800:SMF3000"}
                For Each b In buttons
                    ' Opened is cleared so only the form opened by this click is compared;
                    ' CloseForms closes each modal form and records its Name, and FirstOrDefault
                    ' gives Nothing when nothing opened.
                    ans.Opened.Clear()
                    Dim btn As Control = frm.Controls.Find("btn" & b.Split(":"c)(0), True)(0)
                    ' The button's tab page is selected first, as a user would.
                    Dim page As Control = btn.Parent
                    ' Walks up the parent chain to the enclosing TabPage; a button outside any tab
                    ' page would run off the top and throw.
                    While Not TypeOf page Is TabPage : page = page.Parent : End While
                    frm.TabMain.SelectedTab = CType(page, TabPage)
                    CType(btn, Button).PerformClick()
                    Assert.Equal(b.Split(":"c)(1), ans.Opened.FirstOrDefault)
                Next
            End Using
        Finally
            setPreferenceStr("INV_MONTH", sMonth)
        End Try
    End Sub
End Class
