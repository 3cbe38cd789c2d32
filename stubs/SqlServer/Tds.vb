' Stands in for SQL Server: TDS byte layouts (packets, tokens, data types) as Mono's System.Data.SqlClient sends and reads them.
Imports System.IO
Imports System.Numerics
Imports System.Text

''' <summary>Builds a TDS response (little-endian tokens).</summary>
Friend Class TdsWriter
    Private ReadOnly ms As New MemoryStream

    ''' <summary>
    ''' Every NVARCHAR column and the login's collation change carry this one fixed collation,
    ''' whereas SQL Server sends each column's own collation.
    ''' </summary>
    Public Shared ReadOnly Collation As Byte() = {&H9, &H4, &HD0, &H0, &H34}   ' SQL_Latin1_General_CP1_CI_AS

    Public Sub U8(v As Integer)
        ms.WriteByte(CByte(v And &HFF))
    End Sub
    Public Sub U16(v As Integer)
        U8(v) : U8(v >> 8)
    End Sub
    Public Sub I32(v As Integer)
        Raw(BitConverter.GetBytes(v))
    End Sub
    Public Sub I64(v As Long)
        Raw(BitConverter.GetBytes(v))
    End Sub
    Public Sub Raw(b As Byte())
        ms.Write(b, 0, b.Length)
    End Sub
    Public Sub BVarChar(s As String)
        If s.Length > 255 Then s = s.Substring(0, 255)
        U8(s.Length) : Raw(Encoding.Unicode.GetBytes(s))
    End Sub
    Public Sub UsVarChar(s As String)
        U16(s.Length) : Raw(Encoding.Unicode.GetBytes(s))
    End Sub
    Public Sub Append(w As TdsWriter)
        Raw(w.ToArray())
    End Sub
    Public ReadOnly Property Length As Integer
        Get
            Return CInt(ms.Length)
        End Get
    End Property
    ''' <summary>Takes the MORE bit off the DONE token at pos (the last one of a batch).</summary>
    Public Sub ClearMore(pos As Integer)
        Dim buf = ms.GetBuffer()
        buf(pos + 1) = CByte(buf(pos + 1) And &HFE)
    End Sub
    Public Function ToArray() As Byte()
        Return ms.ToArray()
    End Function

