' P5-01/P5-02: start parameters handed from the starter panel to another application.
Imports EVVOVIA

Public Class EvvoviaTests

    Private Shared Function Parameter(Datenbank As String) As SP_Parameter
        ' The company name contains spaces and an ampersand, and one extra argument is passed, so
        ' the round trip below checks that such values come back whole.
        Return New SP_Parameter(SP_Anwendung.AnmeldungArt.NET, "127.0.0.1", Datenbank, "plantafel", "geheim", 7, "Müller", "wwspw", "3", "Bau & Söhne GmbH", False, {"-fehlteile"})
    End Function

    <Fact>
    Public Sub P5_01_02_Kommandozeile_wird_zurueckgelesen()
        Dim Zeile = Parameter("plantafel").ParameterErstellen()
        Assert.Contains("-sp_server=@@@", Zeile)

        ' The line is split on single spaces before reading back, so value 18 only matches if the
        ' encoding keeps spaced values intact.
        Dim p = SP_Parameter.ParameterAuslesen(Zeile.Split(" "c))
        Assert.True(p.NotwendigeLoginDatenVorhanden())
        Assert.Equal({"127.0.0.1", "plantafel", "plantafel", "geheim", "Müller", "wwspw", "3", "Bau & Söhne GmbH"},
                     {p.Server, p.Datenbank, p.Benutzer, p.Passwort, p.WWSBenutzerName, p.WWSPasswort, p.FirmenID, p.FirmenName})
        Assert.Equal(7, p.WWSBenutzerID)
        Assert.False(p.WinAuth)
        Assert.Equal({"-fehlteile"}, p.ZusaetzlicheParameter)
    End Sub

    <Fact>
    Public Sub P5_02_VB6_Anmeldung()
        Dim p = New SP_Parameter(SP_Anwendung.AnmeldungArt.VB6, "s", "d", "b", "p", 7, "Müller", "wwspw", "3", "F", False, {"/x"})
        ' With a VB6 login, only the extra parameters, /login and the WWS user and password
        ' appear; server, database and company are left out.
        Assert.Equal("/x /login /wwsuser=Müller /wwspass=wwspw", p.ToString)
    End Sub

    <Fact>
    Public Sub P5_01_fehlende_Datenbank_keine_Logindaten()
        ' An empty database name survives the round trip, but the login data then count as
        ' incomplete.
        Dim p = SP_Parameter.ParameterAuslesen(Parameter("").ParameterErstellen().Split(" "c))
        Assert.False(p.NotwendigeLoginDatenVorhanden())
    End Sub

End Class
