' 007 planning board (frmPlantafelInternational / frmPlantafel, P7-06 … P7-59, P7-10 … P7-12), opened as Sub Main
' opens it after a passed licence check: connected, LoginData set, _frmMain the window. Rows are made here.
Imports System.IO
Imports System.Reflection
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraNavBar
Imports Universal4.Database
Imports Universal4.FileIO


Public Class PlantafelTests
    Implements IDisposable

    Private Const BenutzerID As Integer = 9701
    Private Const FirmenNr As String = "970"
    Private Tafel As frmPlantafelInternational
    Private ReadOnly Wache As New OffenerDialog

#Region "Rahmen"
    Public Sub New()
        TestDb.Exec("DELETE FROM Mitarbeiter WHERE ID = @p0", BenutzerID)
        TestDb.Exec("INSERT INTO Mitarbeiter (ID, Name) VALUES (@p0, 'Paul Plan')", BenutzerID)
        TestDb.Exec("DELETE FROM Firmenstamm WHERE Nummer = @p0", FirmenNr)
        TestDb.Exec("INSERT INTO Firmenstamm (Nummer, Name) VALUES (@p0, 'Plan Bau GmbH')", FirmenNr)
        For Each t In {"Reservierungen", "Produktionsplan", "Artikelstamm", "Adressenstamm", "Fertigungsschritte_Neu", "Backlog_Fertigungsschritte",
                       "Leitstand", "Firmenkalender", "Arbeitszeiten", "EinstellungenProduktion", "Bestellungen", "BestellungAuftrag", "Veredeln",
                       "BemerkungenAuftrag", "pl_Status", "pl_AuftragsStatus", "Formularverfolgung", "Formular_Lieferschein", "ScannerProduktion",
                       "Formular_Auftragsbestätigung", "Formularprotokoll", "ExterneDokumente", "Terminänderungsprotokoll", "Palette"}
            TestDb.Exec("DELETE FROM " & t)
        Next
        TestDb.Exec("DELETE FROM GridLayouts WHERE UserID = @p0", BenutzerID)
        TestDb.Exec("DELETE FROM GridLayoutStatus WHERE UserID = @p0", BenutzerID)
        If File.Exists(IniPfad) Then File.Delete(IniPfad)
        LoginData = ValdaTro.DatabaseConnection.SP_Connect(TestDb.Server, TestDb.Database, TestDb.User, TestDb.Password, BenutzerID, FirmenNr)
        Assert.Equal(DialogResult.OK, LoginData.DialogResult)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Tafel IsNot Nothing Then
            SilentClose = True
            Tafel.Close()
            Tafel.Dispose()
            SilentClose = False
        End If
        For Each f In Application.OpenForms.Cast(Of Form).ToList
            f.Close()
        Next
        _frmMain = Nothing
        If File.Exists(IniPfad) Then File.Delete(IniPfad)
        Wache.Dispose()
    End Sub

    ''' <summary>The program's INI: &lt;StartupPath&gt;\&lt;ProductName&gt;.ini as the board names it.</summary>
    Private Shared ReadOnly Property IniPfad As String
        Get
            Return Path.Combine(Application.StartupPath, Plantafel4.My.MyProject.Application.Info.ProductName & ".ini")
        End Get
    End Property

    Private Shared Sub Warten(Bedingung As Func(Of Boolean), Optional Sekunden As Integer = 30)
        Dim Ende = Now.AddSeconds(Sekunden)
        While Not Bedingung() AndAlso Now < Ende
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
        Assert.True(Bedingung(), "Zeit abgelaufen")
    End Sub

    ''' <summary>Opens the board as Sub Main does and waits for the first refresh after the start timer.</summary>
    Private Function Öffnen() As frmPlantafelInternational
        Tafel = New frmPlantafelInternational
        _frmMain = Tafel
        Tafel.Show()
        Warten(Function() Tafel.lblProgressBar.Text.StartsWith("Letzte Aktualisierung"))
        Return Tafel
    End Function

    ''' <summary>Clicks the nav bar link with this Tag and waits for the refresh it may start.</summary>
    Private Sub Link(Tag As String)
        Dim Item = Tafel.nbFavos.Items.Cast(Of NavBarItem).First(Function(i) CStr(i.Tag) = Tag)
        Tafel.lblProgressBar.Text = ""
        Item.PerformClick()
        Application.DoEvents()
    End Sub

    Private Sub Aktualisieren()
        Link("Refresh")
        Warten(Function() Tafel.lblProgressBar.Text.StartsWith("Letzte Aktualisierung"))
    End Sub

    Private ReadOnly Property Ansicht As GridView
        Get
            Return Tafel.gvPlantafel
        End Get
    End Property

    ''' <summary>Value of a field in the board row of the order.</summary>
    Private Function Wert(Auftrag As String, Feld As String) As Object
        For h = 0 To Ansicht.RowCount - 1
            If CStr(Ansicht.GetRowCellValue(h, "Auftrag-Nr")) = Auftrag Then Return Ansicht.GetRowCellValue(h, Feld)
        Next
        Throw New Xunit.Sdk.XunitException("Auftrag fehlt: " & Auftrag)
    End Function

    Private Function Aufträge() As List(Of String)
        Return Enumerable.Range(0, Ansicht.RowCount).Select(Function(h) CStr(Ansicht.GetRowCellValue(h, "Auftrag-Nr"))).Where(Function(a) a IsNot Nothing).OrderBy(Function(a) a).ToList
    End Function

    Private Sub Fokus(Auftrag As String)
        For h = 0 To Ansicht.RowCount - 1
            If CStr(Ansicht.GetRowCellValue(h, "Auftrag-Nr")) = Auftrag Then Ansicht.FocusedRowHandle = h : Return
        Next
    End Sub
