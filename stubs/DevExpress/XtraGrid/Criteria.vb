' Stand-in for the DevExpress criteria language (DevExpress.Data.Filtering) as the grid uses it: parses and evaluates the filter strings and condition expressions the code writes ([A] = 4 OR [B] = 4, NOT, Contains(), IsNull …) and the comparisons of conditional formats.
Imports System.Globalization
Imports DevExpress.XtraEditors

Namespace DevExpress.XtraGrid

''' <summary>Ein Ausdruck der Kriteriensprache: liefert zu einem Feldleser (Feldname → Wert) seinen Wert.</summary>
Friend Delegate Function CriteriaNode(field As Func(Of String, Object)) As Object

Friend NotInheritable Class GridCriteria

    Private ReadOnly _s As String
    Private _p As Integer
    Private Shared ReadOnly _cache As New Dictionary(Of String, CriteriaNode)

#Region "Parser"
    Private Sub New(s As String)
        _s = s
    End Sub

    ''' <summary>Parses a criteria string; an empty string gives Nothing (no filter).</summary>
    Public Shared Function Parse(text As String) As CriteriaNode
        If String.IsNullOrWhiteSpace(text) Then Return Nothing
        SyncLock _cache
            Dim n As CriteriaNode = Nothing
            If _cache.TryGetValue(text, n) Then Return n
            Dim c As New GridCriteria(text)
            n = c.ParseOr()
            c.SkipWs()
            If c._p < c._s.Length Then Throw New FormatException("Unexpected '" & c._s.Substring(c._p) & "' in criteria: " & text)
            _cache(text) = n
            Return n
        End SyncLock
    End Function

    Public Shared Function Evaluate(text As String, field As Func(Of String, Object)) As Boolean
        Dim n = Parse(text)
        Return n Is Nothing OrElse IsTrue(n(field))
    End Function

    Private Sub SkipWs()
        While _p < _s.Length AndAlso Char.IsWhiteSpace(_s(_p))
            _p += 1
        End While
    End Sub

    Private Function Peek(t As String) As Boolean
        SkipWs()
        If String.Compare(_s, _p, t, 0, t.Length, StringComparison.OrdinalIgnoreCase) <> 0 Then Return False
        If Char.IsLetter(t(0)) AndAlso _p + t.Length < _s.Length AndAlso (Char.IsLetterOrDigit(_s(_p + t.Length)) OrElse _s(_p + t.Length) = "_"c) Then Return False
        Return True
    End Function

    Private Function Accept(ParamArray ts As String()) As String
        For Each t In ts
            If Peek(t) Then
                _p += t.Length
                Return t
            End If
        Next
        Return Nothing
    End Function

    Private Sub Expect(t As String)
        If Accept(t) Is Nothing Then Throw New FormatException("'" & t & "' expected at " & _p & " in criteria: " & _s)
    End Sub

    Private Function ParseOr() As CriteriaNode
        Dim l = ParseAnd()
        While Accept("OR", "||") IsNot Nothing
            Dim a = l, b = ParseAnd()
            l = Function(f) IsTrue(a(f)) OrElse IsTrue(b(f))
        End While
        Return l
    End Function

    Private Function ParseAnd() As CriteriaNode
        Dim l = ParseNot()
        While Accept("AND", "&&") IsNot Nothing
            Dim a = l, b = ParseNot()
            l = Function(f) IsTrue(a(f)) AndAlso IsTrue(b(f))
        End While
        Return l
    End Function

    Private Function ParseNot() As CriteriaNode
        If Accept("NOT", "!") IsNot Nothing Then
            Dim a = ParseNot()
            Return Function(f) Not IsTrue(a(f))
        End If
        Return ParseCompare()
    End Function

    Private Function ParseCompare() As CriteriaNode
        Dim a = ParseOperand()
        If Accept("IS") IsNot Nothing Then
            Dim neg = Accept("NOT") IsNot Nothing
            Expect("NULL")
            Return Function(f) IsNullValue(a(f)) Xor neg
        End If
        ' Between and In are not parsed as operators here, so a criteria such as [A] In (1, 2)
        ' stops at In and Parse throws "Unexpected"; the DevExpress criteria language supports
        ' both.
        Dim op = Accept("==", "=", "<>", "!=", "<=", ">=", "<", ">")
        If op Is Nothing Then Return a
        Dim b = ParseOperand()
        Select Case op
            Case "=", "==" : Return Function(f) ValuesEqual(a(f), b(f))
            Case "<>", "!=" : Return Function(f) Not ValuesEqual(a(f), b(f))
            Case "<" : Return Function(f) Ordered(a(f), b(f), Function(c) c < 0)
            Case "<=" : Return Function(f) Ordered(a(f), b(f), Function(c) c <= 0)
            Case ">" : Return Function(f) Ordered(a(f), b(f), Function(c) c > 0)
            Case Else : Return Function(f) Ordered(a(f), b(f), Function(c) c >= 0)
        End Select
    End Function

    Private Function ParseOperand() As CriteriaNode
        SkipWs()
        If _p >= _s.Length Then Throw New FormatException("Operand expected in criteria: " & _s)
        Dim ch = _s(_p)
        If ch = "("c Then
            _p += 1
            Dim e = ParseOr()
            Expect(")")
            Return e
        End If
        If ch = "["c Then
            Dim e = _s.IndexOf("]"c, _p)
            If e < 0 Then Throw New FormatException("']' expected in criteria: " & _s)
            Dim name = _s.Substring(_p + 1, e - _p - 1)
            _p = e + 1
            Return Function(f) f(name)
        End If
        If ch = "'"c Then
            Dim sb As New Text.StringBuilder
            _p += 1
            Do
                If _p >= _s.Length Then Throw New FormatException("Unclosed string in criteria: " & _s)
                If _s(_p) = "'"c Then
                    If _p + 1 < _s.Length AndAlso _s(_p + 1) = "'"c Then
                        sb.Append("'"c) : _p += 2
                    Else
                        _p += 1 : Exit Do
                    End If
                Else
                    sb.Append(_s(_p)) : _p += 1
                End If
            Loop
            Dim str = sb.ToString
            Return Function(f) str
        End If
        If Char.IsDigit(ch) OrElse ((ch = "-"c OrElse ch = "."c) AndAlso _p + 1 < _s.Length AndAlso Char.IsDigit(_s(_p + 1))) Then
            Dim st = _p
            _p += 1
            While _p < _s.Length AndAlso (Char.IsDigit(_s(_p)) OrElse _s(_p) = "."c)
                _p += 1
            End While
            Dim num = _s.Substring(st, _p - st)
            If _p < _s.Length AndAlso "mMdDfFlL".IndexOf(_s(_p)) >= 0 Then _p += 1
            Dim v As Object
            If num.Contains(".") Then v = Decimal.Parse(num, CultureInfo.InvariantCulture) Else v = Long.Parse(num, CultureInfo.InvariantCulture)
            Return Function(f) v
        End If
        If Char.IsLetter(ch) OrElse ch = "_"c Then
            Dim st = _p
            While _p < _s.Length AndAlso (Char.IsLetterOrDigit(_s(_p)) OrElse _s(_p) = "_"c OrElse _s(_p) = "."c)
                _p += 1
            End While
            Dim word = _s.Substring(st, _p - st)
            Select Case word.ToUpperInvariant
                Case "TRUE" : Return Function(f) True
                Case "FALSE" : Return Function(f) False
                Case "NULL" : Return Function(f) Nothing
            End Select
            SkipWs()
            If _p < _s.Length AndAlso _s(_p) = "("c Then
                _p += 1
                Dim args As New List(Of CriteriaNode)
                If Accept(")") Is Nothing Then
                    Do
                        args.Add(ParseOr())
                    Loop While Accept(",") IsNot Nothing
                    Expect(")")
                End If
                Return MakeFunction(word, args)
            End If
            Return Function(f) f(word)
        End If
        ' Parameters (?) and date literals written between # signs end here with a
        ' FormatException; the DevExpress criteria language accepts both.
        Throw New FormatException("Unexpected '" & ch & "' in criteria: " & _s)
    End Function

    Private Function MakeFunction(name As String, a As List(Of CriteriaNode)) As CriteriaNode
        Dim s As Func(Of Func(Of String, Object), Integer, String) = Function(f, i) AsText(a(i)(f))
        Select Case name.ToUpperInvariant
            Case "CONTAINS" : Return Function(f) s(f, 0).IndexOf(s(f, 1), StringComparison.Ordinal) >= 0
            Case "STARTSWITH" : Return Function(f) s(f, 0).StartsWith(s(f, 1), StringComparison.Ordinal)
            Case "ENDSWITH" : Return Function(f) s(f, 0).EndsWith(s(f, 1), StringComparison.Ordinal)
            Case "ISNULL"
                If a.Count = 1 Then Return Function(f) IsNullValue(a(0)(f))
                Return Function(f)
                           Dim v = a(0)(f)
                           Return If(IsNullValue(v), a(1)(f), v)
                       End Function
            Case "ISNULLOREMPTY" : Return Function(f) s(f, 0).Length = 0
            Case "NOT" : Return Function(f) Not IsTrue(a(0)(f))
        End Select
        ' Only the functions above are known to this stub; others that the DevExpress criteria
        ' language offers, such as Iif, Len or Upper, throw here.
        Throw New FormatException("Unknown function " & name & " in criteria: " & _s)
    End Function
