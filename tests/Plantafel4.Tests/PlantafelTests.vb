' 007 planning board (frmPlantafelInternational / frmPlantafel, P7-06 … P7-59, P7-10 … P7-13), opened as Sub Main
' opens it after a passed licence check: connected, LoginData set, _frmMain the window. Rows are made here.
Imports System.IO
Imports System.Reflection
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraNavBar
Imports Universal4.Database
Imports Universal4.FileIO


''' <summary>
''' Each test gets a fresh instance: the constructor empties the tables and logs in, and Dispose,
''' which xUnit calls after every test, closes the board and removes the settings files. Tests share
''' no state except the database and the INI, and both are reset before each test.
''' </summary>
Public Class PlantafelTests
    Implements IDisposable

    ''' <summary>
    ''' User number used to log in. It also scopes the saved grid layouts and forms the INI key
    ''' "USER_" &amp; BenutzerID that stores the shipping mode.
    ''' </summary>
    Private Const BenutzerID As Integer = 9701
    ''' <summary>
    ''' Company number passed to SP_Connect together with the user.
    ''' </summary>
    Private Const FirmenNr As String = "970"
    ''' <summary>
    ''' The board under test. Öffnen sets it and Dispose closes it; a test that closes the board
    ''' itself and sets this to Nothing keeps Dispose from closing it a second time.
    ''' </summary>
    Private Tafel As frmPlantafelInternational
    ''' <summary>
    ''' Kept for the whole test and disposed as the last step of Dispose.
    ''' </summary>
    Private ReadOnly Wache As New OffenerDialog

#Region "Rahmen"
    ''' <summary>
    ''' Seeds the user and company the login needs, then empties every table the board reads, so
    ''' rows from one test never reach another. The assertion stops the test when the login is not
    ''' accepted.
    ''' </summary>
    Public Sub New()
        TestDb.Exec("DELETE FROM Mitarbeiter WHERE ID = @p0", BenutzerID)
        TestDb.Exec("INSERT INTO Mitarbeiter (ID, Name) VALUES (@p0, 'Paul Plan')", BenutzerID)
        TestDb.Exec("DELETE FROM Firmenstamm WHERE Nummer = @p0", FirmenNr)
        TestDb.Exec("INSERT INTO Firmenstamm (Nummer, Name) VALUES (@p0, 'Plan Bau GmbH')", FirmenNr)
        ' These tables are emptied completely. GridLayouts and GridLayoutStatus follow below and
        ' are cleared only for this user.
        For Each t In {"Reservierungen", "Produktionsplan", "Artikelstamm", "Adressenstamm", "Fertigungsschritte_Neu", "Backlog_Fertigungsschritte",
                       "Leitstand", "Firmenkalender", "Arbeitszeiten", "EinstellungenProduktion", "Bestellungen", "BestellungAuftrag", "Veredeln",
                       "BemerkungenAuftrag", "pl_Status", "pl_AuftragsStatus", "Formularverfolgung", "Formular_Lieferschein", "ScannerProduktion",
                       "Formular_Auftragsbestätigung", "Formularprotokoll", "ExterneDokumente", "Terminänderungsprotokoll", "Palette"}
            ' The table name is joined into the statement because a table name cannot be passed as
            ' a parameter.
            TestDb.Exec("DELETE FROM " & t)
        Next
        TestDb.Exec("DELETE FROM GridLayouts WHERE UserID = @p0", BenutzerID)
        TestDb.Exec("DELETE FROM GridLayoutStatus WHERE UserID = @p0", BenutzerID)
        ' Deleting the INI drops any language, shipping mode, favourites or FTP settings left by
        ' an earlier test.
        If File.Exists(IniPfad) Then File.Delete(IniPfad)
        ' LoginData is set before any form opens, because the board reads the connection and user
        ' from it.
        LoginData = ValdaTro.DatabaseConnection.SP_Connect(TestDb.Server, TestDb.Database, TestDb.User, TestDb.Password, BenutzerID, FirmenNr)
        Assert.Equal(DialogResult.OK, LoginData.DialogResult)
    End Sub

    ''' <summary>
    ''' Closes the board with SilentClose set, so no closing question appears. Without it, closing
    ''' shows a message box, as the closing test expects.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        If Tafel IsNot Nothing Then
            SilentClose = True
            Tafel.Close()
            Tafel.Dispose()
            SilentClose = False
        End If
        ' ToList copies the collection first, because closing a form removes it from OpenForms
        ' while the loop runs. This also catches previews, popups and lists the tests left open.
        For Each f In Application.OpenForms.Cast(Of Form).ToList
            f.Close()
        Next
        _frmMain = Nothing
        ' EinstellungenAllgemein is not in the constructor's list; only the nav-bar test writes to
        ' it, so it is emptied here.
        TestDb.Exec("DELETE FROM EinstellungenAllgemein")
        ' plantafel.csv is the local file that the FTP upload writes to the start-up folder.
        For Each Datei In {IniPfad, Path.Combine(Application.StartupPath, "plantafel.csv")}
            If File.Exists(Datei) Then File.Delete(Datei)
        Next
        Wache.Dispose()
    End Sub

    ''' <summary>The program's INI: &lt;StartupPath&gt;\&lt;ProductName&gt;.ini as the board names it.</summary>
    Private Shared ReadOnly Property IniPfad As String
        Get
            ' Built the same way the board builds it, so tests can preset settings before opening
            ' and read back what the board stored.
            Return Path.Combine(Application.StartupPath, Plantafel4.My.MyProject.Application.Info.ProductName & ".ini")
        End Get
    End Property

    ''' <summary>Opens the board as Sub Main does and waits for the first refresh after the start timer.</summary>
    Private Function Öffnen() As frmPlantafelInternational
        ' _frmMain is set before Show, in the same order Sub Main uses, so board code that refers
        ' to the main window finds it during loading.
        Tafel = New frmPlantafelInternational
        _frmMain = Tafel
        Tafel.Show()
        ' The progress label reaches "Letzte Aktualisierung…" only after a load has finished, so
        ' the test does not read an empty grid.
        Warten(Function() Tafel.lblProgressBar.Text.StartsWith("Letzte Aktualisierung"))
        Return Tafel
    End Function

    ''' <summary>Clicks the nav bar link with this Tag and waits for the refresh it may start.</summary>
    Private Sub Link(Tag As String)
        ' First throws when no item carries the Tag, so a renamed tag fails at once instead of
        ' clicking nothing.
        Dim Item = Tafel.nbFavos.Items.Cast(Of NavBarItem).First(Function(i) CStr(i.Tag) = Tag)
        ' The label is emptied so that a following wait for "Letzte Aktualisierung" cannot succeed
        ' on the text left by the previous load.
        Tafel.lblProgressBar.Text = ""
        Item.PerformClick()
        ' Lets the messages queued by the click run before the caller checks the result.
        Application.DoEvents()
    End Sub

    ''' <summary>Clicks the embedded navigator's custom button with this Tag.</summary>
    Private Sub Knopf(Tag As String)
        Dim n = Tafel.gcPlantafel.EmbeddedNavigator
        ' The button is found by its Tag and clicked through the navigator, the same path a mouse
        ' click takes.
        n.PerformClick(n.Buttons.CustomButtons.First(Function(b) CStr(b.Tag) = Tag))
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Link clears the progress label first, so the wait below ends only after this refresh has
    ''' completed.
    ''' </summary>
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
        ' Scans only the rows the view shows and returns the first match. An order that is
        ' filtered out or not loaded throws with its number in the message.
        For Each h In Zeilen()
            If CStr(Ansicht.GetRowCellValue(h, "Auftrag-Nr")) = Auftrag Then Return Ansicht.GetRowCellValue(h, Feld)
        Next
        Throw New Xunit.Sdk.XunitException("Auftrag fehlt: " & Auftrag)
    End Function

    Private Function Aufträge() As List(Of String)
        ' Sorted, so assertions compare the set of shown orders independently of the grid's
        ' current sort.
        Return Zeilen().Select(Function(h) CStr(Ansicht.GetRowCellValue(h, "Auftrag-Nr"))).OrderBy(Function(a) a).ToList
    End Function

    ' Handles of the data rows the board shows.
    Private Function Zeilen() As List(Of Integer)
        ' GetVisibleRowHandle maps each visible index to a handle. Group rows have negative
        ' handles, so with grouping on they are skipped and only data rows remain.
        Return Enumerable.Range(0, Ansicht.RowCount).Select(Function(i) Ansicht.GetVisibleRowHandle(i)).Where(Function(h) h >= 0).ToList
    End Function

    Private Sub Fokus(Auftrag As String)
        For Each h In Zeilen()
            ' Stops at the first matching row. If the order is not shown, the focus stays where it
            ' was.
            If CStr(Ansicht.GetRowCellValue(h, "Auftrag-Nr")) = Auftrag Then Ansicht.FocusedRowHandle = h : Return
        Next
    End Sub

    ''' <summary>Types a text into a board cell as a user does: the cell in the table, edit, leave.</summary>
    Private Sub Eintippen(Auftrag As String, Feld As String, Text As String)
        ' Typing goes through the DataGridView that the board hosts inside gcPlantafel: the first
        ' visible one found in the control tree.
        Fokus(Auftrag)
        Ansicht.FocusedColumn = Ansicht.Columns(Feld)
        ' Lets the focus change reach the inner table before editing starts, so BeginEdit opens
        ' the chosen cell.
        Application.DoEvents()
        Dim Tabelle = Tabellen(Tafel.gcPlantafel).First(Function(t) t.Visible)
        ' BeginEdit returns False for a read-only cell; the message names the field.
        Assert.True(Tabelle.BeginEdit(True), "Zelle nicht editierbar: " & Feld)
        Tabelle.EditingControl.Text = Text
        ' EndEdit commits the text, as leaving the cell would. The remark tests rely on this to
        ' see the row written to the database.
        Assert.True(Tabelle.EndEdit())
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Depth first, with a parent listed before its children. Returns an empty list when the
    ''' control holds no table.
    ''' </summary>
    Private Shared Function Tabellen(c As Control) As List(Of DataGridView)
        Dim Liste As New List(Of DataGridView)
        For Each k As Control In c.Controls
            If TypeOf k Is DataGridView Then Liste.Add(CType(k, DataGridView))
            Liste.AddRange(Tabellen(k))
        Next
        Return Liste
    End Function

    ''' <summary>Runs Aktion while the modal windows it opens are noted (type name) and closed one by one.</summary>
    Private Shared Function Fenster(Aktion As Action, Optional Antwort As DialogResult = DialogResult.Cancel) As List(Of String)
        ' Records the full type name of each modal window in the order they appear. The HashSet
        ' stops a window that is still closing from being counted again on a later tick.
        Dim Gesehen As New List(Of String)
        Dim Erledigt As New HashSet(Of Form)
        ' The timer ticks on the UI thread. A modal loop inside Aktion keeps pumping messages, so
        ' ticks fire while ShowDialog is still waiting.
        Using Uhr As New Timer With {.Interval = 150}
            AddHandler Uhr.Tick, Sub()
                                     For Each f In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Visible AndAlso x.Modal AndAlso Not Erledigt.Contains(x)).ToList
                                         Erledigt.Add(f)
                                         Gesehen.Add(f.GetType.FullName)
                                         ' Setting DialogResult on a modal form ends its
                                         ' ShowDialog with Antwort. The assignment is posted to
                                         ' the form's queue, so it runs after the tick handler
                                         ' returns.
                                         f.BeginInvoke(Sub() f.DialogResult = Antwort)
                                     Next
                                 End Sub
            Uhr.Start()
            ' When Aktion opens no modal window, the result is an empty list; the wrong-password
            ' FTP step asserts exactly that.
            Aktion()
        End Using
        Return Gesehen
    End Function
#End Region

#Region "Daten"
    ''' <summary>An order line (reservation position 0) with its plan weeks, article and customer.</summary>
    Private Shared Sub Auftrag(Nr As String, Optional Erledigt As Integer = 0, Optional Artikel As String = "ART-1", Optional Menge As Double = 10,
                               Optional Bemerkungen1 As String = "", Optional LieferKW As String = "202401")
        ' Writes reservation position 0, the order line, due three days ahead, plus its plan row.
        ' WunschKW "202401" is shown on the board as "2024.01". Erledigt = 1 and Bemerkungen1
        ' "intern" are the ways tests keep a line off the normal board.
        TestDb.Exec("INSERT INTO Reservierungen (Auftragsnummer, Auftragsposition, Position, Artikelnummer, Auftragsmenge, Ablieferung, Kundennummer, Liefertermin, Erledigt, Bemerkungen1, Art) " &
                    "VALUES (@p0, 1, 0, @p1, @p2, 2, 'K-1', @p3, @p4, @p5, 'Verkaufsartikel')", Nr, Artikel, Menge, Today.AddDays(3), Erledigt, Bemerkungen1)
        TestDb.Exec("INSERT INTO Produktionsplan (Auftragsnummer, Auftragsposition, WunschKW, LieferKW) VALUES (@p0, 1, '202401', @p1)", Nr, LieferKW)
    End Sub

    ''' <summary>
    ''' ART-1 has weight 12.5 and stock 0; MAT-1 has weight 0.5 and stock 3. The two ART-1 steps,
    ''' Säge and Montage, become the department columns the tests read by name.
    ''' </summary>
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
        ' Material line at position 1: 4 valves needed, 3 in stock. This gives Material 3 / 4 ×
        ' 100 = 75, 3 buildable parts and 1 not buildable.
        TestDb.Exec("INSERT INTO Reservierungen (Auftragsnummer, Auftragsposition, Position, Artikelnummer, Auftragsmenge, Ablieferung, Art) VALUES ('T700000001', 1, 1, 'MAT-1', 4, 0, 'Einkaufsartikel')")
        ' Säge reports 10 of the ordered 10, so that step counts as finished. Montage reports 5,
        ' so it is only begun.
        TestDb.Exec("INSERT INTO Backlog_Fertigungsschritte (Auftragsnummer, Auftragsposition, Hier_Pos, FS_Nr, Anzahl, Datum) VALUES ('T700000001', 1, 0, 1, 10, @p0)", Today.AddDays(-2))
        TestDb.Exec("INSERT INTO Backlog_Fertigungsschritte (Auftragsnummer, Auftragsposition, Hier_Pos, FS_Nr, Anzahl, Datum) VALUES ('T700000001', 1, 0, 2, 5, @p0)", Today.AddDays(-1))
        ' Both steps are planned with 2 each. The completion percentage and the forecast are
        ' measured against these plan rows.
        TestDb.Exec("INSERT INTO Leitstand (Auftragsnummer, Auftragsposition, FS_Bezeichnung, geplant, Satzart) VALUES ('T700000001', 1, 'Säge', 2, 0)")
        TestDb.Exec("INSERT INTO Leitstand (Auftragsnummer, Auftragsposition, FS_Bezeichnung, geplant, Satzart) VALUES ('T700000001', 1, 'Montage', 2, 0)")
        ' Minutes per working day used for the forecast.
        TestDb.Exec("INSERT INTO EinstellungenProduktion (AMinuten) VALUES (480)")
        ' The calendar holds only the next three days, so the forecast finish can only fall on one
        ' of them.
        For d = 1 To 3
            Dim Tag = Today.AddDays(d)
            TestDb.Exec("INSERT INTO Firmenkalender (Jahr, Monat, Tag, Datum) VALUES (@p0, @p1, @p2, @p3)", Tag.Year, Tag.Month, Tag.Day, Tag)
        Next
        ' The purchase is linked to T1 through BestellungAuftrag; T2 has no link.
        TestDb.Exec("INSERT INTO Bestellungen (Belegnummer, Position, Artikelnummer, Bestellmenge, Rückstand) VALUES ('B-1', 1, 'ART-1', 8, 5)")
        TestDb.Exec("INSERT INTO BestellungAuftrag (Belegnummer, Belegposition, Auftragsnummer, Auftragsposition, Menge) VALUES ('B-1', 1, 'T700000001', 1, 8)")
        TestDb.Exec("INSERT INTO pl_Status (ID, Status) VALUES (1, 'Warten auf Kunde')")
        TestDb.Exec("INSERT INTO pl_AuftragsStatus (Auftragsnummer, Auftragsposition, StatusID) VALUES ('T700000001', 1, 1)")
        ' T2: nothing ordered, no step reported yet. T3 done, T4 only internal reservations: not on the board.
        Auftrag("T700000002")
        Auftrag("T700000003", Erledigt:=1)
        Auftrag("T700000004", Bemerkungen1:="intern")

        Öffnen()

        ' T3 (done) and T4 (internal) are missing, so both exclusions are checked in one
        ' assertion.
        Assert.Equal({"T700000001", "T700000002"}, Aufträge())
        Assert.Equal("2024.01", CStr(Wert("T700000001", "WunschKW")))
        Assert.Equal("Kunde Eins", CStr(Wert("T700000001", "Kunde-Name1")))
        ' Read from the loaded row, not from any column the test wrote.
        Assert.Equal(8.0, CDbl(Wert("T700000001", "Restmenge")))
        Assert.Equal(1, CInt(Wert("T700000001", "InternerStatus")))
        ' departments: saw finished (3); assembly begun (2), turned into an alarm (4) as the forecast misses the delivery week
        Assert.Equal(3, CInt(Wert("T700000001", "Säge")))
        Assert.Equal(4, CInt(Wert("T700000001", "Montage")))
        Assert.Equal(2, CInt(Wert("T700000001", "Status")))
        ' T1, which has a linked purchase, shows 1. T2, with nothing ordered, shows -1.
        Assert.Equal(1, CInt(Wert("T700000001", "Rückstand")))
        Assert.Equal(-1, CInt(Wert("T700000002", "Rückstand")))
        ' With no reported step, T2's Säge cell and its overall status both show 1.
        Assert.Equal(1, CInt(Wert("T700000002", "Säge")))
        Assert.Equal(1, CInt(Wert("T700000002", "Status")))
        ' P7-08: 3 of 4 valves buildable, half the planned hours left, done on the next calendar day
        Assert.Equal(75, CInt(Wert("T700000001", "Material")))
        Assert.Equal(3.0, CDbl(Wert("T700000001", "Maximal fertigbare Teile")))
        Assert.Equal(1.0, CDbl(Wert("T700000001", "Nicht fertigbare Teile")))
        Assert.Equal(100, CInt(Wert("T700000002", "Material")))
        Assert.Equal(50.0, CDbl(Wert("T700000001", "Prozent")))
        Assert.Equal(Today.AddDays(1), CDate(Wert("T700000001", "Fertigstellung")))

        ' with every planned department of T1 done it shows 100 %, and the orders after it are still planned
        TestDb.Exec("DELETE FROM Leitstand WHERE FS_Bezeichnung = 'Montage'")
        Aktualisieren()
        Assert.Equal(100.0, CDbl(Wert("T700000001", "Prozent")))
        Assert.Equal(0.0, CDbl(Wert("T700000002", "Prozent")))
    End Sub
