Imports Universal4.Database

''' <summary>
''' Collects name, value and type entries in FieldArray and turns them into SQL text. CreateQuery
''' builds UPDATE, INSERT or DELETE statements. CreateQueryMaxID builds an INSERT … SELECT that
''' computes the next ID. CreateFindIDSelect looks up the ID column, and CreateWhereCondition builds
''' a bare WHERE clause. Values are written into the SQL as literals with single quotes doubled, and
''' date literals differ between ACCESS_ODBC and SQL_SERVER. Every builder walks FieldArray by
''' index, so the order of the Add calls decides the order of columns and conditions.
''' </summary>
Public Class DBFields
    Implements IEnumerable

#Region "Private Class Spalten"

    ''' <summary>
    ''' Holds one row of INFORMATION_SCHEMA.COLUMNS for the target table. CreateQuery reads only
    ''' Maxlänge, through GetSpaltenlänge, to decide whether a text value must be shortened.
    ''' </summary>
    Private Class Spalte

        Private pSpaltenname As String
        Public Property Spaltenname() As String
            Get
                Return pSpaltenname
            End Get
            Set(value As String)
                pSpaltenname = value
            End Set
        End Property

        Private pNullable As Boolean
        Public Property Nullable() As Boolean
            Get
                Return pNullable
            End Get
            Set(value As Boolean)
                pNullable = value
            End Set
        End Property

        Private pDatentyp As String
        Public Property Datentyp() As String
            Get
                Return pDatentyp
            End Get
            Set(value As String)
                pDatentyp = value
            End Set
        End Property

        ''' <summary>
        ''' Filled from CHARACTER_MAXIMUM_LENGTH through NINI. SQL Server reports -1 there for
        ''' max-size types, and CreateQuery shortens a value only when this is above 0, so such
        ''' columns are never cut.
        ''' </summary>
        Private pMaxlänge As Integer
        Public Property Maxlänge() As Integer
            Get
                Return pMaxlänge
            End Get
            Set(value As Integer)
                pMaxlänge = value
            End Set
        End Property

        ''' <summary>
        ''' Used by FillSpalten, which sets each property after construction.
        ''' </summary>
        Public Sub New()


        End Sub

        ''' <summary>
        ''' Assigns the four backing fields directly instead of going through the properties.
        ''' </summary>
        Public Sub New(TSpalte As String, TNullable As Boolean, TDatentyp As String, TMaxlänge As Integer)
            Try
                pSpaltenname = TSpalte
                pNullable = TNullable
                pDatentyp = TDatentyp
                pMaxlänge = TMaxlänge
            Catch ex As Exception

            End Try
        End Sub

    End Class

    ''' <summary>
    ''' Column metadata for a single table. A fresh instance is created per CreateQuery call, filled
    ''' once by FillSpalten and then queried by name for each text field that may need shortening.
    ''' </summary>
    Private Class Spalten

        Private pLSpalten As List(Of Spalte)
        Public Property LSpalten() As List(Of Spalte)
            Get
                Return pLSpalten
            End Get
            Set(value As List(Of Spalte))
                pLSpalten = value
            End Set
        End Property

        Public Sub New()
            ' The list exists from construction, so HasSpalte and the lookups answer "not found"
            ' rather than failing when FillSpalten finds nothing or throws.
            pLSpalten = New List(Of Spalte)
        End Sub

        ''' <summary>
        ''' Loads every column of tables named TableName and appends them to the existing list. The
        ''' filter is on the name only, not the schema, so same-named tables in different schemas
        ''' all contribute rows and lookups return the first one. Any error is swallowed and the
        ''' list stays as far as it got; CreateQuery then leaves missing columns uncut.
        ''' </summary>
        Public Sub FillSpalten(TableName As String)
            Try
                Dim SQL As String = ""
                Dim dt As New DataTable
                Dim Spalte As Spalte = Nothing
                ' The table name is embedded as a string literal, so its single quotes are
                ' doubled: O'Brien becomes 'O''Brien'. The aliases match the row fields read
                ' below.
                SQL = "SELECT COLUMN_NAME AS Spalte, IS_NULLABLE AS Nullable, DATA_TYPE AS Datentyp, CHARACTER_MAXIMUM_LENGTH AS Maxlänge   FROM INFORMATION_SCHEMA.COLUMNS  WHERE TABLE_NAME = '" & TableName.Replace("'", "''") & "'"
                ExecuteSelect.ExecuteSelect(dt, SQL, True)
                If Not IsNothing(dt) Then
                    If dt.Rows.Count > 0 Then
                        For Each row As DataRow In dt.Rows
                            ' A new Spalte per row, because the list keeps each reference.
                            Spalte = New Spalte
                            'Name übernehmen
                            Spalte.Spaltenname = NINS(row("Spalte"), "", "")
                            'Nullable übernehmen
                            If NINS(row("Nullable")) = "NO" Then
                                ' Only an IS_NULLABLE of exactly "NO" reaches this branch. Every
                                ' other value, "YES" or empty included, falls to the Else and
                                ' counts as nullable.
                                Spalte.Nullable = False
                            Else
                                Spalte.Nullable = True
                            End If
                            'Datentyp übernehmen
                            Spalte.Datentyp = NINS(row("Datentyp"), "", "")
                            'Maximale Länge übernehmen
                            Spalte.Maxlänge = (NINI(row("Maxlänge")))
                            ' Entries keep the row order of the schema query, and the lookups
                            ' below stop at the first name match.
                            pLSpalten.Add(Spalte)
                        Next
                    End If
                End If
            Catch ex As Exception

            End Try
        End Sub

        ''' <summary>
        ''' Linear scan using VB's = operator, so case sensitivity follows the project's Option
        ''' Compare setting. An empty list gives False.
        ''' </summary>
        Public Function HasSpalte(SpaltenName As String) As Boolean
            Try
                For Each spalte As Spalte In pLSpalten
                    If spalte.Spaltenname = SpaltenName Then
                        Return True
                    End If
                Next
                Return False
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Returns the first matching entry, or Nothing when the name is absent or the scan throws.
        ''' </summary>
        Public Function GetSpalte(SpaltenName As String) As Spalte
            Try
                For Each spalte As Spalte In pLSpalten
                    If spalte.Spaltenname = SpaltenName Then
                        Return spalte
                    End If
                Next
                Return Nothing
            Catch ex As Exception
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' Returns the column's Maxlänge, -1 when the name is not listed, and -2 if the scan
        ''' throws. All of these non-positive results leave the value at full length, because
        ''' CreateQuery cuts only when the result is above 0.
        ''' </summary>
        Public Function GetSpaltenlänge(SpaltenName As String) As Integer
            Try
                For Each spalte As Spalte In pLSpalten
                    If spalte.Spaltenname = SpaltenName Then
                        Return spalte.Maxlänge
                    End If
                Next
                Return -1
            Catch ex As Exception
                Return -2
            End Try
        End Function

    End Class

#End Region

#Region "Public Class"

    ''' <summary>
    ''' CreateQuery branches on these members. A value outside them matches no Case, so CreateQuery
    ''' returns the empty string it started with.
    ''' </summary>
    Public Enum QueryType
        UPDATE = 1
        INSERT = 2
        DELETE = 9
    End Enum

#End Region

#Region "Variables"

    ''' <summary>
    ''' Shared input of every builder below, each iterating it from 0 to Count - 1. It is public, so
    ''' callers can also edit or reorder entries directly between builds.
    ''' </summary>
    Public FieldArray As List(Of DBFieldArray)

#End Region

#Region "Construktor"

    Public Sub New()
        ' Starts empty, and every builder returns "" while it stays empty (CreateWhereCondition
        ' through its first flag).
        FieldArray = New List(Of DBFieldArray)
    End Sub

#End Region

#Region "Public Functions"

    ''' <summary>
    ''' Appends without a duplicate check, so a name added twice appears twice in the column list or
    ''' conditions. Any exception is caught and only kept in a local, so this call never throws.
    ''' </summary>
    Public Sub Add(FieldName As String, FieldValue As Object, FieldType As DBFieldArray.DatenTyp)
        Try
            Dim nField As New DBFieldArray
            nField.FieldName = FieldName
            nField.FieldValue = FieldValue
            nField.FieldType = FieldType
            FieldArray.Add(nField)
        Catch ex As Exception
            Dim err = ex
        End Try
    End Sub

    ''' <summary>Feld ohne Typangabe: der Typ folgt aus dem Wert (Ganzzahl, Dezimalzahl, Datum, Binär, sonst Text).</summary>
    Public Sub Add(FieldName As String, FieldValue As Object)
        ' Nothing is mapped to the String type code and reaches Case Else. There TypeOf Nothing Is
        ' Byte() is False, so a Nothing value is stored as Text. Boolean and Char also end in Case
        ' Else as Text, while 42L reaches ZahlINT and 3.5 reaches ZahlDBL.
        Select Case Type.GetTypeCode(If(FieldValue Is Nothing, GetType(String), FieldValue.GetType))
            Case TypeCode.Byte, TypeCode.SByte, TypeCode.Int16, TypeCode.UInt16, TypeCode.Int32, TypeCode.UInt32, TypeCode.Int64, TypeCode.UInt64
                Add(FieldName, FieldValue, DBFieldArray.DatenTyp.ZahlINT)
            Case TypeCode.Single, TypeCode.Double, TypeCode.Decimal
                Add(FieldName, FieldValue, DBFieldArray.DatenTyp.ZahlDBL)
            Case TypeCode.DateTime
                Add(FieldName, FieldValue, DBFieldArray.DatenTyp.Datum)
            Case Else
                ' A Byte() has TypeCode Object, so only this TypeOf test separates binary data
                ' from other objects, which default to Text.
                Add(FieldName, FieldValue, If(TypeOf FieldValue Is Byte(), DBFieldArray.DatenTyp.Binary, DBFieldArray.DatenTyp.Text))
        End Select
    End Sub

    ''' <summary>Die Felder der Reihe nach (für Initialisierer wie New DBFields From {{Name, Wert, Typ}, ...}).</summary>
    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        ' Hands out the List's own enumerator, so adding to or removing from FieldArray inside a
        ' For Each over this object throws InvalidOperationException.
        Return FieldArray.GetEnumerator()
    End Function

    ''' <summary>
    ''' Empties FieldArray so the same object can be refilled for the next statement. The column
    ''' metadata lives only inside each CreateQuery call, so nothing else needs resetting.
    ''' </summary>
    Public Sub Clear()
        Try
            FieldArray.Clear()
        Catch ex As Exception
            Dim err = ex
        End Try
    End Sub

#End Region

#Region "Query Functions"

    ''' <summary>
    ''' Builds the statement for QType from FieldArray. WhereConditionForUpdate is read only for
    ''' UPDATE. IDFieldCondition is read only for INSERT, where it names an extra last column whose
    ''' value comes from GetNewID. Text and NText kinds are shortened when CutStringsToMaxSize or
    ''' the field's own CutFieldToSize is set. Any exception is logged to ERROR.LOG and yields "".
    ''' </summary>
    Public Function CreateQuery(QType As QueryType, DatabaseType As Universal4.Database.EnumConnectionType, TableName As String, Optional WhereConditionForUpdate As String = "", Optional IDFieldCondition As String = "", Optional CutStringsToMaxSize As Boolean = False) As String
        Try
            Dim SQLString As String = ""
            Dim DateNotSaved As Boolean = False
            Dim sp As New Spalten
            ' Reused across fields, and each shortening branch overwrites it before reading it.
            Dim maxLen As Integer = -1

            ' An empty FieldArray returns "" before the schema query runs.
            If FieldArray.Count = 0 Then
                Return SQLString
            End If

            ' The schema query runs on every non-empty call, whether or not any field asks for
            ' shortening.
            sp.FillSpalten(TableName)

            Select Case QType
                Case QueryType.UPDATE
                    'Erstellung des Updatequery mit den Feldern aus dem DBFields-Objekt
                    SQLString = "UPDATE " & TableName & " SET "
                    ' Each field yields name=literal, followed by ", " unless it is the last field
                    ' or a skipped date. Example: a (Text "x"), d (Datum holding no date) and b
                    ' (ZahlINT 5) give "a='x', b=5".
                    For i = 0 To FieldArray.Count - 1
                        'Die Variable für den Datumserror zurücksetzen
                        DateNotSaved = False
                        Select Case FieldArray(i).FieldType
                            Case DBFieldArray.DatenTyp.Text, DBFieldArray.DatenTyp.TextMemo
                                If CutStringsToMaxSize OrElse FieldArray(i).CutFieldToSize Then
                                    If sp.HasSpalte(NINS(FieldArray(i).FieldName)) Then
                                        maxLen = sp.GetSpaltenlänge(NINS(FieldArray(i).FieldName))
                                        ' The cut happens before quote doubling, so doubled quotes
                                        ' do not count against the length. Example: with maxLen 5,
                                        ' "abcdefg" becomes 'abcde'. With the same maxLen, "ab'cd"
                                        ' has exactly 5 characters, stays whole and becomes
                                        ' 'ab''cd'.
                                        If maxLen > 0 AndAlso maxLen < NINS(FieldArray(i).FieldValue).Length Then
                                            SQLString &= NINS(FieldArray(i).FieldName) & "='" & NINS(FieldArray(i).FieldValue).Substring(0, maxLen).Replace("'", "''") & "'"
                                        Else
                                            SQLString &= NINS(FieldArray(i).FieldName) & "='" & NINS(FieldArray(i).FieldValue).Replace("'", "''") & "'"
                                        End If
                                    Else
                                        ' The column is not in the loaded metadata, so the value
                                        ' is written at full length.
                                        SQLString &= NINS(FieldArray(i).FieldName) & "='" & NINS(FieldArray(i).FieldValue).Replace("'", "''") & "'"
                                    End If
                                Else
                                    SQLString &= NINS(FieldArray(i).FieldName) & "='" & NINS(FieldArray(i).FieldValue).Replace("'", "''") & "'"
                                End If
                            ' Same rules as the Text branch, but the literal carries the N prefix
                            ' so SQL Server reads it as Unicode.
                            Case DBFieldArray.DatenTyp.NText, DBFieldArray.DatenTyp.NTextMemo
                                If CutStringsToMaxSize OrElse FieldArray(i).CutFieldToSize Then
                                    If sp.HasSpalte(NINS(FieldArray(i).FieldName)) Then
                                        maxLen = sp.GetSpaltenlänge(NINS(FieldArray(i).FieldName))
                                        If maxLen > 0 AndAlso maxLen < NINS(FieldArray(i).FieldValue).Length Then
                                            SQLString &= NINS(FieldArray(i).FieldName) & "= N'" & NINS(FieldArray(i).FieldValue).Substring(0, maxLen).Replace("'", "''") & "'"
                                        Else
                                            SQLString &= NINS(FieldArray(i).FieldName) & "= N'" & NINS(FieldArray(i).FieldValue).Replace("'", "''") & "'"
                                        End If
                                    Else
                                        SQLString &= NINS(FieldArray(i).FieldName) & "= N'" & NINS(FieldArray(i).FieldValue).Replace("'", "''") & "'"
                                    End If
                                Else
                                    SQLString &= NINS(FieldArray(i).FieldName) & "= N'" & NINS(FieldArray(i).FieldValue).Replace("'", "''") & "'"
                                End If
                            Case DBFieldArray.DatenTyp.ZahlINT
                                SQLString &= NINS(FieldArray(i).FieldName) & "=" & NINI(FieldArray(i).FieldValue)
                            Case DBFieldArray.DatenTyp.ZahlDBL
                                ' ToString follows the current culture, so the replacement turns a
                                ' German-formatted 2,5 into the 2.5 that SQL expects.
                                SQLString &= NINS(FieldArray(i).FieldName) & "=" & NIND(FieldArray(i).FieldValue).ToString.Replace(",", ".")
                            Case DBFieldArray.DatenTyp.Datum
                                ' A value that is no date, or a date before year 1800, sets
                                ' DateNotSaved and adds nothing, so the UPDATE leaves that column
                                ' unchanged.
                                If IsDate(FieldArray(i).FieldValue) Then
                                    If CType((FieldArray(i).FieldValue), Date).Year >= 1800 Then
                                        If DatabaseType = Universal4.Database.EnumConnectionType.ACCESS_ODBC Then
                                            ' Access literal #MM/DD/YYYY HH:MM:SS# with every part
                                            ' zero-padded: month 3 becomes "03" and hour 7 becomes
                                            ' "07". Connection types other than these two append
                                            ' no date text.
                                            SQLString &= NINS(FieldArray(i).FieldName) & "=#" & CType((FieldArray(i).FieldValue), Date).Month.ToString.PadLeft(2, "0") & "/" _
                                              & CType((FieldArray(i).FieldValue), Date).Day.ToString.PadLeft(2, "0") & "/" _
                                              & CType((FieldArray(i).FieldValue), Date).Year.ToString.PadLeft(4, "0") & " " _
                                              & CType((FieldArray(i).FieldValue), Date).Hour.ToString.PadLeft(2, "0") & ":" _
                                              & CType((FieldArray(i).FieldValue), Date).Minute.ToString.PadLeft(2, "0") & ":" _
                                              & CType((FieldArray(i).FieldValue), Date).Second.ToString.PadLeft(2, "0") & "#"
                                        ElseIf DatabaseType = Universal4.Database.EnumConnectionType.SQL_SERVER Then
                                            ' SQL Server literal 'YYYYMMDD HH:MM:SS'. The
                                            ' unseparated date part is read the same way whatever
                                            ' the server's language or date-format setting.
                                            SQLString &= NINS(FieldArray(i).FieldName) & "='" & CType((FieldArray(i).FieldValue), Date).Year.ToString.PadLeft(4, "0") & CType((FieldArray(i).FieldValue), Date).Month.ToString.PadLeft(2, "0") & CType((FieldArray(i).FieldValue), Date).Day.ToString.PadLeft(2, "0") & " " _
                                              & CType((FieldArray(i).FieldValue), Date).Hour.ToString.PadLeft(2, "0") & ":" _
                                              & CType((FieldArray(i).FieldValue), Date).Minute.ToString.PadLeft(2, "0") & ":" _
                                              & CType((FieldArray(i).FieldValue), Date).Second.ToString.PadLeft(2, "0") & "'"
                                        End If
                                    Else
                                        DateNotSaved = True
                                    End If
                                Else
                                    DateNotSaved = True
                                End If
                            Case DBFieldArray.DatenTyp.Binary
                                ' Binary values are written like text, as NINS's result between
                                ' single quotes.
                                SQLString &= NINS(FieldArray(i).FieldName) & "='" & NINS(FieldArray(i).FieldValue).Replace("'", "''") & "'"
                            Case DBFieldArray.DatenTyp.Subselect
                                ' The value is inserted as raw SQL inside parentheses, unquoted
                                ' and without quote doubling, so it must be a complete query.
                                SQLString &= NINS(FieldArray(i).FieldName) & "= (" & NINS(FieldArray(i).FieldValue) & ") "
                        End Select

                        If Not DateNotSaved Then
                            If i <> FieldArray.Count - 1 Then
                                SQLString &= ", "
                            End If
                        End If
                    Next

                    ' Removes the separator left when the last field was a skipped date, so
                    ' "a='x', " becomes "a='x'".
                    If SQLString.EndsWith(", ") Then
                        SQLString = SQLString.Substring(0, SQLString.Length - 2)
                    End If

                    'WHERE-Condition anfügen
                    If WhereConditionForUpdate.Length > 0 Then
                        ' The test trims the condition and ignores case: "ID=5" gets " WHERE " in
                        ' front, while "where ID=5" gets only a space. An empty condition adds
                        ' nothing, so the UPDATE then has no WHERE clause.
                        If Trim(WhereConditionForUpdate).StartsWith("WHERE", StringComparison.OrdinalIgnoreCase) = False Then
                            SQLString &= " WHERE "
                        Else
                            SQLString &= " "
                        End If
                        SQLString &= WhereConditionForUpdate
                    End If

                Case QueryType.INSERT

                    'Erstellung des Insertquery mit den Feldern aus dem DBFields-Objekt
                    SQLString = "INSERT INTO " & TableName

                    SQLString &= " ("
                    ' Every field is listed here, dates included, so each pass of the VALUES loop
                    ' must emit something to keep the column and value counts equal.
                    For i = 0 To FieldArray.Count - 1
                        SQLString &= NINS(FieldArray(i).FieldName)
                        If i <> FieldArray.Count - 1 Then
                            SQLString &= ", "
                        End If
                    Next

                    ' The ID column is named last, matching the GetNewID value appended after the
                    ' VALUES loop. The Count test always holds here, because an empty FieldArray
                    ' returned earlier.
                    If IDFieldCondition.Length > 0 Then
                        If FieldArray.Count > 0 Then
                            SQLString &= ", "
                        End If
                        SQLString &= IDFieldCondition
                    End If

                    SQLString &= ") VALUES ("
                    For i = 0 To FieldArray.Count - 1
                        'Typ des Feldes festmachen
                        Select Case FieldArray(i).FieldType
                            ' Same shortening rules as the UPDATE branch, writing only the
                            ' literal.
                            Case DBFieldArray.DatenTyp.Text, DBFieldArray.DatenTyp.TextMemo
                                If CutStringsToMaxSize OrElse FieldArray(i).CutFieldToSize Then
                                    If sp.HasSpalte(NINS(FieldArray(i).FieldName)) Then
                                        maxLen = sp.GetSpaltenlänge(NINS(FieldArray(i).FieldName))
                                        If maxLen > 0 AndAlso maxLen < NINS(FieldArray(i).FieldValue).Length Then
                                            SQLString &= "'" & NINS(FieldArray(i).FieldValue).Substring(0, maxLen).Replace("'", "''") & "'"
                                        Else
                                            SQLString &= "'" & NINS(FieldArray(i).FieldValue).Replace("'", "''") & "'"
                                        End If
                                    Else
                                        SQLString &= "'" & NINS(FieldArray(i).FieldValue).Replace("'", "''") & "'"
                                    End If
                                Else
                                    SQLString &= "'" & NINS(FieldArray(i).FieldValue).Replace("'", "''") & "'"
                                End If
                            Case DBFieldArray.DatenTyp.NText, DBFieldArray.DatenTyp.NTextMemo
                                If CutStringsToMaxSize OrElse FieldArray(i).CutFieldToSize Then
                                    If sp.HasSpalte(NINS(FieldArray(i).FieldName)) Then
                                        maxLen = sp.GetSpaltenlänge(NINS(FieldArray(i).FieldName))
                                        If maxLen > 0 AndAlso maxLen < NINS(FieldArray(i).FieldValue).Length Then
                                            SQLString &= "N'" & NINS(FieldArray(i).FieldValue).Substring(0, maxLen).Replace("'", "''") & "'"
                                        Else
                                            SQLString &= "N'" & NINS(FieldArray(i).FieldValue).Replace("'", "''") & "'"
                                        End If
                                    Else
                                        SQLString &= "N'" & NINS(FieldArray(i).FieldValue).Replace("'", "''") & "'"
                                    End If
                                Else
                                    SQLString &= "N'" & NINS(FieldArray(i).FieldValue).Replace("'", "''") & "'"
                                End If
                            Case DBFieldArray.DatenTyp.ZahlINT
                                SQLString &= NINI(FieldArray(i).FieldValue)
                            Case DBFieldArray.DatenTyp.ZahlDBL
                                SQLString &= NIND(FieldArray(i).FieldValue).ToString.Replace(",", ".")
                            Case DBFieldArray.DatenTyp.Datum
                                ' Unlike UPDATE, a missing or pre-1800 date cannot be dropped
                                ' because its column is already listed, so NULL takes its place. A
                                ' year of 1799, for example, gives NULL.
                                If Not IsDate(FieldArray(i).FieldValue) OrElse CType(FieldArray(i).FieldValue, Date).Year < 1800 Then
                                    SQLString &= "NULL"
                                ElseIf DatabaseType = Universal4.Database.EnumConnectionType.ACCESS_ODBC Then
                                    ' The year is not padded here, but any date reaching this
                                    ' branch is from 1800 or later and so already has four digits.
                                    SQLString &= "#" & CType(FieldArray(i).FieldValue, Date).Month.ToString.PadLeft(2, "0") & "/" _
                                              & CType(FieldArray(i).FieldValue, Date).Day.ToString.PadLeft(2, "0") & "/" _
                                              & CType(FieldArray(i).FieldValue, Date).Year & " " _
                                              & CType(FieldArray(i).FieldValue, Date).Hour.ToString.PadLeft(2, "0") & ":" _
                                              & CType(FieldArray(i).FieldValue, Date).Minute.ToString.PadLeft(2, "0") & ":" _
                                              & CType(FieldArray(i).FieldValue, Date).Second.ToString.PadLeft(2, "0") & "#"
                                ElseIf DatabaseType = Universal4.Database.EnumConnectionType.SQL_SERVER Then
                                    ' Same 'YYYYMMDD HH:MM:SS' layout as in the UPDATE branch.
                                    SQLString &= "'" & CType(FieldArray(i).FieldValue, Date).Year & CType(FieldArray(i).FieldValue, Date).Month.ToString.PadLeft(2, "0") & CType(FieldArray(i).FieldValue, Date).Day.ToString.PadLeft(2, "0") & " " _
                                              & CType(FieldArray(i).FieldValue, Date).Hour.ToString.PadLeft(2, "0") & ":" _
                                              & CType(FieldArray(i).FieldValue, Date).Minute.ToString.PadLeft(2, "0") & ":" _
                                              & CType(FieldArray(i).FieldValue, Date).Second.ToString.PadLeft(2, "0") & "'"
                                End If
                            Case DBFieldArray.DatenTyp.Binary
                                SQLString &= "'" & NINS(FieldArray(i).FieldValue).Replace("'", "''") & "'"
                            Case DBFieldArray.DatenTyp.Subselect
                                ' The subquery is written as raw SQL in parentheses inside the
                                ' VALUES list.
                                SQLString &= " ( " & NINS(FieldArray(i).FieldValue) & " ) "
                        End Select
                        ' A separator follows every value but the last, mirroring the column list.
                        If i <> FieldArray.Count - 1 Then
                            SQLString &= ", "
                        End If
                    Next

                    ' Appends the ID value last, lining it up with the IDFieldCondition column
                    ' added to the column list.
                    If IDFieldCondition.Length > 0 Then
                        If FieldArray.Count > 0 Then
                            SQLString &= ", "
                        End If
                        SQLString &= GetNewID(TableName, IDFieldCondition)
                    End If
                    SQLString &= ")"

                Case QueryType.DELETE
                    ' Records whether a condition has been written yet, so " AND " goes only
                    ' between conditions.
                    Dim first As Boolean = True
                    ' Each field becomes an equality condition joined by AND. Text here is never
                    ' shortened, whatever CutStringsToMaxSize says.
                    SQLString = "DELETE FROM " & TableName & " WHERE "

                    For i = 0 To FieldArray.Count - 1
                        DateNotSaved = False
                        Select Case FieldArray(i).FieldType
                            Case DBFieldArray.DatenTyp.Text, DBFieldArray.DatenTyp.TextMemo
                                SQLString &= IIf(first = False, " AND ", "") & NINS(FieldArray(i).FieldName) & "='" & NINS(FieldArray(i).FieldValue).Replace("'", "''") & "'"
                                first = False
                            Case DBFieldArray.DatenTyp.ZahlINT
                                SQLString &= IIf(first = False, " AND ", "") & NINS(FieldArray(i).FieldName) & "=" & NINI(FieldArray(i).FieldValue)
                                first = False
                            Case DBFieldArray.DatenTyp.ZahlDBL
                                SQLString &= IIf(first = False, " AND ", "") & NINS(FieldArray(i).FieldName) & "=" & NIND(FieldArray(i).FieldValue).ToString.Replace(",", ".")
                                first = False
                            Case DBFieldArray.DatenTyp.Datum
                                ' A value that is no date, or one before 1800, becomes "name IS
                                ' NULL" rather than being dropped, so a field d holding no date
                                ' adds "d IS NULL".
                                If IsDate(FieldArray(i).FieldValue) Then
                                    If CType((FieldArray(i).FieldValue), Date).Year >= 1800 Then
                                        ' For other connection types this field adds no condition
                                        ' and leaves first unchanged, so the AND joining stays
                                        ' correct.
                                        If DatabaseType = Universal4.Database.EnumConnectionType.ACCESS_ODBC Then
                                            SQLString &= IIf(first = False, " AND ", "")

                                            SQLString &= NINS(FieldArray(i).FieldName) & "=#" & CType((FieldArray(i).FieldValue), Date).Month.ToString.PadLeft(2, "0") & "/" _
                                          & CType((FieldArray(i).FieldValue), Date).Day.ToString.PadLeft(2, "0") & "/" _
                                          & CType((FieldArray(i).FieldValue), Date).Year.ToString.PadLeft(4, "0") & " " _
                                          & CType((FieldArray(i).FieldValue), Date).Hour.ToString.PadLeft(2, "0") & ":" _
                                          & CType((FieldArray(i).FieldValue), Date).Minute.ToString.PadLeft(2, "0") & ":" _
                                          & CType((FieldArray(i).FieldValue), Date).Second.ToString.PadLeft(2, "0") & "#"
                                            first = False
                                        ElseIf DatabaseType = Universal4.Database.EnumConnectionType.SQL_SERVER Then
                                            SQLString &= IIf(first = False, " AND ", "")
                                            SQLString &= NINS(FieldArray(i).FieldName) & "='" & CType((FieldArray(i).FieldValue), Date).Year.ToString.PadLeft(4, "0") & CType((FieldArray(i).FieldValue), Date).Month.ToString.PadLeft(2, "0") & CType((FieldArray(i).FieldValue), Date).Day.ToString.PadLeft(2, "0") & " " _
                                              & CType((FieldArray(i).FieldValue), Date).Hour.ToString.PadLeft(2, "0") & ":" _
                                              & CType((FieldArray(i).FieldValue), Date).Minute.ToString.PadLeft(2, "0") & ":" _
                                              & CType((FieldArray(i).FieldValue), Date).Second.ToString.PadLeft(2, "0") & "'"
                                            first = False
                                        End If
                                    Else
                                        DateNotSaved = True
                                        SQLString &= IIf(first = False, " AND ", "") & NINS(FieldArray(i).FieldName) & " IS NULL"
                                        first = False
                                    End If
                                Else
                                    DateNotSaved = True
                                    SQLString &= IIf(first = False, " AND ", "") & NINS(FieldArray(i).FieldName) & " IS NULL"
                                    first = False
                                End If
                            Case DBFieldArray.DatenTyp.Subselect
                                ' The subquery is compared as raw SQL in parentheses.
                                SQLString &= IIf(first = False, " AND ", "") & NINS(FieldArray(i).FieldName) & "= ( " & NINS(FieldArray(i).FieldValue) & " ) "
                                first = False
                            Case DBFieldArray.DatenTyp.NText, DBFieldArray.DatenTyp.NTextMemo
                                SQLString &= IIf(first = False, " AND ", "") & NINS(FieldArray(i).FieldName) & "= N'" & NINS(FieldArray(i).FieldValue).Replace("'", "''") & "'"
                                first = False
                            Case DBFieldArray.DatenTyp.Binary
                                SQLString &= IIf(first = False, " AND ", "") & NINS(FieldArray(i).FieldName) & "='" & NINS(FieldArray(i).FieldValue).Replace("'", "''") & "'"
                                first = False
                        End Select

                        ' Adds a space between conditions. The AND prefix already has its own
                        ' spaces, so this affects only spacing.
                        If Not DateNotSaved AndAlso i <> FieldArray.Count - 1 Then
                            SQLString &= " "
                        End If
                    Next

            End Select
            'Ergebnis übergeben
            Return SQLString
        Catch ex As Exception
            ' Callers see only "", the same result as an empty FieldArray.
            Universal4.FileIO.WriteErrorLog(ex, Nothing, False, "ERROR.LOG", False)
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Builds INSERT INTO T (ID, fields…) SELECT next-ID, literals FROM T, so the database computes
    ''' the new ID within the same statement. An empty IDField or empty FieldArray returns "".
    ''' </summary>
    Public Function CreateQueryMaxID(DatabaseType As Universal4.Database.EnumConnectionType, TableName As String, IDField As String) As String
        Try
            Dim SQLString As String = ""

            If IDField.Length = 0 Then
                'Wenn kein ID-Feld mitgegeben wurde: Abbruch
                Return ""
            End If

            If FieldArray.Count = 0 Then
                Return SQLString
            End If

            'Erstellung des Insertquery mit den Feldern aus dem DBFields-Objekt
            SQLString = "INSERT INTO " & TableName

            SQLString &= " ("
            'Id-Feld in die erste Spalte übertragen
            If IDField.Length > 0 Then
                SQLString &= IDField
                If FieldArray.Count > 0 Then
                    SQLString &= ", "
                End If
            End If
            'Felder benennen
            For i = 0 To FieldArray.Count - 1
                SQLString &= NINS(FieldArray(i).FieldName)
                If i <> FieldArray.Count - 1 Then
                    SQLString &= ", "
                End If
            Next

            SQLString &= ") "

            'MaxID-Feld-Condition
            If DatabaseType = Universal4.Database.EnumConnectionType.ACCESS_ODBC Then
                ' Both variants give MAX+1 with 0 standing in for an empty table: 1 for an empty
                ' table and 8 when the highest ID is 7.
                SQLString &= "SELECT IIF(MAX(" & IDField & ") IS NULL, 0, MAX(" & IDField & ")) + 1, "
            Else
                SQLString &= "SELECT ISNULL(MAX(" & IDField & "), 0) + 1, "
            End If

            'Felder selektieren
            For i = 0 To FieldArray.Count - 1
                'Typ des Feldes festmachen
                Select Case FieldArray(i).FieldType
                    Case DBFieldArray.DatenTyp.Text, DBFieldArray.DatenTyp.TextMemo
                        SQLString &= "'" & NINS(FieldArray(i).FieldValue).Replace("'", "''") & "'"
                    Case DBFieldArray.DatenTyp.ZahlINT
                        SQLString &= NINI(FieldArray(i).FieldValue)
                    Case DBFieldArray.DatenTyp.ZahlDBL
                        SQLString &= NIND(FieldArray(i).FieldValue).ToString.Replace(",", ".")
                    ' There is no IsDate or year test here. A value that cannot convert to Date
                    ' throws, and the Catch logs it and returns "".
                    Case DBFieldArray.DatenTyp.Datum
                        If DatabaseType = Universal4.Database.EnumConnectionType.ACCESS_ODBC Then
                            SQLString &= "#" & CType(FieldArray(i).FieldValue, Date).Month.ToString.PadLeft(2, "0") & "/" _
                                          & CType(FieldArray(i).FieldValue, Date).Day.ToString.PadLeft(2, "0") & "/" _
                                          & CType(FieldArray(i).FieldValue, Date).Year & " " _
                                          & CType(FieldArray(i).FieldValue, Date).Hour.ToString.PadLeft(2, "0") & ":" _
                                          & CType(FieldArray(i).FieldValue, Date).Minute.ToString.PadLeft(2, "0") & ":" _
                                          & CType(FieldArray(i).FieldValue, Date).Second.ToString.PadLeft(2, "0") & "#"
                        ElseIf DatabaseType = Universal4.Database.EnumConnectionType.SQL_SERVER Then
                            SQLString &= "'" & CType(FieldArray(i).FieldValue, Date).Year & CType(FieldArray(i).FieldValue, Date).Month.ToString.PadLeft(2, "0") & CType(FieldArray(i).FieldValue, Date).Day.ToString.PadLeft(2, "0") & " " _
                                              & CType(FieldArray(i).FieldValue, Date).Hour.ToString.PadLeft(2, "0") & ":" _
                                              & CType(FieldArray(i).FieldValue, Date).Minute.ToString.PadLeft(2, "0") & ":" _
                                              & CType(FieldArray(i).FieldValue, Date).Second.ToString.PadLeft(2, "0") & "'"
                        End If
                    Case DBFieldArray.DatenTyp.NText, DBFieldArray.DatenTyp.NTextMemo
                        SQLString &= "N'" & NINS(FieldArray(i).FieldValue).Replace("'", "''") & "'"
                    Case DBFieldArray.DatenTyp.Binary
                        SQLString &= "'" & NINS(FieldArray(i).FieldValue).Replace("'", "''") & "'"
                End Select

                If i <> FieldArray.Count - 1 Then
                    SQLString &= ", "
                End If
            Next

            ' The SELECT uses MAX with no GROUP BY, so it returns exactly one row even for an
            ' empty table, and the INSERT adds exactly one record.
            SQLString &= " FROM " & TableName

            Return SQLString
        Catch ex As Exception
            Universal4.FileIO.WriteErrorLog(ex, Nothing, False, "ERROR.LOG", False)
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Builds SELECT IDField FROM T WHERE with one condition per field, joined by AND, to find the
    ''' ID of rows matching the field values. An empty IDField or empty FieldArray returns "".
    ''' </summary>
    Public Function CreateFindIDSelect(DatabaseType As Universal4.Database.EnumConnectionType, TableName As String, IDField As String) As String
        Try
            Dim SQLString As String = ""

            If IDField.Length = 0 Then
                'Wenn kein ID-Feld mitgegeben wurde: Abbruch
                Return ""
            End If

            If FieldArray.Count = 0 Then
                Return SQLString
            End If

            'Erstellung des Selectquery mit den Feldern aus dem DBFields-Objekt
            SQLString = "SELECT " & IDField & " FROM " & TableName

            SQLString &= " WHERE "
            'Felder benennen
            For i = 0 To FieldArray.Count - 1
                SQLString &= NINS(FieldArray(i).FieldName)
                ' TextMemo fields compare with LIKE, so % and _ in the value act as wildcards.
                ' Every other type compares with =.
                If FieldArray(i).FieldType = DBFieldArray.DatenTyp.TextMemo Then SQLString &= " LIKE " Else SQLString &= " = "
                'Typ des Feldes festmachen
                Select Case FieldArray(i).FieldType
                    Case DBFieldArray.DatenTyp.Text, DBFieldArray.DatenTyp.TextMemo
                        SQLString &= "'" & NINS(FieldArray(i).FieldValue).Replace("'", "''") & "'"
                    Case DBFieldArray.DatenTyp.ZahlINT
                        SQLString &= NINI(FieldArray(i).FieldValue)
                    Case DBFieldArray.DatenTyp.ZahlDBL
                        SQLString &= NIND(FieldArray(i).FieldValue).ToString.Replace(",", ".")
                    ' As in CreateQueryMaxID, a value that cannot convert to Date throws, and the
                    ' result is "" after logging.
                    Case DBFieldArray.DatenTyp.Datum
                        If DatabaseType = Universal4.Database.EnumConnectionType.ACCESS_ODBC Then
                            SQLString &= "#" & CType(FieldArray(i).FieldValue, Date).Month.ToString.PadLeft(2, "0") & "/" _
                                          & CType(FieldArray(i).FieldValue, Date).Day.ToString.PadLeft(2, "0") & "/" _
                                          & CType(FieldArray(i).FieldValue, Date).Year & " " _
                                          & CType(FieldArray(i).FieldValue, Date).Hour.ToString.PadLeft(2, "0") & ":" _
                                          & CType(FieldArray(i).FieldValue, Date).Minute.ToString.PadLeft(2, "0") & ":" _
                                          & CType(FieldArray(i).FieldValue, Date).Second.ToString.PadLeft(2, "0") & "#"
                        ElseIf DatabaseType = Universal4.Database.EnumConnectionType.SQL_SERVER Then
                            SQLString &= "'" & CType(FieldArray(i).FieldValue, Date).Year & CType(FieldArray(i).FieldValue, Date).Month.ToString.PadLeft(2, "0") & CType(FieldArray(i).FieldValue, Date).Day.ToString.PadLeft(2, "0") & " " _
                                              & CType(FieldArray(i).FieldValue, Date).Hour.ToString.PadLeft(2, "0") & ":" _
                                              & CType(FieldArray(i).FieldValue, Date).Minute.ToString.PadLeft(2, "0") & ":" _
                                              & CType(FieldArray(i).FieldValue, Date).Second.ToString.PadLeft(2, "0") & "'"
                        End If
                    Case DBFieldArray.DatenTyp.NText, DBFieldArray.DatenTyp.NTextMemo
                        SQLString &= "N'" & NINS(FieldArray(i).FieldValue).Replace("'", "''") & "'"
                    Case DBFieldArray.DatenTyp.Binary
                        SQLString &= "'" & NINS(FieldArray(i).FieldValue).Replace("'", "''") & "'"
                    Case DBFieldArray.DatenTyp.Subselect
                        ' Gives "name =  ( query ) " with the value as raw SQL.
                        SQLString &= " ( " & NINS(FieldArray(i).FieldValue) & " ) "
                End Select

                If i <> FieldArray.Count - 1 Then
                    SQLString &= " AND "
                End If
            Next


            Return SQLString
        Catch ex As Exception
            Universal4.FileIO.WriteErrorLog(ex, Nothing, False, "ERROR.LOG", False)
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Reads MAX(IDField) from TableName, optionally filtered, and returns it plus 1, so a highest
    ''' ID of 41 gives 42. It returns -1 when no row comes back or the query throws.
    ''' </summary>
    Private Function NeueIDErmitteln(IDField As String, TableName As String, Optional WhereCondition As String = "") As Integer
        Try
            Dim SQLString As String = "SELECT MAX(" & IDField & ") AS MaxID FROM " & TableName
            Dim dt As New DataTable
            If WhereCondition.Length > 0 Then
                'WHERE-Condition anfügen
                If Trim(WhereCondition).StartsWith("WHERE") Then
                    ' This StartsWith is case-sensitive, so only an upper-case leading WHERE is
                    ' taken as already present.
                    SQLString &= " " & WhereCondition
                Else
                    SQLString &= " WHERE " & WhereCondition
                End If
            End If

            SELECT_INTO_DataTable(dt, SQLString, True)
            If dt.Rows.Count > 0 Then
                ' MAX over no matching rows still returns one row holding NULL, so that case also
                ' reaches this line, and its result then depends on NINI.
                Return NINI(dt.Rows(0)("MaxID")) + 1
            Else
                Return -1
            End If

        Catch ex As Exception
            Return -1
        End Try
    End Function

    ''' <summary>
    ''' Builds " WHERE a='x' AND b=5 …" with a leading space, so it can be appended straight to a
    ''' SELECT. Only Text, TextMemo, ZahlINT, ZahlDBL and Datum fields contribute, and other types
    ''' are skipped. Returns "" when no field contributed, an empty FieldArray included.
    ''' </summary>
    Public Function CreateWhereCondition(DatabaseType As Universal4.Database.EnumConnectionType)
        Try
            Dim SQLString As String = ""
            Dim first As Boolean = True

            SQLString = " WHERE "

            For i = 0 To FieldArray.Count - 1
                'Typ des Feldes festmachen
                Select Case FieldArray(i).FieldType
                    Case DBFieldArray.DatenTyp.Text, DBFieldArray.DatenTyp.TextMemo
                        SQLString &= IIf(first = False, " AND ", "") & NINS(FieldArray(i).FieldName) & "='" & NINS(FieldArray(i).FieldValue).Replace("'", "''") & "'"
                        first = False
                    Case DBFieldArray.DatenTyp.ZahlINT
                        SQLString &= IIf(first = False, " AND ", "") & NINS(FieldArray(i).FieldName) & "=" & NINI(FieldArray(i).FieldValue)
                        first = False
                    Case DBFieldArray.DatenTyp.ZahlDBL
                        SQLString &= IIf(first = False, " AND ", "") & NINS(FieldArray(i).FieldName) & "=" & NIND(FieldArray(i).FieldValue).ToString.Replace(",", ".")
                        first = False
                    Case DBFieldArray.DatenTyp.Datum
                        ' Same date rules as the DELETE branch: a value that is no date, or a date
                        ' before 1800, becomes "name IS NULL".
                        If IsDate(FieldArray(i).FieldValue) Then
                            If CType((FieldArray(i).FieldValue), Date).Year >= 1800 Then
                                If DatabaseType = Universal4.Database.EnumConnectionType.ACCESS_ODBC Then
                                    SQLString &= IIf(first = False, " AND ", "")

                                    SQLString &= NINS(FieldArray(i).FieldName) & "=#" & CType((FieldArray(i).FieldValue), Date).Month.ToString.PadLeft(2, "0") & "/" _
                                      & CType((FieldArray(i).FieldValue), Date).Day.ToString.PadLeft(2, "0") & "/" _
                                      & CType((FieldArray(i).FieldValue), Date).Year.ToString.PadLeft(4, "0") & " " _
                                      & CType((FieldArray(i).FieldValue), Date).Hour.ToString.PadLeft(2, "0") & ":" _
                                      & CType((FieldArray(i).FieldValue), Date).Minute.ToString.PadLeft(2, "0") & ":" _
                                      & CType((FieldArray(i).FieldValue), Date).Second.ToString.PadLeft(2, "0") & "#"
                                    first = False
                                ElseIf DatabaseType = Universal4.Database.EnumConnectionType.SQL_SERVER Then
                                    SQLString &= IIf(first = False, " AND ", "")
                                    SQLString &= NINS(FieldArray(i).FieldName) & "='" & CType((FieldArray(i).FieldValue), Date).Year.ToString.PadLeft(4, "0") & CType((FieldArray(i).FieldValue), Date).Month.ToString.PadLeft(2, "0") & CType((FieldArray(i).FieldValue), Date).Day.ToString.PadLeft(2, "0") & " " _
                                      & CType((FieldArray(i).FieldValue), Date).Hour.ToString.PadLeft(2, "0") & ":" _
                                      & CType((FieldArray(i).FieldValue), Date).Minute.ToString.PadLeft(2, "0") & ":" _
                                      & CType((FieldArray(i).FieldValue), Date).Second.ToString.PadLeft(2, "0") & "'"
                                    first = False
                                End If
                            Else
                                SQLString &= IIf(first = False, " AND ", "") & NINS(FieldArray(i).FieldName) & " IS NULL"
                                first = False
                            End If
                        Else
                            SQLString &= IIf(first = False, " AND ", "") & NINS(FieldArray(i).FieldName) & " IS NULL"
                            first = False
                        End If
                End Select

            Next

            ' If first is still True, nothing was written, so the bare " WHERE " is discarded
            ' instead of returned.
            If first Then
                Return ""
            End If

            Return SQLString

        Catch ex As Exception
            Universal4.FileIO.WriteErrorLog(ex, Nothing, False, "ERROR.LOG", False)
            Return ""
        End Try
    End Function

#End Region

End Class
