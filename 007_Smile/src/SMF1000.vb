''' <summary>
''' Main menu form that shows the application version, the logged-in user, the terminal ID and the
''' user's own place, and opens every other screen from its buttons. Each menu button hands a new
''' form instance to OpenForm with this form as the second argument. One import screen, SMF3000,
''' serves two buttons and is told which mode to run in by a string. After the system-settings call
''' returns, the terminal and place labels are re-read, since that screen may change the values
''' behind them. Closing the form writes a close log and a logout record, and the exit button
''' triggers that close before ending the application.
''' </summary>
Public Class SMF1000
    Private Sub SMF1000_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        '***************************************************************************
        '機能      : ロード処理
        '返り値    : なし
        '***************************************************************************
        lblVer.Text = My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Revision

        ' Fills the login, terminal and place labels from LoginInfo and gsMyPlaceCd. This needs a
        ' database connection whenever a place code is set.
        GetPlaceInfo()

        ' Logs the form opening under its name and caption; formCloseWriteLog in the FormClosed
        ' handler is the matching entry.
        formLoadWriteLog(Me.Name, Me.Text)
    End Sub
    Private Sub btn1100_Click(sender As Object, e As EventArgs) Handles btn1100.Click
        '***************************************************************************
        '機能      : 入荷状況照会ボタンクリックイベント
        '返り値    : なし
        '***************************************************************************

        OpenForm(New SMF1100, Me)
    End Sub
    Private Sub btn1200_Click(sender As Object, e As EventArgs) Handles btn1200.Click
        '***************************************************************************
        '機能      : 出荷状況照会ボタンクリックイベント
        '返り値    : なし
        '***************************************************************************

        OpenForm(New SMF1300, Me)
    End Sub
    Private Sub btn1300_Click(sender As Object, e As EventArgs) Handles btn1300.Click
        '***************************************************************************
        '機能      : 払出状況照会ボタンクリックイベント
        '返り値    : なし
        '***************************************************************************

        OpenForm(New SMF1300, Me)
    End Sub
    Private Sub btn1500_Click(sender As Object, e As EventArgs) Handles btn1500.Click
        '***************************************************************************
        '機能      : 在庫照会ボタンクリックイベント
        '返り値    : なし
        '***************************************************************************

        OpenForm(New SMF1500, Me)
    End Sub
    Private Sub btn1600_Click(sender As Object, e As EventArgs) Handles btn1600.Click
        '***************************************************************************
        '機能      : 在庫照会ボタンクリックイベント
        '返り値    : なし
        '***************************************************************************

        OpenForm(New SMF1600, Me)
    End Sub
    Private Sub btn1700_Click(sender As Object, e As EventArgs) Handles btn1700.Click
        '***************************************************************************
        '機能      : 入出荷実績出力ボタンクリックイベント
        '返り値    : なし
        '***************************************************************************

        OpenForm(New SMF1700, Me)
    End Sub

    Private Sub btn2100_Click(sender As Object, e As EventArgs) Handles btn2100.Click
        '***************************************************************************
        '機能      : 受払履歴照会ボタンクリックイベント
        '返り値    : なし
        '***************************************************************************

        OpenForm(New SMF2100, Me)
    End Sub
    Private Sub btn2200_Click(sender As Object, e As EventArgs) Handles btn2200.Click
        '***************************************************************************
        '機能      : 月別確定在庫履歴ボタンクリックイベント
        '返り値    : なし
        '***************************************************************************

        OpenForm(New SMF2200, Me)
    End Sub
    Private Sub btn2500_Click(sender As Object, e As EventArgs) Handles btn2500.Click
        '***************************************************************************
        '機能      : 棚卸月度設定ボタンクリックイベント
        '返り値    : なし
        '***************************************************************************

        OpenForm(New SMF2500, Me)
    End Sub
    Private Sub btn2600_Click(sender As Object, e As EventArgs) Handles btn2600.Click
        '***************************************************************************
        '機能      : 棚卸対象設定ボタンクリックイベント
        '返り値    : なし
        '***************************************************************************

        OpenForm(New SMF2600, Me)
    End Sub

    Private Sub btn2700_Click(sender As Object, e As EventArgs) Handles btn2700.Click
        '***************************************************************************
        '機能      : 棚卸状況照会ボタンクリックイベント
        '返り値    : なし
        '***************************************************************************

        OpenForm(New SMF2700, Me)
    End Sub
    Private Sub btn2800_Click(sender As Object, e As EventArgs) Handles btn2800.Click
        '***************************************************************************
        '機能      : システム設定ボタンクリックイベント
        '返り値    : なし
        '***************************************************************************

        OpenForm(New SMF2800, Me)

        ' The terminal ID and place label are refreshed after OpenForm returns, so they match
        ' whatever LoginInfo.gsTermID and gsMyPlaceCd hold at that point rather than the values
        ' from load time.
        lblTermID.Text = LoginInfo.gsTermID
        GetPlaceInfo()
    End Sub
    ''' <summary>
    ''' Unlike the other buttons, this one starts the separate executable smLogViewer.exe through
    ''' StartProcess instead of opening a form inside this application.
    ''' </summary>
    Private Sub btn2400_Click(sender As Object, e As EventArgs) Handles btn2400.Click
        '***************************************************************************
        '機能      : ログ表示ボタンクリックイベント
        '返り値    : なし
        '***************************************************************************

        StartProcess("smLogViewer.exe", "", "", False, Me)
    End Sub

    Private Sub btn3100_Click(sender As Object, e As EventArgs) Handles btn3100.Click
        '***************************************************************************
        '機能      : 品目マスタボタンクリックイベント
        '返り値    : なし
        '***************************************************************************

        OpenForm(New SMF3100, Me)
    End Sub
    Private Sub btn3200_Click(sender As Object, e As EventArgs) Handles btn3200.Click
        '***************************************************************************
        '機能      : 棚番地マスタボタンクリックイベント
        '返り値    : なし
        '***************************************************************************

        OpenForm(New SMF3200, Me)
    End Sub

    Private Sub btn3500_Click(sender As Object, e As EventArgs) Handles btn3500.Click
        '***************************************************************************
        '機能      : 拠点マスタボタンクリックイベント
        '返り値    : なし
        '***************************************************************************

        OpenForm(New SMF3500, Me)
    End Sub
    Private Sub btn3600_Click(sender As Object, e As EventArgs) Handles btn3600.Click
        '***************************************************************************
        '機能      : 配膳マスタボタンクリックイベント
        '返り値    : なし
        '***************************************************************************

        OpenForm(New SMF3600, Me)
    End Sub
    Private Sub btn3300_Click(sender As Object, e As EventArgs) Handles btn3300.Click
        '***************************************************************************
        '機能      : ユーザーマスタボタンクリックイベント
        '返り値    : なし
        '***************************************************************************

        OpenForm(New SMF3300, Me)
    End Sub

    ''' <summary>
    ''' SMF3000 is the shared import screen, and the "ARRIVAL" argument selects the inbound/outbound
    ''' data mode. btn3800 opens the same class with "STOCK", so a new mode string must be one that
    ''' SMF3000 recognises.
    ''' </summary>
    Private Sub btn1400_Click(sender As Object, e As EventArgs) Handles btn1400.Click
        '***************************************************************************
        '機能      : 入出荷データ取込ボタンクリックイベント
        '返り値    : なし
        '***************************************************************************

        OpenForm(New SMF3000("ARRIVAL"), Me)
    End Sub

    ''' <summary>
    ''' Runs for every way the form closes, including btn1800 and the window's close box, so the
    ''' logout record is written once per close of this menu.
    ''' </summary>
    Private Sub SMF1000_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        '***************************************************************************
        '機能      : クローズ処理
        '返り値    : なし
        '***************************************************************************
        formCloseWriteLog(Me.Name, Me.Text)

        ' The logout entry goes under LogDiv.LogInOut with user ID, user name and terminal ID, for
        ' example "ログアウトしました。 User <id>:<name> TermID:<term>", with the form caption as the third
        ' argument.
        writeLog(LogDiv.LogInOut, String.Format("ログアウトしました。 User {0}:{1} TermID:{2}", _
                                                LoginInfo.gsUserID, LoginInfo.gsUserName, _
                                                LoginInfo.gsTermID), Me.Text, Nothing)
    End Sub

    ''' <summary>
    ''' Ends the whole program rather than just this form.
    ''' </summary>
    Private Sub btn1800_Click(sender As Object, e As EventArgs) Handles btn1800.Click
        '***************************************************************************
        '機能      : システム終了処理
        '返り値    : なし
        '***************************************************************************
        Me.Close()
        ' Me.Close runs first, so this menu's FormClosed handler writes its close and logout log
        ' entries. Application.Exit then shuts down the message loop and any other forms still
        ' open.
        Application.Exit()
    End Sub

    ''' <summary>
    ''' Same import form as btn1400, started in "STOCK" mode for stock data instead of "ARRIVAL".
    ''' </summary>
    Private Sub btn3800_Click(sender As Object, e As EventArgs) Handles btn3800.Click
        '***************************************************************************
        '機能      : 在庫取込ボタンクリックイベント
        '返り値    : なし
        '***************************************************************************

        OpenForm(New SMF3000("STOCK"), Me)
    End Sub

    ''' <summary>
    ''' Sets lblLogin, lblTermID and lblPlace from the current login state. It is called at load and
    ''' again after the system-settings screen, so it must stay repeatable and overwrite every label
    ''' it touches.
    ''' </summary>
    Private Sub GetPlaceInfo()
        '============================
        'ログイン情報
        '============================
        lblLogin.Text = LoginInfo.gsUserID & " : " & LoginInfo.gsUserName
        ' This also sets the terminal label, which btn2800_Click sets just before calling this
        ' method.
        lblTermID.Text = LoginInfo.gsTermID

        '============================
        '自拠点
        '============================
        Using oDb = New clsSqlDbIf(sqlPreference, True)

            ' An empty own-place code skips the query, and the check below turns the empty label
            ' into "未設定". The connection in the Using block is still opened in this case.
            If gsMyPlaceCd = "" Then
                ' Cleared here so that the following check shows "未設定" instead of a place name.
                lblPlace.Text = ""
            Else
                ' Looks up place_name in m_place using a full-match condition on place_cd, built
                ' by MakeSqlString from gsMyPlaceCd. If the lookup gives an empty string, the
                ' label falls through to "未設定" just as for an empty code.
                lblPlace.Text = oDb.DLookup("place_name", "m_place", CStr(oDb.MakeSqlString("place_cd", gsMyPlaceCd, clsSqlDbIf.MatchPattern.FullMatch, "")))
            End If

            ' An empty label here covers both an unset place code and a lookup that yielded no
            ' name.
            If lblPlace.Text = "" Then
                ' The label never stays blank; "未設定" marks the place as not set.
                lblPlace.Text = "未設定"
            Else
                ' The code is prefixed to the looked-up name. For example, code "01" with the name
                ' "本社" displays as "01:本社".
                lblPlace.Text = gsMyPlaceCd & ":" & lblPlace.Text
            End If
        End Using
    End Sub
End Class