#End Region

#Region "Versandmodus, Bemerkungen, Bestellungen, Alarme (P7-35, P7-17, P7-18, P7-30, P7-31)"
    <Fact>
    Public Sub P7_35_Versandmodus_zeigt_gelieferte_nicht_versandte_Auftraege()
        Stammdaten()
        Auftrag("T700000001")
        ' T5 delivered, note not scanned; T6 delivered and scanned as shipped
        Auftrag("T700000005", Erledigt:=1)
        Auftrag("T700000006", Erledigt:=1)
        For Each Nr In {"T700000005", "T700000006"}
            ' Both delivered orders get a delivery note and a tracking row; only the scan table
            ' tells them apart.
            TestDb.Exec("INSERT INTO Formular_Lieferschein (Nummer, Ersatz4) VALUES (@p0, '20240301')", Nr & "L")
            TestDb.Exec("INSERT INTO Formularverfolgung (Nummer, Lieferschein, Lieferschein_Text5) VALUES (@p0, @p1, 1)", Nr, Nr & "L")
        Next
        ' A "VERSANDT" scan of T6's note keeps T6 out of the shipping view.
        TestDb.Exec("INSERT INTO ScannerProduktion (Formular, Aktion) VALUES ('T700000006L', 'VERSANDT')")
        Öffnen()
        ' In the normal view only the open T1 is shown, even though T5 and T6 exist.
        Assert.Equal({"T700000001"}, Aufträge())
        Assert.Equal("Versandmodus deaktiviert", Tafel.nbiVersandmodus.Caption)

        ' Switching the mode reloads the board, so the test waits for the load to finish before
        ' reading rows.
        Link("Versandmodus")
        Warten(Function() Tafel.lblProgressBar.Text.StartsWith("Letzte Aktualisierung"))
        Assert.Equal({"T700000005"}, Aufträge())
        Assert.Equal("Versandmodus aktiviert", Tafel.nbiVersandmodus.Caption)
        ' The mode is stored per user, so it is still set at the next start.
        Assert.True(CBool(INIRead(IniPfad, "Versandmodus", "USER_" & BenutzerID, False)))

        Link("Versandmodus")
        Warten(Function() Tafel.lblProgressBar.Text.StartsWith("Letzte Aktualisierung"))
        Assert.Equal({"T700000001"}, Aufträge())
    End Sub

    <Fact>
    Public Sub P7_17_Bemerkung_und_Termintyp_im_Grid_eingefuegt_geaendert_und_wieder_geladen()
        Stammdaten()
        Auftrag("T700000001")
        ' Deadline types are read as a semicolon-separated list; the drop-down below must offer
        ' exactly these two.
        INIWrite(IniPfad, "TERMINTYP", "Typen", "Allgemein;Montage")
        Öffnen()
        ' The count filters on order, position, article, customer and program type, so it also
        ' checks that the board writes every one of these key fields.
        Dim Anzahl = Function(Typ As String) CInt(TestDb.Scalar("SELECT COUNT(*) FROM BemerkungenAuftrag WHERE Auftragsnummer = 'T700000001' AND Auftragsposition = 1 AND Artikelnummer = 'ART-1' AND Kundennummer = 'K-1' AND Programmtyp = @p0", Typ))
        Dim Text = Function(Typ As String) CStr(TestDb.Scalar("SELECT Bemerkung FROM BemerkungenAuftrag WHERE Auftragsnummer = 'T700000001' AND Programmtyp = @p0", Typ))

        Eintippen("T700000001", "Bemerkung", "Material fehlt")
        Assert.Equal(1, Anzahl("Plantafel"))
        Assert.Equal("Material fehlt", Text("Plantafel"))
        ' Editing again keeps the count at 1, so the existing row is updated and no second row is
        ' inserted.
        Eintippen("T700000001", "Bemerkung", "Material da")
        Assert.Equal(1, Anzahl("Plantafel"))
        Assert.Equal("Material da", Text("Plantafel"))
        ' the second remark has a row of its own
        Ansicht.Columns("Bemerkung2").Visible = True
        Eintippen("T700000001", "Bemerkung2", "Lackieren")
        Assert.Equal(1, Anzahl("Plantafel_Bem2"))
        ' The second remark is stored under "Plantafel_Bem2" and leaves the first remark's row
        ' unchanged.
        Assert.Equal("Material da", Text("Plantafel"))

        ' the deadline type is not typed but chosen from the types of the settings
        Ansicht.Columns("Bemerkung_TerminTyp").Visible = True
        Fokus("T700000001")
        Zellklick(Ansicht, "Bemerkung_TerminTyp")
        ' The last opened form is taken as the drop-down. Single fails unless it holds exactly one
        ' ListBox.
        Dim Typen = Application.OpenForms.Cast(Of Form).Last.Controls.OfType(Of ListBox).Single
        Assert.Equal({"Allgemein", "Montage"}, Typen.Items.Cast(Of String))
        Typen.SelectedIndex = 1
        ' The click confirms the selected entry, index 1, which is "Montage".
        Klick(Typen)
        Assert.Equal("Montage", Text("Plantafel_TerminTyp"))

        ' After the reload, all three values are read back from the database into the row.
        Aktualisieren()
        Assert.Equal("Material da", CStr(Wert("T700000001", "Bemerkung")))
        Assert.Equal("Lackieren", CStr(Wert("T700000001", "Bemerkung2")))
        Assert.Equal("Montage", CStr(Wert("T700000001", "Bemerkung_TerminTyp")))
    End Sub

    <Fact>
    Public Sub P7_18_19_Fokussierte_Zeile_zeigt_ihre_Bestellungen_Klick_oeffnet_die_Kurzansicht()
        Stammdaten()
        Auftrag("T700000001")
        Auftrag("T700000002")
        TestDb.Exec("INSERT INTO Bestellungen (Belegnummer, Position, Lieferant, Artikelnummer, Bestellmenge, Rückstand) VALUES ('B-1', 1, 'Hydro AG', 'MAT-1', 8, 5)")
        TestDb.Exec("INSERT INTO BestellungAuftrag (Belegnummer, Belegposition, Auftragsnummer, Auftragsposition, Menge) VALUES ('B-1', 1, 'T700000001', 1, 6)")
        Öffnen()
        ' T2 is focused first, so focusing T1 is a real change of the focused row.
        Fokus("T700000002")
        Fokus("T700000001")
        Dim dt = CType(Tafel.repBestellungen.DataSource, DataTable)
        Assert.Equal(1, dt.Rows.Count)
        ' Geliefert is 3, which is Bestellmenge 8 minus Rückstand 5. Zugeteilte Menge 6 is the
        ' amount linked to T1, not the ordered 8.
        Assert.Equal({"B-1", "Hydro AG", "6", "5", "3"}, {CStr(dt.Rows(0)("Belegnummer")), CStr(dt.Rows(0)("Lieferant")), CStr(dt.Rows(0)("Zugeteilte Menge")), CStr(dt.Rows(0)("Rückstand")), CStr(dt.Rows(0)("Geliefert"))})
        ' P7-19: the cell's drop-down lists them; a click on the order opens its short view
        Zellklick(Ansicht, "Bestellungen")
        ' The short view can only be reached once the drop-down's popup form is shown.
        Warten(Function() Tafel.repViewBestellungen.GridControl IsNot Nothing AndAlso Tafel.repViewBestellungen.GridControl.FindForm.Visible)
        ' The short view opens modally, so Fenster records it and closes it again with Cancel.
        Assert.Contains(Fenster(Sub() Zellklick(Tafel.repViewBestellungen, "Belegnummer", 5)), Function(n) n.EndsWith("frmBestellungShortView"))
        Fokus("T700000002")
        ' T2 has no linked purchase, so focusing it leaves the source table empty.
        Assert.Equal(0, CType(Tafel.repBestellungen.DataSource, DataTable).Rows.Count)
    End Sub

    <Fact>
    Public Sub P7_30_31_Alarmfilter_zeigt_nur_Alarmzeilen_Alarm_abschalten_speichert_AlarmAus()
        Stammdaten()
        ' T1: assembly begun, planned finish after the delivery week -> alarm; T2 without alarm
        Auftrag("T700000001")
        Auftrag("T700000002")
        ' Montage is reported today and planned with 2, and the only calendar day is tomorrow. The
        ' forecast therefore misses the delivery week, and T1's Montage cell turns into an alarm.
        TestDb.Exec("INSERT INTO Backlog_Fertigungsschritte (Auftragsnummer, Auftragsposition, Hier_Pos, FS_Nr, Anzahl, Datum) VALUES ('T700000001', 1, 0, 2, 5, @p0)", Today)
        TestDb.Exec("INSERT INTO Leitstand (Auftragsnummer, Auftragsposition, FS_Bezeichnung, geplant, Satzart) VALUES ('T700000001', 1, 'Montage', 2, 0)")
        TestDb.Exec("INSERT INTO EinstellungenProduktion (AMinuten) VALUES (480)")
        Dim Morgen = Today.AddDays(1)
        TestDb.Exec("INSERT INTO Firmenkalender (Jahr, Monat, Tag, Datum) VALUES (@p0, @p1, @p2, @p3)", Morgen.Year, Morgen.Month, Morgen.Day, Morgen)
        Öffnen()
        Assert.Equal(2, Ansicht.RowCount)

        Link("AlarmFilter")
        ' The alarm filter hides T2, which has no alarm cell.
        Assert.Equal(1, Ansicht.RowCount)
        Assert.Equal("T700000001", CStr(Ansicht.GetRowCellValue(Ansicht.GetVisibleRowHandle(0), "Auftrag-Nr")))

        ' The alarm cell is focused by row and column before the menu item is clicked.
        Ansicht.FocusedRowHandle = Ansicht.GetVisibleRowHandle(0)
        Ansicht.FocusedColumn = Ansicht.Columns("Montage")
        Tafel.tsmiAlarmAusschalten.PerformClick()
        ' The switch-off is stored as AlarmAus on the order's "Plantafel" remark row.
        Assert.Equal(1, CInt(TestDb.Scalar("SELECT AlarmAus FROM BemerkungenAuftrag WHERE Auftragsnummer = 'T700000001' AND Auftragsposition = 1 AND Programmtyp = 'Plantafel'")))
        ' the department shows "begun" again, so the line leaves the alarm view
        Assert.Equal(0, Ansicht.RowCount)
        ' The DataTable's Select ignores the view's filter, so the row can be read even though the
        ' view shows none. Its Montage value is back to 2 (begun), where the load test showed 4
        ' for the alarm.
        Assert.Equal(2, CInt(CType(Tafel.gcPlantafel.DataSource, DataTable).Select("[Auftrag-Nr] = 'T700000001'")(0)("Montage")))
    End Sub
