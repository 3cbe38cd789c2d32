' P5-03…P5-08: starter-panel applications in Starterpanel_Anwendungen/Starterpanel_Mitarbeiter, installed
' programs from the registry, the online version from the version server (stand-in stubs/VersionServer).
Imports System.IO
Imports System.Net
Imports EVVOVIA
Imports Universal4.Database

Public Class EvvoviaStarterpanelTests

    ' 1x1 PNG as the Base64 text the panel stores for its images
    Private Const Bild As String = "iVBORw0KGgoAAAANSUhEUgAAAAEAAAABCAYAAAAfFcSJAAAADUlEQVR42mP8z8BQDwAEhQGAhKmMIQAAAABJRU5ErkJggg=="

    ''' <summary>
    ''' The connection is opened only if none exists yet. Rows with IDs 9001 to 9009 in both tables
    ''' are cleared first, so reruns start from the same rows.
    ''' </summary>
    Private Shared Sub Anlegen()
        If DBSConnectionType = EnumConnectionType.NONE Then DBSConnect(TestDb.Server, TestDb.Database, TestDb.User, TestDb.Password, EnumConnectionType.SQLSERVER)
        TestDb.Exec("DELETE FROM Starterpanel_Mitarbeiter WHERE Anwendung_ID BETWEEN 9001 AND 9009")
        TestDb.Exec("DELETE FROM Starterpanel_Anwendungen WHERE ID BETWEEN 9001 AND 9009")
        ' 9001 visible and granted to employee 77, 9002 hidden, 9003 visible without image
        Anwendung(9001, "Plantafel", "/opt/obvoza/Plantafel4.exe", "/a", 1, Bild)
        Anwendung(9002, "Versteckt", "/opt/obvoza/Alt.exe", "", 0, Bild)
        Anwendung(9003, "Ohne Bild", "/opt/obvoza/Ohne.exe", "", 1, "")
        ' The employee-level parameter '/b' is appended after the program's '/a' in P5_03.
        TestDb.Exec("INSERT INTO Starterpanel_Mitarbeiter (Anwendung_ID, Mitarbeiter_ID, Berechtigung, Parameter) VALUES (9001, 77, 1, '/b')")
        TestDb.Exec("INSERT INTO Starterpanel_Mitarbeiter (Anwendung_ID, Mitarbeiter_ID, Berechtigung, Parameter) VALUES (9002, 77, 1, '')")
    End Sub

    Private Shared Sub Anwendung(ID As Integer, Bezeichnung As String, Pfad As String, Parameter As String, Sichtbar As Integer, ImageSmall As String)
        TestDb.Exec("INSERT INTO Starterpanel_Anwendungen (ID, Bezeichnung, Anmeldung, Pfad, Parameter, ImageSmall, sichtbar, hauptversion, nebenversion, buildversion, revisionsversion) " &
                    "VALUES (@p0, @p1, 2, @p2, @p3, @p4, @p5, 4, 2, 1, 7)", ID, Bezeichnung, Pfad, Parameter, ImageSmall, Sichtbar)
    End Sub

    <Fact>
    Public Sub P5_03_MeineAnwendungen_mit_Parametern_von_Programm_und_Mitarbeiter()
        Anlegen()
        ' The result is limited to the test ID range because the table may hold other
        ' applications.
        Dim Liste = SP_Anwendung.MeineAnwendungen(77).Where(Function(a) a.ID >= 9001 AndAlso a.ID <= 9009).ToList
        ' Only 9001 is returned: 9002 is granted to employee 77 but hidden, and 9003 is visible
        ' but not granted.
        Assert.Equal({9001}, Liste.Select(Function(a) a.ID))
        Assert.Equal("/a /b", Liste(0).Parameter)
        Assert.Equal(New Version(4, 2, 1, 7), Liste(0).Programmversion)
        Assert.NotNull(Liste(0).ImageSmall)
        Assert.False(Liste(0).Geändert)
    End Sub

    <Fact>
    Public Sub P5_04_Laden_alle_sichtbaren_auch_ohne_Bild()
        Anlegen()
        Dim Liste = SP_Anwendung.Laden().Where(Function(a) a.ID >= 9001 AndAlso a.ID <= 9009).ToList
        ' 9002 is left out because it is not visible. The order 9003 before 9001 is asserted as
        ' well.
        Assert.Equal({9003, 9001}, Liste.Select(Function(a) a.ID))
        Assert.Equal("/opt/obvoza/Plantafel4.exe", Liste(1).Pfad)
    End Sub

    <Fact>
    Public Sub P5_05_Speichern_aendert_und_fuegt_ein()
        Anlegen()
        Dim Liste = SP_Anwendung.Laden().Where(Function(a) a.ID = 9001).ToList
        Liste(0).Pfad = "/opt/neu/Plantafel4.exe"
        ' AnmeldungArt.VB6 is stored as Anmeldung 1, as the check on the last column shows.
        Liste.Add(New SP_Anwendung(9004, "Neu", SP_Anwendung.AnmeldungArt.VB6) With {.Pfad = "/opt/neu/Neu.exe", .Parameter = "/n"})
        Assert.True(SP_Anwendung.AnwendungenGeändert(Liste))
        SP_Anwendung.Speichern(Liste)
        ' After saving, the list no longer counts as changed.
        Assert.False(SP_Anwendung.AnwendungenGeändert(Liste))
        Assert.Equal("/opt/neu/Plantafel4.exe", TestDb.Scalar("SELECT Pfad FROM Starterpanel_Anwendungen WHERE ID = 9001"))
        Assert.Equal("Neu|/opt/neu/Neu.exe|/n|1", String.Join("|", TestDb.Scalar("SELECT Bezeichnung FROM Starterpanel_Anwendungen WHERE ID = 9004"),
                                                         TestDb.Scalar("SELECT Pfad FROM Starterpanel_Anwendungen WHERE ID = 9004"),
                                                         TestDb.Scalar("SELECT Parameter FROM Starterpanel_Anwendungen WHERE ID = 9004"),
                                                         TestDb.Scalar("SELECT Anmeldung FROM Starterpanel_Anwendungen WHERE ID = 9004")))
    End Sub

    <Fact>
    Public Sub P5_06_Loeschen_nimmt_die_Anwendung_aus_dem_Panel()
        Anlegen()
        ' The row is not deleted: its path becomes empty and the employee's permission is set to
        ' 0.
        SP_Anwendung.Loeschen(9001)
        Assert.Equal("", TestDb.Scalar("SELECT Pfad FROM Starterpanel_Anwendungen WHERE ID = 9001"))
        Assert.Equal(0, CInt(TestDb.Scalar("SELECT Berechtigung FROM Starterpanel_Mitarbeiter WHERE Anwendung_ID = 9001")))
        Assert.DoesNotContain(SP_Anwendung.MeineAnwendungen(77), Function(a) a.ID = 9001)
    End Sub

    <Fact>
    Public Sub P5_07_Installationspfade_aus_der_Registry()
        Dim Basis = "Software\OBVOZA Software"
        ' Random instance names keep these keys apart from any real installation under the same
        ' base key.
        Dim Instanzen = {"Test_" & Guid.NewGuid.ToString("N"), "Test_" & Guid.NewGuid.ToString("N")}
        Try
            Using k = Microsoft.Win32.Registry.LocalMachine.CreateSubKey(Basis & "\" & Instanzen(0))
                k.SetValue("InstallPfad", "/opt/obvoza/Plantafel")
                k.SetValue("StartDatei", "Plantafel4")
                ' One ProgrammID is stored as a number and the other as a string, and both are
                ' read back.
                k.SetValue("ProgrammID", 9040)
            End Using
            Using k = Microsoft.Win32.Registry.LocalMachine.CreateSubKey(Basis & "\" & Instanzen(1))
                k.SetValue("InstallPfad", "/opt/obvoza/Lager")
                k.SetValue("StartDatei", "Lager.exe")
                k.SetValue("ProgrammID", "9041")
            End Using
            Dim Alle = SP_Anwendung.GetRegInstallationspfad()
            ' A StartDatei without an extension gets '.exe' appended, and the parts are joined
            ' with '/'.
            Assert.Equal("/opt/obvoza/Plantafel/Plantafel4.exe", Alle(9040))
            Assert.Equal("/opt/obvoza/Lager/Lager.exe", Alle(9041))
            Assert.Equal("/opt/obvoza/Lager/Lager.exe", SP_Anwendung.GetRegInstallationspfad(9041))
            ' An ID with no installation gives an empty string, not an exception.
            Assert.Equal("", SP_Anwendung.GetRegInstallationspfad(9099))
        Finally
            Dim Leer As Boolean
            Using k = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(Basis, True)
                For Each i In Instanzen
                    k.DeleteSubKeyTree(i, False)
                Next
                ' The base key is removed only if it is empty afterwards, so keys that were
                ' already there stay.
                Leer = k.SubKeyCount = 0
            End Using
            If Leer Then Microsoft.Win32.Registry.LocalMachine.DeleteSubKey(Basis, False)
        End Try
    End Sub

    <Fact>
    Public Sub P5_08_Online_Versionsnummer_vom_Versionsserver()
        Dim Versionsdatei = Path.GetTempFileName()
        ' The comment line is skipped when the server reads the file: 'Version' does not split
        ' into four parts, and '# ProgrammID' matches no ID.
        File.WriteAllLines(Versionsdatei, {"# ProgrammID=Version", "40=4.2.1.7"})
        ' With no port given, a free port is chosen. The certificate file is reused across runs
        ' and is created only if it is missing.
        Dim Server As New VersionServer.Server(Versionsdatei, Path.Combine(Path.GetTempPath(), "plantafel_versionserver.pfx"))
        Server.Start()
        ' The host name of the code's URL reaches this machine through the server, and only its certificate is trusted.
        Dim Proxy = WebRequest.DefaultWebProxy
        ' Going through the proxy makes the request arrive as CONNECT, which the server answers
        ' before starting TLS on the same connection.
        WebRequest.DefaultWebProxy = New WebProxy("127.0.0.1", Server.Port)
        ServicePointManager.ServerCertificateValidationCallback = Function(s, Zert, Kette, Fehler) Zert IsNot Nothing AndAlso Zert.GetCertHashString() = Server.Zertifikat.GetCertHashString()
        Try
            Assert.Equal(New Version(4, 2, 1, 7), SP_Anwendung.VersionsnummerOnlineVerfuegbar(40))
            ' an unknown ID is answered 404; the method reports every failure with this one exception
            Dim ex = Assert.Throws(Of Exception)(Function() SP_Anwendung.VersionsnummerOnlineVerfuegbar(99))
            Assert.Equal("Versionsnummer konnte nicht ermittelt werden", ex.Message)
        Finally
            ' The validation callback and the default proxy apply to the whole process, so both
            ' are restored.
            ServicePointManager.ServerCertificateValidationCallback = Nothing
            WebRequest.DefaultWebProxy = Proxy
            Server.Stop()
            File.Delete(Versionsdatei)
        End Try
    End Sub

End Class