#End Region

#Region "Daten"
    ''' <summary>An order line (reservation position 0) with its plan weeks, article and customer.</summary>
    Private Shared Sub Auftrag(Nr As String, Optional Erledigt As Integer = 0, Optional Artikel As String = "ART-1", Optional Menge As Double = 10,
                               Optional Bemerkungen1 As String = "", Optional LieferKW As String = "202401")
        TestDb.Exec("INSERT INTO Reservierungen (Auftragsnummer, Auftragsposition, Position, Artikelnummer, Auftragsmenge, Ablieferung, Kundennummer, Liefertermin, Erledigt, Bemerkungen1, Art) " &
                    "VALUES (@p0, 1, 0, @p1, @p2, 2, 'K-1', @p3, @p4, @p5, 'Verkaufsartikel')", Nr, Artikel, Menge, Today.AddDays(3), Erledigt, Bemerkungen1)
        TestDb.Exec("INSERT INTO Produktionsplan (Auftragsnummer, Auftragsposition, WunschKW, LieferKW) VALUES (@p0, 1, '202401', @p1)", Nr, LieferKW)
    End Sub

    Private Shared Sub Stammdaten()
        TestDb.Exec("INSERT INTO Artikelstamm (Artikelnummer, Bezeichnung1, Gewicht, Gesamtbestand) VALUES ('ART-1', 'Hydraulikblock', 12.5, 0)")
        TestDb.Exec("INSERT INTO Artikelstamm (Artikelnummer, Bezeichnung1, Gewicht, Gesamtbestand) VALUES ('MAT-1', 'Ventil', 0.5, 3)")
        TestDb.Exec("INSERT INTO Adressenstamm (Kunden_Nr, Name1) VALUES ('K-1', 'Kunde Eins')")
        TestDb.Exec("INSERT INTO Fertigungsschritte_Neu (Artikelnummer, FS_Nr, FS_Bezeichnung) VALUES ('ART-1', 1, 'Säge')")
        TestDb.Exec("INSERT INTO Fertigungsschritte_Neu (Artikelnummer, FS_Nr, FS_Bezeichnung) VALUES ('ART-1', 2, 'Montage')")
    End Sub
#End Region

#Region "Laden (P7-07, P7-08)"
    <Fact>
    Public Sub P7_07_08_Tafel_laedt_offene_Auftraege_mit_Abteilungen_Rueckstand_Status_Material_und_Fertigstellung()
        Stammdaten()
        ' T1: saw done, assembly begun, 4 valves of which 3 in stock, an open purchase; planned in the Leitstand.
        Auftrag("T700000001")
        TestDb.Exec("INSERT INTO Reservierungen (Auftragsnummer, Auftragsposition, Position, Artikelnummer, Auftragsmenge, Ablieferung, Art) VALUES ('T700000001', 1, 1, 'MAT-1', 4, 0, 'Einkaufsartikel')")
        TestDb.Exec("INSERT INTO Backlog_Fertigungsschritte (Auftragsnummer, Auftragsposition, Hier_Pos, FS_Nr, Anzahl, Datum) VALUES ('T700000001', 1, 0, 1, 10, @p0)", Today.AddDays(-2))
        TestDb.Exec("INSERT INTO Backlog_Fertigungsschritte (Auftragsnummer, Auftragsposition, Hier_Pos, FS_Nr, Anzahl, Datum) VALUES ('T700000001', 1, 0, 2, 5, @p0)", Today.AddDays(-1))
        TestDb.Exec("INSERT INTO Leitstand (Auftragsnummer, Auftragsposition, FS_Bezeichnung, geplant, Satzart) VALUES ('T700000001', 1, 'Säge', 2, 0)")
        TestDb.Exec("INSERT INTO Leitstand (Auftragsnummer, Auftragsposition, FS_Bezeichnung, geplant, Satzart) VALUES ('T700000001', 1, 'Montage', 2, 0)")
        TestDb.Exec("INSERT INTO EinstellungenProduktion (AMinuten) VALUES (480)")
        For d = 1 To 3
            Dim Tag = Today.AddDays(d)
            TestDb.Exec("INSERT INTO Firmenkalender (Jahr, Monat, Tag, Datum) VALUES (@p0, @p1, @p2, @p3)", Tag.Year, Tag.Month, Tag.Day, Tag)
        Next
        TestDb.Exec("INSERT INTO Bestellungen (Belegnummer, Position, Artikelnummer, Bestellmenge, Rückstand) VALUES ('B-1', 1, 'ART-1', 8, 5)")
        TestDb.Exec("INSERT INTO BestellungAuftrag (Belegnummer, Belegposition, Auftragsnummer, Auftragsposition, Menge) VALUES ('B-1', 1, 'T700000001', 1, 8)")
        TestDb.Exec("INSERT INTO pl_Status (ID, Status) VALUES (1, 'Warten auf Kunde')")
        TestDb.Exec("INSERT INTO pl_AuftragsStatus (Auftragsnummer, Auftragsposition, StatusID) VALUES ('T700000001', 1, 1)")
        ' T2: nothing ordered, no step reported yet. T3 done, T4 only internal reservations: not on the board.
        Auftrag("T700000002")
        Auftrag("T700000003", Erledigt:=1)
        Auftrag("T700000004", Bemerkungen1:="intern")

        Öffnen()

        Assert.Equal({"T700000001", "T700000002"}, Aufträge())
        Assert.Equal("2024.01", CStr(Wert("T700000001", "WunschKW")))
        Assert.Equal("Kunde Eins", CStr(Wert("T700000001", "Kunde-Name1")))
        Assert.Equal(8.0, CDbl(Wert("T700000001", "Restmenge")))
        Assert.Equal(1, CInt(Wert("T700000001", "InternerStatus")))
        ' departments: saw finished (3); assembly begun (2), turned into an alarm (4) as the forecast misses the delivery week
        Assert.Equal(3, CInt(Wert("T700000001", "Säge")))
        Assert.Equal(4, CInt(Wert("T700000001", "Montage")))
        Assert.Equal(2, CInt(Wert("T700000001", "Status")))
        Assert.Equal(1, CInt(Wert("T700000001", "Rückstand")))
        Assert.Equal(-1, CInt(Wert("T700000002", "Rückstand")))
        Assert.Equal(1, CInt(Wert("T700000002", "Säge")))
        Assert.Equal(1, CInt(Wert("T700000002", "Status")))
        ' P7-08: 3 of 4 valves buildable, half the planned hours left, done on the next calendar day
        Assert.Equal(75, CInt(Wert("T700000001", "Material")))
        Assert.Equal(3.0, CDbl(Wert("T700000001", "Maximal fertigbare Teile")))
        Assert.Equal(1.0, CDbl(Wert("T700000001", "Nicht fertigbare Teile")))
        Assert.Equal(100, CInt(Wert("T700000002", "Material")))
        Assert.Equal(50.0, CDbl(Wert("T700000001", "Prozent")))
        Assert.Equal(Today.AddDays(1), CDate(Wert("T700000001", "Fertigstellung")))
    End Sub
#End Region

End Class
