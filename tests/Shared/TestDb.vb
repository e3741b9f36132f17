Imports System.Data.SqlClient

''' <summary>
''' Test helper: runs SQL, with values as parameters @p0, @p1, ..., on its own connection to the
''' program's database (the global sqlPreference).
''' </summary>
Friend Module TestDb
    Public Function Rows(text As String, ParamArray values() As Object) As DataTable
        Dim dt As New DataTable
        Using db As New clsSqlDbIf(sqlPreference, True), cmd = db.CreatSqlCommand(text)
            For i = 0 To values.Length - 1 : cmd.Parameters.AddWithValue("@p" & i, values(i)) : Next
            Call New SqlDataAdapter(cmd).Fill(dt)
        End Using
        Return dt
    End Function

    ''' <summary>The first value of the first row, or Nothing.</summary>
    Public Function Sql(text As String, ParamArray values() As Object) As Object
        Dim dt = Rows(text, values)
        Return If(dt.Rows.Count > 0, dt.Rows(0)(0), Nothing)
    End Function
End Module
