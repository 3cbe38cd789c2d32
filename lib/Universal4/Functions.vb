' Universal4.Functions: the maker's general helpers (written from their callers in 001 and 007).
Namespace Universal4

    Public Module Functions

        ''' <summary>Gültiger Dateiname aus einer Eingabe: nur Buchstaben, Ziffern, Leerzeichen, _ und - bleiben.</summary>
        Public Function GenerateFileName(Name As String, Optional LeerzeichenErsetzen As Boolean = False, Optional UmlauteErsetzen As Boolean = False, Optional Kleinschreibung As Boolean = False) As String
            Dim s = If(Name, "")
            If UmlauteErsetzen Then
                For Each p In {"ä|ae", "ö|oe", "ü|ue", "Ä|Ae", "Ö|Oe", "Ü|Ue", "ß|ss"}
                    s = s.Replace(p.Split("|"c)(0), p.Split("|"c)(1))
                Next
            End If
            Dim sb As New Text.StringBuilder
            For Each c In s
                If Char.IsLetterOrDigit(c) OrElse c = " "c OrElse c = "_"c OrElse c = "-"c Then sb.Append(c)
            Next
            s = sb.ToString.Trim
            If LeerzeichenErsetzen Then s = s.Replace(" "c, "_"c)
            If Kleinschreibung Then s = s.ToLowerInvariant
            Return s
        End Function

        ''' <summary>ISO-Kalenderwoche als Anzeigetext: "YYYY/WW" mit Jahr, sonst "WW".</summary>
        Public Function KW(Value As Date, Optional MitJahr As Boolean = True) As String
            Dim s = Database.DBKW(Value)
            Return If(MitJahr, s.Substring(0, 4) & "/" & s.Substring(4), s.Substring(4))
        End Function

    End Module

End Namespace