#Region "Tokens"

    Public Const DoneMore = &H1, DoneError = &H2, DoneCount = &H10, DoneAttn = &H20

    ''' <summary>DONE (FD), DONEPROC (FE) or DONEINPROC (FF).</summary>
    Public Sub Done(token As Integer, status As Integer, cmd As Integer, count As Long)
        U8(token) : U16(status) : U16(cmd) : I64(count)
    End Sub

    Public Sub EnvChange(type As Integer, newValue As String, oldValue As String)
        U8(&HE3) : U16(1 + 1 + 2 * newValue.Length + 1 + 2 * oldValue.Length)
        U8(type) : BVarChar(newValue) : BVarChar(oldValue)
    End Sub

    Public Sub EnvChangeBytes(type As Integer, newValue As Byte(), oldValue As Byte())
        U8(&HE3) : U16(1 + 1 + newValue.Length + 1 + oldValue.Length)
        U8(type) : U8(newValue.Length) : Raw(newValue) : U8(oldValue.Length) : Raw(oldValue)
    End Sub

    ''' <summary>
    ''' State is always 1, the server's procedure name empty and the line number 1, whereas SQL
    ''' Server reports the real state, procedure and line of the error.
    ''' </summary>
    Public Sub ErrorToken(number As Integer, cls As Integer, message As String)
        Dim body As New TdsWriter
        body.I32(number) : body.U8(1) : body.U8(cls) : body.UsVarChar(message)
        body.BVarChar("SqlServerStandIn") : body.BVarChar("") : body.I32(1)
        Dim b = body.ToArray()
        U8(&HAA) : U16(b.Length) : Raw(b)
    End Sub

    ''' <summary>
    ''' Always acknowledges TDS 7.4 and reports version 15.0.2000, whatever TDS version the client's
    ''' login asked for; SQL Server answers with the version it has negotiated with the client.
    ''' </summary>
    Public Sub LoginAck()
        Dim prog = "Microsoft SQL Server"
        U8(&HAD) : U16(1 + 4 + 1 + 2 * prog.Length + 4)
        U8(1) : Raw({&H74, 0, 0, 4}) : BVarChar(prog) : Raw({15, 0, &H7, &HD0})
    End Sub

#End Region

End Class

''' <summary>Reads a request payload.</summary>
Friend Class TdsReader
    Private ReadOnly b As Byte()
    Public Pos As Integer

    Public Sub New(data As Byte(), Optional start As Integer = 0)
        b = data : Pos = start
    End Sub
    Public ReadOnly Property AtEnd As Boolean
        Get
            Return Pos >= b.Length
        End Get
    End Property
    Public Function U8() As Integer
        Pos += 1 : Return b(Pos - 1)
    End Function
    Public Function U16() As Integer
        Pos += 2 : Return BitConverter.ToUInt16(b, Pos - 2)
    End Function
    Public Function I32() As Integer
        Pos += 4 : Return BitConverter.ToInt32(b, Pos - 4)
    End Function
    Public Function U64() As ULong
        Pos += 8 : Return BitConverter.ToUInt64(b, Pos - 8)
    End Function
    Public Function Bytes(n As Integer) As Byte()
        Dim r(n - 1) As Byte
        Array.Copy(b, Pos, r, 0, n) : Pos += n
        Return r
    End Function
    Public Function Unicode(chars As Integer) As String
        Return Encoding.Unicode.GetString(Bytes(2 * chars))
    End Function
    Public Function BVarChar() As String
        Return Unicode(U8())
    End Function
    ''' <summary>Skips ALL_HEADERS (batch, RPC, transaction manager requests).</summary>
    Public Sub SkipAllHeaders()
        Pos += BitConverter.ToInt32(b, Pos)
    End Sub
End Class

''' <summary>Data types: RPC parameter values in, result columns out.</summary>
Friend Module TdsTypes

    Private ReadOnly Day0 As New DateTime(1900, 1, 1)
    Private ReadOnly Ansi As Encoding = GetAnsi()

    Private Function GetAnsi() As Encoding
        Try
            Return Encoding.GetEncoding(1252)
        Catch ex As Exception
            Return Encoding.GetEncoding(28591)
        End Try
    End Function

