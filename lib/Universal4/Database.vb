' Universal4.Database: the maker's database library (written from its callers in 001-007): the shared
' connection DB, typed parameter lists, SQL date literals and null-safe value converters.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Globalization

Namespace Universal4

    ''' <summary>
    ''' Every DBS* member works on the module-level connection DB and its recorded settings in
    ''' _Parameter, while each DB* counterpart takes an explicit connection; both routes meet in
    ''' Befehl and Abschliessen, which open the connection on demand and close it again when
    ''' AutoCloseConnection is set.
    ''' </summary>
    Public Module Database

#Region "Typen"
        ''' <summary>Art der Datenbankverbindung; Schreibweisen derselben Art haben denselben Wert.</summary>
        Public Enum EnumConnectionType
            NONE = 0
            SQLSERVER = 1
            ''' <summary>
            ''' The aliases share values, so a Select Case on SQLSERVER also matches SQL_SERVER,
            ''' MsSql and SQL, and DBConnect accepts any of these spellings.
            ''' </summary>
            SQL_SERVER = 1
            MsSql = 1
            SQL = 1
            ACCESS = 2
            MsAccess = 2
            OLEDB = 2
            ''' <summary>
            ''' OLEDB and ACCESS_ODBC share the value 2, so DBConnect opens them exactly like
            ''' ACCESS, through OLE DB.
            ''' </summary>
            ACCESS_ODBC = 2
            MySQL = 3
            ORACLE = 4
            POSTGRESQL = 5
            ''' <summary>Die Art der übergebenen (bzw. der gemeinsamen) Verbindung.</summary>
            Standard = -1
            ''' <summary>
            ''' Standard and pc are both -1; DBDate resolves that to the shared connection's type,
            ''' while DBConnect sends it to its Case Else and returns NONE.
            ''' </summary>
            pc = -1
        End Enum

        ''' <summary>Standard: nur das Datum; DateTime: Datum mit Uhrzeit.</summary>
        Public Enum EnumTimeType
            Standard = 0
            DateTime = 1
        End Enum

        ''' <summary>Verbindungsdaten einer geöffneten Verbindung.</summary>
        Public Class DBConnectionParameterData
            Public Type As EnumConnectionType
            Public Server As String = ""
            Public Database As String = ""
            Public User As String = ""
            Public Password As String = ""
        End Class

        ''' <summary>SQL-Teile aus einer Parameterliste (DBParameter).</summary>
        Public Structure DBParameterList
            Dim ParameterList As String
            Dim ValueList As String
            Dim SetList As String
        End Structure
#End Region

#Region "Verbindung"
        ''' <summary>Die gemeinsame Verbindung aller DBS*-Funktionen.</summary>
        Public DB As IDbConnection

        ''' <summary>
        ''' DBSConnect clears the list before adding, so it holds at most one entry; index 0 is the
        ''' shared connection and any other index yields Nothing.
        ''' </summary>
        Private ReadOnly _Parameter As New List(Of DBConnectionParameterData)

        ''' <summary>Verbindungsdaten der gemeinsamen Verbindung (Index 0).</summary>
        Public ReadOnly Property DBConnectionParameter(Index As Integer) As Object
            Get
                If Index < 0 OrElse Index >= _Parameter.Count Then Return Nothing
                Return _Parameter(Index)
            End Get
        End Property

        ''' <summary>Art der gemeinsamen Verbindung (NONE, wenn keine besteht).</summary>
        Public ReadOnly Property DBSConnectionType As EnumConnectionType
            Get
                ' Before the first successful DBSConnect the list is empty, so callers see NONE
                ' and DBDate falls back to its default literal style.
                If _Parameter.Count = 0 Then Return EnumConnectionType.NONE
                Return _Parameter(0).Type
            End Get
        End Property

        ''' <summary>Öffnet die gemeinsame Verbindung DB. Mit nur einem Argument wird die Access-Datei Server geöffnet.</summary>
        Public Function DBSConnect(Server As String, Optional Database As String = "", Optional User As String = "", Optional Password As String = "", Optional ConnectionType As EnumConnectionType = EnumConnectionType.ACCESS, Optional WindowsAuth As Boolean = False) As EnumConnectionType
            Dim Verbindung As IDbConnection = Nothing
            ' The new connection goes into a local first, so a failed attempt leaves DB and its
            ' recorded settings untouched.
            Dim Typ = DBConnect(Verbindung, Server, Database, User, Password, ConnectionType, WindowsAuth)
            If Typ = EnumConnectionType.NONE Then Return Typ
            Try
                ' The old shared connection is disposed only after the new one has opened; errors
                ' while disposing are swallowed so the switch still happens.
                If DB IsNot Nothing AndAlso DB IsNot Verbindung Then DB.Dispose()
            Catch ex As Exception
            End Try
            DB = Verbindung
            _Parameter.Clear()
            ' For Access the single argument is the file path, so it is recorded as Database with
            ' an empty Server; a Nothing User or Password is stored as empty text.
            _Parameter.Add(New DBConnectionParameterData With {.Type = Typ, .Server = If(Typ = EnumConnectionType.ACCESS, "", Server), .Database = If(Typ = EnumConnectionType.ACCESS, Server, Database), .User = NINS(User), .Password = NINS(Password)})
            Return Typ
        End Function

        ''' <summary>Öffnet eine Verbindung in Connection; gibt die Art zurück oder NONE, wenn sie nicht geöffnet werden kann.</summary>
        Public Function DBConnect(ByRef Connection As IDbConnection, ServerOrFile As String, Optional Database As String = "", Optional User As String = "", Optional Password As String = "", Optional ConnectionType As EnumConnectionType = EnumConnectionType.ACCESS, Optional WindowsAuth As Boolean = False) As EnumConnectionType
            Dim Neu As IDbConnection = Nothing
            Try
                ' Cases match by value, so every alias of SQL Server or Access lands in its
                ' branch; the value returned is the one passed in, which equals the canonical
                ' member.
                Select Case ConnectionType
                    Case EnumConnectionType.SQLSERVER
                        ' ApplicationName sends the entry assembly's name to the server; a Nothing
                        ' Database becomes empty text.
                        Dim csb As New SqlConnectionStringBuilder With {.DataSource = ServerOrFile, .InitialCatalog = NINS(Database), .ApplicationName = AppName()}
                        ' With WindowsAuth the User and Password arguments are ignored entirely.
                        If WindowsAuth Then
                            csb.IntegratedSecurity = True
                        Else
                            csb.UserID = NINS(User)
                            csb.Password = NINS(Password)
                        End If
                        Neu = New SqlConnection(csb.ConnectionString)
                    Case EnumConnectionType.ACCESS
                        Neu = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ServerOrFile & ";")
                    Case EnumConnectionType.MySQL
                        Neu = New MySqlConnector.MySqlConnection(New MySqlConnector.MySqlConnectionStringBuilder With {.Server = ServerOrFile, .Database = NINS(Database), .UserID = NINS(User), .Password = NINS(Password), .ApplicationName = AppName()}.ConnectionString)
                    Case EnumConnectionType.POSTGRESQL
                        Neu = New Npgsql.NpgsqlConnection(New Npgsql.NpgsqlConnectionStringBuilder With {.Host = ServerOrFile, .Database = NINS(Database), .Username = NINS(User), .Password = NINS(Password), .ApplicationName = AppName()}.ConnectionString)
                    Case Else
                        ' Oracle: kein Anbieter für .NET Framework vorhanden
                        Return EnumConnectionType.NONE
                End Select
                ' Open runs inside the Try, so an unreachable server or a rejected login is
                ' logged, the half-built connection disposed and NONE returned; Connection is
                ' assigned only after a successful open.
                Neu.Open()
                Connection = Neu
                Return ConnectionType
            Catch ex As Exception
                WriteErrorLog(ex)
                If Neu IsNot Nothing Then Neu.Dispose()
                Return EnumConnectionType.NONE
            End Try
        End Function

        ''' <summary>True, wenn die Verbindung geöffnet werden kann.</summary>
        Public Function DBConnectionCheck(Connection As SqlConnection) As Boolean
            Try
                ' Opens only when not already open, but always closes afterwards, so a connection
                ' that was open before the check is closed on return.
                If Connection.State <> ConnectionState.Open Then Connection.Open()
                Connection.Close()
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>True, wenn die Tabelle mit der Spalte in der gemeinsamen Datenbank vorhanden ist.</summary>
        Public Function DBSTableCheck(TableName As String, ColumnName As String) As Boolean
            Dim dt As DataTable = Nothing
            ' WHERE 1=0 returns the column schema with no rows; the private overload is used with
            ' logging off, so a missing table just yields False without an error log entry.
            If Not DBRead(DB, dt, "SELECT * FROM " & TableName & " WHERE 1=0", Nothing, False, True, EnumConnectionType.Standard, False) Then Return False
            Return dt.Columns.Contains(ColumnName)
        End Function

        Private Function AppName() As String
            Try
                ' GetEntryAssembly can return Nothing when the process was not started from a
                ' managed executable, hence the fallback to this library's assembly.
                Dim asm = If(Reflection.Assembly.GetEntryAssembly(), Reflection.Assembly.GetExecutingAssembly())
                Return asm.GetName().Name
            Catch ex As Exception
                Return "Universal4"
            End Try
        End Function

        ''' <summary>
        ''' Provider choice throughout depends on this test: OLE DB gets OleDbParameter objects,
        ''' positional ? placeholders and its own data adapter.
        ''' </summary>
        Private Function IstOleDb(Connection As IDbConnection) As Boolean
            Return TypeOf Connection Is OleDbConnection
        End Function
#End Region

#Region "Parameter"
        ''' <summary>Hängt einen typisierten Parameter (Wert, Spaltenname, Typ, Länge) an die Liste der gemeinsamen Verbindung an.</summary>
        Public Sub DBSParameterAdd(ByRef Parameters As ArrayList, Value As Object, Name As String, Type As OleDbType, Optional Size As Integer = 0, Optional LeerAlsNull As Boolean = False)
            ' Passes the shared connection so the parameter type matches the provider DB was
            ' opened with; with DB still Nothing a SqlParameter is built instead.
            DBParameterAdd(DB, Parameters, Value, Name, Type, Size, LeerAlsNull)
        End Sub

        ''' <summary>Hängt einen typisierten Parameter für die Verbindung Connection an die Liste an.</summary>
        Public Sub DBParameterAdd(ByRef Connection As IDbConnection, ByRef Parameters As ArrayList, Value As Object, Name As String, Type As OleDbType, Optional Size As Integer = 0, Optional LeerAlsNull As Boolean = False)
            ' A Nothing list is created here and handed back through ByRef, so callers may start
            ' with an unset variable.
            If Parameters Is Nothing Then Parameters = New ArrayList
            Dim Spalte = NINS(Name).Trim
            ' The name is derived from the column: brackets and @ are trimmed and every non-word
            ' character becomes _, e.g. "[Kunden Nr]" gives @Kunden_Nr.
            Dim PName = "@" & Text.RegularExpressions.Regex.Replace(Spalte.Trim("["c, "]"c, "@"c), "\W", "_")
            For Each p As IDataParameter In Parameters
                ' A clash appends _ and the current count, e.g. adding column Menge to a list of
                ' two that already holds @Menge gives @Menge_2; the search stops at the first
                ' clash.
                If String.Equals(p.ParameterName, PName, StringComparison.OrdinalIgnoreCase) Then PName &= "_" & Parameters.Count : Exit For
            Next
            ' Nothing always becomes DBNull; with LeerAlsNull empty text becomes DBNull too, so
            ' empty input is stored as NULL rather than as an empty string.
            If Value Is Nothing OrElse (LeerAlsNull AndAlso NINS(Value).Length = 0) Then Value = DBNull.Value
            Dim Par As IDbDataParameter
            If IstOleDb(Connection) Then
                Par = New OleDbParameter(PName, Type)
            ElseIf Connection Is Nothing OrElse TypeOf Connection Is SqlConnection Then
                Par = New SqlParameter(PName, SqlTyp(Type))
            Else
                ' MySQL, PostgreSQL: Parameter des Anbieters, Typ wie für SQL Server
                Par = Connection.CreateCommand().CreateParameter()
                Par.ParameterName = PName
                ' A throwaway SqlParameter translates the SqlDbType into the provider-neutral
                ' DbType, which the MySQL and PostgreSQL parameters accept.
                Par.DbType = New SqlParameter(PName, SqlTyp(Type)).DbType
            End If
            ' A Size of 0 or less leaves the provider's default length.
            If Size > 0 Then Par.Size = Size
            Par.Value = Value
            ' SourceColumn keeps the column text including any brackets; DBParameter reads it back
            ' as the column name, while ParameterName only serves as the placeholder.
            Par.SourceColumn = Spalte
            Parameters.Add(Par)
        End Sub

        ''' <summary>
        ''' Every type not listed, including all character types, falls through to NVarChar; signed
        ''' and unsigned integer kinds both map to the signed SQL Server type of the same size.
        ''' </summary>
        Private Function SqlTyp(Type As OleDbType) As SqlDbType
            Select Case Type
                Case OleDbType.BigInt, OleDbType.UnsignedBigInt : Return SqlDbType.BigInt
                Case OleDbType.Integer, OleDbType.UnsignedInt : Return SqlDbType.Int
                Case OleDbType.SmallInt, OleDbType.UnsignedSmallInt : Return SqlDbType.SmallInt
                Case OleDbType.TinyInt, OleDbType.UnsignedTinyInt : Return SqlDbType.TinyInt
                Case OleDbType.Boolean : Return SqlDbType.Bit
                Case OleDbType.Currency : Return SqlDbType.Money
                Case OleDbType.Decimal, OleDbType.Numeric, OleDbType.VarNumeric : Return SqlDbType.Decimal
                Case OleDbType.Double : Return SqlDbType.Float
                Case OleDbType.Single : Return SqlDbType.Real
                Case OleDbType.Date, OleDbType.DBDate, OleDbType.DBTimeStamp, OleDbType.Filetime : Return SqlDbType.DateTime
                Case OleDbType.DBTime : Return SqlDbType.Time
                Case OleDbType.Guid : Return SqlDbType.UniqueIdentifier
                Case OleDbType.Binary, OleDbType.VarBinary, OleDbType.LongVarBinary : Return SqlDbType.VarBinary
                Case Else : Return SqlDbType.NVarChar
            End Select
        End Function

        ''' <summary>SQL-Teile aus der Parameterliste: Spaltenliste, Platzhalter und SET-Liste (Indizes -1 = ganze Liste).</summary>
        Public Function DBParameter(ByRef Parameters As ArrayList, Optional InsertBrackets As Boolean = False, Optional IndexStart As Integer = -1, Optional IndexEnd As Integer = -1) As DBParameterList
            Dim Spalten As New List(Of String), Werte As New List(Of String), Setzen As New List(Of String)
            Dim von = If(IndexStart < 0, 0, IndexStart)
            ' Negative indices select the whole list; an IndexEnd past the end is clamped to the
            ' last element, and an empty list gives no iterations and empty parts.
            Dim bis = If(IndexEnd < 0, Parameters.Count - 1, Math.Min(IndexEnd, Parameters.Count - 1))
            For i = von To bis
                Dim p = DirectCast(Parameters(i), IDataParameter)
                Dim Spalte = p.SourceColumn
                ' Brackets are added only where the column is not already bracketed.
                If InsertBrackets AndAlso Not Spalte.StartsWith("[") Then Spalte = "[" & Spalte & "]"
                ' OLE DB placeholders are positional, so the order of the ? marks must follow the
                ' list order in which Befehl adds the parameters; the other providers bind by
                ' name.
                Dim Platzhalter = If(TypeOf p Is OleDbParameter, "?", p.ParameterName)
                Spalten.Add(Spalte)
                Werte.Add(Platzhalter)
                Setzen.Add(Spalte & "=" & Platzhalter)
            Next
            ' Example: two SqlParameters for Menge and Datum give ParameterList "Menge, Datum",
            ' ValueList "@Menge, @Datum" and SetList "SET Menge=@Menge, Datum=@Datum"; with no
            ' parameters SetList is empty rather than a bare SET.
            Return New DBParameterList With {.ParameterList = String.Join(", ", Spalten), .ValueList = String.Join(", ", Werte), .SetList = If(Setzen.Count > 0, "SET " & String.Join(", ", Setzen), "")}
        End Function
