' Stands in for SQL Server: turns the T-SQL the program sends into MariaDB SQL (sql_mode MSSQL).
' Only the constructs of shared/schema.md §3 are rewritten; everything else goes through as written.
Imports System.Text

''' <summary>
''' Turns one T-SQL statement into MariaDB SQL at the token level. Tokenize splits the text into Tok
''' items, and SplitStatements and SplitIf cut a batch into statements and IF parts. Rewrite then
''' edits the tokens in place, and Emit writes them back. The rewrites here never remove a token
''' from the list; they blank its Text or add Before/After text, so indexes found earlier stay
''' valid. Rewrite runs Concat over the whole statement first, then the per-token passes, and
''' TableDdl last.
''' </summary>
Public Enum TokKind
    Word        ' name or keyword
    Quoted      ' [name], "name", `name`
    Str         ' 'text', N'text'
    Num
    Var         ' @name, @@name
    Sym         ' operator or punctuation
End Enum

Public Class Tok
    Public Kind As TokKind
    Public Text As String           ' "" = dropped
    Public Space As Boolean         ' white space before it in the source
    Public Before As String = ""    ' SQL put in front of / after the token by a rewrite
    Public After As String = ""

    Public Sub New(kind As TokKind, text As String, space As Boolean)
        Me.Kind = kind : Me.Text = text : Me.Space = space
    End Sub

    Public Function IsWord(ParamArray words() As String) As Boolean
        If Kind <> TokKind.Word Then Return False
        For Each w In words
            If String.Equals(Text, w, StringComparison.OrdinalIgnoreCase) Then Return True
        Next
        Return False
    End Function

    Public Function IsSym(s As String) As Boolean
        Return Kind = TokKind.Sym AndAlso Text = s
    End Function

    ''' <summary>Name without brackets/quotes (Word or Quoted).</summary>
    Public ReadOnly Property Name As String
        Get
            Return If(Kind = TokKind.Quoted, Text.Substring(1, Text.Length - 2), Text)
        End Get
    End Property
End Class

Public Module TSql

    ''' <summary>Words that never start a value (used to find operands and aliases).</summary>
    Private ReadOnly Keywords As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {
        "SELECT", "FROM", "WHERE", "AND", "OR", "NOT", "IN", "EXISTS", "ON", "AS", "WHEN", "THEN", "ELSE", "END",
        "VALUES", "SET", "BY", "ORDER", "GROUP", "HAVING", "JOIN", "INNER", "OUTER", "LEFT", "RIGHT", "FULL", "CROSS",
        "IS", "LIKE", "BETWEEN", "INTO", "UNION", "ALL", "DISTINCT", "TOP", "ASC", "DESC", "WITH", "UPDATE", "DELETE",
        "INSERT", "LIMIT", "ESCAPE"}