#Region "Parameter values"

    ''' <summary>TYPE_INFO and value of one RPC parameter, as a .NET value (DBNull for NULL).</summary>
    Public Function ReadValue(r As TdsReader) As Object
        Dim type = r.U8()
        Select Case type
            Case &H30 : Return CByte(r.U8())                                    ' INT1
            Case &H32 : Return r.U8() <> 0                                      ' BIT
            Case &H34 : Return BitConverter.ToInt16(r.Bytes(2), 0)              ' INT2
            Case &H38 : Return r.I32()                                          ' INT4
            Case &H7F : Return BitConverter.ToInt64(r.Bytes(8), 0)              ' INT8
            Case &H3B : Return BitConverter.ToSingle(r.Bytes(4), 0)             ' FLT4
            Case &H3E : Return BitConverter.ToDouble(r.Bytes(8), 0)             ' FLT8
            Case &H3D : Return FixedValue(&H6F, r.Bytes(8))                     ' DATETIME
            Case &H3A : Return FixedValue(&H6F, r.Bytes(4))                     ' DATETIM4
            Case &H3C : Return FixedValue(&H6E, r.Bytes(8))                     ' MONEY
            Case &H7A : Return FixedValue(&H6E, r.Bytes(4))                     ' MONEY4
            Case &H26, &H68, &H6D, &H6E, &H6F, &H24                             ' INTN, BITN, FLTN, MONEYN, DATETIMN, GUID
                r.U8()
                Dim n = r.U8()
                Return If(n = 0, DBNull.Value, FixedValue(type, r.Bytes(n)))
            Case &H6A, &H6C                                                     ' DECIMALN, NUMERICN
                r.U8() : r.U8()
                Dim scale = r.U8(), n = r.U8()
                If n = 0 Then Return DBNull.Value
                Dim positive = r.U8() = 1, m = r.Bytes(n - 1).Concat(New Byte(15) {}).ToArray()
                Return New Decimal(BitConverter.ToInt32(m, 0), BitConverter.ToInt32(m, 4), BitConverter.ToInt32(m, 8), Not positive, CByte(scale))
            Case &H28                                                           ' DATEN
                Dim n = r.U8()
                Return If(n = 0, DBNull.Value, CObj(DateTime.MinValue.AddDays(Int3(r.Bytes(3)))))
            Case &H29, &H2A, &H2B                                               ' TIMEN, DATETIME2N, DATETIMEOFFSETN
                Dim scale = r.U8(), n = r.U8()
                If n = 0 Then Return DBNull.Value
                Dim tlen = If(scale <= 2, 3, If(scale <= 4, 4, 5))
                Dim tb = r.Bytes(tlen).Concat(New Byte(7 - tlen) {}).ToArray()
                Dim time = TimeSpan.FromTicks(BitConverter.ToInt64(tb, 0) * CLng(Math.Pow(10, 7 - scale)))
                If type = &H29 Then Return time
                Dim dt = DateTime.MinValue.AddDays(Int3(r.Bytes(3))).Add(time)
                If type = &H2B Then Return New DateTimeOffset(dt, TimeSpan.Zero).ToOffset(TimeSpan.FromMinutes(BitConverter.ToInt16(r.Bytes(2), 0)))
                Return dt
            Case &HA7, &HAF, &HE7, &HEF                                         ' BIGVARCHAR, BIGCHAR, NVARCHAR, NCHAR
                ' The five collation bytes are skipped, so non-Unicode text is always decoded as
                ' code page 1252 (or Latin-1 if that is missing), not by the collation the client
                ' sent as SQL Server does.
                Dim max = r.U16() : r.Bytes(5)
                Dim data = If(max = &HFFFF, ReadPlp(r), ReadShortLen(r))
                If data Is Nothing Then Return DBNull.Value
                Return If(type >= &HE7, Encoding.Unicode.GetString(data), Ansi.GetString(data))
            Case &HA5, &HAD                                                     ' BIGVARBINARY, BIGBINARY
                Dim max = r.U16()
                Dim data = If(max = &HFFFF, ReadPlp(r), ReadShortLen(r))
                Return If(data Is Nothing, DBNull.Value, CObj(data))
            Case &H63, &H23, &H22                                               ' NTEXT, TEXT, IMAGE
                r.I32()
                If type <> &H22 Then r.Bytes(5)
                Dim n = r.I32()
                If n = -1 Then Return DBNull.Value
                Dim data = r.Bytes(n)
                Return If(type = &H22, CObj(data), If(type = &H63, Encoding.Unicode.GetString(data), Ansi.GetString(data)))
            Case Else
                ' XML, UDT, sql_variant, table-valued and any other parameter types not listed end
                ' here with an error, though SQL Server accepts them.
                Throw New NotSupportedException("parameter type 0x" & type.ToString("X2"))
        End Select
    End Function

    Private Function Int3(b As Byte()) As Integer
        Return b(0) Or (CInt(b(1)) << 8) Or (CInt(b(2)) << 16)
    End Function

    Private Function FixedValue(type As Integer, b As Byte()) As Object
        Select Case type
            Case &H26
                Select Case b.Length
                    Case 1 : Return b(0)
                    Case 2 : Return BitConverter.ToInt16(b, 0)
                    Case 4 : Return BitConverter.ToInt32(b, 0)
                    Case Else : Return BitConverter.ToInt64(b, 0)
                End Select
            Case &H68 : Return b(0) <> 0
            Case &H6D : Return If(b.Length = 4, CObj(BitConverter.ToSingle(b, 0)), BitConverter.ToDouble(b, 0))
            Case &H6E
                If b.Length = 4 Then Return BitConverter.ToInt32(b, 0) / 10000D
                Return ((CLng(BitConverter.ToInt32(b, 0)) << 32) Or BitConverter.ToUInt32(b, 4)) / 10000D
            Case &H6F
                If b.Length = 4 Then Return Day0.AddDays(BitConverter.ToUInt16(b, 0)).AddMinutes(BitConverter.ToUInt16(b, 2))
                Return Day0.AddDays(BitConverter.ToInt32(b, 0)).AddMilliseconds(Math.Round(BitConverter.ToUInt32(b, 4) * 10 / 3.0))
            Case Else : Return New Guid(b)
        End Select
    End Function

    Private Function ReadShortLen(r As TdsReader) As Byte()
        Dim n = r.U16()
        Return If(n = &HFFFF, Nothing, r.Bytes(n))
    End Function

    Private Function ReadPlp(r As TdsReader) As Byte()
        If r.U64() = ULong.MaxValue Then Return Nothing
        Dim ms As New MemoryStream
        Do
            Dim n = r.I32()
            If n = 0 Then Exit Do
            ms.Write(r.Bytes(n), 0, n)
        Loop
        Return ms.ToArray()
    End Function

#End Region

#Region "Result columns"

    ''' <summary>How one result column goes out: its TDS type and length/precision/scale.</summary>
    Friend Class Column
        Public Name As String
        Public Type As Integer      ' 0x26 INTN, 0x68 BITN, 0x6A DECIMALN, 0x6D FLTN, 0x6F DATETIMN, 0x24 GUID, 0xE7 NVARCHAR, 0xA5 BIGVARBINARY
        Public Size As Integer      ' byte length; &HFFFF = MAX (PLP)
        Public Precision As Integer
        Public Scale As Integer
    End Class

    ''' <summary>Column description from the MariaDB reader's field type, type name and size.</summary>
    Public Function Describe(name As String, ft As Type, typeName As String, size As Long, precision As Integer, scale As Integer) As Column
        Dim c As New Column With {.Name = name}
        If typeName.StartsWith("BIT", StringComparison.OrdinalIgnoreCase) OrElse ft Is GetType(Boolean) Then
            c.Type = &H68 : c.Size = 1
        ElseIf ft Is GetType(SByte) OrElse ft Is GetType(Byte) Then
            c.Type = &H26 : c.Size = 1
        ElseIf ft Is GetType(Short) Then
            c.Type = &H26 : c.Size = 2
        ElseIf ft Is GetType(Integer) OrElse ft Is GetType(UShort) Then
            c.Type = &H26 : c.Size = 4
        ElseIf ft Is GetType(Long) OrElse ft Is GetType(UInteger) OrElse ft Is GetType(ULong) Then
            c.Type = &H26 : c.Size = 8
        ElseIf ft Is GetType(Decimal) Then
            ' Decimal columns always get length 17, the size for precision 29 to 38, and each
            ' value is written with 16 magnitude bytes; SQL Server sends 5, 9, 13 or 17 depending
            ' on precision.
            c.Type = &H6A : c.Size = 17
            c.Precision = Math.Max(1, Math.Min(38, precision)) : c.Scale = Math.Max(0, Math.Min(c.Precision, scale))
        ElseIf ft Is GetType(Double) Then
            c.Type = &H6D : c.Size = 8
        ElseIf ft Is GetType(Single) Then
            c.Type = &H6D : c.Size = 4
        ElseIf ft Is GetType(DateTime) Then
            c.Type = &H6F : c.Size = 8
        ElseIf ft Is GetType(Guid) Then
            c.Type = &H24 : c.Size = 16
        ElseIf ft Is GetType(Byte()) Then
            c.Type = &HA5 : c.Size = If(size > 0 AndAlso size <= 8000, CInt(size), &HFFFF)
        Else
            ' Every field type not matched above, TIME values (TimeSpan) included, goes out as
            ' NVARCHAR text through ToText, where SQL Server would send its own date and time
            ' types.
            c.Type = &HE7 : c.Size = If(size > 0 AndAlso size <= 4000, CInt(size) * 2, &HFFFF)
        End If
        Return c
    End Function

    Public Sub WriteColMetadata(w As TdsWriter, cols As List(Of Column))
        w.U8(&H81) : w.U16(cols.Count)
        For Each c In cols
            w.I32(0) : w.U16(1)     ' flags: nullable (Mono's SqlClient failed on rows of INTN columns flagged NOT NULL)
            w.U8(c.Type)
            Select Case c.Type
                Case &H6A : w.U8(17) : w.U8(c.Precision) : w.U8(c.Scale)
                Case &HE7 : w.U16(c.Size) : w.Raw(TdsWriter.Collation)
                Case &HA5 : w.U16(c.Size)
                Case Else : w.U8(c.Size)
            End Select
            w.BVarChar(c.Name)
        Next
    End Sub

    ''' <summary>One value of a ROW token.</summary>
    Public Sub WriteValue(w As TdsWriter, c As Column, v As Object)
        Dim isNull = v Is Nothing OrElse TypeOf v Is DBNull
        Select Case c.Type
            Case &HE7, &HA5
                Dim data As Byte() = Nothing
                If Not isNull Then data = If(c.Type = &HA5, DirectCast(v, Byte()), Encoding.Unicode.GetBytes(ToText(v)))
                If c.Size <> &HFFFF Then
                    If isNull Then w.U16(&HFFFF) Else w.U16(data.Length) : w.Raw(data)
                ElseIf isNull Then
                    w.I64(-1)
                Else
                    w.I64(data.Length)
                    If data.Length > 0 Then w.I32(data.Length) : w.Raw(data)
                    w.I32(0)
                End If
                Return
        End Select
        If isNull Then w.U8(0) : Return
        Select Case c.Type
            Case &H68
                w.U8(1) : w.U8(If(Convert.ToUInt64(If(TypeOf v Is Boolean, If(CBool(v), 1, 0), v)) <> 0, 1, 0))
            Case &H26
                w.U8(c.Size)
                Select Case c.Size
                    Case 1 : w.U8(Convert.ToInt32(v))
                    Case 2 : w.U16(Convert.ToInt16(v))
                    Case 4 : w.I32(Convert.ToInt32(v))
                    Case Else : w.I64(Convert.ToInt64(v))
                End Select
            Case &H6A
                Dim d = Math.Round(Convert.ToDecimal(v), c.Scale)
                Dim bits = Decimal.GetBits(d), sc = (bits(3) >> 16) And &HFF
                Dim mag = New BigInteger(BitConverter.GetBytes(bits(0)).Concat(BitConverter.GetBytes(bits(1))).Concat(BitConverter.GetBytes(bits(2))).Concat({CByte(0)}).ToArray())
                mag *= BigInteger.Pow(10, c.Scale - sc)
                Dim mb = mag.ToByteArray()
                w.U8(17) : w.U8(If(d < 0, 0, 1))
                w.Raw(mb.Concat(New Byte(15) {}).Take(16).ToArray())
            Case &H6D
                w.U8(c.Size)
                If c.Size = 4 Then w.Raw(BitConverter.GetBytes(Convert.ToSingle(v))) Else w.Raw(BitConverter.GetBytes(Convert.ToDouble(v)))
            Case &H6F
                Dim dt = Convert.ToDateTime(v)
                Dim days = CInt(Math.Floor((dt.Date - Day0).TotalDays))
                Dim ticks = CLng(Math.Round(dt.TimeOfDay.TotalMilliseconds * 0.3))
                If ticks >= 25920000 Then days += 1 : ticks = 0
                w.U8(8) : w.I32(days) : w.I32(CInt(ticks))
            Case &H24
                w.U8(16) : w.Raw(If(TypeOf v Is Guid, DirectCast(v, Guid), New Guid(v.ToString())).ToByteArray())
        End Select
    End Sub

    Private Function ToText(v As Object) As String
        If TypeOf v Is TimeSpan Then Return DirectCast(v, TimeSpan).ToString()
        If TypeOf v Is DateTime Then Return DirectCast(v, DateTime).ToString("yyyy-MM-dd HH:mm:ss.fff")
        Return Convert.ToString(v, Globalization.CultureInfo.InvariantCulture)
    End Function

#End Region

End Module
