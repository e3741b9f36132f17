''' <summary>
''' The monthly close of SMF8100 on t_io rows of this run's items (tag & "01".."03"), with the preferences closing
''' day 20, span 2 months, keep 6 months: months 5 and 4 before today are due and kept, a year ago is deleted.
''' </summary>
Public Class UpdaterTests
    Implements IDisposable

    Private ReadOnly tag As String = "TU" & Now.ToString("HHmmssfff")
    Private ReadOnly m5 As Date = New Date(Today.Year, Today.Month, 1).AddMonths(-5)
    Private ReadOnly startId As Long = CLng(Sql("SELECT ISNULL(MAX(row_id), 0) FROM l_log"))

    Public Sub New()
        setPreferenceInt("UPDATE_CLOSING_DATE", 20)
        setPreferenceInt("UPDATE_SPAN_MONTH", 2)
        setPreferenceInt("UPDATE_KEEP_LOG_MONTH", 6)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Sql("DELETE FROM t_io WHERE item_cd LIKE @p0", tag & "%")
        Sql("DELETE FROM t_io_monthly WHERE item_cd LIKE @p0", tag & "%")
        Sql("DELETE FROM l_log WHERE row_id > @p0 AND prog_id = 'SMF8100'", startId)
    End Sub

    Private Sub AddIo(item As String, loc As String, ioDate As Date, div As Integer, qty As Decimal, Optional closed As Integer = 0)
        Sql("INSERT INTO t_io (item_cd, location, io_qty, io_div, is_monthly, io_date) VALUES (@p0, @p1, @p2, @p3, @p4, @p5)",
            tag & item, loc, qty, div, closed, ioDate)
    End Sub

    Private Const Done As String = "月次更新処理を行いますか？" & vbLf & "月次更新が完了しました。"

    ''' <summary>Starts SMF8100 and presses 月次更新実行 (answering Yes), or starts it as an AUTO run, and waits for the end.
    ''' Returns the message texts and the progress line. A connection given is used from the press, or from the AUTO start.</summary>
    Private Shared Function RunClose(Optional auto As Boolean = False, Optional connection As String = Nothing) As String
        Dim saved = sqlPreference.SqlConnectionString
        Using ans As New DialogAnswerer, frm As New SMF8100
            Try
                If auto Then GetType(SMF8100).GetField("gbAutoStart", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(frm, True) Else frm.Show()
                sqlPreference.SqlConnectionString = If(connection, saved)
                If auto Then frm.Show() Else frm.btnExecute.PerformClick()
                Dim limit = Now.AddSeconds(60)
                Do Until frm.btnExecute.Enabled OrElse Now > limit
                    Application.DoEvents()
                    Threading.Thread.Sleep(20)
                Loop
            Finally
                sqlPreference.SqlConnectionString = saved
            End Try
            Return String.Join(vbLf, ans.Texts.Append(frm.lblProgress.Text))
        End Using
    End Function

    <Fact>
    Public Sub Close_TotalsEachMonthItemAndLocation()
        Dim a10 = m5.AddDays(9), a25 = m5.AddDays(24), b10 = m5.AddMonths(1).AddDays(9)
        Dim a = CInt(m5.ToString("yyyyMM")), b = CInt(m5.AddMonths(1).ToString("yyyyMM"))
        For Each r In {(1, 10D), (2, 3D), (3, 5D), (4, 2D), (9, -1D)}
            AddIo("01", "TUL1", a10, r.Item1, r.Item2)
        Next
        AddIo("02", "TUL2", a10, 1, 7)
        AddIo("01", "TUL1", a25, 3, 4)   ' after the 20th: month b
        AddIo("01", "TUL1", b10, 4, 6)
        AddIo("01", "TUL1", b10, 9, 1)
        AddIo("02", "TUL2", b10, 2, 3)
        Sql("INSERT INTO t_io_monthly (monthly, item_cd, location, bgn_qty, in_qty, out_qty, adj_qty, end_qty) VALUES (@p0, @p1, 'TUL1', 100, 1, 2, 3, 102)", b, tag & "01")

        Assert.Equal(Done, RunClose())

        Dim dt = Rows("SELECT monthly, item_cd, location, CAST(bgn_qty AS int), CAST(in_qty AS int), CAST(out_qty AS int), CAST(adj_qty AS int), CAST(end_qty AS int) FROM t_io_monthly WHERE item_cd LIKE @p0 ORDER BY monthly, item_cd", tag & "%")
        Assert.Equal({$"{a} {tag}01 TUL1 0 15 5 -1 9", $"{a} {tag}02 TUL2 0 7 0 0 7", $"{b} {tag}01 TUL1 100 5 8 4 101", $"{b} {tag}02 TUL2 7 0 3 0 4"},
                     dt.Rows.Cast(Of DataRow).Select(Function(r) String.Join(" ", r.ItemArray)))
        Assert.Equal(0, CInt(Sql("SELECT COUNT(*) FROM t_io WHERE item_cd LIKE @p0 AND is_monthly = 0", tag & "%")))
    End Sub

    <Fact>
    Public Sub Close_DeletesClosedRowsOlderThanKeepMonths()
        AddIo("03", "TUL1", Today.AddYears(-1), 1, 1, 1)
        AddIo("03", "TUL1", m5, 1, 2, 1)
        Assert.Equal(Done, RunClose())
        Assert.Equal(2, CInt(Sql("SELECT SUM(io_qty) FROM t_io WHERE item_cd = @p0", tag & "03")))
    End Sub

    ''' <summary>A database error (here a refused login) is shown to the user, who is not told the close completed; an
    ''' AUTO run, with no one to answer a dialog, shows none and ends.</summary>
    <Fact>
    Public Sub DatabaseError_IsShownToTheUserButNotInAnAutoRun()
        Dim refused = sqlPreference.SqlConnectionString & ";Password=wrong"
        Dim shown = RunClose(False, refused)
        Assert.Contains("月次更新処理でエラーが発生しました。", shown)
        Assert.DoesNotContain("月次更新が完了しました。", shown)
        Assert.DoesNotContain("月次更新", RunClose(True, refused))
    End Sub

    <Fact>
    Public Sub UnsetClosingDay_IsWrittenWithItsDefaultAndReported()
        Sql("DELETE FROM s_preference WHERE pref_key = 'UPDATE_CLOSING_DATE'")
        Using ans As New DialogAnswerer, frm As New SMF8100
            frm.Show()
            Assert.Contains("Preference.UPDATE_CLOSING_DATE", ans.AllText)
            Assert.False(frm.Visible)
        End Using
        Assert.Equal(20, getPreferenceInt("UPDATE_CLOSING_DATE"))
    End Sub
End Class
