Module basMain
    ''' <summary>
    ''' The settings and the grid layout store that SMF8100 uses; the INI file is KyoQL.INI.
    ''' </summary>
    Public sqlPreference As New clsSqlPreference(New clsIniFile(INI_FILE_NAME).IniFileName, 15)
    Public grdSetting As New clsGridSetting("")

    <STAThread>
    Public Sub Main()
        Application.EnableVisualStyles()
        Application.Run(New SMF8100)
    End Sub
End Module