#End Region

#Region "Sprache, Layouts, Gewichte (P7-06, P7-22 … P7-26, P7-29)"
    <Fact>
    Public Sub P7_06_Englische_Beschriftungen_mit_Sprache_25_auch_nach_dem_Aktualisieren()
        Stammdaten()
        Auftrag("T700000001")
        ' The language setting must be in the INI before the board opens, because it is read at
        ' start.
        INIWrite(IniPfad, "Lokalisierung", "Sprache", 25)
        Öffnen()
        Assert.Contains("Planning table", Tafel.Text)
        Assert.Contains("Calendar week", Tafel.Text)
        Assert.Equal("Refresh", Tafel.nbiAktualisieren.Caption)
        Assert.Equal("Export to Excel", Tafel.nbiExcl.Caption)
        Assert.Equal("Save", Tafel.btnSpeichern.Text)
        Assert.Equal("Job account number", Ansicht.Columns("Auftrag-Nr").Caption)
        Assert.Equal("Commodity complete", Ansicht.Columns("Rückstand").Caption)
        Assert.Equal("Involved", Tafel.repAbteilung.Items(0).Description)
        ' The refresh builds the columns again, so the captions must be translated again too; both
        ' assertions after it check that.
        Aktualisieren()
        Assert.Equal("Job account number", Ansicht.Columns("Auftrag-Nr").Caption)
        Assert.Equal("Delivery Date", Ansicht.Columns("Liefertermin").Caption)
    End Sub

    <Fact>
    Public Sub P7_22_26_Layout_speichern_auflisten_anwenden_loeschen()
        Stammdaten()
        Auftrag("T700000001")
        Öffnen()
        ' Reads the list box afresh on each call, so it reflects saves and deletes made in
        ' between.
        Dim Liste = Function() Tafel.ListBoxControl1.Items.Cast(Of Object).Select(Function(x) CStr(x)).ToList
        Assert.Contains("STANDARDLAYOUT", Liste())
        ' The Layout link shows the layout panel, which holds the save button.
        Link("Layout")
        Assert.True(Tafel.btnSpeichern.Visible)

        ' the name dialog cancelled: nothing saved
        Dim Vorher = Liste()
        OffenerDialog.Beantworten("Layout Speichern", "Abbrechen")
        Tafel.btnSpeichern.PerformClick()
        Assert.Equal(Vorher, Liste())
        ' After the cancel, the list and the user's saved rows still match in number.
        Assert.Equal(Vorher.Count, CInt(TestDb.Scalar("SELECT COUNT(*) FROM GridLayouts WHERE UserID = @p0", BenutzerID)))

        ' the user's view: the first three columns only, saved under a name
        For Each c In Ansicht.VisibleColumns.Skip(3).ToList
            c.Visible = False
        Next
        ' The name dialog is answered with OK after "Meine Sicht" is typed into its input box.
        OffenerDialog.Beantworten("Layout Speichern", "OK", Sub(f) f.Controls.Find("txtEingabe", True)(0).Text = "Meine Sicht")
        Tafel.btnSpeichern.PerformClick()
        Assert.Contains("Meine Sicht", Liste())
        Assert.Equal(1, CInt(TestDb.Scalar("SELECT COUNT(*) FROM GridLayouts WHERE UserID = @p0 AND LayoutName = 'Meine Sicht'", BenutzerID)))

        ' applied from the list, also while the table shows its last columns
        Tafel.ListBoxControl1.SelectedItem = "STANDARDLAYOUT"
        Klick(Tafel.ListBoxControl1)
        ' STANDARDLAYOUT brings back Kunde-Name2, which the user's view had hidden.
        Assert.True(Ansicht.Columns("Kunde-Name2").Visible)
        ' The focus sits on a column that the next layout hides. The form must still refresh and
        ' stay visible afterwards.
        Ansicht.FocusedColumn = Ansicht.VisibleColumns.Last
        Application.DoEvents()
        Tafel.ListBoxControl1.SelectedItem = "Meine Sicht"
        Klick(Tafel.ListBoxControl1)
        Assert.Equal(3, Ansicht.VisibleColumns.Count)
        Tafel.Refresh()
        Assert.True(Tafel.Visible)
        ' "Zurücksetzen" applies the standard layout again
        Tafel.btnZurücksetzen.PerformClick()
        Assert.True(Ansicht.Columns("Kunde-Name2").Visible)

        Tafel.ListBoxControl1.SelectedItem = "Meine Sicht"
        ' Deletion acts on the selected entry and removes it from both the list and GridLayouts.
        Tafel.btnLöschen.PerformClick()
        Assert.DoesNotContain("Meine Sicht", Liste())
        Assert.Equal(0, CInt(TestDb.Scalar("SELECT COUNT(*) FROM GridLayouts WHERE UserID = @p0 AND LayoutName = 'Meine Sicht'", BenutzerID)))
    End Sub

    <Fact>
    Public Sub P7_29_Gewicht_je_Auftragszeile_summiert()
        Stammdaten()
        Auftrag("T700000001")
        Auftrag("T700000002", Menge:=2)
        TestDb.Exec("INSERT INTO Reservierungen (Auftragsnummer, Auftragsposition, Position, Artikelnummer, Auftragsmenge, Ablieferung, Art) VALUES ('T700000001', 1, 1, 'MAT-1', 4, 0, 'Einkaufsartikel')")
        Öffnen()
        ' The weight column starts hidden; the same link shows it and hides it again.
        Assert.False(Ansicht.Columns("Gewicht").Visible)
        Link("ShowWeight")
        Assert.True(Ansicht.Columns("Gewicht").Visible)
        ' 10 x 12.5 + 4 x 0.5 and 2 x 12.5
        Assert.Equal(127.0, CDbl(Wert("T700000001", "Gewicht")))
        Assert.Equal(25.0, CDbl(Wert("T700000002", "Gewicht")))
        Link("ShowWeight")
        Assert.False(Ansicht.Columns("Gewicht").Visible)
    End Sub
