' Stands in for SQL Server: one client connection of the TDS stand-in, served by its own MariaDB connection.
Imports System.IO
Imports System.Net.Sockets
Imports System.Text
Imports MySqlConnector

Friend Class TdsSession
    ''' <summary>
    ''' The packet size stays 4096 whatever the login asked for, and the environment change reports
    ''' it unchanged; SQL Server takes the client's requested size within its limits.
    ''' </summary>
    Private Const PacketSize = 4096
    Private Shared lastTranId As Long = 0

    Private ReadOnly client As TcpClient
    Private ReadOnly net As NetworkStream
    Private db As MySqlConnection
    Private loginDb As String = ""
    Private curDb As String = "master"
    Private tranId As Long = 0                      ' 0: no open transaction
    Private textColumns As HashSet(Of String)       ' names of the text columns of curDb (for `+`)
    Private bitFunctionDb As String

    Public Sub New(client As TcpClient)
        Me.client = client : net = client.GetStream()
    End Sub

    Public Sub Run()
        Try
            Do
                Dim type, status As Integer
                Dim p = ReadMessage(type, status)
                If p Is Nothing Then Exit Do
                If (status And &H8) <> 0 AndAlso db IsNot Nothing Then ResetSession()
                Select Case type
                    Case &H12 : Send(Prelogin())
                    Case &H10 : If Not Login(p) Then Exit Do
                    Case &H1 : SqlBatch(p)
                    Case &H3 : Rpc(p)
                    Case &HE : TransactionRequest(p)
                    ' Attention is answered with DONE and the ATTN bit at once; each request here
                    ' runs to its end before the next message is read, so nothing is cancelled,
                    ' unlike SQL Server, which stops the running batch.
                    Case &H6
                        Dim w As New TdsWriter
                        w.Done(&HFD, TdsWriter.DoneAttn, 0, 0) : Send(w)
                    Case Else : Exit Do
                End Select
            Loop
        Catch ex As Exception
            Console.Error.WriteLine("session: " & ex.Message)
        Finally
            If db IsNot Nothing Then db.Dispose()
            client.Close()
        End Try
    End Sub

#Region "Packets"

    Private Function ReadMessage(ByRef type As Integer, ByRef status As Integer) As Byte()
        Dim ms As New MemoryStream, hdr(7) As Byte, first = True
        Do
            If Not ReadExact(hdr) Then Return Nothing
            If first Then type = hdr(0) : status = hdr(1) : first = False
            Dim body(((CInt(hdr(2)) << 8) Or hdr(3)) - 9) As Byte
            If Not ReadExact(body) Then Return Nothing
            ms.Write(body, 0, body.Length)
            If (hdr(1) And 1) <> 0 Then Return ms.ToArray()
        Loop
    End Function

    Private Function ReadExact(buf As Byte()) As Boolean
        Dim got = 0
        While got < buf.Length
            Dim n = net.Read(buf, got, buf.Length - got)
            If n <= 0 Then Return False
            got += n
        End While
        Return True
    End Function

    ''' <summary>Sends a response (type 0x04) in packets of PacketSize.</summary>
    Private Sub Send(w As TdsWriter)
        Dim data = w.ToArray(), pos = 0, id = 1
        Do
            Dim n = Math.Min(PacketSize - 8, data.Length - pos)
            Dim pk(n + 7) As Byte
            pk(0) = 4 : pk(1) = CByte(If(pos + n >= data.Length, 1, 0))
            ' Bytes 4 and 5 (the SPID) stay zero, whereas SQL Server puts the session's id there.
            pk(2) = CByte((n + 8) >> 8) : pk(3) = CByte((n + 8) And &HFF) : pk(6) = CByte(id And &HFF)
            Array.Copy(data, pos, pk, 8, n)
            net.Write(pk, 0, pk.Length)
            pos += n : id += 1
        Loop While pos < data.Length
    End Sub

    ''' <summary>PRELOGIN answer: version 15.0.2000, ENCRYPTION=2 (not supported) so the login comes in clear, MARS off.</summary>
    Private Function Prelogin() As TdsWriter
        Dim opts = {New Byte() {15, 0, &H7, &HD0, 0, 0}, New Byte() {2}, New Byte() {0}, New Byte() {}, New Byte() {0}}
        Dim w As New TdsWriter, data As New TdsWriter, offset = 5 * opts.Length + 1
        For i = 0 To opts.Length - 1
            w.U8(i) : w.U8(offset >> 8) : w.U8(offset) : w.U8(0) : w.U8(opts(i).Length)
            data.Raw(opts(i)) : offset += opts(i).Length
        Next
        w.U8(&HFF) : w.Append(data)
        Return w
    End Function