#End Region

#Region "Lesen und Ausführen"
        ''' <summary>Liest das Ergebnis von SQL auf der gemeinsamen Verbindung in eine neue Tabelle; True bei Erfolg.</summary>
        Public Function DBSRead(ByRef Table As DataTable, SQL As String, Optional Parameters As ArrayList = Nothing, Optional InsertBrackets As Boolean = False, Optional AutoCloseConnection As Boolean = True) As Boolean
            Return DBRead(DB, Table, SQL, Parameters, InsertBrackets, AutoCloseConnection)
        End Function

        ''' <summary>Wie DBSRead: SELECT in eine DataTable (für DBFields).</summary>
        Public Sub SELECT_INTO_DataTable(ByRef Table As DataTable, SQL As String, Optional AutoCloseConnection As Boolean = True)
            ' The success flag is dropped; on failure Table is an empty table, not Nothing.
            DBSRead(Table, SQL, Nothing, False, AutoCloseConnection)
        End Sub

        ''' <summary>Liest das Ergebnis von SQL auf Connection in eine neue Tabelle; True bei Erfolg.</summary>
        Public Function DBRead(ByRef Connection As IDbConnection, ByRef Table As DataTable, SQL As String, Optional Parameters As ArrayList = Nothing, Optional InsertBrackets As Boolean = False, Optional AutoCloseConnection As Boolean = True, Optional ConnectionType As EnumConnectionType = EnumConnectionType.Standard) As Boolean
            ' This public overload always logs errors; only the private one lets a caller turn
            ' logging off.
            Return DBRead(Connection, Table, SQL, Parameters, InsertBrackets, AutoCloseConnection, ConnectionType, True)
        End Function

        Private Function DBRead(ByRef Connection As IDbConnection, ByRef Table As DataTable, SQL As String, Parameters As ArrayList, InsertBrackets As Boolean, AutoCloseConnection As Boolean, ConnectionType As EnumConnectionType, FehlerLoggen As Boolean) As Boolean
            ' A fresh table is assigned before anything can fail, so callers receive an empty,
            ' non-Nothing table even when the read returns False.
            Table = New DataTable
            Dim cmd As IDbCommand = Nothing
            Try
                cmd = Befehl(Connection, SQL, Parameters, Nothing)
                Dim da As Common.DbDataAdapter
                If IstOleDb(Connection) Then
                    da = New OleDbDataAdapter(DirectCast(cmd, OleDbCommand))
                ElseIf TypeOf cmd Is SqlCommand Then
                    da = New SqlDataAdapter(DirectCast(cmd, SqlCommand))
                Else
                    ' For MySQL and PostgreSQL the adapter comes from the provider factory of the
                    ' connection's own type, so no adapter class for them is named here.
                    da = Common.DbProviderFactories.GetFactory(DirectCast(Connection, Common.DbConnection)).CreateDataAdapter()
                    da.SelectCommand = DirectCast(cmd, Common.DbCommand)
                End If
                ' Disposing the adapter leaves the connection alone, and Fill keeps an already
                ' open connection open, which is why Abschliessen does the closing.
                Using da
                    da.Fill(Table)
                End Using
                Return True
            Catch ex As Exception
                If FehlerLoggen Then WriteErrorLog(ex, SQL)
                Return False
            Finally
                ' Runs on success and failure alike, detaching the parameters and closing the
                ' connection when requested.
                Abschliessen(Connection, cmd, AutoCloseConnection)
            End Try
        End Function

        ''' <summary>Führt SQL auf der gemeinsamen Verbindung aus; gibt die Zahl der betroffenen Zeilen zurück (-1 bei Fehler).</summary>
        Public Function DBSExecute(SQL As String, Optional Parameters As ArrayList = Nothing, Optional InsertBrackets As Boolean = False, Optional AutoCloseConnection As Boolean = True, Optional ConstraintList As ArrayList = Nothing) As Integer
            Return DBExecute(DB, SQL, Parameters, InsertBrackets, AutoCloseConnection, EnumConnectionType.Standard, ConstraintList)
        End Function

        ''' <summary>Führt SQL auf Connection aus; gibt die Zahl der betroffenen Zeilen zurück (-1 bei Fehler).</summary>
        Public Function DBExecute(ByRef Connection As IDbConnection, SQL As String, Optional Parameters As ArrayList = Nothing, Optional InsertBrackets As Boolean = False, Optional AutoCloseConnection As Boolean = True, Optional ConnectionType As EnumConnectionType = EnumConnectionType.Standard, Optional ConstraintList As ArrayList = Nothing) As Integer
            Dim cmd As IDbCommand = Nothing
            Try
                cmd = Befehl(Connection, SQL, Parameters, ConstraintList)
                ' ExecuteNonQuery itself returns -1 for statements other than INSERT, UPDATE and
                ' DELETE, so a -1 result alone does not prove an error.
                Return cmd.ExecuteNonQuery()
            Catch ex As Exception
                WriteErrorLog(ex, SQL)
                Return -1
            Finally
                Abschliessen(Connection, cmd, AutoCloseConnection)
            End Try
        End Function

        ''' <summary>INSERT INTO TableName aus der Parameterliste auf der gemeinsamen Verbindung.</summary>
        Public Sub DBSInsert(TableName As String, Parameters As ArrayList, Optional InsertBrackets As Boolean = False, Optional AutoCloseConnection As Boolean = False)
            ' AutoCloseConnection defaults to False here, unlike DBSRead and DBSExecute, so the
            ' shared connection stays open after an insert unless the caller asks otherwise.
            DBInsert(DB, TableName, Parameters, InsertBrackets, AutoCloseConnection)
        End Sub

        ''' <summary>INSERT INTO TableName aus der Parameterliste auf Connection.</summary>
        Public Sub DBInsert(ByRef Connection As IDbConnection, TableName As String, Parameters As ArrayList, Optional InsertBrackets As Boolean = False, Optional AutoCloseConnection As Boolean = False)
            ' The same list supplies the column text, the placeholders and the values, so column
            ' order and positional ? placeholders always agree.
            Dim Teile = DBParameter(Parameters, InsertBrackets)
            DBExecute(Connection, "INSERT INTO " & TableName & " (" & Teile.ParameterList & ") VALUES (" & Teile.ValueList & ")", Parameters, InsertBrackets, AutoCloseConnection)
        End Sub

        ''' <summary>UPDATE TableName SET … WHERE WhereCondition aus der Parameterliste auf der gemeinsamen Verbindung.</summary>
        Public Sub DBSUpdate(TableName As String, Parameters As ArrayList, WhereCondition As String)
            ' The SET list comes from the whole parameter list without brackets, and the
            ' connection stays open; there is no way to pass values for placeholders in
            ' WhereCondition, and an empty condition leaves the UPDATE without a WHERE clause.
            DBExecute(DB, "UPDATE " & TableName & " " & DBParameter(Parameters).SetList & If(NINS(WhereCondition).Trim.Length > 0, " WHERE " & WhereCondition, ""), Parameters, False, False)
        End Sub

        ''' <summary>SQL-Ausdruck für die nächste freie ID (MAX + 1) von TableName.IDField.</summary>
        Public Function GetNewID(TableName As String, IDField As String) As String
            Dim dt As DataTable = Nothing
            ' Unlike NewID this returns text and falls back to "1" when the read fails or yields
            ' no row; an empty table gives a NULL maximum, read as 0, so also "1"; a highest ID of
            ' 41 gives "42".
            If Not DBSRead(dt, "SELECT MAX(" & IDField & ") AS MaxID FROM " & TableName) OrElse dt.Rows.Count = 0 Then Return "1"
            Return (NINI(dt.Rows(0)("MaxID"), 0, 0) + 1).ToString
        End Function

        Private Function Befehl(Connection As IDbConnection, SQL As String, Parameters As ArrayList, ConstraintList As ArrayList) As IDbCommand
            ' The connection is opened on demand, so callers may pass a closed one; a Nothing
            ' connection raises here and reaches the caller's error branch.
            If Connection.State <> ConnectionState.Open Then Connection.Open()
            Dim cmd = Connection.CreateCommand()
            cmd.CommandText = SQL
            ' Allows statements to run for up to 600 seconds before the provider cancels them.
            cmd.CommandTimeout = 600
            ' Parameters go in before ConstraintList, so with OLE DB any ? in a WHERE clause is
            ' bound after the SET or VALUES placeholders.
            For Each Liste In {Parameters, ConstraintList}
                If Liste Is Nothing Then Continue For
                For Each p As IDataParameter In Liste
                    cmd.Parameters.Add(p)
                Next
            Next
            Return cmd
        End Function

        ''' <summary>
        ''' Errors during cleanup are swallowed so they never replace the result or the logged error
        ''' of the statement; the connection is closed only when AutoCloseConnection is set.
        ''' </summary>
        Private Sub Abschliessen(Connection As IDbConnection, cmd As IDbCommand, AutoCloseConnection As Boolean)
            Try
                If cmd IsNot Nothing Then
                    ' Parameter freigeben, damit die Liste nochmals verwendet werden kann
                    cmd.Parameters.Clear()
                    cmd.Dispose()
                End If
                If AutoCloseConnection AndAlso Connection IsNot Nothing AndAlso Connection.State <> ConnectionState.Closed Then Connection.Close()
            Catch ex As Exception
            End Try
        End Sub
#End Region

#Region "Datum und Kalenderwoche"
        ''' <summary>Datum als SQL-Literal für die Art der Verbindung (Standard: die gemeinsame Verbindung).</summary>
        Public Function DBDate(Value As Date, Optional ConnectionType As EnumConnectionType = EnumConnectionType.Standard) As String
            ' Standard means the shared connection's type; with no connection that is NONE, which,
            ' like SQL Server, falls into the Else branch.
            If ConnectionType = EnumConnectionType.Standard Then ConnectionType = DBSConnectionType
            Select Case ConnectionType
                Case EnumConnectionType.ACCESS
                    ' Access takes the #...# form with the month before the day; the escaped
                    ' slashes and the invariant culture keep the separators literal under any
                    ' regional setting.
                    Return Value.ToString("\#MM\/dd\/yyyy\#", CultureInfo.InvariantCulture)
                Case EnumConnectionType.MySQL, EnumConnectionType.POSTGRESQL, EnumConnectionType.ORACLE
                    Return Value.ToString("\'yyyy-MM-dd\'", CultureInfo.InvariantCulture)
                Case Else
                    ' SQL Server reads the unseparated yyyyMMdd form the same way under every
                    ' language setting.
                    Return Value.ToString("\'yyyyMMdd\'", CultureInfo.InvariantCulture)
            End Select
        End Function

        ''' <summary>Datum als SQL-Literal für die gemeinsame Verbindung.</summary>
        Public Function DBSDate(Value As Date) As String
            Return DBDate(Value)
        End Function

        ''' <summary>Datum mit Uhrzeit als SQL-Literal für die gemeinsame Verbindung; Nachkommastellen = Stellen der Sekundenbruchteile (0-3).</summary>
        Public Function DBSDateTime(Value As Date, Optional Nachkommastellen As Integer = 0) As String
            ' Nachkommastellen is clamped to 3, e.g. 5 yields .fff; 0 or less adds no fraction.
            Dim f = "yyyy-MM-dd\THH:mm:ss" & If(Nachkommastellen > 0, "." & New String("f"c, Math.Min(Nachkommastellen, 3)), "")
            ' Only the shared connection's type is consulted: Access gets its #...# form without
            ' fractions, every other type, SQL Server included, gets the quoted ISO form with T.
            If DBSConnectionType = EnumConnectionType.ACCESS Then Return Value.ToString("\#MM\/dd\/yyyy HH:mm:ss\#", CultureInfo.InvariantCulture)
            Return "'" & Value.ToString(f, CultureInfo.InvariantCulture) & "'"
        End Function

        ''' <summary>ISO-Kalenderwoche als sortierbarer Text "YYYYWW".</summary>
        Public Function DBKW(Value As Date) As String
            ' Die Woche gehört zu dem Jahr, in dem ihr Donnerstag liegt
            Dim Donnerstag = Value.Date.AddDays(3 - ((CInt(Value.DayOfWeek) + 6) Mod 7))
            ' (DayOfWeek + 6) Mod 7 counts days since Monday, so a Sunday (0) gives 6 and moves
            ' back 3 days to its Thursday, while a Monday moves ahead 3; a Thursday with DayOfYear
            ' 8 gives (8 - 1) \ 7 + 1 = 2, i.e. week 02, and the year is the Thursday's, so days
            ' at a year boundary can carry the neighbouring year.
            Return Donnerstag.Year.ToString("0000") & ((Donnerstag.DayOfYear - 1) \ 7 + 1).ToString("00")
        End Function
#End Region

#Region "Null-sichere Umwandlungen"
        Private Function IstNull(Value As Object) As Boolean
            Return Value Is Nothing OrElse TypeOf Value Is DBNull
        End Function

        ''' <summary>Text des Wertes; IfNull bei Nothing/DBNull, IfEmpty bei leerem Text.</summary>
        Public Function NINS(Value As Object, Optional IfNull As String = "", Optional IfEmpty As String = "") As String
            If IstNull(Value) Then Return IfNull
            Dim s As String
            Try
                ' CStr converts numbers, dates and booleans using the current culture; ToString is
                ' the fallback for objects CStr cannot convert.
                s = CStr(Value)
            Catch ex As Exception
                s = Value.ToString
            End Try
            ' IfEmpty applies only to genuinely empty text; whitespace is returned unchanged.
            If s.Length = 0 Then Return IfEmpty
            Return s
        End Function

        ''' <summary>Ganzzahl; IfNull bei Nothing/DBNull, IfInvalid bei nicht umwandelbaren Werten.</summary>
        Public Function NINI(Value As Object, Optional IfNull As Integer = 0, Optional IfInvalid As Integer = 0) As Integer
            If IstNull(Value) Then Return IfNull
            Try
                ' Strings are checked first so non-numeric text returns IfInvalid without an
                ' exception; CInt rounds halves to the even neighbour, e.g. "2.5" gives 2 and 3.5
                ' gives 4, and out-of-range values land in the Catch.
                If TypeOf Value Is String AndAlso Not IsNumeric(Value) Then Return IfInvalid
                Return CInt(Value)
            Catch ex As Exception
                Return IfInvalid
            End Try
        End Function

        ''' <summary>Gleitkommazahl; IfNull bei Nothing/DBNull, IfInvalid bei nicht umwandelbaren Werten.</summary>
        Public Function NIND(Value As Object, Optional IfNull As Double = 0, Optional IfInvalid As Double = 0) As Double
            If IstNull(Value) Then Return IfNull
            Try
                ' Same pattern as NINI but without rounding; numeric strings are read with the
                ' current culture's separators.
                If TypeOf Value Is String AndAlso Not IsNumeric(Value) Then Return IfInvalid
                Return CDbl(Value)
            Catch ex As Exception
                Return IfInvalid
            End Try
        End Function

        ''' <summary>Datum; IfNull bei Nothing/DBNull/ungültigen Werten. Standard liefert nur das Datum, DateTime auch die Uhrzeit.</summary>
        Public Function NINT(Value As Object, Optional IfNull As Date = Nothing, Optional TimeType As EnumTimeType = EnumTimeType.Standard) As Date
            If IstNull(Value) Then Return IfNull
            Try
                ' Text is accepted only when IsDate can parse it in the current culture; the
                ' default IfNull is the default Date value.
                If TypeOf Value Is String AndAlso Not IsDate(Value) Then Return IfNull
                Dim d = CDate(Value)
                ' Standard cuts the time back to midnight; only DateTime keeps it.
                Return If(TimeType = EnumTimeType.DateTime, d, d.Date)
            Catch ex As Exception
                Return IfNull
            End Try
        End Function

        ''' <summary>Wahrheitswert; IfNull bei Nothing/DBNull/ungültigen Werten. Zahlen: ungleich 0 = True.</summary>
        Public Function NINB(Value As Object, Optional IfNull As Boolean = False) As Boolean
            If IstNull(Value) Then Return IfNull
            Try
                If TypeOf Value Is String Then
                    Dim s = CStr(Value).Trim
                    ' The function's own name is the TryParse target, so "true" or "False" in any
                    ' letter case returns at once; "0" and "2" then take the numeric route, giving
                    ' False and True, and any other text returns IfNull.
                    If Boolean.TryParse(s, NINB) Then Return NINB
                    If IsNumeric(s) Then Return CDbl(s) <> 0
                    Return IfNull
                End If
                ' Non-string values go through CBool, so any nonzero number is True; values CBool
                ' rejects return IfNull through the Catch.
                Return CBool(Value)
            Catch ex As Exception
                Return IfNull
            End Try
        End Function
#End Region

    End Module

End Namespace