#End Region

#Region "Verteiler der Navigationsleiste und des Navigators (P7-32 … P7-59d)"
    <Fact>
    Public Sub P7_32_59_Jeder_Tag_erreicht_sein_Ziel()
        Stammdaten()
        Auftrag("T700000001")
        Auftrag("T700000004", Bemerkungen1:="intern")
        ' licence overview: new permission scheme without refusals
        TestDb.Exec("INSERT INTO EinstellungenAllgemein (NeueBerechtigungen) VALUES (1)")
        Öffnen()
        ' The order windows open for the focused line.
        Fokus("T700000001")

        ' windows of the focused order line and of the administration, shown modally in edit mode
        Dim Modus As String = Nothing
        ' Only the first text is kept. That is the mode switched on while the windows run; the
        ' label is expected to read off again afterwards.
        AddHandler Tafel.lblBearbeitungsmodus.TextChanged, Sub() If Modus Is Nothing Then Modus = Tafel.lblBearbeitungsmodus.Text
        ' Pairs of nav-bar tag and a fragment of the expected window type. Contains is used
        ' because the full name includes the namespace.
        For Each z In {("ADRH", "frmHierarchieReservierung"), ("Detailansicht", "frmDetail"),
                       ("Kommissionsplan", "frmKommissionierplan"), ("ExDok", "frmExterneDokumente"), ("StatVer", "frmStatus"),
                       ("PPP", "frmPPPSettings"), ("VariablerTermin", "frmVariableTermine"), ("FertigungspapiereDesigner", "ReportDesignForm"),
                       ("EXCL", "CommonDialog"), ("User", "frmModulLizenzen"), ("TÄP", "frmTerminänderungsprotokoll")}
            Dim Gesehen = Fenster(Sub() Link(z.Item1))
            ' When a window is missing, the message lists the tag and every window that did
            ' appear.
            Assert.True(Gesehen.Any(Function(n) n.Contains(z.Item2)), z.Item1 & ": " & String.Join(", ", Gesehen))
        Next
        Assert.Equal("Bearbeitungsmodus: An", Modus)
        Assert.Equal("Bearbeitungsmodus: Aus", Tafel.lblBearbeitungsmodus.Text)
        ' print preview of the board and the missing-parts list open beside it
        Link("Drucken")
        ' The preview and the missing-parts list are not modal, so they are found in OpenForms
        ' instead of through Fenster.
        Assert.Contains(Application.OpenForms.Cast(Of Form), Function(f) f.GetType.Name = "PlainPreviewForm" AndAlso f.Visible)
        Link("FehlteillisteAnzeigen")
        Assert.Contains(Application.OpenForms.Cast(Of Form), Function(f) TypeOf f Is frmFehlteilliste AndAlso f.Visible)

        ' view options, through the nav bar and through the navigator, shown at once
        Dim Tabelle = Tabellen(Tafel.gcPlantafel).First(Function(t) t.Visible)
        ' Two panels are docked at the top inside gcPlantafel: the FlowLayoutPanel is the group
        ' panel, the other is the filter row. Single fails if either is missing or doubled.
        Dim Streifen = Tafel.gcPlantafel.Controls.OfType(Of Panel).Where(Function(p) p.Dock = DockStyle.Top).ToList
        Dim Gruppenfeld = Streifen.OfType(Of FlowLayoutPanel).Single, Filterzeile = Streifen.Single(Function(p) p IsNot Gruppenfeld)
        Dim Vorher = Ansicht.OptionsView.ShowGroupPanel
        Link("Group")
        ' The nav-bar link and the navigator button switch the same option, and each time the
        ' panel follows the view setting.
        Assert.Equal({Not Vorher, Not Vorher}, {Ansicht.OptionsView.ShowGroupPanel, Gruppenfeld.Visible})
        Knopf("Group")
        Assert.Equal({Vorher, Vorher}, {Ansicht.OptionsView.ShowGroupPanel, Gruppenfeld.Visible})
        Vorher = Ansicht.OptionsView.ShowAutoFilterRow
        Link("Filter")
        Assert.Equal({Not Vorher, Not Vorher}, {Ansicht.OptionsView.ShowAutoFilterRow, Filterzeile.Visible})
        Vorher = Ansicht.OptionsView.ShowColumnHeaders
        Knopf("Header")
        Assert.Equal({Not Vorher, Not Vorher}, {Ansicht.OptionsView.ShowColumnHeaders, Tabelle.ColumnHeadersVisible})
        ' A second click restores the column headers.
        Knopf("Header")
        ' P7-37: text typed into a column's cell of the filter row filters on it; emptied, the filter is gone
        Knopf("Filter")
        ' The filter cell is found by its Tag, which holds the column object itself.
        Dim Zelle = Filterzeile.Controls.OfType(Of TextBox).Single(Function(t) t.Tag Is Ansicht.Columns("Auftrag-Nr"))
        ' A number that matches nothing leaves no rows; "T7" matches T1, while T4 stays out as an
        ' internal order.
        Zelle.Text = "T700000009"
        Assert.Empty(Aufträge())
        Zelle.Text = "T7"
        Assert.Equal({"T700000001"}, Aufträge())
        Zelle.Text = ""
        Assert.Equal("", Ansicht.ActiveFilterString)
        ' P7-36: a header dropped on the group panel groups (the board then expands the groups); its name released there ungroups
        Dim Kopf = Tabelle.GetColumnDisplayRectangle(Ansicht.VisibleColumns.IndexOf(Ansicht.Columns("Auftrag-Nr")), False)
        Maus(Tabelle, "OnMouseDown", New Point(Kopf.Left + Kopf.Width \ 2, 5))
        ' The release point is a spot in the group panel, converted into the table's own
        ' coordinates.
        Maus(Tabelle, "OnMouseUp", Tabelle.PointToClient(Gruppenfeld.PointToScreen(New Point(20, 10))))
        Assert.Equal(0, Ansicht.Columns("Auftrag-Nr").GroupIndex)
        ' Grouping adds a group row, but Aufträge skips it, so T1 is still listed.
        Assert.Equal({"T700000001"}, Aufträge())
        ' Releasing the mouse on the column's label in the group panel removes the grouping;
        ' GroupIndex -1 means not grouped.
        Maus(Gruppenfeld.Controls.OfType(Of Label).Single(Function(l) l.Tag Is Ansicht.Columns("Auftrag-Nr")), "OnMouseUp", New Point(5, 5))
        Assert.Equal(-1, Ansicht.Columns("Auftrag-Nr").GroupIndex)
        Link("ColumnChooser")
        Assert.True(Ansicht.CustomizationForm IsNot Nothing AndAlso Ansicht.CustomizationForm.Visible)
        Link("ColumnChooser")
        Assert.False(Ansicht.CustomizationForm IsNot Nothing AndAlso Ansicht.CustomizationForm.Visible)
        ' A width of 3 is too narrow for the customer names, so best fit must make the column
        ' wider.
        Ansicht.Columns("Kunde-Name1").Width = 3
        Knopf("BestFitColumns")
        Assert.True(Ansicht.Columns("Kunde-Name1").Width > 3)
        Dim Box = Tafel.SplitContainerControl1.PanelVisibility
        Link("Layout")
        Assert.NotEqual(Box, Tafel.SplitContainerControl1.PanelVisibility)
        Dim Legende = Tafel.SplitContainerControl2.PanelVisibility
        Knopf("Farblegende")
        Assert.NotEqual(Legende, Tafel.SplitContainerControl2.PanelVisibility)
        ' With one grouping, visible row 0 is a group row, and Collapse and Expand act on it.
        Ansicht.Columns("Kunde-Nr").GroupIndex = 0
        Link("Collapse")
        Assert.False(Ansicht.GetRowExpanded(Ansicht.GetVisibleRowHandle(0)))
        Knopf("Expand")
        Assert.True(Ansicht.GetRowExpanded(Ansicht.GetVisibleRowHandle(0)))
        Ansicht.ClearGrouping()
        ' The format conditions are cleared first, so the count after "Colors" counts only what
        ' that link added.
        Ansicht.FormatConditions.Clear()
        Link("Colors")
        Assert.True(Ansicht.FormatConditions.Count >= 12)
        Link("FTP")
        Assert.True(Tafel.groupFTP.Visible)

        ' internal production orders
        Assert.Equal({"T700000001"}, Aufträge())
        Link("IntFert")
        Warten(Function() Tafel.lblProgressBar.Text.StartsWith("Letzte Aktualisierung"))
        ' The internal orders view adds T4 and needs a reload, hence the wait.
        Assert.Equal({"T700000001", "T700000004"}, Aufträge())

        ' language for the next start (restart declined)
        Assert.Contains(Fenster(Sub() Knopf("Sprache"), DialogResult.No), Function(n) n.EndsWith("MessageBoxForm"))
        Assert.Equal(25, CInt(INIRead(IniPfad, "Lokalisierung", "Sprache", 24)))

        ' favourites: a link put into the group is kept, then removed
        Tafel.nbgFavos.ItemLinks.Add(New NavBarItemLink(Tafel.nbiPrint))
        Link("SaveFavos")
        Assert.Equal("Drucken", CStr(INIRead(IniPfad, "NavBar", "Favoriten", "")))
        Link("DelFavos")
        ' Two links remain in the favourites group, and the default "x" shows the key exists and
        ' is empty.
        Assert.Equal(2, Tafel.nbgFavos.ItemLinks.Count)
        Assert.Equal("", CStr(INIRead(IniPfad, "NavBar", "Favoriten", "x")))

        ' window button of the navigator (maximise/minimise need a window manager to show their state)
        SilentClose = True
        Knopf("Close")
        Assert.False(Tafel.Visible)
    End Sub
