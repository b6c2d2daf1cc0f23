' Stand-in for the SAP Business One DI API: the connection to the stand-in company database.
' Host, port, database, user and password come from the environment (COMPANY_DB_HOST, COMPANY_DB_PORT,
' COMPANY_DB_NAME, COMPANY_DB_USER, COMPANY_DB_PASSWORD) or the application's appSettings of the same
' names; the defaults point at PostgreSQL on this machine as stubs/db/setup.sh starts it.
Imports Npgsql

Public NotInheritable Class CompanyDatabase

    Private Sub New()
    End Sub

    Public Shared Function Setting(name As String, defaultValue As String) As String
        Dim v = Environment.GetEnvironmentVariable(name)
        If String.IsNullOrEmpty(v) Then v = System.Configuration.ConfigurationManager.AppSettings(name)
        If String.IsNullOrEmpty(v) Then v = defaultValue
        Return v
    End Function

    ''' <summary>The Npgsql connection string of the company database.</summary>
    Public Shared Function ConnectionString(Optional database As String = Nothing) As String
        Dim b As New NpgsqlConnectionStringBuilder With {
            .Host = Setting("COMPANY_DB_HOST", "localhost"),
            .Port = CInt(Setting("COMPANY_DB_PORT", "5433")),
            .Database = If(database, Setting("COMPANY_DB_NAME", "SBO_COMPANY")),
            .Username = Setting("COMPANY_DB_USER", "postgres"),
            .Password = Setting("COMPANY_DB_PASSWORD", ""),
            .Pooling = True
        }
        Return b.ConnectionString
    End Function

    Public Shared Function Open() As NpgsqlConnection
        Dim c As New NpgsqlConnection(ConnectionString())
        c.Open()
        Return c
    End Function

    ''' <summary>Runs a statement and returns the number of rows it touched.</summary>
    Public Shared Function Execute(sql As String, ParamArray args() As Object) As Integer
        Using c = Open(), cmd = New NpgsqlCommand(sql, c)
            AddArgs(cmd, args)
            Return cmd.ExecuteNonQuery()
        End Using
    End Function

    ''' <summary>Runs a query and returns its rows in a DataTable.</summary>
    Public Shared Function Query(sql As String, ParamArray args() As Object) As System.Data.DataTable
        Using c = Open(), cmd = New NpgsqlCommand(sql, c)
            AddArgs(cmd, args)
            Dim dt As New System.Data.DataTable()
            Using r = cmd.ExecuteReader()
                dt.Load(r)
            End Using
            Return dt
        End Using
    End Function

    ''' <summary>The arguments are bound in order as @p0, @p1, ...</summary>
    Private Shared Sub AddArgs(cmd As NpgsqlCommand, args() As Object)
        For i = 0 To args.Length - 1
            cmd.Parameters.AddWithValue("p" & i, If(args(i), DBNull.Value))
        Next
    End Sub

End Class
