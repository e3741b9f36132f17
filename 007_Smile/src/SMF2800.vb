''' <summary>
''' Edits this terminal's settings: the database connection, terminal ID, own site, arrival and
''' shipping locations, and whether pick lists include the arrival area. On load, the site list and
''' both locations are read from the database, and every other field is read from the INI file.
''' Saving writes the INI first and then rebuilds the shared sqlPreference and the global settings
''' from it. The two locations are written back to the database last, over a new connection that
''' uses the just-saved settings.
''' </summary>
Public Class SMF2800

    ''' <summary>
    ''' フォームクロース
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub SMF2800_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Call formCloseWriteLog(Me.Name, Me.Text)        'ログ出力
    End Sub

    ''' <summary>
    ''' フォームロード
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub SMF2800_Load(sender As Object, e As EventArgs) Handles Me.Load
        Call formLoadWriteLog(Me.Name, Me.Text)        'ログ出力

        'データロード
        Call DataLoad()
    End Sub

    ''' <summary>
    ''' データロード
    ''' </summary>
    Private Sub DataLoad()
        ' The connection uses the settings in effect when the form opens, not the values shown in
        ' the text boxes.
        Dim sqlCls As New clsSqlDbIf(sqlPreference, False)

        Try

            sqlCls.Connect()

            '自拠点CD
            Call mcbSqlSet(mcbMyPlace, "SELECT place_cd, place_name FROM m_place ORDER BY place_cd", sqlCls)

            '入荷場ロケ
            txtArrLoca.Text = getPreferenceStr("ARR_LOCA", sqlCls)

            '出荷場ロケ
            txtShipLoca.Text = getPreferenceStr("SHIP_LOCA", sqlCls)

        Catch ex As Exception
            ' A connection or query failure only shows the message, so the INI fields below still
            ' load while the site list and locations stay empty.
            Call MessageShow(LogDiv.MsgError, ex.Message, Me.Name, MessageBoxButtons.OK, Nothing, "")
        Finally
            sqlCls.Disconnect()
        End Try

        txtDBServer.Text = clsIni.sGetIniFile("DataBase", "IpAddr")
        txtDBInstance.Text = clsIni.sGetIniFile("DataBase", "Instance")
        txtDBName.Text = clsIni.sGetIniFile("DataBase", "DbName")
        txtUserID.Text = clsIni.sGetIniFile("DataBase", "UserID")
        txtPassword.Text = clsIni.sGetIniFile("DataBase", "Password")
        txtCnnTimeout.Text = clsIni.nGetIniFile("DataBase", "ConnectionTimeout")
        txtCmdTimeout.Text = clsIni.nGetIniFile("DataBase", "CommandTimeout")

        '端末設定
        txtTermID.Text = clsIni.sGetIniFile("Setting", "TermID")

        '自拠点
        mcbMyPlace.Text = clsIni.sGetIniFile("Setting", "MyPlaceCD")

        'ピックリスト作成時、入荷場もピック対象に含めるか  2022/8/8
        chkPickListArrInclude.Checked = (UCase(clsIni.sGetIniFile("Setting", "PickIncludeArrival")) = "YES")

    End Sub

    ''' <summary>
    ''' レコード登録
    ''' </summary>
    Private Function DataRegest() As Boolean
        Dim sqlCls As clsSqlDbIf

        'iniファイルに書き込み
        clsIni.PutIniFile("DataBase", "IpAddr", txtDBServer.Text)
        clsIni.PutIniFile("DataBase", "Instance", txtDBInstance.Text)
        clsIni.PutIniFile("DataBase", "DbName", txtDBName.Text)
        clsIni.PutIniFile("DataBase", "UserID", txtUserID.Text)
        clsIni.PutIniFile("DataBase", "Password", txtPassword.Text)
        clsIni.PutIniFile("DataBase", "ConnectionTimeout", txtCnnTimeout.Text)
        clsIni.PutIniFile("DataBase", "CommandTimeout", txtCmdTimeout.Text)
        clsIni.PutIniFile("Setting", "TermID", txtTermID.Text)
        ' TextCode is stored rather than the displayed name, because load puts the stored value
        ' back into the combo's Text.
        clsIni.PutIniFile("Setting", "MyPlaceCD", mcbMyPlace.TextCode)
        clsIni.PutIniFile("Setting", "PickIncludeArrival", If(chkPickListArrInclude.Checked, "YES", "NO"))

        ' The preference is rebuilt from the INI just written, with a value of 15, so the
        ' connection below uses the edited server, database and login.
        sqlPreference = New clsSqlPreference(clsIni.IniFileName, 15)

        ' The globals are read back from the INI rather than taken from the controls, so they
        ' match what the next load will see.
        gsMyTermID = clsIni.sGetIniFile("Setting", "TermID")
        gsMyPlaceCd = clsIni.sGetIniFile("Setting", "MyPlaceCD")
        gbPickIncludeArrival = (UCase(clsIni.sGetIniFile("Setting", "PickIncludeArrival")) = "YES")   'ピックリスト作成時、入荷場もピック対象に含めるか 2022/8/8

        LoginInfo.gsTermID = gsMyTermID

        sqlCls = New clsSqlDbIf(sqlPreference, False)

        Try

            sqlCls.Connect()

            '入荷場ロケ
            gsArrivalLoca = txtArrLoca.Text

            '出荷場ロケ
            gsShippingLoca = txtShipLoca.Text


            ' The INI file and the globals are already updated at this point, so they keep the new
            ' values even when this database write fails.
            Call setPreferenceStr("ARR_LOCA", gsArrivalLoca, sqlCls)
            Call setPreferenceStr("SHIP_LOCA", gsShippingLoca, sqlCls)

        Catch ex As Exception
            Call MessageShow(LogDiv.MsgError, ex.Message, Me.Name, MessageBoxButtons.OK, Nothing, "")
            ' Leaving here returns the Boolean default of False, which keeps the form open in
            ' btnSave_Click.
            Exit Function
        Finally
            sqlCls.Disconnect()

        End Try
        Return True
    End Function

    ''' <summary>
    ''' [保存]ボタンクリック
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click

        ' The checks run only when the site list has more than one item, so a site must be chosen
        ' once the site master holds data.
        If mcbMyPlace.ListItems.Count > 1 Then  '2022/11/07

            If mcbMyPlace.TextName = "" Then
                MessageShow(LogDiv.MsgInformation, "自拠点は必ず設定してください。", Me.Name, MessageBoxButtons.OK, Nothing, "")
                Exit Sub
            End If

            If Trim(txtArrLoca.Text) = "" Or Trim(txtShipLoca.Text) = "" Then
                MessageShow(LogDiv.MsgInformation, "入荷場と出荷場は必ず設定してください。", Me.Name, MessageBoxButtons.OK, Nothing, "")
                Exit Sub
            End If
        Else
            ' This only informs the user, and the save below still runs without a site or
            ' locations.
            MessageShow(LogDiv.MsgInformation, "拠点マスタを取込後に、【すぐに】自拠点設定を【必ず】設定してください。", Me.Name, MessageBoxButtons.OK, Nothing, "")

        End If

        ' DataRegest shows its own database error and returns False; the screen then stays open.
        If Not DataRegest() Then Exit Sub

        'システム情報保存確認メッセージ
        MessageShow(LogDiv.MsgInformation, "システム設定を保存しました。", Me.Name, MessageBoxButtons.OK, Nothing, "")

        Me.Close()
    End Sub

    ''' <summary>
    ''' [戻る]ボタンクリック
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub btnQuit_Click(sender As Object, e As EventArgs) Handles btnQuit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' フォームキー押下
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub SMF2800_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Call Enter2Tab(Me, e)
    End Sub

    ''' <summary>
    ''' 自拠点コード変更後イベント
    ''' </summary>
    ''' <param name="sender">オブジェクト</param>
    ''' <param name="e">イベント</param>
    Private Sub mcbMyPlace_mcbSelectedChange(sender As Object, e As EventArgs) Handles mcbMyPlace.mcbSelectedChange
        ' The label shows the name of the selected site, which load fills when the stored code is
        ' assigned to the combo.
        lblTrgPlace.Text = mcbMyPlace.TextName
    End Sub

End Class