#End Region

#Region "Schließen (P7-28)"
    <Fact>
    Public Sub P7_28_Schliessen_speichert_Last_Used_und_merkt_Layout_und_Ansicht()
        Stammdaten()
        Auftrag("T700000001")
        Öffnen()
        ' The group panel is switched away from its current state, so the saved setting differs
        ' from the one loaded at start.
        Ansicht.OptionsView.ShowGroupPanel = Not Ansicht.OptionsView.ShowGroupPanel
        Dim Gruppenfeld = Ansicht.OptionsView.ShowGroupPanel
        ' The form name is taken while the board still exists; it is part of the key under which
        ' the layout is saved.
        Dim Formular = Tafel.Name
        ' The closing question is answered Yes, which saves the "Last Used" layout.
        Assert.Contains(Fenster(Sub() Tafel.Close(), DialogResult.Yes), Function(n) n.EndsWith("MessageBoxForm"))
        ' The board is closed already, so Dispose must not close it again.
        Tafel = Nothing
        Assert.NotEqual("", CStr(INIRead(IniPfad, "NavBar", "Expand", "")))
        Dim Programm = Plantafel4.My.MyProject.Application.Info.ProductName
        Assert.Equal(1, CInt(TestDb.Scalar("SELECT COUNT(*) FROM GridLayouts WHERE UserID = @p0 AND LayoutName = 'Last Used Paul Plan'", BenutzerID)))
        Assert.Equal("Last Used Paul Plan", BAU_Layout4.BAULayout.GetLastLayoutName(BenutzerID, Programm, Formular, "gcPlantafel"))
        ' Gruppen starts as the opposite of the expected value, so the assertion passes only when
        ' the call sets it.
        Dim Status, Größe As Integer, Filter, Köpfe As Boolean, Gruppen = Not Gruppenfeld
        BAU_Layout4.BAULayout.GetLastLayoutSettings(BenutzerID, Programm, Formular, "gcPlantafel", Status, Größe, Filter, Köpfe, Gruppen)
        Assert.Equal(Gruppenfeld, Gruppen)
    End Sub
