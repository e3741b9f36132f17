Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Public Class clsSqlDbIf
    Implements IDisposable

    ''' <summary>
    ''' Kept as an SqlException.Number value, the same scale that LastErrorCode is set from, so a
    ''' caller can compare the two after a failed call.
    ''' </summary>
    Public Const SQL_ERROR_KEY_DUP As Integer = 2627
    ''' <summary>
    ''' Every command method builds its SqlCommand on this connection and on tran. It stays Nothing
    ''' until Connect runs, so Connect must come first. Connect reuses the same object after
    ''' Disconnect.
    ''' </summary>
    Public cnn As SqlConnection = Nothing
    ''' <summary>
    ''' Nothing outside a transaction. BeginTransaction sets it, and the Finally blocks of Commit
    ''' and Rollback clear it whether or not they succeed. While it is set, every command built here
    ''' joins that transaction.
    ''' </summary>
    Public tran As SqlTransaction = Nothing
    ''' <summary>
    ''' Timeout in seconds. It applies to each command unless the call passes a tot of zero or more.
    ''' Connect replaces it only with a positive preference value.
    ''' </summary>
    Public CmdTimeout As Integer = 360

    ''' <summary>
    ''' After each successful operation these two fields are reset to "" and 0. On failure they are
    ''' filled before the rethrow. LastErrorCode is only assigned for an SqlException, so after any
    ''' other exception it keeps whatever value it had before.
    ''' </summary>
    Public LastErrorMessage As String = ""
    Public LastErrorCode As Integer = 0

    ''' <summary>
    ''' Read again on every Connect, so changes to its connection string or timeout take effect at
    ''' the next Connect.
    ''' </summary>
    Private sqlPreference As clsSqlPreference
    ''' <summary>
    ''' Records that Dispose has run. Disconnect is still called on every Dispose call, not just the
    ''' first.
    ''' </summary>
    Private isDispose As Boolean = False


    ''' <summary>
    ''' With bAutoConnect True, Connect runs here and any connect failure escapes from New as the
    ''' wrapped Exception. Otherwise the caller must call Connect before using any command method.
    ''' </summary>
    Public Sub New(sqlPreferenceClass As clsSqlPreference, Optional bAutoConnect As Boolean = False)
        sqlPreference = sqlPreferenceClass
        If bAutoConnect Then
            Connect()
        End If
    End Sub

    ''' <summary>
    ''' Both the direct and the finalizer path end in Disconnect. The disposing flag changes nothing
    ''' in the shown code.
    ''' </summary>
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.isDispose Then
            ' disposing is true if directly called (when using Dispose() method); 
            ' if false - called from Finalizer
        End If
        Disconnect()
        Me.isDispose = True
    End Sub
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

    ''' <summary>
    ''' The connection string is assigned on every call. Setting it on an open SqlConnection throws,
    ''' so Connect is only valid while cnn is Nothing or closed.
    ''' </summary>
    Public Sub Connect()
        Try
            If cnn Is Nothing Then
                cnn = New SqlConnection
            End If
            cnn.ConnectionString = sqlPreference.SqlConnectionString
            cnn.Open()
            ' A preference of zero or less leaves CmdTimeout as it was, 360 unless changed
            ' earlier.
            If sqlPreference.CommandTimeout > 0 Then
                CmdTimeout = sqlPreference.CommandTimeout
            End If
            LastErrorMessage = ""
            LastErrorCode = 0
        Catch ex As SqlException
            LastErrorMessage = "Connect Error" & vbCrLf &
                ex.Message
            LastErrorCode = ex.Number
            Throw New Exception(LastErrorMessage, ex)
        Catch ex As Exception
            LastErrorMessage = "Connect Error" & vbCrLf &
                ex.Message
            Throw New Exception(LastErrorMessage, ex)
        End Try
    End Sub

    ''' <summary>
    ''' The connection is closed but the object is kept, so a later Connect can reopen it. The
    ''' Nothing check lets Disconnect, and therefore Dispose, run even if Connect never did.
    ''' </summary>
    Public Sub Disconnect()
        Try
            If cnn IsNot Nothing Then
                cnn.Close()
            End If
        Catch ex As SqlException
            LastErrorMessage = "Disconnect Error" & vbCrLf &
                ex.Message
            LastErrorCode = ex.Number
            Throw New Exception(LastErrorMessage, ex)
        Catch ex As Exception
            LastErrorMessage = "Disconnect Error" & vbCrLf &
                ex.Message
            Throw New Exception(LastErrorMessage, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the statement by plain concatenation, e.g. ("Log", "Lv=1") gives "SELECT COUNT(*)
    ''' FROM Log WHERE Lv=1". WHERE is always appended, so sWhrer must not be empty.
    ''' </summary>
    Public Function RecordCount(sTable As String, sWhrer As String) As Integer
        Dim items As Integer
        Dim sql As String
        Try
            sql = "SELECT COUNT(*) FROM " & sTable &
                " WHERE " & sWhrer
            Using command As SqlCommand = New SqlCommand(sql, cnn, tran)
                command.CommandTimeout = CmdTimeout
                ' COUNT(*) returns an int, so CInt only unboxes it. The statement always yields
                ' exactly one row.
                items = CInt(command.ExecuteScalar)
            End Using
            LastErrorMessage = ""
            LastErrorCode = 0
        Catch ex As SqlException
            LastErrorMessage = "Record Count Error" & vbCrLf &
                "Table=" & sTable & ":Where=" & sWhrer & vbCrLf &
                "MSG:" & ex.Message
            LastErrorCode = ex.Number
            Throw New Exception(LastErrorMessage, ex)
        Catch ex As Exception
            items = -1
            LastErrorMessage = "Record Count Error" & vbCrLf &
                "Table=" & sTable & ":Where=" & sWhrer & vbCrLf &
                "MSG:" & ex.Message
            Throw New Exception(LastErrorMessage, ex)
        End Try
        Return items
    End Function

    ''' <summary>
    ''' Takes the time from the database server's clock, not the local machine. If no row came back,
    ''' dt keeps its default of Nothing, which is Date.MinValue.
    ''' </summary>
    Public Function GetServerDateTime() As Date
        Dim dt As Date = Nothing
        Dim sql As String = ""
        Try
            sql = "SELECT GETDATE()"
            Using command As SqlCommand = New SqlCommand(sql, cnn, tran)
                command.CommandTimeout = CmdTimeout
                Using reader As SqlDataReader = command.ExecuteReader()
                    If reader.HasRows Then
                        reader.Read()
                        ' The column object is converted to Date implicitly when assigned.
                        dt = reader.Item(0)
                    End If
                    reader.Close()
                End Using
            End Using
            LastErrorMessage = ""
            LastErrorCode = 0
        Catch ex As SqlException
            LastErrorMessage = "GetServerDateTime Error" & vbCrLf &
                "MSG:" & ex.Message
            LastErrorCode = ex.Number
            Throw New Exception(LastErrorMessage, ex)
        Catch ex As Exception
            LastErrorMessage = "GetServerDateTime Error" & vbCrLf &
                "MSG:" & ex.Message
            Throw New Exception(LastErrorMessage, ex)
        End Try
        Return dt
    End Function

    ''' <summary>
    ''' Returns the first column of the first row as text. An empty sWhrer drops the WHERE clause.
    ''' Both "no rows" and a NULL value give "", because DBNull &amp; "" concatenates to an empty
    ''' string.
    ''' </summary>
    Public Function DLookup(sField As String, sTable As String, sWhrer As String) As String
        Dim items As String = ""
        Dim sql As String = "SELECT " & sField & " FROM " & sTable &
            IIf(sWhrer <> "", " WHERE " & sWhrer, "")
        Try
            Using command As SqlCommand = New SqlCommand(sql, cnn, tran)
                command.CommandTimeout = CmdTimeout
                Using reader As SqlDataReader = command.ExecuteReader()
                    If reader.HasRows Then
                        reader.Read()
                        items = reader.Item(0) & ""
                    End If
                    reader.Close()
                End Using
            End Using
            LastErrorMessage = ""
            LastErrorCode = 0
        Catch ex As SqlException
            LastErrorMessage = "DLookup Error" & vbCrLf &
                "Table=" & sTable & ":Where=" & sWhrer & vbCrLf &
                "MSG:" & ex.Message
            LastErrorCode = ex.Number
            Throw New Exception(LastErrorMessage, ex)
        Catch ex As Exception
            LastErrorMessage = "DLookup Error" & vbCrLf &
                "Table=" & sTable & ":Where=" & sWhrer & vbCrLf &
                "MSG:" & ex.Message
            Throw New Exception(LastErrorMessage, ex)
        End Try
        Return items
    End Function

    ''' <summary>
    ''' Clears the rows of dataTbl and refills them through a SqlDataAdapter, returning the row
    ''' count as a Long. Clear keeps existing columns, and Fill adds any it lacks. If Fill fails
    ''' after Clear, the table is left empty or partly filled.
    ''' </summary>
    Public Function GetDataAll(dataTbl As DataTable, sSql As String) As Long
        Dim items As Integer
        Try
            Using command As SqlCommand = New SqlCommand(sSql, cnn, tran)
                Dim dataAdapter As New SqlDataAdapter
                ' These repeat what the constructor already set. The adapter only needs
                ' SelectCommand.
                command.Connection = cnn
                command.CommandText = sSql
                command.CommandTimeout = CmdTimeout
                dataAdapter.SelectCommand = command
                dataTbl.Clear()
                dataAdapter.Fill(dataTbl)
            End Using
            ' Both branches equal Rows.Count. Zero means the query ran but matched nothing.
            If dataTbl.Rows.Count = 0 Then
                items = 0
            Else
                items = dataTbl.Rows.Count
            End If
            LastErrorMessage = ""
            LastErrorCode = 0
        Catch ex As SqlException
            LastErrorMessage = "getDataAll Error" & vbCrLf &
                "DataTable:" & dataTbl.TableName & vbCrLf &
                "SQL:" & sSql & vbCrLf &
                "MSG:" & ex.Message
            LastErrorCode = ex.Number
            Throw New Exception(LastErrorMessage, ex)
        Catch ex As Exception
            LastErrorMessage = "getDataAll Error" & vbCrLf &
                "DataTable:" & dataTbl.TableName & vbCrLf &
                "SQL:" & sSql & vbCrLf &
                "MSG:" & ex.Message
            Throw New Exception(LastErrorMessage, ex)
        End Try
        Return items
    End Function

    ''' <summary>
    ''' Returns an open reader that the caller owns and must close. The Using disposes only the
    ''' command. While the reader is open, a connection without MARS cannot run the other commands
    ''' here. A tot of 0 means no time limit, and -1 (the default) falls back to CmdTimeout.
    ''' </summary>
    Public Function GetExecuteReader(sSql As String, Optional tot As Integer = -1) As SqlDataReader
        Dim LocSqlDataReader As SqlDataReader = Nothing
        Try
            Using command As SqlCommand = New SqlCommand(sSql, cnn, tran)
                If tot > -1 Then
                    command.CommandTimeout = tot
                Else
                    command.CommandTimeout = CmdTimeout
                End If
                LocSqlDataReader = command.ExecuteReader()
            End Using
            LastErrorMessage = ""
            LastErrorCode = 0
        Catch ex As SqlException
            LastErrorMessage = "GetExecuteReader Error" & vbCrLf &
                "Sql:" & sSql & vbCrLf &
                "MSG:" & ex.Message
            LastErrorCode = ex.Number
            Throw New Exception(LastErrorMessage, ex)
        Catch ex As Exception
            LastErrorMessage = "GetExecuteReader Error" & vbCrLf &
                "Sql:" & sSql & vbCrLf &
                "MSG:" & ex.Message
            Throw New Exception(LastErrorMessage, ex)
        End Try
        Return LocSqlDataReader
    End Function

    ''' <summary>
    ''' The result is forced to String through &amp; "", so the Object returned is always a string.
    ''' A NULL value and an empty result set both become "", and e.g. an int 42 becomes "42".
    ''' </summary>
    Public Function ExecuteScalar(sSql As String, Optional tot As Integer = -1) As Object
        Dim value As Object
        Try
            Using command As SqlCommand = New SqlCommand(sSql, cnn, tran)
                If tot > -1 Then
                    command.CommandTimeout = tot
                Else
                    command.CommandTimeout = CmdTimeout
                End If
                value = command.ExecuteScalar & ""
            End Using
            LastErrorMessage = ""
            LastErrorCode = 0
        Catch ex As SqlException
            LastErrorMessage = "ExecuteScalar Error" & vbCrLf &
                "SQL:" & sSql & vbCrLf &
                "MSG:" & ex.Message
            LastErrorCode = ex.Number
            Throw New Exception(LastErrorMessage, ex)
        Catch ex As Exception
            LastErrorMessage = "ExecuteScalar Error" & vbCrLf &
                "SQL:" & sSql & vbCrLf &
                "MSG:" & ex.Message
            Throw New Exception(LastErrorMessage, ex)
        End Try
        Return value
    End Function

    ''' <summary>
    ''' The command is bound to cnn and to whatever tran holds at this moment. A transaction begun
    ''' later is not attached to it. Its CommandTimeout stays at the SqlCommand default rather than
    ''' CmdTimeout. The caller adds parameters, executes and disposes it.
    ''' </summary>
    Public Function CreatSqlCommand(sActionQuery As String) As SqlCommand
        Dim cmd As SqlCommand = Nothing
        Try
            cmd = New SqlCommand(sActionQuery, cnn, tran)
            LastErrorMessage = ""
            LastErrorCode = 0
        Catch ex As SqlException
            LastErrorMessage = "CreatSqlCommand Error" & vbCrLf &
                "SQL:" & sActionQuery & vbCrLf &
                "MSG:" & ex.Message
            LastErrorCode = ex.Number
            Throw New Exception(LastErrorMessage, ex)
        Catch ex As Exception
            LastErrorMessage = "CreatSqlCommand Error" & vbCrLf &
                "SQL:" & sActionQuery & vbCrLf &
                "MSG:" & ex.Message
            Throw New Exception(LastErrorMessage, ex)
        End Try
        Return cmd
    End Function

    ''' <summary>
    ''' Returns ExecuteNonQuery's row count, which ADO.NET reports as -1 for statements that affect
    ''' no rows, such as DDL. The initial -1 never reaches the caller on failure, because the catch
    ''' blocks rethrow.
    ''' </summary>
    Public Function ExecuteSql(sSql As String, Optional tot As Integer = -1) As Integer
        Dim affectedRows As Integer = -1
        Try
            Using command As SqlCommand = New SqlCommand(sSql, cnn, tran)
                If tot > -1 Then
                    command.CommandTimeout = tot
                Else
                    command.CommandTimeout = CmdTimeout
                End If
                affectedRows = command.ExecuteNonQuery()
            End Using
            LastErrorMessage = ""
            LastErrorCode = 0
        Catch ex As SqlException
            LastErrorMessage = "ExecuteSql Error" & vbCrLf &
                "SQL:" & sSql & vbCrLf &
                "MSG:" & ex.Message
            LastErrorCode = ex.Number
            Throw New Exception(LastErrorMessage, ex)
        Catch ex As Exception
            LastErrorMessage = "ExecuteSql Error" & vbCrLf &
                "SQL:" & sSql & vbCrLf &
                "MSG:" & ex.Message
            Throw New Exception(LastErrorMessage, ex)
        End Try
        Return affectedRows
    End Function

    ''' <summary>
    ''' Needs cnn open. SqlConnection allows one transaction at a time, so calling this again before
    ''' Commit or Rollback throws, and that error is wrapped like the others.
    ''' </summary>
    Public Sub BeginTransaction()
        Try
            tran = cnn.BeginTransaction()
            LastErrorMessage = ""
            LastErrorCode = 0
        Catch ex As SqlException
            LastErrorMessage = "BeginTransaction Error" & vbCrLf &
                "MSG:" & ex.Message
            LastErrorCode = ex.Number
            Throw New Exception(LastErrorMessage, ex)
        Catch ex As Exception
            LastErrorMessage = "BeginTransaction Error" & vbCrLf &
                "MSG:" & ex.Message
            Throw New Exception(LastErrorMessage, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Does nothing when no transaction is active. Because Finally clears tran even when Commit
    ''' throws, a following RollbackTransaction finds Nothing and does nothing.
    ''' </summary>
    Public Sub CommitTransaction()
        Try
            If tran IsNot Nothing Then
                tran.Commit()
            End If
            LastErrorMessage = ""
            LastErrorCode = 0
        Catch ex As SqlException
            LastErrorMessage = "CommitTransaction Error" & vbCrLf &
                "MSG:" & ex.Message
            LastErrorCode = ex.Number
            Throw New Exception(LastErrorMessage, ex)
        Catch ex As Exception
            LastErrorMessage = "CommitTransaction Error" & vbCrLf &
                "MSG:" & ex.Message
            Throw New Exception(LastErrorMessage, ex)
        Finally
            tran = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Same contract as CommitTransaction. The tran reference is dropped in every case, so later
    ''' commands run outside any transaction.
    ''' </summary>
    Public Sub RollbackTransaction()
        Try
            If tran IsNot Nothing Then
                tran.Rollback()
            End If
            LastErrorMessage = ""
            LastErrorCode = 0
        Catch ex As SqlException
            LastErrorMessage = "RollbackTransaction Error" & vbCrLf &
                "MSG:" & ex.Message
            LastErrorCode = ex.Number
            Throw New Exception(LastErrorMessage, ex)
        Catch ex As Exception
            LastErrorMessage = "RollbackTransaction Error" & vbCrLf &
                "MSG:" & ex.Message
            Throw New Exception(LastErrorMessage, ex)
        Finally
            tran = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Maps text to a SQL bit literal with a trailing space. "" gives "null ", a numeric string
    ''' gives "0 " only when it equals zero (so "-2.5" gives "1 "), exact-case "True" or "False"
    ''' give 1 or 0, and anything else such as "true" gives "null ".
    ''' </summary>
    Public Function sqlBitEsc(ByRef val As String) As String
        If (val & "") = "" Then
            Return "null "
        ElseIf IsNumeric(val) Then
            If CDbl(val) = 0 Then
                Return "0 "
            Else
                Return "1 "
            End If
        ElseIf val = "True" Then
            Return "1 "
        ElseIf val = "False" Then
            Return "0 "
        End If
        Return "null "
    End Function

    ''' <summary>
    ''' Never emits null: empty or unrecognised text gives "1 " when NullValue is True and "0 "
    ''' otherwise. Numeric text is not checked here, so "1" with NullValue False yields "0 ".
    ''' </summary>
    Public Function sqlBitEsc(ByRef val As String, NullValue As Boolean) As String
        If (val & "") = "" Then
            If NullValue Then
                Return "1 "
            Else
                Return "0 "
            End If
        ElseIf val = "True" Then
            Return "1 "
        ElseIf val = "False" Then
            Return "0 "
        End If
        If NullValue Then
            Return "1 "
        Else
            Return "0 "
        End If
    End Function

    ''' <summary>
    ''' Turns free text into one quoted search-condition string. Full-width spaces become
    ''' half-width, runs are collapsed, double quotes are dropped, single quotes are doubled, and
    ''' commas become "*". StrConv Wide then turns each remaining space back into a full-width
    ''' space, and that space is replaced by " and " or " or ". For example, "a  b" gives "'ａ or ｂ'
    ''' ".
    ''' </summary>
    Public Function sqlConEsc(val As String, Optional bAnd As Boolean = False) As String
        Dim Rtn As String

        Rtn = val & ""
        If Rtn = "" Then
            Rtn = ""
            Return Rtn
        End If

        ' The backreference collapses only runs of one repeated whitespace character. A space
        ' followed by a tab is not merged.
        Dim regexBlank As New Regex("(\s)\1{1,}")
        Rtn = Replace(Rtn, "　", " ")
        Rtn = Trim(Rtn)
        Rtn = regexBlank.Replace(Rtn, " ")
        Rtn = Replace(Rtn, """", "")
        Rtn = Replace(Rtn, "'", "''")
        Rtn = Replace(Rtn, ",", "*")
        Rtn = StrConv(Rtn, VbStrConv.Wide)

        If bAnd Then
            Rtn = "'" & Replace(Rtn, "　", " and ") & "' "
        Else
            Rtn = "'" & Replace(Rtn, "　", " or ") & "' "
        End If
        Return Rtn
    End Function

    ''' <summary>
    ''' Builds an IN list from space-separated words, so "a  b" gives " ( 'a','b' ) " and "" gives "
    ''' ( NULL ) ". Whitespace-only input is not "", so after Trim it splits into one empty item and
    ''' returns " ( '' ) ".
    ''' </summary>
    Public Function sqlInEsc(val As String) As String
        Dim Rtn As String, items() As String

        Rtn = val & ""
        If Rtn = "" Then
            Rtn = "NULL"
            Return " ( " & Rtn & " ) "
        End If

        Dim regexBlank As New Regex("(\s)\1{1,}")
        Rtn = Replace(Rtn, "　", " ")
        Rtn = Trim(Rtn)
        Rtn = regexBlank.Replace(Rtn, " ")
        Rtn = Replace(Rtn, "'", "''")
        items = Split(Rtn, " ")
        Rtn = ""
        If items.Length > 0 Then
            For i As Integer = 0 To items.Length - 1
                If Rtn <> "" Then
                    Rtn = Rtn & ","
                End If
                Rtn = Rtn & "'" & items(i) & "'"
            Next
        End If

        Return " ( " & Rtn & " ) "
    End Function

    ''' <summary>
    ''' Builds a half-open range, start &lt;= field &lt; end + 1 day, so every time on the end day
    ''' is included. Any time part of the inputs is dropped by the date-only format. If only one
    ''' side parses, the other side takes the fixed literal bound. If neither parses, the result is
    ''' "" so the caller can skip the condition.
    ''' </summary>
    Public Function MakeSqlDateRange(sDateField As String, sBgnDate As String,
                                     sEndDate As String,
                                     Optional sConjunction As String = "") As String
        Dim BgnDate As Date
        Dim EndDate As Date

        If IsDate(sBgnDate) Then
            BgnDate = CDate(sBgnDate)
        ElseIf IsDate(sEndDate) Then
            BgnDate = CDate("1900/01/01")
        Else
            Return ""
        End If

        If IsDate(sEndDate) Then
            EndDate = CDate(sEndDate)
        ElseIf IsDate(sBgnDate) Then
            EndDate = CDate("2078/12/31")
        Else
            Return ""
        End If

        ' Placeholder 3, the conjunction, is written first, so the fragment can be appended
        ' straight after an existing condition.
        Return String.Format(" {3} ( '{1}'<={0} AND {0}<'{2}' ) ",
                             sDateField,
                             BgnDate.ToString("yyyy/MM/dd"),
                             EndDate.AddDays(1).ToString("yyyy/MM/dd"),
                             sConjunction
                             )
    End Function

    ''' <summary>
    ''' Has no As clause, so it returns Object holding a string. Whitespace-only input gives "". For
    ''' example ("Msg", "50%", CenterMatch, "AND") gives " AND Msg LIKE '%50[%]%' ". FullMatch uses
    ''' = and only doubles quotes, because wildcards mean nothing there.
    ''' </summary>
    Public Function MakeSqlString(sStrField As String, sStrValue As String,
                                  Optional mode As MatchPattern = MatchPattern.ForwardMatch,
                                  Optional sConjunction As String = "")
        If Trim(sStrValue) = "" Then
            Return ""
        End If
        sStrValue = sStrValue.Replace("'", "''")
        If mode = MatchPattern.FullMatch Then
            Return String.Format(" {2} {0} = '{1}' ", sStrField, sStrValue, sConjunction)
        Else
            ' "[" must be escaped first. Otherwise the brackets added for %, _ and ^ would
            ' themselves be escaped again.
            sStrValue = sStrValue.Replace("[", "[[]")
            sStrValue = sStrValue.Replace("%", "[%]")
            sStrValue = sStrValue.Replace("_", "[_]")
            sStrValue = sStrValue.Replace("^", "[^]")
            Select Case mode
                Case MatchPattern.ForwardMatch
                    Return String.Format(" {2} {0} LIKE '{1}%' ", sStrField, sStrValue, sConjunction)
                Case MatchPattern.CenterMatch
                    Return String.Format(" {2} {0} LIKE '%{1}%' ", sStrField, sStrValue, sConjunction)
                Case MatchPattern.BackwardMatch
                    Return String.Format(" {2} {0} LIKE '%{1}' ", sStrField, sStrValue, sConjunction)
                Case Else
                    Return String.Format(" {2} {0} LIKE '{1}' ", sStrField, sStrValue, sConjunction)
            End Select
        End If
    End Function

    ''' <summary>
    ''' sSign and nNumField are inserted verbatim. The value goes through sqlNumEsc, so ("Lv",
    ''' "abc") gives " Lv = null " rather than "".
    ''' </summary>
    Public Function MakeSqlNumber(nNumField As String, sNumValue As String,
                                  Optional sSign As String = "=",
                                  Optional sConjunction As String = "")
        If Trim(sNumValue) = "" Then
            Return ""
        End If
        Return String.Format(" {3} {0} {1} {2} ",
                             nNumField, sSign, sqlNumEsc(Trim(sNumValue)), sConjunction)
    End Function

    ''' <summary>
    ''' Empty input gives "null ". Otherwise the text is widened with StrConv Wide and wrapped in
    ''' single quotes.
    ''' </summary>
    Public Function sqlStrWideEsc(ByVal val As String) As String
        If (val & "") = "" Then
            Return "null "
        Else
            Return "'" & StrConv(val, VbStrConv.Wide) & "' "
        End If
    End Function

    ''' <summary>
    ''' Cuts the text to len characters before doubling quotes, so the stored value is at most len
    ''' characters even though the literal may be longer. For example ("O'Brien", 3) gives "'O''B'
    ''' ".
    ''' </summary>
    Public Function sqlStrEsc(ByVal val As String, ByVal len As Integer) As String
        If (val & "") = "" Then
            Return "null "
        ElseIf val.Length > len Then
            Return "'" & Replace(val.Substring(0, len), "'", "''") & "' "
        Else
            Return "'" & Replace(val, "'", "''") & "' "
        End If
    End Function

    Public Function sqlStrEsc(ByVal val As String) As String
        If (val & "") = "" Then
            Return "null "
        Else
            Return "'" & Replace(val, "'", "''") & "' "
        End If
    End Function

    ''' <summary>
    ''' NullValue is written as-is between spaces, so the caller supplies a valid SQL token such as
    ''' DEFAULT or ''.
    ''' </summary>
    Public Function sqlStrEsc(ByVal val As String, ByVal NullValue As String) As String
        If (val & "") = "" Then
            Return " " & NullValue & " "
        Else
            Return "'" & Replace(val, "'", "''") & "' "
        End If
    End Function

    ''' <summary>
    ''' IsNumeric and CDec read the text in the current culture, while the output uses the invariant
    ''' culture. The literal therefore always uses "." as its decimal point. Unlike the null branch,
    ''' the numeric result has no trailing space.
    ''' </summary>
    Public Function sqlNumEsc(ByVal val As String) As String
        If (val & "") = "" Then
            Return "null "
        ElseIf IsNumeric(val) Then
            Return CDec(val).ToString(System.Globalization.CultureInfo.InvariantCulture)
        End If
        Return "null "
    End Function

    ''' <summary>
    ''' The Integer NullValue is returned through implicit conversion to String, e.g. 0 gives "0".
    ''' </summary>
    Public Function sqlNumEsc(ByVal val As String, ByVal NullValue As Integer) As String
        If (val & "") = "" Then
            Return NullValue
        ElseIf IsNumeric(val) Then
            Return CDec(val).ToString(System.Globalization.CultureInfo.InvariantCulture)
        End If
        Return NullValue
    End Function

    Public Function sqlDatEsc(ByVal val As String) As String
        If (val & "") = "" Then
            Return "null "
        ElseIf IsDate(val) Then
            ' The text is parsed with CDate under the current culture, then written with a fixed
            ' "yyyy/MM/dd HH:mm:ss" pattern.
            Return "'" & CDate(val).ToString("yyyy/MM/dd HH:mm:ss") & "' "
        End If
        Return "null "
    End Function

    ''' <summary>
    ''' FullMatch is 0 and the others follow as 1 to 3. Out-of-range values fall to each Select's
    ''' Case Else, which matches like ForwardMatch.
    ''' </summary>
    Public Enum MatchPattern
        FullMatch = 0
        ForwardMatch
        CenterMatch
        BackwardMatch
    End Enum

    ''' <summary>
    ''' Returns only the quoted pattern, so the caller writes "field LIKE" before it. Equals is
    ''' called on value, so Nothing throws a NullReferenceException, while "" gives "NULL ".
    ''' </summary>
    Public Function sqlLikeEsc(ByVal value As String, Optional mode As MatchPattern = MatchPattern.ForwardMatch) As String
        If value.Equals("") Then
            Return "NULL "
        End If
        value = value.Replace("'", "''")
        value = value.Replace("[", "[[]")
        value = value.Replace("%", "[%]")
        value = value.Replace("_", "[_]")
        value = value.Replace("^", "[^]")
        Select Case mode
            Case MatchPattern.FullMatch
                Return " '" & value & "' "
            Case MatchPattern.ForwardMatch
                Return " '" & value & "%' "
            Case MatchPattern.CenterMatch
                Return " '%" & value & "%' "
            Case MatchPattern.BackwardMatch
                Return " '%" & value & "' "
            Case Else
                Return " '" & value & "%' "
        End Select
    End Function

    ''' <summary>
    ''' Emits one LIKE per word, joined by bool, which is inserted verbatim. For example ("Msg",
    ''' "err  db") gives " ( ( Msg LIKE '%err%' )  OR ( Msg LIKE '%db%' )  ) ". The default mode
    ''' here is CenterMatch, not ForwardMatch. Whitespace-only input yields one empty word, so
    ''' CenterMatch produces LIKE '%%'.
    ''' </summary>
    Public Function sqlMultiLikeEsc(ByVal field As String, ByVal value As String, Optional mode As MatchPattern = MatchPattern.CenterMatch, Optional bool As String = "OR") As String
        Dim sReturn As String = ""
        Dim items() As String

        If value.Equals("") Then
            sReturn = "NULL "
            Return " ( " & sReturn & " ) "
        End If
        Dim val As String = value
        Dim regexBlank As New Regex("(\s)\1{1,}")
        val = val.Replace("　", " ")
        val = Trim(val)
        val = regexBlank.Replace(val, " ")
        val = val.Replace("'", "''")
        ' As in MakeSqlString, "[" is escaped before the other wildcards so their added brackets
        ' stay intact.
        val = val.Replace("[", "[[]")
        val = val.Replace("%", "[%]")
        val = val.Replace("_", "[_]")
        val = val.Replace("^", "[^]")
        items = Split(val, " ")
        For i As Integer = 0 To items.Count - 1
            sReturn = sReturn & IIf(sReturn = "", "", " " & bool & " ")
            Select Case mode
                Case MatchPattern.FullMatch
                    sReturn = sReturn & "( " & field & " LIKE '" & items(i) & "' ) "
                Case MatchPattern.ForwardMatch
                    sReturn = sReturn & "( " & field & " LIKE '" & items(i) & "%' ) "
                Case MatchPattern.CenterMatch
                    sReturn = sReturn & "( " & field & " LIKE '%" & items(i) & "%' ) "
                Case MatchPattern.BackwardMatch
                    sReturn = sReturn & "( " & field & " LIKE '%" & items(i) & "' ) "
                Case Else
                    sReturn = sReturn & "( " & field & " LIKE '" & items(i) & "%' ) "
            End Select
        Next
        Return " ( " & sReturn & " ) "
    End Function

End Class