#End Region

#Region "Werte vergleichen"
    Public Shared Function IsNullValue(v As Object) As Boolean
        Return v Is Nothing OrElse TypeOf v Is DBNull
    End Function

    Public Shared Function IsTrue(v As Object) As Boolean
        If IsNullValue(v) Then Return False
        If TypeOf v Is Boolean Then Return CBool(v)
        If IsNumber(v) Then Return Convert.ToDecimal(v) <> 0
        Dim b As Boolean
        Return Boolean.TryParse(v.ToString, b) AndAlso b
    End Function

    Private Shared Function AsText(v As Object) As String
        If IsNullValue(v) Then Return ""
        Return Convert.ToString(v, CultureInfo.InvariantCulture)
    End Function

    Private Shared Function IsNumber(v As Object) As Boolean
        Select Case Type.GetTypeCode(v.GetType)
            Case TypeCode.Byte, TypeCode.SByte, TypeCode.Int16, TypeCode.UInt16, TypeCode.Int32, TypeCode.UInt32, TypeCode.Int64, TypeCode.UInt64, TypeCode.Single, TypeCode.Double, TypeCode.Decimal
                Return True
        End Select
        Return False
    End Function

    Private Shared Function ToNumber(v As Object, ByRef d As Double) As Boolean
        If IsNumber(v) Then d = Convert.ToDouble(v) : Return True
        If TypeOf v Is Boolean Then d = If(CBool(v), 1, 0) : Return True
        If TypeOf v Is String Then Return Double.TryParse(CStr(v), NumberStyles.Float, CultureInfo.InvariantCulture, d) OrElse Double.TryParse(CStr(v), NumberStyles.Float, CultureInfo.CurrentCulture, d)
        Return False
    End Function

    Private Shared Function ToDate(v As Object, ByRef d As Date) As Boolean
        If TypeOf v Is Date Then d = CDate(v) : Return True
        If TypeOf v Is DateTimeOffset Then d = CType(v, DateTimeOffset).DateTime : Return True
        If TypeOf v Is String Then Return Date.TryParse(CStr(v), CultureInfo.CurrentCulture, DateTimeStyles.None, d) OrElse Date.TryParse(CStr(v), CultureInfo.InvariantCulture, DateTimeStyles.None, d)
        Return False
    End Function

    ''' <summary>Equality as the grid filters and conditions see it: Nothing/DBNull equal each other only; numbers, dates and Booleans by value across types; text exactly.</summary>
    Public Shared Function ValuesEqual(a As Object, b As Object) As Boolean
        If IsNullValue(a) OrElse IsNullValue(b) Then Return IsNullValue(a) AndAlso IsNullValue(b)
        If TypeOf a Is Boolean OrElse TypeOf b Is Boolean Then
            Dim x = If(TypeOf a Is Boolean, CBool(a), IsTrue(a)), y = If(TypeOf b Is Boolean, CBool(b), IsTrue(b))
            If TypeOf a Is String AndAlso Not Boolean.TryParse(CStr(a), Nothing) Then Return False
            If TypeOf b Is String AndAlso Not Boolean.TryParse(CStr(b), Nothing) Then Return False
            Return x = y
        End If
        Return CompareValues(a, b) = 0
    End Function

    ''' <summary>Order of two values: Nothing/DBNull first; numbers, dates by value; text by the current culture.</summary>
    Public Shared Function CompareValues(a As Object, b As Object) As Integer
        Dim an = IsNullValue(a), bn = IsNullValue(b)
        If an OrElse bn Then Return If(an AndAlso bn, 0, If(an, -1, 1))
        If TypeOf a Is String AndAlso TypeOf b Is String Then Return String.Compare(CStr(a), CStr(b), StringComparison.CurrentCulture)
        Dim x, y As Double
        If (IsNumber(a) OrElse IsNumber(b) OrElse TypeOf a Is Boolean OrElse TypeOf b Is Boolean) AndAlso ToNumber(a, x) AndAlso ToNumber(b, y) Then Return x.CompareTo(y)
        Dim da, db As Date
        If (TypeOf a Is Date OrElse TypeOf b Is Date) AndAlso ToDate(a, da) AndAlso ToDate(b, db) Then Return da.CompareTo(db)
        If a.GetType Is b.GetType AndAlso TypeOf a Is IComparable Then Return CType(a, IComparable).CompareTo(b)
        Return String.Compare(AsText(a), AsText(b), StringComparison.CurrentCulture)
    End Function

    Private Shared Function Ordered(a As Object, b As Object, test As Func(Of Integer, Boolean)) As Boolean
        If IsNullValue(a) OrElse IsNullValue(b) Then Return False
        Return test(CompareValues(a, b))
    End Function