#End Region

#Region "FTP (P7-10 … P7-13)"
    ''' <summary>
    ''' Switches FTP use on and fills every field from the test server. Only the password and the
    ''' fingerprint vary between calls.
    ''' </summary>
    Private Sub FtpFelder(Server As SshdFixture, Kennwort As String, Fingerprint As String)
        Tafel.ceVerwenden.Checked = True
        Tafel.teServer.Text = Server.Host
        Tafel.sePort.EditValue = Server.Port
        Tafel.teBenutzer.Text = Server.User
        Tafel.teKennwort.Text = Kennwort
        Tafel.tePfad.Text = Server.Home
        Tafel.teFingerprint.Text = Fingerprint
    End Sub

    <Fact>
    Public Sub P7_10_Hochladen_legt_plantafel_csv_ab_speichert_Fingerprint_falsches_Kennwort_gibt_22()
        ' The server stops when the Using block ends, also when an assertion fails.
        Using Server As New SshdFixture
            Stammdaten()
            Auftrag("T700000001")
            Auftrag("T700000002")
            Öffnen()
            Dim Datei = Path.Combine(Server.Home, "plantafel.csv")

            ' first connection: the server's fingerprint is accepted and kept
            FtpFelder(Server, Server.Password, "")
            ' The fingerprint field is empty, so the board asks whether to accept the server's
            ' key; the answer is Yes. The upload runs as part of the refresh.
            Assert.Contains(Fenster(AddressOf Aktualisieren, DialogResult.Yes), Function(n) n.EndsWith("MessageBoxForm"))
            Assert.True(File.Exists(Datei))
            ' Split on CRLF gives a header plus two rows, 3 parts in all, so the file has no
            ' trailing line break.
            Dim Zeilen = File.ReadAllText(Datei).Split({vbNewLine}, StringSplitOptions.None)
            Assert.Equal(3, Zeilen.Length)
            ' The first field of each data row is empty because neither order has an internal
            ' status.
            Assert.StartsWith("InternerStatus|Auftrag-Nr|Auftragsposition|", Zeilen(0))
            Assert.StartsWith("|T700000001|1|", Zeilen(1))
            Assert.StartsWith("|T700000002|1|", Zeilen(2))
            ' The accepted fingerprint is kept both in the field and in the INI.
            Assert.Equal(Server.Fingerprint, Tafel.teFingerprint.Text)
            Assert.Equal(Server.Fingerprint, CStr(INIRead(IniPfad, "FTP", "Fingerprint", "")))
            Assert.True(Tafel.groupFtpSuccess.Visible)

            ' with the kept fingerprint no question; a wrong password: login failed, nothing uploaded
            File.Delete(Datei)
            FtpFelder(Server, "falsch", Server.Fingerprint)
            ' With the stored fingerprint no question comes up, so Fenster sees no window at all.
            Assert.Empty(Fenster(AddressOf Aktualisieren))
            Assert.False(File.Exists(Datei))
            Dim Typ = GetType(frmPlantafel)
            ' typed ValueType: VB would copy a boxed structure held in an Object at each call
            Dim Daten As ValueType = CType(Activator.CreateInstance(Typ.GetNestedType("FTPConnectionData", BindingFlags.NonPublic)), ValueType)
            For Each f In {("host", CObj(Server.Host)), ("port", CObj(Server.Port)), ("user", CObj(Server.User)), ("pass", CObj("falsch")), ("path", CObj(Server.Home)), ("fingerprint", CObj(Server.Fingerprint))}
                ' Each SetValue writes into the one box held by Daten, which is the box passed to
                ' Invoke below.
                Daten.GetType.GetField(f.Item1).SetValue(Daten, f.Item2)
            Next
            ' The private upload method is called directly, so the return code can be read; a
            ' refresh does not expose it.
            Dim Code = Typ.GetMethod("UploadFTPFile", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Tafel, {Daten, Path.Combine(Application.StartupPath, "plantafel.csv"), "plantafel.csv", False, -1})
            ' A wrong password makes the upload return 22, and no file reaches the server.
            Assert.Equal(22, CInt(Code))
            Assert.False(File.Exists(Datei))
        End Using
    End Sub

    <Fact>
    Public Sub P7_11_13_FTP_Einstellungen_gespeichert_und_wieder_gelesen()
        Stammdaten()
        Öffnen()
        Link("FTP")
        Tafel.ceVerwenden.Checked = True
        ' Checking "use" enables the server field.
        Assert.True(Tafel.teServer.Enabled)
        Tafel.teServer.Text = "sftp.example.test"
        Tafel.sePort.EditValue = 2222
        Tafel.teBenutzer.Text = "tafel"
        Tafel.teKennwort.Text = "Geh eim!"
        ' the remote path is normalised when the field is left
        Tafel.tePfad.Text = "  export/plan/ "
        ' OnValidated raises Validated, as leaving the field would. "  export/plan/ " is trimmed,
        ' gets a leading slash and loses its trailing one, which gives "/export/plan".
        GetType(Control).GetMethod("OnValidated", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Tafel.tePfad, {EventArgs.Empty})
        Assert.Equal("/export/plan", Tafel.tePfad.Text)
        Tafel.teFingerprint.Text = "SHA256:abc"
        ' Saving closes the FTP group.
        Klick(Tafel.lblSpeichern)
        Assert.False(Tafel.groupFTP.Visible)
        ' The password is not stored in the INI as it was typed.
        Assert.NotEqual("Geh eim!", CStr(INIRead(IniPfad, "FTP", "Kennwort", "")))

        Link("FTP")
        Tafel.ceVerwenden.Checked = False
        Assert.False(Tafel.teServer.Enabled)
        For Each t In {Tafel.teServer, Tafel.teBenutzer, Tafel.teKennwort, Tafel.tePfad, Tafel.teFingerprint}
            t.Text = ""
        Next
        Tafel.sePort.EditValue = 21
        ' Cancel discards all the edits; the checkbox and every field show the saved values again.
        Klick(Tafel.lblAbbrechen)
        Assert.False(Tafel.groupFTP.Visible)
        Assert.True(Tafel.ceVerwenden.Checked)
        ' The port goes through CInt first, so the comparison does not depend on the numeric type
        ' of EditValue.
        Assert.Equal({"sftp.example.test", "2222", "tafel", "Geh eim!", "/export/plan", "SHA256:abc"},
                     {Tafel.teServer.Text, CStr(CInt(Tafel.sePort.EditValue)), Tafel.teBenutzer.Text, Tafel.teKennwort.Text, Tafel.tePfad.Text, Tafel.teFingerprint.Text})
    End Sub
