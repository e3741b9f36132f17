Imports System.IO
Imports System.Text
Imports System.Data.SqlClient

''' <summary>
''' Common routines of smLogViewer, smUpdater and Smile: messages and the operation log (l_log),
''' preferences (s_preference), counters (s_number), combo filling, CSV export and file dialogs.
''' Each program declares the global sqlPreference that the routines connect with.
''' </summary>
Module basCommon

    ''' <summary>
    ''' l_log.log_div. Every value that is written has a s_universal_code row with code_kind = 99.
    ''' </summary>
    Public Enum LogDiv
        NoWrite = 0             ' ログに残さない
        MsgInformation = 1      ' 情報
        MsgWarning = 2          ' 警告
        MsgError = 3            ' エラー
        MsgQuestion = 4         ' 確認
        LogInOut = 5            ' ログイン/アウト
        FormOpen = 6            ' 画面起動
        FormClose = 7           ' 画面終了
        DataRegst = 8           ' データ登録
        FileExport = 9          ' ファイル出力
        PrintProc = 10          ' 印刷
        Batch = 11              ' バッチ
    End Enum

    ''' <summary>
    ''' t_io.io_div written by the programs (9 = adjustment).
    ''' </summary>
    Public Enum OrderDiv
        StockTake = 9           ' 棚卸(調整)
    End Enum

    ''' <summary>
    ''' Shows a message box and writes the message (and extra, which only the log holds) to l_log.
    ''' </summary>
    Public Function MessageShow(div As LogDiv, msg As String, title As String,
                                Optional buttons As MessageBoxButtons = MessageBoxButtons.OK,
                                Optional db As clsSqlDbIf = Nothing, Optional extra As String = "") As DialogResult
        Dim icon As MessageBoxIcon = MessageBoxIcon.Information
        Select Case div
            Case LogDiv.MsgError : icon = MessageBoxIcon.Error
            Case LogDiv.MsgWarning : icon = MessageBoxIcon.Warning
            Case LogDiv.MsgQuestion : icon = MessageBoxIcon.Question
        End Select
        If div <> LogDiv.NoWrite Then
            writeLog(div, msg & IIf(extra = "", "", vbCrLf & extra), title, db)
        End If
        Return MessageBox.Show(msg, title, buttons, icon)
    End Function

    ''' <summary>
    ''' Writes one l_log row. With db it runs on that connection and transaction, with Nothing on
    ''' its own connection. It never throws.
    ''' </summary>
    Public Sub writeLog(div As LogDiv, contents As String, progId As String, db As clsSqlDbIf)
        Dim own As Boolean = (db Is Nothing)
        Try
            If own Then db = New clsSqlDbIf(sqlPreference, True)
            Using cmd As SqlCommand = db.CreatSqlCommand("INSERT INTO l_log (log_date, log_div, prog_id, contents, user_name, term_name) " &
                                                         "VALUES (GETDATE(), @div, @prog, @contents, @user, @term)")
                cmd.Parameters.AddWithValue("@div", CInt(div))
                cmd.Parameters.AddWithValue("@prog", If(progId, ""))
                cmd.Parameters.AddWithValue("@contents", If(contents, ""))
                cmd.Parameters.AddWithValue("@user", If(LoginInfo.gsUserName, ""))
                cmd.Parameters.AddWithValue("@term", If(gsMyTermID, ""))
                cmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            writeLogFile("writeLog Error:" & ex.Message & vbCrLf & contents)
        Finally
            If own AndAlso db IsNot Nothing Then
                Try : db.Disconnect() : Catch : End Try
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Appends text to log\yyyyMMdd.log beside the program; with bOpen the file is then opened.
    ''' </summary>
    Public Sub writeLogFile(text As String, Optional bOpen As Boolean = False)
        Dim sFile As String = Path.Combine(Application.StartupPath, "log", Now.ToString("yyyyMMdd") & ".log")
        Try
            Directory.CreateDirectory(Path.GetDirectoryName(sFile))
            File.AppendAllText(sFile, Now.ToString("yyyy/MM/dd HH:mm:ss") & vbTab & text & vbCrLf, Encoding.UTF8)
            If bOpen Then OpenExtensionlFile(sFile)
        Catch
        End Try
    End Sub

    Public Sub formLoadWriteLog(formName As String, formText As String)
        writeLog(LogDiv.FormOpen, formText & "(" & formName & ")を起動しました。", formName, Nothing)
    End Sub

    Public Sub formCloseWriteLog(formName As String, formText As String)
        writeLog(LogDiv.FormClose, formText & "(" & formName & ")を終了しました。", formName, Nothing)
    End Sub

    ''' <summary>
    ''' Shows the form modally and returns its result. The form is disposed here, on the UI
    ''' thread, as a modal form is not disposed when it closes.
    ''' </summary>
    Public Function OpenForm(frm As Form, Optional owner As Form = Nothing) As DialogResult
        Using frm
            Return frm.ShowDialog(owner)
        End Using
    End Function

    ''' <summary>
    ''' Enter moves the focus to the next control, as Tab does.
    ''' </summary>
    Public Sub Enter2Tab(frm As Form, e As KeyEventArgs)
        If e.KeyCode = Keys.Enter AndAlso Not e.Shift AndAlso Not TypeOf frm.ActiveControl Is DataGridView Then
            frm.SelectNextControl(frm.ActiveControl, True, True, True, True)
            e.Handled = True
            e.SuppressKeyPress = True
        End If
    End Sub

    ''' <summary>
    ''' Starts a program in the program's folder; with bWait it waits for it to end.
    ''' </summary>
    Public Sub StartProcess(sFile As String, sArgs As String, sDir As String, bWait As Boolean, owner As Form)
        Try
            Dim psi As New ProcessStartInfo(Path.Combine(Application.StartupPath, sFile), sArgs)
            psi.WorkingDirectory = If(sDir = "", Application.StartupPath, sDir)
            Dim p As Process = Process.Start(psi)
            If bWait AndAlso p IsNot Nothing Then p.WaitForExit()
        Catch ex As Exception
            MessageShow(LogDiv.MsgError, sFile & "を起動できませんでした。" & vbCrLf & ex.Message, If(owner Is Nothing, "", owner.Text))
        End Try
    End Sub

#Region " 設定値(s_preference)・採番(s_number) "
    Public Function getPreferenceStr(sKey As String, Optional db As clsSqlDbIf = Nothing) As String
        Dim own As Boolean = (db Is Nothing)
        Try
            If own Then db = New clsSqlDbIf(sqlPreference, True)
            Using cmd As SqlCommand = db.CreatSqlCommand("SELECT pref_value FROM s_preference WHERE pref_key = @key")
                cmd.Parameters.AddWithValue("@key", sKey)
                Dim v As Object = cmd.ExecuteScalar()
                Return If(v Is Nothing OrElse IsDBNull(v), "", v.ToString)
            End Using
        Finally
            If own AndAlso db IsNot Nothing Then db.Disconnect()
        End Try
    End Function

    Public Sub setPreferenceStr(sKey As String, sValue As String, Optional db As clsSqlDbIf = Nothing)
        Dim own As Boolean = (db Is Nothing)
        Try
            If own Then db = New clsSqlDbIf(sqlPreference, True)
            Using cmd As SqlCommand = db.CreatSqlCommand("UPDATE s_preference SET pref_value = @value WHERE pref_key = @key")
                cmd.Parameters.AddWithValue("@key", sKey)
                cmd.Parameters.AddWithValue("@value", If(sValue, ""))
                If cmd.ExecuteNonQuery() = 0 Then
                    cmd.CommandText = "INSERT INTO s_preference (pref_key, pref_value) VALUES (@key, @value)"
                    cmd.ExecuteNonQuery()
                End If
            End Using
        Finally
            If own AndAlso db IsNot Nothing Then db.Disconnect()
        End Try
    End Sub

    ''' <summary>
    ''' An unset or non-numeric preference reads as -1.
    ''' </summary>
    Public Function getPreferenceInt(sKey As String, Optional db As clsSqlDbIf = Nothing) As Integer
        Dim v As String = getPreferenceStr(sKey, db)
        Return If(IsNumeric(v), CInt(v), -1)
    End Function

    Public Sub setPreferenceInt(sKey As String, nValue As Integer, Optional db As clsSqlDbIf = Nothing)
        setPreferenceStr(sKey, nValue.ToString, db)
    End Sub

    ''' <summary>
    ''' Next number of a named counter, drawn inside the caller's transaction.
    ''' </summary>
    Public Function GetNumber(sKey As String, db As clsSqlDbIf) As Long
        Using cmd As SqlCommand = db.CreatSqlCommand("UPDATE s_number SET num_value = num_value + 1 WHERE num_key = @key")
            cmd.Parameters.AddWithValue("@key", sKey)
            If cmd.ExecuteNonQuery() = 0 Then
                cmd.CommandText = "INSERT INTO s_number (num_key, num_value) VALUES (@key, 1)"
                cmd.ExecuteNonQuery()
            End If
            cmd.CommandText = "SELECT num_value FROM s_number WHERE num_key = @key"
            Return CLng(cmd.ExecuteScalar())
        End Using
    End Function
#End Region

#Region " コンボ設定 "
    ''' <summary>
    ''' Fills the combo with column 0 of the rows; bAddBlank puts a blank item (no filter) first.
    ''' </summary>
    Public Sub cmbSqlSet(cmb As ComboBox, sSql As String, Optional bAddBlank As Boolean = True, Optional db As clsSqlDbIf = Nothing)
        cmb.Items.Clear()
        If bAddBlank Then cmb.Items.Add("")
        For Each r As DataRow In GetRows(sSql, db).Rows
            cmb.Items.Add(r(0).ToString)
        Next
    End Sub

    ''' <summary>
    ''' Fills the MulutiCombo with "code[TAB]name" items of the rows.
    ''' </summary>
    Public Sub mcbSqlSet(mcb As DrabeNor.MulutiCombo, sSql As String, Optional db As clsSqlDbIf = Nothing)
        mcb.Clear()
        For Each r As DataRow In GetRows(sSql, db).Rows
            mcb.AddItem(String.Join(vbTab, r.ItemArray.Select(Function(o) o.ToString)))
        Next
    End Sub

    Private Function GetRows(sSql As String, db As clsSqlDbIf) As DataTable
        Dim dt As New DataTable
        Dim own As Boolean = (db Is Nothing)
        Try
            If own Then db = New clsSqlDbIf(sqlPreference, True)
            db.GetDataAll(dt, sSql)
        Catch ex As Exception
            writeLogFile("GetRows Error:" & ex.Message & vbCrLf & sSql)
        Finally
            If own AndAlso db IsNot Nothing Then Try : db.Disconnect() : Catch : End Try
        End Try
        Return dt
    End Function
#End Region

#Region " ファイル "
    ''' <summary>
    ''' Writes the visible columns of the grid, in its current order, as Shift-JIS CSV with a
    ''' header line. Returns the number of data rows written, or -1 on failure.
    ''' </summary>
    Public Function exportCsv(sFile As String, dgv As DataGridView) As Integer
        Try
            Dim cols = dgv.Columns.Cast(Of DataGridViewColumn).Where(Function(c) c.Visible).OrderBy(Function(c) c.DisplayIndex).ToList
            Dim q = Function(s As String) """" & If(s, "").Replace("""", """""") & """"
            Dim nRows As Integer = 0
            Using sw As New StreamWriter(sFile, False, Encoding.GetEncoding("shift_jis"))
                sw.WriteLine(String.Join(",", cols.Select(Function(c) q(c.HeaderText))))
                For Each row As DataGridViewRow In dgv.Rows
                    If row.IsNewRow Then Continue For
                    sw.WriteLine(String.Join(",", cols.Select(Function(c) q(Convert.ToString(row.Cells(c.Index).FormattedValue)))))
                    nRows += 1
                Next
            End Using
            Return nRows
        Catch ex As Exception
            writeLogFile("exportCsv Error:" & ex.Message)
            Return -1
        End Try
    End Function

    ''' <summary>
    ''' Save dialog starting in the folder last used under sKey (kept in s_preference). "" if cancelled.
    ''' </summary>
    Public Function OpenSaveFile(sKey As String, sDefaultName As String, sFilter As String, sTitle As String) As String
        Dim sFolder As String = ""
        Try : sFolder = getPreferenceStr(sKey) : Catch : End Try
        Using dlg As New SaveFileDialog
            dlg.FileName = sDefaultName
            dlg.Filter = sFilter
            dlg.Title = sTitle
            If sFolder <> "" AndAlso Directory.Exists(sFolder) Then dlg.InitialDirectory = sFolder
            If dlg.ShowDialog() <> DialogResult.OK Then Return ""
            Try : setPreferenceStr(sKey, Path.GetDirectoryName(dlg.FileName)) : Catch : End Try
            Return dlg.FileName
        End Using
    End Function

    ''' <summary>
    ''' Opens the file with the program the desktop has for it.
    ''' </summary>
    Public Sub OpenExtensionlFile(sFile As String)
        OpenWithDesktop(sFile)
    End Sub

    Public Sub OpneFolderExplorer(sFolder As String)
        OpenWithDesktop(sFolder)
    End Sub

    Private Sub OpenWithDesktop(sTarget As String)
        Try
            If Environment.OSVersion.Platform = PlatformID.Unix Then
                Process.Start("xdg-open", """" & sTarget & """")
            Else
                Process.Start(sTarget)
            End If
        Catch ex As Exception
            MessageBox.Show(sTarget & vbCrLf & "を開くプログラムがありません。" & vbCrLf & ex.Message, Application.ProductName,
                            MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub
#End Region

End Module