#Region "Tokens"

    Public Function Tokenize(sql As String) As List(Of Tok)
        Dim r As New List(Of Tok)
        Dim i = 0, sp = False
        Dim at = Function(k As Integer) If(k < sql.Length, sql(k), ChrW(0))
        While i < sql.Length
            Dim c = sql(i)
            If Char.IsWhiteSpace(c) Then
                sp = True : i += 1 : Continue While
            ElseIf c = "-"c AndAlso at(i + 1) = "-"c Then
                While i < sql.Length AndAlso sql(i) <> vbLf : i += 1 : End While
                sp = True : Continue While
            ElseIf c = "/"c AndAlso at(i + 1) = "*"c Then
                Dim e = sql.IndexOf("*/", i + 2, StringComparison.Ordinal)
                i = If(e < 0, sql.Length, e + 2) : sp = True : Continue While
            End If
            Dim start = i, kind As TokKind
            If c = "'"c OrElse ((c = "N"c OrElse c = "n"c) AndAlso at(i + 1) = "'"c) Then
                kind = TokKind.Str
                i = sql.IndexOf("'"c, i) + 1
                Do
                    Dim e = sql.IndexOf("'"c, i)
                    If e < 0 Then i = sql.Length : Exit Do
                    i = e + 1
                    If at(i) <> "'"c Then Exit Do
                    i += 1
                Loop
            ElseIf c = "["c OrElse c = """"c OrElse c = "`"c Then
                kind = TokKind.Quoted
                Dim close = If(c = "["c, "]"c, c)
                i += 1
                Do
                    Dim e = sql.IndexOf(close, i)
                    If e < 0 Then i = sql.Length : Exit Do
                    i = e + 1
                    If at(i) <> close Then Exit Do
                    i += 1
                Loop
            ElseIf Char.IsDigit(c) OrElse (c = "."c AndAlso Char.IsDigit(at(i + 1))) Then
                kind = TokKind.Num
                If c = "0"c AndAlso (at(i + 1) = "x"c OrElse at(i + 1) = "X"c) Then
                    i += 2
                    While Uri.IsHexDigit(at(i)) : i += 1 : End While
                Else
                    While Char.IsDigit(at(i)) OrElse at(i) = "."c : i += 1 : End While
                    If (at(i) = "e"c OrElse at(i) = "E"c) AndAlso (Char.IsDigit(at(i + 1)) OrElse ((at(i + 1) = "-"c OrElse at(i + 1) = "+"c) AndAlso Char.IsDigit(at(i + 2)))) Then
                        i += 2
                        While Char.IsDigit(at(i)) : i += 1 : End While
                    End If
                End If
            ElseIf c = "@"c Then
                kind = TokKind.Var
                While at(i) = "@"c : i += 1 : End While
                While Char.IsLetterOrDigit(at(i)) OrElse at(i) = "_"c OrElse at(i) = "#"c OrElse at(i) = "$"c : i += 1 : End While
            ElseIf Char.IsLetter(c) OrElse c = "_"c OrElse c = "#"c Then
                kind = TokKind.Word
                While Char.IsLetterOrDigit(at(i)) OrElse at(i) = "_"c OrElse at(i) = "#"c OrElse at(i) = "$"c : i += 1 : End While
            Else
                kind = TokKind.Sym
                Dim two = c & at(i + 1)
                i += If(two = "<=" OrElse two = ">=" OrElse two = "<>" OrElse two = "!=" OrElse two = "!<" OrElse two = "!>" OrElse two = "||", 2, 1)
            End If
            r.Add(New Tok(kind, sql.Substring(start, i - start), sp))
            sp = False
        End While
        Return r
    End Function

    ''' <summary>Writes tokens back as SQL; a blank goes where the source had one, and between two words that
    ''' touched (`5AND`, `'x'AND`, `FROM[t]`).</summary>
    Public Function Emit(toks As IEnumerable(Of Tok)) As String
        Dim sb As New StringBuilder, prevWord = False, pendingSpace = False
        For Each t In toks
            pendingSpace = pendingSpace OrElse t.Space
            If t.Text = "" AndAlso t.Before = "" AndAlso t.After = "" Then Continue For
            Dim word = t.Kind <> TokKind.Sym
            If sb.Length > 0 AndAlso (pendingSpace OrElse (prevWord AndAlso word) OrElse t.Before <> "") Then sb.Append(" "c)
            sb.Append(t.Before).Append(t.Text).Append(t.After)
            prevWord = word OrElse t.After <> "" : pendingSpace = False
        Next
        Return sb.ToString()
    End Function

    ''' <summary>Splits a batch at the semicolons outside parentheses.</summary>
    Public Function SplitStatements(toks As List(Of Tok)) As List(Of List(Of Tok))
        Dim r As New List(Of List(Of Tok)), cur As New List(Of Tok), depth = 0
        For Each t In toks
            If t.IsSym("(") Then depth += 1
            If t.IsSym(")") Then depth -= 1
            If t.IsSym(";") AndAlso depth <= 0 Then
                If cur.Count > 0 Then r.Add(cur)
                cur = New List(Of Tok)
            Else
                cur.Add(t)
            End If
        Next
        If cur.Count > 0 Then r.Add(cur)
        Return r
    End Function

    Public Function MatchParen(t As List(Of Tok), open As Integer) As Integer
        Dim depth = 0
        For j = open To t.Count - 1
            If t(j).IsSym("(") Then depth += 1
            If t(j).IsSym(")") Then
                depth -= 1
                If depth = 0 Then Return j
            End If
        Next
        Return t.Count - 1
    End Function

    ''' <summary>Indexes of the commas directly inside the parentheses opened at open.</summary>
    Private Function ArgCommas(t As List(Of Tok), open As Integer, close As Integer) As List(Of Integer)
        Dim r As New List(Of Integer), depth = 0
        For j = open + 1 To close - 1
            If t(j).IsSym("(") Then depth += 1
            If t(j).IsSym(")") Then depth -= 1
            If depth = 0 AndAlso t(j).IsSym(",") Then r.Add(j)
        Next
        Return r
    End Function

    Private Sub Drop(t As List(Of Tok), from As Integer, till As Integer)
        For j = from To till : t(j).Text = "" : Next
    End Sub

    Private Function IsCall(t As List(Of Tok), i As Integer) As Boolean
        Return t(i).Kind = TokKind.Word AndAlso i + 1 < t.Count AndAlso t(i + 1).IsSym("(")
    End Function

#End Region

#Region "IF EXISTS … ELSE …"

    ''' <summary>`IF cond stmt [ELSE stmt]`: returns cond, then- and else-part (else may be empty); Nothing for other statements.</summary>
    Public Function SplitIf(t As List(Of Tok)) As List(Of Tok)()
        If t.Count = 0 OrElse Not t(0).IsWord("IF") Then Return Nothing
        Dim depth = 0, cases = 0, thenAt = -1, elseAt = -1
        For j = 1 To t.Count - 1
            If t(j).IsSym("(") Then depth += 1
            If t(j).IsSym(")") Then depth -= 1
            If depth <> 0 Then Continue For
            If thenAt < 0 Then
                If t(j).IsWord("SELECT", "UPDATE", "INSERT", "DELETE", "SET", "BEGIN", "CREATE", "DROP", "ALTER", "EXEC", "PRINT", "RETURN") Then thenAt = j
            ElseIf t(j).IsWord("CASE") Then
                cases += 1
            ElseIf t(j).IsWord("END") AndAlso cases > 0 Then
                cases -= 1
            ElseIf t(j).IsWord("ELSE") AndAlso cases = 0 Then
                elseAt = j : Exit For
            End If
        Next
        If thenAt < 0 Then Return Nothing
        Dim thenEnd = If(elseAt < 0, t.Count, elseAt)
        Return {t.GetRange(1, thenAt - 1), t.GetRange(thenAt, thenEnd - thenAt),
                If(elseAt < 0, New List(Of Tok), t.GetRange(elseAt + 1, t.Count - elseAt - 1))}
    End Function

#End Region

#Region "Rewrite"

    ''' <summary>Rewrites one statement. isStringColumn tells whether a column name holds text (for `+`);
    ''' usesBit is set when the statement needs the stand-in's tsql_bit function.</summary>
    Public Function Rewrite(t As List(Of Tok), isStringColumn As Func(Of String, Boolean), ByRef usesBit As Boolean) As String
        usesBit = False
        Concat(t, 0, t.Count, isStringColumn)
        For i = 0 To t.Count - 1
            If t(i).Kind = TokKind.Str Then t(i).Text = t(i).Text.Replace("\", "\\")   ' a backslash is a plain character in T-SQL
            ' the unseparated ISO date-time 'yyyyMMdd HH:mm:ss' (MariaDB reads only 'yyyyMMdd' unseparated)
            If t(i).Kind = TokKind.Str Then t(i).Text = RegularExpressions.Regex.Replace(t(i).Text, "^(N?')(\d{4})(\d\d)(\d\d)( \d\d:\d\d:\d\d)'$", "$1$2-$3-$4$5'")
            If t(i).Text = "" Then Continue For
            DboPrefix(t, i)
            Catalog(t, i)
            If IsCall(t, i) Then usesBit = Functions(t, i) Or usesBit
            If t(i).Kind = TokKind.Var AndAlso t(i).Text.Equals("@@IDENTITY", StringComparison.OrdinalIgnoreCase) Then t(i).Text = "CAST(LAST_INSERT_ID() AS DECIMAL(38,0))"
            If t(i).IsWord("TOP") Then Top(t, i)
        Next
        If t.Count > 2 AndAlso t(0).IsWord("CREATE", "ALTER") AndAlso t(1).IsWord("TABLE") Then TableDdl(t)
        Return Emit(t)
    End Function

    ''' <summary>dbo.x and [dbo].x → x</summary>
    Private Sub DboPrefix(t As List(Of Tok), i As Integer)
        If (t(i).Kind = TokKind.Word OrElse t(i).Kind = TokKind.Quoted) AndAlso t(i).Name.Equals("dbo", StringComparison.OrdinalIgnoreCase) _
           AndAlso i + 1 < t.Count AndAlso t(i + 1).IsSym(".") Then Drop(t, i, i + 1)
    End Sub

    ''' <summary>sys.tables, sys.indexes, sys.index_columns, sys.master_files, INFORMATION_SCHEMA.COLUMNS
    ''' → derived tables on MariaDB's information_schema (object_id = table name, column_id = column name).</summary>
    Private Sub Catalog(t As List(Of Tok), i As Integer)
        If i + 2 >= t.Count OrElse Not t(i + 1).IsSym(".") Then Return
        Dim view = t(i + 2).Name.ToLowerInvariant(), q As String = Nothing
        If t(i).IsWord("sys") Then
            Select Case view
                Case "tables"
                    ' object_id here is the table name as text, where SQL Server gives an integer
                    ' id; OBJECT_NAME, COL_NAME and the index views below are rewritten to match.
                    q = "SELECT TABLE_NAME AS name, TABLE_NAME AS object_id, 'U' AS type, 'USER_TABLE' AS type_desc, CREATE_TIME AS create_date " &
                        "FROM information_schema.TABLES WHERE TABLE_SCHEMA = DATABASE() AND TABLE_TYPE = 'BASE TABLE'"
                Case "indexes"
                    ' index_id is the index name rather than SQL Server's integer, and
                    ' is_hypothetical is fixed at 0.
                    q = "SELECT DISTINCT INDEX_NAME AS name, TABLE_NAME AS object_id, INDEX_NAME AS index_id, 0 AS is_hypothetical, " &
                        "INDEX_NAME = 'PRIMARY' AS is_primary_key, 1 - NON_UNIQUE AS is_unique FROM information_schema.STATISTICS WHERE TABLE_SCHEMA = DATABASE()"
                Case "index_columns"
                    q = "SELECT TABLE_NAME AS object_id, INDEX_NAME AS index_id, COLUMN_NAME AS column_id, SEQ_IN_INDEX AS key_ordinal " &
                        "FROM information_schema.STATISTICS WHERE TABLE_SCHEMA = DATABASE()"
                Case "master_files"
                    ' Two fixed rows named after the current database, unlike SQL Server, which
                    ' lists the real data and log files of every database.
                    q = "SELECT DATABASE() AS database_id, 1 AS file_id, 0 AS type, DATABASE() AS name UNION ALL " &
                        "SELECT DATABASE(), 2, 1, CONCAT(DATABASE(), '_log')"
            End Select
        ElseIf t(i).IsWord("INFORMATION_SCHEMA") AndAlso view = "columns" Then
            ' TABLE_SCHEMA is fixed to 'dbo' and TABLE_CATALOG holds MariaDB's schema name, where
            ' SQL Server reports each table's own schema.
            q = "SELECT TABLE_SCHEMA AS TABLE_CATALOG, 'dbo' AS TABLE_SCHEMA, TABLE_NAME, COLUMN_NAME, ORDINAL_POSITION, COLUMN_DEFAULT, " &
                "IS_NULLABLE, DATA_TYPE, CAST(CASE WHEN CHARACTER_MAXIMUM_LENGTH > 8000 THEN -1 ELSE CHARACTER_MAXIMUM_LENGTH END AS SIGNED) " &
                "AS CHARACTER_MAXIMUM_LENGTH, NUMERIC_PRECISION, NUMERIC_SCALE FROM information_schema.COLUMNS WHERE TABLE_SCHEMA = DATABASE()"
        End If
        If q Is Nothing Then Return
        Dim hasAlias = i + 3 < t.Count AndAlso (t(i + 3).IsWord("AS") OrElse
            ((t(i + 3).Kind = TokKind.Word OrElse t(i + 3).Kind = TokKind.Quoted) AndAlso Not Keywords.Contains(t(i + 3).Text)))
        t(i).Text = "(" & q & ")"
        t(i + 1).Text = ""
        t(i + 2).Text = If(hasAlias, "", "AS " & view)
        t(i + 2).Space = True
    End Sub

    ''' <summary>Function calls: ISNULL, GETDATE, LEN, SCOPE_IDENTITY, DATENAME, OBJECT_NAME, COL_NAME, DB_ID, IDENT_CURRENT,
    ''' CONVERT, CAST. Returns True when tsql_bit was used.</summary>
    Private Function Functions(t As List(Of Tok), i As Integer) As Boolean
        Dim open = i + 1, close = MatchParen(t, open)
        Dim f = t(i)
        Select Case f.Text.ToUpperInvariant()
            Case "ISNULL"
                f.Text = "IFNULL"
            Case "GETDATE"
                f.Text = "NOW" : t(open).After = "3"
            Case "GETUTCDATE"
                f.Text = "UTC_TIMESTAMP" : t(open).After = "3"
            Case "LEN"
                f.Text = "CHAR_LENGTH" : t(open).After = "RTRIM(" : t(close).Before = ")"
            Case "SCOPE_IDENTITY"
                ' LAST_INSERT_ID gives 0 when no row has been inserted on the connection, where
                ' SQL Server's SCOPE_IDENTITY gives NULL.
                f.Text = "LAST_INSERT_ID" : f.Before &= "CAST(" : t(close).After = " AS DECIMAL(38,0))"
            Case "DATENAME"
                If close - open < 3 Then Return False
                Select Case t(open + 1).Text.ToLowerInvariant()
                    Case "w", "dw", "weekday" : f.Text = "DAYNAME"
                    Case "m", "mm", "month" : f.Text = "MONTHNAME"
                    Case Else : Return False
                End Select
                Drop(t, open + 1, open + 2)
            Case "OBJECT_NAME"
                ' object_id is already the table name here, so OBJECT_NAME(x) keeps just (x); SQL
                ' Server looks up an integer id instead.
                f.Text = ""
            Case "COL_NAME"
                Dim commas = ArgCommas(t, open, close)
                ' COL_NAME(table, column) keeps only (column), because column_id is already that
                ' name here; SQL Server maps a column number to its name.
                If commas.Count = 1 Then f.Text = "" : Drop(t, open + 1, commas(0))
            Case "DB_ID"
                ' DB_ID() becomes DATABASE(), which gives the database name instead of SQL
                ' Server's integer id; DB_ID with an argument is left unchanged.
                If close = open + 1 Then f.Text = "DATABASE"
            Case "IDENT_CURRENT"
                ' the table's last identity from any session: its next AUTO_INCREMENT less one
                f.Text = "(SELECT CAST(AUTO_INCREMENT - 1 AS DECIMAL(38,0)) FROM information_schema.TABLES WHERE TABLE_SCHEMA = DATABASE() AND TABLE_NAME = "
                t(close).After = ")"
            Case "CONVERT"
                ' CONVERT(type, x[, style]) → CAST(x AS type)
                Dim commas = ArgCommas(t, open, close)
                If commas.Count = 0 Then Return False
                Dim target = CastType(t, open + 1, commas(0) - 1)
                Drop(t, open + 1, commas(0))
                ' The style argument is dropped, so CONVERT with a date or number style gives
                ' MariaDB's default text form, unlike SQL Server.
                If commas.Count > 1 Then Drop(t, commas(1), close - 1)
                If target = "BIT" Then f.Text = "tsql_bit" : Return True
                f.Text = "CAST" : t(close).Before = "AS " & target
            Case "CAST"
                Dim depth = 0
                For j = open + 1 To close - 1
                    If t(j).IsSym("(") Then depth += 1
                    If t(j).IsSym(")") Then depth -= 1
                    If depth = 0 AndAlso t(j).IsWord("AS") Then
                        Dim target = CastType(t, j + 1, close - 1)
                        Drop(t, j, close - 1)
                        If target = "BIT" Then f.Text = "tsql_bit" : Return True
                        t(close).Before = "AS " & target
                        Exit For
                    End If
                Next
        End Select
        Return False
    End Function

    ''' <summary>A T-SQL type (tokens from..till) as MariaDB CAST target.</summary>
    Private Function CastType(t As List(Of Tok), from As Integer, till As Integer) As String
        Dim name = t(from).Name.ToLowerInvariant()
        Dim args = If(till > from + 1, Emit(t.GetRange(from + 1, till - from)), "")
        Select Case name
            Case "varchar", "nvarchar", "char", "nchar", "text", "ntext", "sysname"
                ' A text type without a length becomes CHAR with no limit, where SQL Server's CAST
                ' and CONVERT cut an unsized varchar to 30 characters.
                Return If(args = "" OrElse args.ToUpperInvariant().Contains("MAX"), "CHAR", "CHAR" & args)
            Case "int", "integer", "smallint", "tinyint", "bigint" : Return "SIGNED"
            Case "bit" : Return "BIT"
            Case "float" : Return "DOUBLE"
            Case "real" : Return "FLOAT"
            Case "decimal", "numeric" : Return "DECIMAL" & args
            Case "money" : Return "DECIMAL(19,4)"
            Case "datetime", "datetime2", "smalldatetime" : Return "DATETIME(3)"
            Case "date" : Return "DATE"
            Case "time" : Return "TIME"
            Case "varbinary", "binary", "image" : Return "BINARY"
            Case "uniqueidentifier" : Return "CHAR(36)"
            Case Else : Return Emit(t.GetRange(from, till - from + 1))
        End Select
    End Function

    ''' <summary>SELECT [DISTINCT] TOP n … → SELECT [DISTINCT] … LIMIT n (at the end of the enclosing query).</summary>
    Private Sub Top(t As List(Of Tok), i As Integer)
        Dim p = i - 1
        If p >= 0 AndAlso t(p).IsWord("DISTINCT", "ALL") Then p -= 1
        If p < 0 OrElse Not t(p).IsWord("SELECT") OrElse i + 1 >= t.Count Then Return
        Dim n As String, last As Integer
        If t(i + 1).IsSym("(") Then
            last = MatchParen(t, i + 1)
            n = Emit(t.GetRange(i + 2, last - i - 2))
        Else
            last = i + 1 : n = t(i + 1).Text
        End If
        Drop(t, i, last)
        Dim depth = 0, j = last + 1
        While j < t.Count
            If t(j).IsSym("(") Then depth += 1
            If t(j).IsSym(")") Then
                If depth = 0 Then Exit While
                depth -= 1
            End If
            j += 1
        End While
        If j < t.Count Then t(j).Before = "LIMIT " & n & " " & t(j).Before Else t(t.Count - 1).After &= " LIMIT " & n
    End Sub

    ''' <summary>CREATE TABLE / ALTER TABLE … ADD: column types and IDENTITY(s,i).</summary>
    Private Sub TableDdl(t As List(Of Tok))
        Dim create = t(0).IsWord("CREATE"), depth = 0, elementStart = False, opened = False
        For j = 2 To t.Count - 1
            If elementStart AndAlso j + 1 < t.Count AndAlso Not t(j).IsWord("CONSTRAINT", "PRIMARY", "UNIQUE", "KEY", "INDEX", "FOREIGN", "CHECK") Then
                DdlType(t, j + 1)
            End If
            elementStart = False
            If t(j).IsSym("(") Then depth += 1
            If t(j).IsSym(")") Then depth -= 1
            If create Then
                elementStart = depth = 1 AndAlso (t(j).IsSym(",") OrElse (t(j).IsSym("(") AndAlso Not opened))
                opened = opened OrElse t(j).IsSym("(")
            Else
                elementStart = depth = 0 AndAlso (t(j).IsWord("ADD") OrElse t(j).IsSym(","))
                If depth = 0 AndAlso t(j).IsSym(",") Then t(j).After = " ADD"     ' ADD a …, b … → ADD a …, ADD b …
            End If
            If t(j).IsWord("IDENTITY") Then
                t(j).Text = "AUTO_INCREMENT UNIQUE"
                ' The seed and increment are dropped, so MariaDB numbers rows with its own
                ' AUTO_INCREMENT start and step, unlike SQL Server's IDENTITY(s,i); UNIQUE is
                ' added because MariaDB needs an auto-increment column to be a key.
                If j + 1 < t.Count AndAlso t(j + 1).IsSym("(") Then Drop(t, j + 1, MatchParen(t, j + 1))
            End If
        Next
    End Sub

    Private Sub DdlType(t As List(Of Tok), k As Integer)
        If t(k).Kind <> TokKind.Word Then Return
        Dim isMax = k + 3 < t.Count AndAlso t(k + 1).IsSym("(") AndAlso t(k + 2).IsWord("MAX")
        Dim mapped As String = Nothing
        Select Case t(k).Text.ToLowerInvariant()
            Case "float" : mapped = "DOUBLE"
            Case "real" : mapped = "FLOAT"
            Case "nvarchar", "varchar" : mapped = If(isMax, "LONGTEXT", "VARCHAR")
            Case "nchar" : mapped = "CHAR"
            Case "tinyint" : mapped = "TINYINT UNSIGNED"
            Case "text", "ntext" : mapped = "LONGTEXT"
            Case "varbinary" : mapped = If(isMax, "LONGBLOB", Nothing)
            Case "image" : mapped = "LONGBLOB"
            ' DATETIME(3) keeps exact milliseconds, where SQL Server's datetime rounds them to
            ' .000, .003 or .007.
            Case "datetime" : mapped = "DATETIME(3)"
            Case "datetime2" : mapped = "DATETIME(6)"
            Case "smalldatetime" : mapped = "DATETIME"
            ' A GUID is stored as 36 characters of text, without the format check that SQL
            ' Server's uniqueidentifier applies.
            Case "uniqueidentifier" : mapped = "CHAR(36)"
            Case "money" : mapped = "DECIMAL(19,4)"
        End Select
        If mapped Is Nothing Then Return
        t(k).Text = mapped
        If isMax Then Drop(t, k + 1, k + 3)
    End Sub

#End Region

#Region "String concatenation with +"

    ''' <summary>A chain a + b + … in which some operand is text (and none a number literal) becomes CONCAT(a, b, …).</summary>
    Private Sub Concat(t As List(Of Tok), lo As Integer, hi As Integer, isStr As Func(Of String, Boolean))
        Dim i = lo
        While i < hi
            Dim e = OperandEnd(t, i, hi)
            If e < 0 Then i += 1 : Continue While
            Dim ops As New List(Of Integer()) From {New Integer() {i, e}}
            While e + 1 < hi AndAlso t(e).IsSym("+")
                Dim e2 = OperandEnd(t, e + 1, hi)
                If e2 < 0 Then Exit While
                ops.Add(New Integer() {e + 1, e2}) : e = e2
            End While
            If ops.Count > 1 AndAlso ops.Any(Function(o) IsText(t, o(0), o(1), isStr)) AndAlso Not ops.Any(Function(o) t(o(0)).Kind = TokKind.Num) Then
                t(i).Before &= "CONCAT("
                t(e - 1).After = ")" & t(e - 1).After
                For k = 1 To ops.Count - 1 : t(ops(k)(0) - 1).Text = "," : Next
            End If
            For Each o In ops : Concat(t, o(0) + 1, o(1), isStr) : Next
            i = e
        End While
    End Sub

    ''' <summary>End (exclusive) of the value starting at i: literal, variable, name, a.b, call(…), (…), CASE … END; -1 if none.</summary>
    Private Function OperandEnd(t As List(Of Tok), i As Integer, hi As Integer) As Integer
        Dim k = t(i)
        Select Case k.Kind
            Case TokKind.Str, TokKind.Num, TokKind.Var : Return i + 1
            Case TokKind.Sym : Return If(k.IsSym("("), MatchParen(t, i) + 1, -1)
        End Select
        If k.IsWord("CASE") Then
            Dim depth = 0
            For j = i To hi - 1
                If t(j).IsWord("CASE") Then depth += 1
                If t(j).IsWord("END") Then depth -= 1
                If depth = 0 Then Return j + 1
            Next
            Return -1
        End If
        If k.Kind = TokKind.Word AndAlso Keywords.Contains(k.Text) AndAlso Not (k.IsWord("LEFT", "RIGHT") AndAlso IsCall(t, i)) Then Return -1
        Dim j2 = i + 1
        While j2 + 1 < hi AndAlso t(j2).IsSym(".") AndAlso (t(j2 + 1).Kind = TokKind.Word OrElse t(j2 + 1).Kind = TokKind.Quoted) : j2 += 2 : End While
        If j2 < hi AndAlso t(j2).IsSym("(") AndAlso k.Kind = TokKind.Word Then Return MatchParen(t, j2) + 1
        Return j2
    End Function

    ''' <summary>Does the operand t(s..e-1) give text?</summary>
    Private Function IsText(t As List(Of Tok), s As Integer, e As Integer, isStr As Func(Of String, Boolean)) As Boolean
        Dim f = t(s)
        If f.Kind = TokKind.Str Then Return True
        If f.IsSym("(") Then
            If s + 1 < e AndAlso t(s + 1).IsWord("SELECT") Then Return False
            Dim i = s + 1
            While i < e - 1
                Dim oe = OperandEnd(t, i, e - 1)
                If oe < 0 Then Return False
                If IsText(t, i, oe, isStr) Then Return True
                If oe >= e - 1 OrElse Not t(oe).IsSym("+") Then Return False
                i = oe + 1
            End While
            Return False
        End If
        If IsCall(t, s) Then
            Dim open = s + 1, close = MatchParen(t, open)
            Select Case f.Text.ToUpperInvariant()
                Case "LEFT", "RIGHT", "LTRIM", "RTRIM", "REPLACE", "SUBSTRING", "UPPER", "LOWER", "REPLICATE", "SPACE", "STR", "CHAR", "NCHAR", "DATENAME", "CONCAT"
                    Return True
                Case "CONVERT"
                    Return open + 1 < close AndAlso t(open + 1).IsWord("varchar", "nvarchar", "char", "nchar", "text", "ntext")
                Case "CAST"
                    For j = close - 1 To open + 1 Step -1
                        If t(j).IsWord("AS") Then Return t(j + 1).IsWord("varchar", "nvarchar", "char", "nchar", "text", "ntext")
                    Next
                Case "ISNULL", "COALESCE"
                    Dim starts As New List(Of Integer) From {open}
                    starts.AddRange(ArgCommas(t, open, close))
                    starts.Add(close)
                    For a = 0 To starts.Count - 2
                        Dim oe = OperandEnd(t, starts(a) + 1, close)
                        If oe > 0 AndAlso IsText(t, starts(a) + 1, oe, isStr) Then Return True
                    Next
            End Select
            Return False
        End If
        If f.Kind = TokKind.Word OrElse f.Kind = TokKind.Quoted Then Return isStr(t(e - 1).Name)
        Return False
    End Function

#End Region

End Module