#End Region

    <Fact>
    Public Sub P7_48_Fertigungspapiere_drucken_zeigt_die_fokussierte_Zeile_mit_ihren_Schritten()
        Stammdaten()
        Auftrag("T700000001")
        Auftrag("T700000002", Artikel:="MAT-1")
        Öffnen()
        Fokus("T700000001")
        ' A new file name on each run, so output from an earlier run cannot be read by mistake.
        Dim Datei = Path.Combine(Path.GetTempPath(), "p748_" & Guid.NewGuid.ToString("N") & ".txt")
        ' The print dialog gets the file path as its printer, so the printed text can be read from
        ' the file.
        OffenerDialog.Beantworten("Drucken", "OK", Sub(f) f.Controls("cbDrucker").Text = Datei)
        ' The preview's "Drucken..." is clicked first, then the preview is closed.
        OffenerDialog.Beantworten("Druckvorschau - Fertigungspapiere", "Schließen", Sub(f) OffenerDialog.Klicken(f, "Drucken..."))
        Link("FertigungspapiereDrucken")
        Dim Text = File.ReadAllText(Datei)
        File.Delete(Datei)
        For Each Inhalt In {"T700000001", "Hydraulikblock", "Säge", "Montage"}
            Assert.Contains(Inhalt, Text)
        Next
        ' Only the focused line is printed; T2 does not appear.
        Assert.DoesNotContain("T700000002", Text)
    End Sub