#End Region

#Region "Login"

    Private Function Login(p As Byte()) As Boolean
        Dim f(8) As String
        For i = 0 To 8
            Dim off = BitConverter.ToUInt16(p, 36 + 4 * i), len = BitConverter.ToUInt16(p, 38 + 4 * i)
            Dim raw = p.Skip(off).Take(2 * len).ToArray()
            If i = 2 Then raw = raw.Select(Function(b) CByte((((b Xor &HA5) << 4) And &HF0) Or ((b Xor &HA5) >> 4))).ToArray()
            f(i) = Encoding.Unicode.GetString(raw)
        Next
        Dim user = f(1), database = f(8)
        loginDb = If(database.Equals("master", StringComparison.OrdinalIgnoreCase), "", database)
        Dim w As New TdsWriter
        Try
            ' Credentials are checked by MariaDB, not against SQL Server logins; of the login
            ' fields only the user, password and database are used, and the rest are read and
            ' ignored.
            Dim cs As New MySqlConnectionStringBuilder With {
                .Server = "127.0.0.1", .Port = CUInt(Program.MariaDbPort), .UserID = user, .Password = f(2), .Database = loginDb,
                .SslMode = MySqlSslMode.None, .AllowPublicKeyRetrieval = True, .AllowUserVariables = True,
                .ConvertZeroDateTime = True, .TreatTinyAsBoolean = False, .DefaultCommandTimeout = 0}
            db = New MySqlConnection(cs.ConnectionString)
            db.Open()
            ' MSSQL mode takes [names], N'…' and @@IDENTITY
            Exec("SET SESSION sql_mode='MSSQL'")
        Catch ex As Exception
            Dim unknownDb = TypeOf ex Is MySqlException AndAlso DirectCast(ex, MySqlException).Number = 1049
            w.ErrorToken(If(unknownDb, 4060, 18456), 14, If(unknownDb, "Cannot open database """ & database & """ requested by the login. ", "") &
                         "Login failed for user '" & user & "'. (" & ex.Message & ")")
            w.Done(&HFD, TdsWriter.DoneError, 0, 0)
            Send(w)
            Return False
        End Try
        curDb = If(loginDb = "", "master", loginDb)
        w.EnvChange(1, curDb, "master")
        w.EnvChange(2, "us_english", "")
        w.EnvChange(4, PacketSize.ToString(), PacketSize.ToString())
        w.EnvChangeBytes(7, TdsWriter.Collation, New Byte() {})
        w.LoginAck()
        w.Done(&HFD, 0, 0, 0)
        Send(w)
        Return True
    End Function

    ''' <summary>Pooled connection handed out again (status bit 0x08): back to the state after login.</summary>
    Private Sub ResetSession()
        ' Only the open transaction and the current database are reset; SQL Server's connection
        ' reset also drops temporary tables and restores SET options and other session state.
        If tranId <> 0 Then Exec("ROLLBACK") : tranId = 0
        If loginDb <> "" AndAlso Not curDb.Equals(loginDb, StringComparison.OrdinalIgnoreCase) Then
            Exec("USE """ & loginDb & """") : curDb = loginDb : textColumns = Nothing
        End If
    End Sub

#End Region

#Region "Requests"

    Private Sub SqlBatch(p As Byte())
        Dim r As New TdsReader(p)
        r.SkipAllHeaders()
        RunSql(Encoding.Unicode.GetString(p, r.Pos, p.Length - r.Pos), New List(Of KeyValuePair(Of String, Object)), False)
    End Sub

    ''' <summary>RPC: sp_executesql (ProcID 10 or by name) with the statement, the declarations and the typed values.</summary>
    Private Sub Rpc(p As Byte())
        Dim values As New List(Of KeyValuePair(Of String, Object))
        Dim proc As String
        Try
            Dim r As New TdsReader(p)
            r.SkipAllHeaders()
            Dim nameLen = r.U16()
            ' Only sp_executesql is served; other procedures, including system ones such as
            ' sp_prepexec that SQL Server runs, get error 2812.
            proc = If(nameLen = &HFFFF, If(r.U16() = 10, "sp_executesql", "#proc"), r.Unicode(nameLen))
            r.U16()
            While Not r.AtEnd
                Dim name = r.BVarChar()
                ' The parameter status flags, the output flag among them, are ignored, so no
                ' output parameter values go back as SQL Server would send them.
                r.U8()
                values.Add(New KeyValuePair(Of String, Object)(name, TdsTypes.ReadValue(r)))
            End While
            If Not proc.EndsWith("sp_executesql", StringComparison.OrdinalIgnoreCase) OrElse values.Count = 0 Then
                Throw New NotSupportedException("Could not find stored procedure '" & proc & "'.")
            End If
        Catch ex As Exception
            Dim w As New TdsWriter
            w.ErrorToken(2812, 16, ex.Message) : w.Done(&HFE, TdsWriter.DoneError, &HE0, 0)
            Send(w)
            Return
        End Try
        RunSql(CStr(values(0).Value), values.Skip(2).ToList(), True)
    End Sub

    ''' <summary>Runs the statements of a batch one after another; the first failing one ends it with an ERROR token.</summary>
    Private Sub RunSql(sql As String, params As List(Of KeyValuePair(Of String, Object)), rpc As Boolean)
        Dim w As New TdsWriter, doneTok = If(rpc, &HFF, &HFD), lastDone = -1
        Try
            For Each st In TSql.SplitStatements(TSql.Tokenize(sql))
                lastDone = Execute(st, params, w, doneTok)
            Next
            If rpc Then
                w.U8(&H79) : w.I32(0) : w.Done(&HFE, 0, &HE0, 0)
            ElseIf lastDone < 0 Then
                w.Done(&HFD, 0, 0, 0)
            Else
                w.ClearMore(lastDone)
            End If
        Catch ex As Exception
            Console.Error.WriteLine("error: " & ex.Message & vbLf & "  in: " & sql)
            w.ErrorToken(ErrorNumber(ex), 16, ex.Message)
            w.Done(If(rpc, &HFE, &HFD), TdsWriter.DoneError, If(rpc, &HE0, 0), 0)
        End Try
        Send(w)
    End Sub

    ''' <summary>One statement; returns the position of its last DONE token in w.</summary>
    Private Function Execute(st As List(Of Tok), params As List(Of KeyValuePair(Of String, Object)), w As TdsWriter, doneTok As Integer) As Integer
        Dim usesBit As Boolean
        Dim ifParts = TSql.SplitIf(st)
        If ifParts IsNot Nothing Then
            ' IF cond stmt ELSE stmt: the stand-in tests the condition and runs the chosen branch
            Dim cond = TSql.Rewrite(ifParts(0), AddressOf IsTextColumn, usesBit)
            Dim branch = If(Convert.ToInt32(Scalar("SELECT CASE WHEN " & cond & " THEN 1 ELSE 0 END", params)) = 1, ifParts(1), ifParts(2))
            If branch.Count > 0 Then Return Execute(branch, params, w, doneTok)
            Return DoneAt(w, doneTok, 0, 0, 0)
        End If
        Dim first = st(0).Text.ToUpperInvariant()
        Select Case first
            Case "USE"
                Dim name = st(1).Name
                Exec("USE """ & name & """")
                w.EnvChange(1, name, curDb)
                curDb = name : textColumns = Nothing
                Return DoneAt(w, doneTok, 0, 0, 0)
            Case "BACKUP"
                Backup(st, params)
                Return DoneAt(w, doneTok, 0, 0, 0)
            Case "DBCC"
                ' DBCC SHRINKFILE: MariaDB keeps no SQL Server log file to shrink
                Return DoneAt(w, doneTok, 0, 0, 0)
        End Select
        Dim sql = TSql.Rewrite(st, AddressOf IsTextColumn, usesBit)
        If usesBit Then EnsureBitFunction()
        If Program.LogSql Then Console.WriteLine(sql)
        Dim last = -1
        Using cmd = NewCommand(sql, params), rd = cmd.ExecuteReader()
            Do
                If rd.FieldCount > 0 Then last = DoneAt(w, doneTok, TdsWriter.DoneCount, &HC1, WriteResultSet(w, rd))
            Loop While rd.NextResult()
            If last < 0 Then
                Dim cmdCode = Array.IndexOf({"INSERT", "DELETE", "UPDATE"}, first)
                last = DoneAt(w, doneTok, If(cmdCode >= 0, TdsWriter.DoneCount, 0), If(cmdCode >= 0, &HC3 + cmdCode, 0), If(cmdCode >= 0, rd.RecordsAffected, 0))
            End If
        End Using
        If first = "CREATE" OrElse first = "ALTER" OrElse first = "DROP" Then textColumns = Nothing
        Return last
    End Function

    Private Function DoneAt(w As TdsWriter, token As Integer, status As Integer, cmd As Integer, count As Long) As Integer
        Dim pos = w.Length
        w.Done(token, status Or TdsWriter.DoneMore, cmd, count)
        Return pos
    End Function

    Private Function WriteResultSet(w As TdsWriter, rd As MySqlDataReader) As Integer
        Dim schema = rd.GetSchemaTable(), cols As New List(Of TdsTypes.Column)
        For i = 0 To rd.FieldCount - 1
            Dim row = schema.Rows(i)
            Dim num = Function(col As String) If(schema.Columns.Contains(col) AndAlso Not IsDBNull(row(col)), Convert.ToInt64(row(col)), 0L)
            cols.Add(TdsTypes.Describe(rd.GetName(i), rd.GetFieldType(i), rd.GetDataTypeName(i), num("ColumnSize"),
                                       CInt(num("NumericPrecision")), CInt(num("NumericScale"))))
        Next
        TdsTypes.WriteColMetadata(w, cols)
        Dim n = 0
        While rd.Read()
            w.U8(&HD1)
            For i = 0 To cols.Count - 1
                TdsTypes.WriteValue(w, cols(i), rd.GetValue(i))
            Next
            n += 1
        End While
        Return n
    End Function

    ''' <summary>Transaction manager request: begin (5), commit (7), rollback (8), save (9).</summary>
    Private Sub TransactionRequest(p As Byte())
        Dim w As New TdsWriter
        Try
            Dim r As New TdsReader(p)
            r.SkipAllHeaders()
            Dim kind = r.U16()
            Select Case kind
                ' The isolation level and name that come with the begin request are not read and
                ' have no effect, unlike on SQL Server.
                Case 5
                    Exec("START TRANSACTION")
                    tranId = Threading.Interlocked.Increment(lastTranId)
                    w.EnvChangeBytes(8, BitConverter.GetBytes(tranId), New Byte() {})
                Case 7, 8
                    r.U8() ' isolation level (begin) / name follows for commit and rollback
                    r.Pos -= 1
                    Dim name = r.BVarChar()
                    If kind = 8 AndAlso name <> "" Then
                        Exec("ROLLBACK TO SAVEPOINT """ & name & """")
                    Else
                        Exec(If(kind = 7, "COMMIT", "ROLLBACK"))
                        w.EnvChangeBytes(If(kind = 7, 9, 10), New Byte() {}, BitConverter.GetBytes(tranId))
                        tranId = 0
                    End If
                Case 9
                    Exec("SAVEPOINT """ & r.BVarChar() & """")
            End Select
            w.Done(&HFD, 0, 0, 0)
        Catch ex As Exception
            w.ErrorToken(ErrorNumber(ex), 16, ex.Message) : w.Done(&HFD, TdsWriter.DoneError, 0, 0)
        End Try
        Send(w)
    End Sub

#End Region

#Region "MariaDB"

    Private Function NewCommand(sql As String, params As List(Of KeyValuePair(Of String, Object))) As MySqlCommand
        Dim cmd As New MySqlCommand(sql, db)
        For Each p In params
            cmd.Parameters.AddWithValue(p.Key, p.Value)
        Next
        Return cmd
    End Function

    Private Sub Exec(sql As String)
        Using cmd As New MySqlCommand(sql, db)
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    Private Function Scalar(sql As String, params As List(Of KeyValuePair(Of String, Object))) As Object
        Using cmd = NewCommand(sql, params)
            Return cmd.ExecuteScalar()
        End Using
    End Function

    ''' <summary>Is name a text column in every table of the current database that has it? (decides `+`)</summary>
    Private Function IsTextColumn(name As String) As Boolean
        If textColumns Is Nothing Then
            textColumns = New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
            Using cmd As New MySqlCommand("SELECT COLUMN_NAME FROM information_schema.COLUMNS WHERE TABLE_SCHEMA = DATABASE() GROUP BY COLUMN_NAME " &
                    "HAVING SUM(DATA_TYPE NOT IN ('char','varchar','tinytext','text','mediumtext','longtext')) = 0", db), rd = cmd.ExecuteReader()
                While rd.Read() : textColumns.Add(rd.GetString(0)) : End While
            End Using
        End If
        Return textColumns.Contains(name)
    End Function

    ''' <summary>CONVERT(bit, x) / CAST(x AS bit): MariaDB has no BIT cast, a function returning BIT(1) gives the column type.</summary>
    Private Sub EnsureBitFunction()
        If curDb.Equals(bitFunctionDb, StringComparison.OrdinalIgnoreCase) Then Return
        Exec("CREATE FUNCTION IF NOT EXISTS tsql_bit(x DOUBLE) RETURNS BIT(1) DETERMINISTIC RETURN x <> 0")
        bitFunctionDb = curDb
    End Sub

    Private Shared Function ErrorNumber(ex As Exception) As Integer
        ' MariaDB errors without a mapping below, and every other exception, are reported as 50000
        ' rather than the number SQL Server would give.
        If Not TypeOf ex Is MySqlException Then Return 50000
        Select Case DirectCast(ex, MySqlException).Number
            Case 1146 : Return 208      ' invalid object name
            Case 1054 : Return 207      ' invalid column name
            Case 1062 : Return 2627     ' duplicate key
            Case 1064 : Return 102      ' syntax error
            Case 1048 : Return 515      ' NULL into NOT NULL column
            Case 1451, 1452 : Return 547
            Case Else : Return 50000
        End Select
    End Function

#End Region

#Region "BACKUP DATABASE"

    ''' <summary>BACKUP DATABASE name TO DISK = path: writes the database as an SQL script (tables, views, rows) to path.</summary>
    Private Sub Backup(st As List(Of Tok), params As List(Of KeyValuePair(Of String, Object)))
        ' The file written is a MariaDB SQL script, which SQL Server's RESTORE cannot read, and
        ' any backup options after the path are ignored.
        Dim valueOf = Function(t As Tok) As String
                          If t.Kind = TokKind.Var Then Return CStr(params.First(Function(p) p.Key.Equals(t.Text, StringComparison.OrdinalIgnoreCase)).Value)
                          If t.Kind = TokKind.Str Then Return t.Text.Substring(t.Text.IndexOf("'"c) + 1).TrimEnd("'"c).Replace("''", "'")
                          Return t.Name
                      End Function
        Dim eq = st.FindIndex(Function(t) t.IsSym("="))
        Dim dbName = valueOf(st(2)), path = valueOf(st(eq + 1))
        Dim objects As New List(Of String())
        Using cmd As New MySqlCommand("SELECT TABLE_NAME, TABLE_TYPE FROM information_schema.TABLES WHERE TABLE_SCHEMA = @db ORDER BY TABLE_TYPE, TABLE_NAME", db)
            cmd.Parameters.AddWithValue("@db", dbName)
            Using rd = cmd.ExecuteReader()
                While rd.Read() : objects.Add({rd.GetString(0), rd.GetString(1)}) : End While
            End Using
        End Using
        If objects.Count = 0 Then Throw New InvalidOperationException("Database '" & dbName & "' does not exist or has no tables.")
        Using wr As New StreamWriter(path, False, New UTF8Encoding(False))
            wr.WriteLine("-- backup of database " & dbName & " by the SQL Server stand-in, " & DateTime.Now.ToString("s"))
            wr.WriteLine("SET SESSION sql_mode='MSSQL,NO_BACKSLASH_ESCAPES';")
            For Each o In objects
                Dim qname = """" & dbName & """.""" & o(0) & """"
                wr.WriteLine(CStr(Scalar2("SHOW CREATE TABLE " & qname)) & ";")
                If o(1) <> "BASE TABLE" Then Continue For
                Using cmd As New MySqlCommand("SELECT * FROM " & qname, db), rd = cmd.ExecuteReader()
                    While rd.Read()
                        Dim vals = Enumerable.Range(0, rd.FieldCount).Select(Function(i) Literal(rd.GetValue(i)))
                        wr.WriteLine("INSERT INTO """ & o(0) & """ VALUES (" & String.Join(", ", vals) & ");")
                    End While
                End Using
            Next
        End Using
    End Sub

    ''' <summary>Second column of the first row (SHOW CREATE TABLE/VIEW).</summary>
    Private Function Scalar2(sql As String) As Object
        Using cmd As New MySqlCommand(sql, db), rd = cmd.ExecuteReader()
            rd.Read()
            Return rd.GetValue(1)
        End Using
    End Function

    Private Shared Function Literal(v As Object) As String
        If v Is Nothing OrElse TypeOf v Is DBNull Then Return "NULL"
        If TypeOf v Is String OrElse TypeOf v Is Guid OrElse TypeOf v Is TimeSpan Then Return "'" & v.ToString().Replace("'", "''") & "'"
        If TypeOf v Is DateTime Then Return "'" & DirectCast(v, DateTime).ToString("yyyy-MM-dd HH:mm:ss.fff") & "'"
        If TypeOf v Is Byte() Then Return "0x" & BitConverter.ToString(DirectCast(v, Byte())).Replace("-", "") & If(DirectCast(v, Byte()).Length = 0, "''", "")
        If TypeOf v Is Boolean Then Return If(CBool(v), "1", "0")
        Return Convert.ToString(v, Globalization.CultureInfo.InvariantCulture)
    End Function

#End Region

End Class
