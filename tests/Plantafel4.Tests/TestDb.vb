' Connection data of the test database: MariaDB behind the SQL Server stand-in, started by test.sh
' (scripts/services.sh). Ports and login come from the same environment variables the script uses.
Imports System.Data.SqlClient

Public Module TestDb

    Public ReadOnly Property Server As String
        Get
            Dim port = Environment.GetEnvironmentVariable("TDS_PORT")
            Return If(String.IsNullOrEmpty(port) OrElse port = "1433", "127.0.0.1", "127.0.0.1," & port)
        End Get
    End Property

    Public ReadOnly Property Database As String = If(Environment.GetEnvironmentVariable("DB_NAME"), "plantafel")
    Public ReadOnly Property User As String = If(Environment.GetEnvironmentVariable("DB_USER"), "plantafel")
    Public ReadOnly Property Password As String = If(Environment.GetEnvironmentVariable("DB_PASS"), "plantafel")

    Public ReadOnly Property ConnectionString As String
        Get
            Return String.Format("Data Source={0};Initial Catalog={1};User ID={2};Password={3};Encrypt=False;Pooling=False", Server, Database, User, Password)
        End Get
    End Property

    ''' <summary>Runs a statement on the test database (setting up the rows a test needs).</summary>
    Public Function Exec(sql As String, ParamArray args() As Object) As Integer
        Using cn As New SqlConnection(ConnectionString), cmd As New SqlCommand(sql, cn)
            For i = 0 To args.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, If(args(i), DBNull.Value))
            Next
            cn.Open()
            Return cmd.ExecuteNonQuery()
        End Using
    End Function

    ''' <summary>First value of a query's first row.</summary>
    Public Function Scalar(sql As String, ParamArray args() As Object) As Object
        Using cn As New SqlConnection(ConnectionString), cmd As New SqlCommand(sql, cn)
            For i = 0 To args.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, If(args(i), DBNull.Value))
            Next
            cn.Open()
            Return cmd.ExecuteScalar()
        End Using
    End Function

End Module
