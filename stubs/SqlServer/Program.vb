' Stands in for SQL Server: a TDS server on 127.0.0.1 that hands every statement to MariaDB (see TdsSession, TSql).
'   SqlServer.exe [port]                 serve (port from the argument, env TDS_PORT or 1433; MariaDB port from env MDB_PORT or 3306;
'                                        TDS_LOG=1 prints each statement as MariaDB gets it)
'   SqlServer.exe --apply schema.sql     through a running stand-in: drop and create database DB_NAME, run the file's GO batches
Imports System.Data.SqlClient
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text.RegularExpressions
Imports System.Threading

Module Program

    Public MariaDbPort As Integer = EnvInt("MDB_PORT", 3306)
    Public LogSql As Boolean = Environment.GetEnvironmentVariable("TDS_LOG") = "1"     ' print each statement as MariaDB gets it

    Function Main(args As String()) As Integer
        Dim port = If(args.Length > 0 AndAlso Integer.TryParse(args(0), Nothing), CInt(args(0)), EnvInt("TDS_PORT", 1433))
        If args.Length = 2 AndAlso args(0) = "--apply" Then Return Apply(args(1), EnvInt("TDS_PORT", 1433))
        Dim listener As New TcpListener(IPAddress.Loopback, port)
        listener.Start()
        Console.WriteLine("SQL Server stand-in on 127.0.0.1:" & port & ", MariaDB on 127.0.0.1:" & MariaDbPort)
        Do
            Dim client = listener.AcceptTcpClient()
            client.NoDelay = True
            Dim th As New Thread(AddressOf New TdsSession(client).Run) With {.IsBackground = True}
            th.Start()
        Loop
    End Function

    Private Function EnvInt(name As String, fallback As Integer) As Integer
        Dim v As Integer
        Return If(Integer.TryParse(Environment.GetEnvironmentVariable(name), v), v, fallback)
    End Function

    Private Function Env(name As String, fallback As String) As String
        Dim v = Environment.GetEnvironmentVariable(name)
        Return If(String.IsNullOrEmpty(v), fallback, v)
    End Function

    ''' <summary>Loads a schema script through the stand-in into a fresh database DB_NAME (login DB_USER/DB_PASS).</summary>
    Private Function Apply(file As String, port As Integer) As Integer
        Dim dbName = Env("DB_NAME", "plantafel")
        Dim cs As New SqlConnectionStringBuilder With {.DataSource = "127.0.0.1," & port, .InitialCatalog = "master",
            .UserID = Env("DB_USER", "plantafel"), .Password = Env("DB_PASS", "plantafel"), .Encrypt = False, .Pooling = False}
        Dim batch = ""
        Try
            Using cn As New SqlConnection(cs.ConnectionString)
                cn.Open()
                For Each stmt In {"DROP DATABASE IF EXISTS [" & dbName & "]", "CREATE DATABASE [" & dbName & "]"}
                    batch = stmt
                    Using cmd As New SqlCommand(stmt, cn) : cmd.ExecuteNonQuery() : End Using
                Next
                cn.ChangeDatabase(dbName)
                For Each batch In Regex.Split(IO.File.ReadAllText(file), "^\s*GO\s*$", RegexOptions.Multiline Or RegexOptions.IgnoreCase)
                    If batch.Trim() = "" Then Continue For
                    Using cmd As New SqlCommand(batch, cn) : cmd.ExecuteNonQuery() : End Using
                Next
            End Using
            Console.WriteLine("schema " & file & " applied to database " & dbName)
            Return 0
        Catch ex As Exception
            Console.Error.WriteLine("apply failed: " & ex.Message & vbLf & batch)
            Return 1
        End Try
    End Function

End Module
