' Starts the application. It refuses to run a second copy, then loads the terminal, place and
' arrival-pick settings from the INI file into globals. It then opens one database connection to
' read the arrival and shipping locations and five stock movement labels, and disconnects. A
' failure there shows the error and ends startup without opening any form. Otherwise SMF0000 is
' shown modally, and only an OK result runs SMF1000, held in gfMainMenu, as the main window.
Imports System.Diagnostics

Module basMain
    ''' <summary>
    ''' Module fields initialise in declaration order, so clsIni exists before sqlPreference reads
    ''' its IniFileName.
    ''' </summary>
    Public clsIni As New clsIniFile(INI_FILE_NAME)
    Public sqlPreference As New clsSqlPreference(clsIni.IniFileName, 15)

    Public gfMainMenu As SMF1000
    Public grdSetting As New clsGridSetting("")

    Sub Main()
        System.Windows.Forms.Application.EnableVisualStyles()

        '二重起動チェック
        If Process.GetProcessesByName(Process.GetCurrentProcess.ProcessName).Length > 1 Then
            MessageBox.Show("既にシステムが起動しています。", My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End
        End If

        Dim sqlDb As clsSqlDbIf
        Dim bErr As Boolean = False

        clsIni.sDefaultString = ""

        gsMyTermID = clsIni.sGetIniFile("Setting", "TermID")
        gsMyPlaceCd = clsIni.sGetIniFile("Setting", "MyPlaceCD")
        ' YES in any casing makes arrival-location stock count as allocatable; any other value
        ' leaves it off.
        gbPickIncludeArrival = IIf(UCase(clsIni.sGetIniFile("Setting", "PickIncludeArrival")) = "YES", True, False)

        sqlDb = New clsSqlDbIf(sqlPreference, False)

        Try
            sqlDb.Connect()
            gsArrivalLoca = getPreferenceStr("ARR_LOCA", sqlDb)
            gsShippingLoca = getPreferenceStr("SHIP_LOCA", sqlDb)
            ' Each label is the code_name of kind 2 under its own code_num: 1, 2, 3, 4 and 9.
            ioDivArrval = sqlDb.DLookup("code_name", "s_universal_code", "code_kind=2 AND code_num=1")
            ioDivShipment = sqlDb.DLookup("code_name", "s_universal_code", "code_kind=2 AND code_num=2")
            ioDivRackIn = sqlDb.DLookup("code_name", "s_universal_code", "code_kind=2 AND code_num=3")
            ioDivRackOut = sqlDb.DLookup("code_name", "s_universal_code", "code_kind=2 AND code_num=4")
            ioDivAdjusment = sqlDb.DLookup("code_name", "s_universal_code", "code_kind=2 AND code_num=9")

        Catch ex As Exception
            MessageBox.Show("エラーコード:" & sqlDb.LastErrorCode & vbCrLf & sqlDb.LastErrorMessage, My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            bErr = True
        Finally
            ' Disconnect runs after success and failure alike, so the connection opened here is
            ' closed before any form starts.
            sqlDb.Disconnect()
        End Try

        If bErr = True Then
            MessageBox.Show("DBに接続できなかった為、システムを終了します。" & vbCrLf & "設定を見直してください。", My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        Dim SMF0000 As New SMF0000
        gfMainMenu = New SMF1000

        If SMF0000.ShowDialog() = Windows.Forms.DialogResult.OK Then
            System.Windows.Forms.Application.Run(gfMainMenu)
        End If
    End Sub

End Module