#End Region

#Region "Bedingte Formatierung"
    ''' <summary>Whether a StyleFormatCondition holds for a cell value (Expression conditions read the row's fields).</summary>
    Public Shared Function Matches(cond As FormatConditionEnum, value As Object, v1 As Object, v2 As Object, expression As String, field As Func(Of String, Object)) As Boolean
        Select Case cond
            Case FormatConditionEnum.Equal : Return ValuesEqual(value, v1)
            Case FormatConditionEnum.NotEqual : Return Not ValuesEqual(value, v1)
            Case FormatConditionEnum.Greater : Return Ordered(value, v1, Function(c) c > 0)
            Case FormatConditionEnum.GreaterOrEqual : Return Ordered(value, v1, Function(c) c >= 0)
            Case FormatConditionEnum.Less : Return Ordered(value, v1, Function(c) c < 0)
            Case FormatConditionEnum.LessOrEqual : Return Ordered(value, v1, Function(c) c <= 0)
            Case FormatConditionEnum.Between : Return Ordered(value, v1, Function(c) c > 0) AndAlso Ordered(value, v2, Function(c) c < 0)
            Case FormatConditionEnum.NotBetween : Return Not IsNullValue(value) AndAlso Not (Ordered(value, v1, Function(c) c >= 0) AndAlso Ordered(value, v2, Function(c) c <= 0))
            Case FormatConditionEnum.Expression : Return Evaluate(expression, field)
        End Select
        Return False
    End Function

    ''' <summary>Whether a format rule's value condition holds (Between inclusive, as FormatConditionRuleValue does).</summary>
    Public Shared Function Matches(cond As FormatCondition, value As Object, v1 As Object) As Boolean
        Select Case cond
            Case FormatCondition.Equal : Return ValuesEqual(value, v1)
            Case FormatCondition.None : Return True
        End Select
        ' Only Equal and None are checked; every other condition gives False here. DevExpress
        ' FormatConditionRuleValue also evaluates Greater, Less, Between and the other
        ' comparisons.
        Return False
    End Function
#End Region

End Class

End Namespace
