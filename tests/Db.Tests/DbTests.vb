Imports System.Data.SqlClient

' The database through clsSqlDbIf as the programs use it, against the SQL Server stand-in (stubs/sqlserver/start.sh).
Public Class DbTests
    ''' <summary>
    ''' Every test opens its own connection from the settings in KyoQL.INI. It passes True as the
    ''' forms do, and the first test expects the connection to be open right after construction.
    ''' </summary>
    Private Shared Function Open() As clsSqlDbIf
        Return New clsSqlDbIf(New clsSqlPreference("KyoQL.INI"), True)
    End Function

    <Fact>
    Public Sub ConnectsAndRefusesAWrongPassword()
        Using db = Open()
            Assert.Equal(ConnectionState.Open, db.cnn.State)
        End Using
        Dim pref = New clsSqlPreference("KyoQL.INI")
        ' Only the password changes and every other connection setting is kept, so the refusal can
        ' come only from the login.
        pref.SqlConnectionString = New SqlConnectionStringBuilder(pref.SqlConnectionString) With {.Password = "wrong"}.ConnectionString
        ' This object is built without the True argument and Connect is called explicitly, so the
        ' test can catch the throw at that call.
        Using db = New clsSqlDbIf(pref)
            Assert.ThrowsAny(Of Exception)(Sub() db.Connect())
            ' After the throw, LastErrorCode is expected to hold the server's error number, 18456
            ' here.
            Assert.Equal(18456, db.LastErrorCode)
        End Using
    End Sub

    <Fact>
    Public Sub ReadsAndWrites()
        Using db = Open()
            ' These counts and names rest on seeded rows: kind 2, number 1 is 入庫, and kind 99 has
            ' 11 rows.
            Assert.Equal("入庫", db.DLookup("code_name", "s_universal_code", "code_kind=2 AND code_num=1"))
            Assert.Equal(11, db.RecordCount("s_universal_code", "code_kind=99"))
            Dim dt As New DataTable
            ' GetDataAll fills dt and returns its row count. With ORDER BY code_num, Rows(2) is
            ' the third code of kind 1.
            Assert.Equal(3, db.GetDataAll(dt, "SELECT * FROM s_universal_code WHERE code_kind = 1 ORDER BY code_num"))
            Assert.Equal("補充", dt.Rows(2)("code_name"))
            Try
                ' Two INSERT statements are joined by semicolons in one call. The expected 2 means
                ' ExecuteSql returns the rows affected summed over both.
                Assert.Equal(2, db.ExecuteSql("INSERT INTO m_place VALUES ('ZT1', 'a');INSERT INTO m_place VALUES ('ZT2', 'b');"))
                Assert.Equal("b", db.DLookup("place_name", "m_place", "place_cd = 'ZT2'"))
            Finally
                ' The ZT prefix marks test rows. The Finally block removes them even when an
                ' assertion fails, so a rerun hits no duplicate keys.
                db.ExecuteSql("DELETE FROM m_place WHERE place_cd LIKE 'ZT%'")
            End Try
            ' The server clock must be within one minute either side of the local clock.
            Assert.InRange(db.GetServerDateTime(), Now.AddMinutes(-1), Now.AddMinutes(1))
        End Using
    End Sub

    <Fact>
    Public Sub CommitsRollsBackAndReportsDuplicateKeys()
        Using db = Open()
            Try
                ' Trace: ZT1 is committed. ZT2 is inserted in a second transaction, and a second
                ' ZT1 throws with SQL_ERROR_KEY_DUP. The rollback undoes ZT2, so exactly 1 ZT row
                ' is left.
                db.BeginTransaction()
                db.ExecuteSql("INSERT INTO m_place VALUES ('ZT1', 'kept')")
                db.CommitTransaction()
                db.BeginTransaction()
                db.ExecuteSql("INSERT INTO m_place VALUES ('ZT2', 'undone')")
                Assert.ThrowsAny(Of Exception)(Sub() db.ExecuteSql("INSERT INTO m_place VALUES ('ZT1', 'twice')"))
                Assert.Equal(clsSqlDbIf.SQL_ERROR_KEY_DUP, db.LastErrorCode)
                db.RollbackTransaction()
                Assert.Equal(1, db.RecordCount("m_place", "place_cd LIKE 'ZT%'"))
            Finally
                db.ExecuteSql("DELETE FROM m_place WHERE place_cd LIKE 'ZT%'")
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub ReaderTakesTheGivenOrConfiguredTimeout()
        ' A timeout ends the connection, so each case has its own.
        Using db = Open()
            ' A 1-second timeout against a 3-second sleep must throw. The first case passes the
            ' timeout per call, the second sets CmdTimeout.
            Assert.ThrowsAny(Of Exception)(Sub() db.GetExecuteReader("SELECT pg_sleep(3)", 1).Close())
        End Using
        Using db = Open()
            db.CmdTimeout = 1
            Assert.ThrowsAny(Of Exception)(Sub() db.GetExecuteReader("SELECT pg_sleep(3)").Close())
        End Using
    End Sub

    <Fact>
    Public Sub DateEscapeKeepsTheTime()
        ' A date without a time comes back quoted, with 00:00:00 added and a trailing space.
        Assert.Equal("'2026/11/01 00:00:00' ", SqlEscape.sqlDatEsc("2026/11/01"))
    End Sub

    <Fact>
    Public Sub TakesParameters()
        Using db = Open()
            ' A long run of non-ASCII characters checks that the parameter carries the whole text,
            ' unchanged, into the column and back.
            Dim text = New String("長"c, 5000)
            Try
                Dim cmd = db.CreatSqlCommand("INSERT INTO s_preference (pref_key, pref_value) VALUES (@key, @value)")
                cmd.Parameters.AddWithValue("@key", "ZT_KEY")
                cmd.Parameters.AddWithValue("@value", text)
                Assert.Equal(1, cmd.ExecuteNonQuery())
                Assert.Equal(text, db.DLookup("pref_value", "s_preference", "pref_key = 'ZT_KEY'"))
            Finally
                db.ExecuteSql("DELETE FROM s_preference WHERE pref_key = 'ZT_KEY'")
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub GetStockAddsOpenMovementsToTheLastMonth()
        Using db = Open()
            Try
                ' Worked numbers: the monthly end_qty of 10 is the start. Open rows (is_monthly 0)
                ' add in 5 (io_div 1), out 3 (io_div 2) and adjust -1 (io_div 9). The is_monthly 1
                ' row of 100 is left out. So now = 10 + 5 - 3 - 1 = 11.
                db.ExecuteSql("INSERT INTO t_io_monthly (monthly, item_cd, location, end_qty) VALUES (202401, 'ZT-ITEM', 'L1', 10);" &
                              "INSERT INTO t_io (item_cd, location, io_qty, io_div, is_monthly, io_date) VALUES " &
                              "('ZT-ITEM', 'L1', 5, 1, 0, GETDATE()), ('ZT-ITEM', 'L1', 3, 2, 0, GETDATE()), " &
                              "('ZT-ITEM', 'L1', -1, 9, 0, GETDATE()), ('ZT-ITEM', 'L1', 100, 1, 1, GETDATE())")
                Dim dt As New DataTable
                Assert.Equal(1, db.GetDataAll(dt, "SELECT * FROM dbo.GetStock(" & db.sqlStrEsc("ZT-ITEM") & ", '')"))
                Dim r = dt.Rows(0)
                ' GetStock's quantities come back as Decimal, so the expected values are written
                ' 10D and so on.
                Assert.Equal(New Object() {10D, 5D, 3D, -1D, 11D}, New Object() {r("bgn_qty"), r("in_qty"), r("out_qty"), r("adj_qty"), r("now_qty")})
                ' LIKE on the integer column monthly, as SMF2200 builds it
                Assert.Equal(1, db.RecordCount("t_io_monthly", "item_cd = 'ZT-ITEM' " & db.MakeSqlString("monthly", "2024", , "AND")))
            Finally
                db.ExecuteSql("DELETE FROM t_io WHERE item_cd = 'ZT-ITEM'; DELETE FROM t_io_monthly WHERE item_cd = 'ZT-ITEM'")
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub BridgesTopIsNullAndLikeEscapes()
        Using db = Open()
            Try
                ' The inserted codes hold LIKE wildcards themselves: ZT%1 has a %, and ZT[_] has
                ' brackets and an underscore.
                db.ExecuteSql("INSERT INTO m_place VALUES ('ZT%1', NULL), ('ZT11', 'b'), ('ZT[_]', 'c')")
                Dim dt As New DataTable
                Dim sql = "SELECT TOP(1) place_cd, ISNULL(place_name, '-') AS nm FROM m_place WHERE 1=1 {0} ORDER BY place_cd"
                ' Lower-case "zt%" still finds a ZT row, and the first in code order is ZT%1. Its
                ' NULL name comes back as "-" through ISNULL.
                Assert.Equal(1, db.GetDataAll(dt, String.Format(sql, db.MakeSqlString("place_cd", "zt%", , "AND"))))
                Assert.Equal(New Object() {"ZT%1", "-"}, New Object() {dt.Rows(0)(0), dt.Rows(0)(1)})
                ' A center match on "[_]" must find ZT[_], taking the brackets and underscore
                ' literally.
                Assert.Equal(1, db.GetDataAll(dt, String.Format(sql, db.MakeSqlString("place_cd", "[_]", clsSqlDbIf.MatchPattern.CenterMatch, "AND"))))
                ' A backward match on "1", with the ZT prefix, finds ZT%1 and ZT11, giving 2.
                Assert.Equal(2, db.RecordCount("m_place", "place_cd LIKE 'ZT%' " & db.MakeSqlString("place_cd", "1", clsSqlDbIf.MatchPattern.BackwardMatch, "AND")))
            Finally
                db.ExecuteSql("DELETE FROM m_place WHERE place_cd LIKE 'ZT%'")
            End Try
        End Using
    End Sub
End Class
