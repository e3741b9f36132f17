Imports System.IO
Imports System.Reflection
Imports System.Text

''' <summary>
''' smLogViewer's jobs through its forms, on l_log rows written by basCommon.writeLog, and basCommon's rules.
''' </summary>
Public Class ViewerTests
    Implements IDisposable

    ''' <summary>
    ''' The time down to milliseconds makes the tag differ between instances. "TV" matches the
    ''' prefix Dispose deletes by.
    ''' </summary>
    Private ReadOnly tag As String = "TV" & Now.ToString("HHmmssfff")
    ''' <summary>
    ''' The highest row_id before the test, or 0 on an empty table. Dispose removes only rows above
    ''' it.
    ''' </summary>
    Private ReadOnly startId As Long = CLng(Sql(Nothing, "SELECT ISNULL(MAX(row_id), 0) FROM l_log"))

    ''' <summary>Runs one statement with values @p0, @p1, ... on db, or on its own connection.</summary>
    Private Shared Function Sql(db As clsSqlDbIf, text As String, ParamArray values() As Object) As Object
        Dim own As clsSqlDbIf = If(db Is Nothing, New clsSqlDbIf(sqlPreference, True), Nothing)
        Using cmd = If(db, own).CreatSqlCommand(text)
            For i = 0 To values.Length - 1 : cmd.Parameters.AddWithValue("@p" & i, values(i)) : Next
            ' Assigning to the function name sets the return value, the first column of the first
            ' row.
            Sql = cmd.ExecuteScalar()
        End Using
        If own IsNot Nothing Then own.Disconnect()
    End Function

    Private Shared Function DivName(div As LogDiv) As String
        ' s_universal_code kind 99 holds the log division names the screens show.
        Return CStr(Sql(Nothing, "SELECT code_name FROM s_universal_code WHERE code_kind = 99 AND code_num = @p0", CInt(div)))
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Removes this test's TV-prefixed rows and any rows logged under the viewer's own program
        ' ids since the start.
        Sql(Nothing, "DELETE FROM l_log WHERE row_id > @p0 AND (prog_id LIKE 'TV%' OR prog_id IN ('SMF9200', 'SMF9210'))", startId)
        LoginInfo.gsUserName = Nothing
    End Sub

    ''' <summary>Three rows: A by user u (error, information), then B by user v (error).</summary>
    Private Function OpenList() As SMF9200
        ' User u writes two rows for program A. User v then writes one row for B. Each content
        ' starts with the tag, so the contents filter sees only these.
        LoginInfo.gsUserName = tag & "u"
        writeLog(LogDiv.MsgError, tag & " first", tag & "A", Nothing)
        writeLog(LogDiv.MsgInformation, tag & " second", tag & "A", Nothing)
        LoginInfo.gsUserName = tag & "v"
        writeLog(LogDiv.MsgError, tag & " third", tag & "B", Nothing)
        Dim frm As New SMF9200
        frm.Show()
        frm.txtContents.Text = tag
        Return frm
    End Function

    Private Function Listed(frm As SMF9200) As String()
        frm.btnFillter.PerformClick()
        ' Mid starts at tag.Length + 2 to drop the tag and its space. With an 11-character tag,
        ' "TV123456789 first" yields "first".
        Return frm.dgvMain.Rows.Cast(Of DataGridViewRow).Select(Function(r) Mid(CStr(r.Cells("contents").Value), tag.Length + 2)).ToArray
    End Function

    <Fact>
    Public Sub List_EachFilterNarrows_NewestFirst()
        Using frm = OpenList()
            Assert.Contains(tag & "A", frm.cmbProgID.Items.Cast(Of String))
            Assert.Contains(tag & "v", frm.cmbUserName.Items.Cast(Of String))
            ' Newest first: third, second, first.
            Assert.Equal({"third", "second", "first"}, Listed(frm))
            Assert.Equal("件数:3件", frm.lblRecQty.Text)

            frm.cmbProgID.Text = tag & "A"
            Assert.Equal({"second", "first"}, Listed(frm))
            ' The division is typed as its number, and the label shows the matching name.
            frm.mcbLogDiv.Text = CStr(LogDiv.MsgError)
            Assert.Equal(DivName(LogDiv.MsgError), frm.lblLogDivName.Text)
            Assert.Equal({"first"}, Listed(frm))

            ' Clearing the program filter drops that condition, leaving the user filter.
            frm.cmbProgID.Text = ""
            frm.cmbUserName.Text = tag & "v"
            Assert.Equal({"third"}, Listed(frm))
            frm.depLogDateBgn.Text = Today.ToString("yyyy/MM/dd")
            frm.depLogDateEnd.Text = Today.ToString("yyyy/MM/dd")
            ' Begin and end on the same day still include that day's rows.
            Assert.Equal({"third"}, Listed(frm))
            frm.depLogDateBgn.Text = Today.AddDays(1).ToString("yyyy/MM/dd")
            frm.depLogDateEnd.Text = ""
            Assert.Empty(Listed(frm))
        End Using
    End Sub

    <Fact>
    Public Sub DoubleClick_OpensDetailOfThatRow()
        Using frm = OpenList()
            Listed(frm)
            ' Row 1 is "second", given the newest-first order.
            frm.dgvMain.CurrentCell = frm.dgvMain.Rows(1).Cells("contents")
            ' OnCellDoubleClick is protected, so reflection raises the event as a double-click
            ' would.
            frm.dgvMain.GetType.GetMethod("OnCellDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm.dgvMain, {New DataGridViewCellEventArgs(5, 1)})
            ' Single fails unless exactly one detail form is open.
            Using d = Application.OpenForms.OfType(Of SMF9210).Single
                Assert.Equal(CStr(frm.dgvMain.Rows(1).Cells("row_id").Value), d.lblLogID.Text)
                ' Only the date part is compared, since the time varies.
                Assert.Equal(Today, CDate(d.lblLogDateTime.Text).Date)
                Assert.Equal(DivName(LogDiv.MsgInformation), d.lblLogDiv.Text)
                Assert.Equal(tag & "A", d.lblProgramID.Text)
                Assert.Equal(tag & " second", d.txtContents.Text)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub CsvExport_WritesTheGrid()
        Dim file = Path.Combine(Path.GetTempPath, tag & ".csv")
        Using frm = OpenList(), ans As New DialogAnswerer With {.SaveFileName = file}
            frm.cmbUserName.Text = tag & "v"
            ' With user v only, one row is listed, matching the one-row export message.
            Listed(frm)
            ans.Answers.Enqueue(DialogResult.Yes) ' 出力しますか
            ans.Answers.Enqueue(DialogResult.No)  ' 開きますか
            frm.btnCsvExport.PerformClick()
            Assert.Contains("1件、CSVに出力しました。", ans.AllText)
        End Using
        Dim lines = IO.File.ReadAllLines(file, Encoding.GetEncoding("shift_jis"))
        IO.File.Delete(file)
        ' One header line and one data line.
        Assert.Equal(2, lines.Length)
        Assert.Equal("""ログID"",""ログ日付"",""ログ区分"",""プログラムID"",""ログ内容"",""実行者"",""端末ID""", lines(0))
        ' Every field is quoted, and the terminal id is empty.
        Assert.Matches("^""\d+"",""\d\d/\d\d/\d\d \d\d:\d\d:\d\d"",""" & DivName(LogDiv.MsgError) & """,""" & tag & "B"",""" & tag & " third"",""" & tag & "v"",""""$", lines(1))
    End Sub

    <Fact>
    Public Sub WriteLog_InRolledBackTransaction_LeavesNoRow()
        Using db As New clsSqlDbIf(sqlPreference, True)
            db.BeginTransaction()
            ' Logging on db joins its transaction. The row is visible on that connection, then
            ' gone after rollback.
            writeLog(LogDiv.DataRegst, tag, tag & "R", db)
            Assert.Equal(1, CInt(Sql(db, "SELECT COUNT(*) FROM l_log WHERE prog_id = @p0", tag & "R")))
            db.RollbackTransaction()
        End Using
        Assert.Equal(0, CInt(Sql(Nothing, "SELECT COUNT(*) FROM l_log WHERE prog_id = @p0", tag & "R")))
    End Sub

    <Fact>
    Public Sub GetNumber_CountsUpInsideTransaction()
        Using db As New clsSqlDbIf(sqlPreference, True)
            db.BeginTransaction()
            ' A new key counts from 1 and rises by one per call. The rollback leaves no s_number
            ' row for it.
            Assert.Equal(1L, GetNumber(tag, db))
            Assert.Equal(2L, GetNumber(tag, db))
            db.RollbackTransaction()
        End Using
        Assert.Equal(0, CInt(Sql(Nothing, "SELECT COUNT(*) FROM s_number WHERE num_key = @p0", tag)))
    End Sub

    <Fact>
    Public Sub UnsetPreference_ReadsBlankAndMinusOne()
        ' The tag is unique, so this preference is never set.
        Assert.Equal("", getPreferenceStr(tag))
        Assert.Equal(-1, getPreferenceInt(tag))
    End Sub
End Class
