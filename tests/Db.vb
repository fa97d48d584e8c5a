''' <summary>The test database of the running page (APP_DB).</summary>
Public Module Db
    ''' <summary>
    ''' Set APP_DB to point the tests at another database file; otherwise the path is resolved
    ''' against the working directory.
    ''' </summary>
    Private ReadOnly Path As String = If(Environment.GetEnvironmentVariable("APP_DB"), "../src/App_Data/App.db")

    Public Function Query(sql As String, ParamArray args() As Object) As DataTable
        ' Each call opens its own connection, and Using disposes the command and the connection
        ' even when the statement throws.
        Using cn As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & Path), cmd = Command(cn, sql, args)
            Dim dt As New DataTable
            dt.Load(cmd.ExecuteReader())
            Return dt
        End Using
    End Function

    Public Function Execute(sql As String, ParamArray args() As Object) As Integer
        Using cn As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & Path), cmd = Command(cn, sql, args)
            Return cmd.ExecuteNonQuery()
        End Using
    End Function

    Private Function Command(cn As Mono.Data.Sqlite.SqliteConnection, sql As String, args() As Object) As Mono.Data.Sqlite.SqliteCommand
        cn.Open()
        Dim cmd = cn.CreateCommand()
        cmd.CommandText = sql
        ' Arguments bind by position, so the SQL names the first one @p0, the second @p1, and so
        ' on.
        For i = 0 To args.Length - 1
            cmd.Parameters.AddWithValue("@p" & i, args(i))
        Next
        Return cmd
    End Function

    ''' <summary>The request number the page will show next.</summary>
    Public Function NextRequestNo() As String
        ' REQ_NO is cast to an integer so that MAX compares numbers rather than text. On an empty
        ' table MAX is NULL and the result is 1001; a highest number of 1004 gives "1005".
        Return CStr(Query("SELECT IFNULL(MAX(CAST(REQ_NO AS INTEGER)) + 1, 1001) FROM ProcRequest").Rows(0)(0))
    End Function
End Module
