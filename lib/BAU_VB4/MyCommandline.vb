' BAU_VB4.MyCommandline: the maker's command-line helper (written from its caller, 007 modMain.vb).
Namespace BAU_VB4

    Public Module MyCommandline

        ''' <summary>
        ''' Wert des Schalters Name aus der Befehlszeile (Name=Wert, -Name=Wert, /Name=Wert oder -Name:Wert).
        ''' DefaultValue, wenn der Schalter fehlt; OhneWert, wenn er ohne Wert angegeben ist.
        ''' </summary>
        Public Function GetValue(Name As String, Optional DefaultValue As String = "", Optional OhneWert As String = "") As String
            Dim Args = Environment.GetCommandLineArgs()
            For i = 1 To Args.Length - 1
                Dim a = Args(i).Trim
                If a.StartsWith("-") OrElse a.StartsWith("/") Then a = a.Substring(1)
                Dim p = a.IndexOfAny({"="c, ":"c})
                Dim Schalter = If(p < 0, a, a.Substring(0, p))
                If Not String.Equals(Schalter, Name, StringComparison.OrdinalIgnoreCase) Then Continue For
                Return If(p < 0, OhneWert, a.Substring(p + 1))
            Next
            Return DefaultValue
        End Function

    End Module

End Namespace
