Namespace Cylaza.Mediware.CAS.Domain
    ''' <summary>
    ''' The database (connection string "App") and parameterised SQL on it. Arguments bind in order to @p0, @p1, ...;
    ''' a Date binds as 'yyyy-MM-dd HH:mm:ss' text, Date.MinValue (unset) and Nothing as NULL.
    ''' </summary>
    Friend Module DataAccess
        ''' <summary>A container's code in the page's form: 'code', or 'code,colour' when it has a colour (table alias C).</summary>
        Friend Const ContainerCode As String = "IFNULL(C.PPC_CODE || IFNULL(',' || C.PPC_COLOR, ''), '')"

        ''' <summary>Opens a connection; Mono.Data.Sqlite itself expands |DataDirectory|.</summary>
        Friend Function Open() As Mono.Data.Sqlite.SqliteConnection
            Dim cn As New Mono.Data.Sqlite.SqliteConnection(System.Configuration.ConfigurationManager.ConnectionStrings("App").ConnectionString)
            cn.Open()
            Return cn
        End Function

        ''' <summary>A command on cn with its arguments bound.</summary>
        Private Function Command(cn As Mono.Data.Sqlite.SqliteConnection, sql As String, args() As Object) As Mono.Data.Sqlite.SqliteCommand
            Dim cmd = cn.CreateCommand()
            cmd.CommandText = sql
            For i = 0 To args.Length - 1
                Dim v = args(i)
                If TypeOf v Is Date Then v = If(CDate(v) = Date.MinValue, Nothing, CDate(v).ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture))
                cmd.Parameters.AddWithValue("@p" & i, If(v, DBNull.Value))
            Next
            Return cmd
        End Function

        ''' <summary>The rows a query returns.</summary>
        Friend Function Query(sql As String, ParamArray args() As Object) As DataTable
            Dim dt As New DataTable
            Using cn = Open(), cmd = Command(cn, sql, args), da As New Mono.Data.Sqlite.SqliteDataAdapter(cmd)
                da.Fill(dt)
            End Using
            Return dt
        End Function

        ''' <summary>The first column of the first row, Nothing when there is no row.</summary>
        Friend Function Scalar(sql As String, ParamArray args() As Object) As Object
            Using cn = Open(), cmd = Command(cn, sql, args)
                Return cmd.ExecuteScalar()
            End Using
        End Function

        ''' <summary>Runs a statement on its own connection; the number of rows changed.</summary>
        Friend Function Execute(sql As String, ParamArray args() As Object) As Integer
            Using cn = Open()
                Return Execute(cn, sql, args)
            End Using
        End Function

        ''' <summary>Runs a statement on cn (inside its transaction, if any); the number of rows changed.</summary>
        Friend Function Execute(cn As Mono.Data.Sqlite.SqliteConnection, sql As String, ParamArray args() As Object) As Integer
            Using cmd = Command(cn, sql, args)
                Return cmd.ExecuteNonQuery()
            End Using
        End Function
    End Module
End Namespace
