''' <summary>
''' Reads the terminal and place settings from the INI file, then checks that the database is
''' reachable by connecting once and disconnecting. On failure it shows the error and a shutdown
''' notice and returns without starting the UI. Otherwise it runs the main menu form as the
''' application's message loop. The module-level INI, SQL preference and grid setting objects are
''' shared with the rest of the program.
''' </summary>
Module basMain
    Public gfMainMenu As SMF9200
    Public clsIni As New clsIniFile("KyoQL.INI")
    ''' <summary>
    ''' The SQL preference is built from the same INI file that clsIni opened.
    ''' </summary>
    Public sqlPreference As New clsSqlPreference(clsIni.IniFileName, 15)
    Public grdSetting As clsGridSetting = New clsGridSetting("")
    <STAThread>
    Public Sub Main()
        Application.EnableVisualStyles()

        ' The default string is set before the two reads below so that they use it.
        clsIni.sDefaultString = ""
        gsMyTermID = clsIni.sGetIniFile("Setting", "TermID")
        gsMyPlaceCd = clsIni.sGetIniFile("Setting", "MyPlaceCD")

        Dim objTestDB As New clsSqlDbIf(sqlPreference, False)
        Dim bConnectErrors As Boolean = False
        Try
            Call objTestDB.Connect()
        Catch ex As Exception
            Call MessageBox.Show("エラーコード:" & objTestDB.LastErrorCode & vbNewLine & _
                                objTestDB.LastErrorMessage, _
                                My.Application.Info.Title, _
                                MessageBoxButtons.OK, MessageBoxIcon.Error)
            bConnectErrors = True
        Finally
            ' Disconnect runs whether or not Connect succeeded. The probe connection is not kept.
            Call objTestDB.Disconnect()
        End Try
        If bConnectErrors Then
            Call MessageBox.Show("DBに接続できなかった為、システムを終了します。" & vbNewLine & _
                                   "設定を見直してください。", _
                                   My.Application.Info.Title, _
                                   MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ' Returning here leaves gfMainMenu unset, and no form is shown.
            Exit Sub
        End If
        gfMainMenu = New SMF9200
        Application.Run(gfMainMenu)
    End Sub
End Module