#Region "Interner Status (P7-54)"
    <Fact>
    Public Sub P7_54_Interner_Status_in_der_Zelle_gewaehlt_gespeichert_und_wieder_gezeigt()
        Stammdaten()
        Auftrag("T700000001")
        ' Two statuses with IDs 0 and 1; the drop-down shows their texts.
        TestDb.Exec("INSERT INTO pl_Status (ID, Status) VALUES (0, 'Warten auf Kunde'), (1, 'Material da')")
        Öffnen()
        ' Opens the cell's drop-down, waits until its popup is shown, focuses the row with the
        ' given text and clicks it.
        Dim Wählen = Sub(Status As String)
                         Fokus("T700000001")
                         Zellklick(Ansicht, "InternerStatus")
                         Dim Liste = Tafel.repInternalStatus.View
                         Warten(Function() Liste.GridControl IsNot Nothing AndAlso Liste.GridControl.FindForm IsNot Nothing AndAlso Liste.GridControl.FindForm.Visible)
                         Liste.FocusedRowHandle = Enumerable.Range(0, Liste.RowCount).First(Function(i) CStr(Liste.GetRowCellValue(i, "Status")) = Status)
                         Zellklick(Liste, "Status", 5)
                     End Sub
        ' GROUP_CONCAT puts all status IDs of the line into one string. "1" and then "0" show a
        ' single row, inserted first and then updated; two rows would read "1,0".
        Dim Gespeichert = Function() CStr(TestDb.Scalar("SELECT GROUP_CONCAT(StatusID) FROM pl_AuftragsStatus WHERE Auftragsnummer = 'T700000001' AND Auftragsposition = 1"))

        ' the line's row is inserted, then updated
        Wählen("Material da")
        Assert.Equal("1", Gespeichert())
        Aktualisieren()
        Assert.Equal(1, CInt(Wert("T700000001", "InternerStatus")))
        Wählen("Warten auf Kunde")
        Assert.Equal("0", Gespeichert())

        ' after a restart the line shows it
        SilentClose = True
        Tafel.Close()
        SilentClose = False
        Öffnen()
        Fokus("T700000001")
        ' The display text maps the stored ID 0 back to its status text.
        Assert.Equal("Warten auf Kunde", Ansicht.GetRowCellDisplayText(Ansicht.FocusedRowHandle, "InternerStatus"))
    End Sub
#End Region

#Region "Favoriten (P7-50)"
    <Fact>
    Public Sub P7_50_Gezogener_Link_in_Favoriten_gespeichert_und_nach_Neustart_wieder_da()
        Stammdaten()
        Öffnen()
        OffenerDialog.Klicken(Tafel.nbFavos, ">>")
        ' "Drucken" pressed in its group and let go on the button of the group "Favoriten"
        Dim Von = Tafel.nbFavos.Controls.OfType(Of LinkLabel).First(Function(l) l.Text = Tafel.nbiPrint.Caption)
        ' The drop point on the "Favoriten" group button, converted into the coordinates of the
        ' dragged label.
        Dim Ziel = Von.PointToClient(Tafel.nbFavos.Controls.OfType(Of Button).First(Function(b) b.Text = Tafel.nbgFavos.Caption).PointToScreen(New Point(20, 10)))
        Maus(Von, "OnMouseDown", New Point(5, 5))
        Maus(Von, "OnMouseMove", Ziel)
        Maus(Von, "OnMouseUp", Ziel)
        ' After the drop, "Drucken" still has its link in Hauptfunktionen.
        Assert.Contains(Tafel.nbgHauptfunktionen.ItemLinks.Cast(Of NavBarItemLink), Function(l) l.Item Is Tafel.nbiPrint)
        Link("SaveFavos")

        ' After the restart, the favourites come back from the INI that SaveFavos wrote.
        SilentClose = True
        Tafel.Close()
        Tafel.Dispose()
        SilentClose = False
        Öffnen()
        Assert.Contains(Tafel.nbgFavos.ItemLinks.Cast(Of NavBarItemLink), Function(l) l.Item Is Tafel.nbiPrint)
    End Sub

    <Fact>
    Public Sub P7_50_Favoriten_loeschen_nimmt_die_Links_sofort_aus_dem_Bereich()
        Stammdaten()
        ' "Drucken" kept in the favourites as "Favoriten speichern" keeps it
        INIWrite(IniPfad, "NavBar", "Favoriten", "Drucken")
        Öffnen()
        OffenerDialog.Klicken(Tafel.nbFavos, ">>")
        OffenerDialog.Klicken(Tafel.nbFavos, Tafel.nbgFavos.Caption)
        ' The button's position is read again on each call, because deleting the links moves
        ' controls in the pane.
        Dim Favoriten = Function() Tafel.nbFavos.Controls.OfType(Of Button).First(Function(b) b.Text = Tafel.nbgFavos.Caption).Top
        ' A point 5 pixels inside the "Drucken" label below the group button, taken before the
        ' delete.
        Dim Platz = Tafel.nbFavos.Controls.OfType(Of LinkLabel).Single(Function(l) l.Text = Tafel.nbiPrint.Caption AndAlso l.Top > Favoriten()).Location + New Size(5, 5)
        Link("DelFavos")

        ' the pane shows only the group's own links below "Favoriten"
        Assert.Equal({Tafel.nbiSaveFavos.Caption, Tafel.nbiDeleteFavos.Caption}, Tafel.nbFavos.Controls.OfType(Of LinkLabel).Where(Function(l) l.Top > Favoriten()).OrderBy(Function(l) l.Top).Select(Function(l) l.Text))
        ' "Drucken" keeps only its link in its own group
        Assert.Equal({Tafel.nbgHauptfunktionen}, Tafel.nbiPrint.Links.Select(Function(l) l.Group))
        ' nothing stands where the link stood: a click there opens nothing
        Assert.Null(Tafel.nbFavos.GetChildAtPoint(Platz))
    End Sub
#End Region

End Class
