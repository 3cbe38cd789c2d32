' 007 secondary windows of the board (P7-60 … P7-68, P7-09), opened as the board opens them after a passed
' licence check: connected, LoginData set. Rows are made here.
Imports System.IO
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraNavBar
Imports Universal4.FileIO

''' <summary>
''' Every test starts from emptied tables and a fresh login; Dispose closes all forms the test
''' opened and removes the files it made.
''' </summary>
Public Class NebenfensterTests
    Implements IDisposable

    ''' <summary>
    ''' Fixed IDs let the constructor delete and reinsert exactly its own employee and company rows.
    ''' </summary>
    Private Const BenutzerID As Integer = 9801
    Private Const FirmenNr As String = "980"
    Private ReadOnly Wache As New OffenerDialog
    ''' <summary>
    ''' Files made by Temp, deleted in Dispose.
    ''' </summary>
    Private ReadOnly Dateien As New List(Of String)
    ''' <summary>
    ''' Set only by TafelÖffnen; Link and Aktualisieren need it, so tests using them open the board
    ''' first.
    ''' </summary>
    Private Tafel As frmPlantafelInternational

#Region "Rahmen"
    Public Sub New()
        ' Delete before insert so a run after an aborted test does not hit an existing row.
        TestDb.Exec("DELETE FROM Mitarbeiter WHERE ID = @p0", BenutzerID)
        TestDb.Exec("INSERT INTO Mitarbeiter (ID, Name) VALUES (@p0, 'Nina Neben')", BenutzerID)
        TestDb.Exec("DELETE FROM Firmenstamm WHERE Nummer = @p0", FirmenNr)
        TestDb.Exec("INSERT INTO Firmenstamm (Nummer, Name) VALUES (@p0, 'Neben Bau GmbH')", FirmenNr)
        ' These tables are emptied completely, not filtered, so row counts asserted in the tests
        ' see only the rows the test itself inserts.
        For Each t In {"Reservierungen", "Produktionsplan", "Artikelstamm", "Adressenstamm", "Bestellungen", "BestellungAuftrag", "Einkaufsdaten",
                       "Lagerverwaltung", "KommLager", "Palette", "PaletteLebenslauf", "Terminänderungsprotokoll", "pl_Status", "pl_AuftragsStatus",
                       "ExterneDokumente", "Fertigungsschritte_Neu", "BemerkungenAuftrag"}
            TestDb.Exec("DELETE FROM " & t)
        Next
        ' The ini file and the two Termine files beside the program are removed so each test
        ' starts without settings stored by an earlier one.
        For Each d In {IniPfad, Ablage("Termine.xml"), Ablage("TermineSchema.xml")}
            If File.Exists(d) Then File.Delete(d)
        Next
        ' The login result is asserted here, so a failed login stops the test before any window is
        ' opened.
        LoginData = ValdaTro.DatabaseConnection.SP_Connect(TestDb.Server, TestDb.Database, TestDb.User, TestDb.Password, BenutzerID, FirmenNr)
        Assert.Equal(DialogResult.OK, LoginData.DialogResult)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        SilentClose = True
        ' ToList copies the collection first, because closing a form removes it from
        ' Application.OpenForms while it is being enumerated.
        For Each f In Application.OpenForms.Cast(Of Form).ToList
            f.Close()
        Next
        SilentClose = False
        ' Drops the board reference set in TafelÖffnen so a later test does not reach a closed
        ' board.
        _frmMain = Nothing
        ' Removes this test's temporary files together with the same settings files the
        ' constructor removes.
        For Each d In Dateien.Concat({IniPfad, Ablage("Termine.xml"), Ablage("TermineSchema.xml")})
            If File.Exists(d) Then File.Delete(d)
        Next
        Wache.Dispose()
    End Sub

    Private Shared Function Ablage(Name As String) As String
        Return Path.Combine(Application.StartupPath, Name)
    End Function

    Private Shared ReadOnly Property IniPfad As String
        Get
            ' The ini file is named after the product name and sits beside the program, where
            ' Ablage places all settings files.
            Return Ablage(Plantafel4.My.MyProject.Application.Info.ProductName & ".ini")
        End Get
    End Property

    Private Function Temp(Endung As String) As String
        ' A GUID in "N" format makes the name unique; the path is recorded before use so Dispose
        ' deletes it even if the test fails.
        Dim d = Path.Combine(Path.GetTempPath(), "neben_" & Guid.NewGuid.ToString("N") & Endung)
        Dateien.Add(d)
        Return d
    End Function

    ''' <summary>Shows a window as the board does (the board shows them modally; here beside the test) and lets it settle.</summary>
    Private Shared Function Zeigen(Of T As Form)(f As T) As T
        ' Shown non-modally so the test keeps running; DoEvents processes the pending messages so
        ' the window's load has filled its grids before asserts.
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    Private Shared Function Werte(v As GridView, Feld As String) As List(Of String)
        ' Reads through visible row handles, so the values come in the grid's displayed order,
        ' including any sort the window applies.
        Return Enumerable.Range(0, v.RowCount).Select(Function(i) CStr(v.GetRowCellValue(v.GetVisibleRowHandle(i), Feld))).ToList
    End Function

    ''' <summary>Opens the board as Sub Main does and waits for its first refresh.</summary>
    Private Sub TafelÖffnen()
        Tafel = New frmPlantafelInternational
        _frmMain = Tafel
        Tafel.Show()
        ' The progress label starting with "Letzte Aktualisierung" is taken as the sign that the
        ' first data load has finished.
        Warten(Function() Tafel.lblProgressBar.Text.StartsWith("Letzte Aktualisierung"))
    End Sub

    Private Sub Link(Tag As String)
        ' Clearing the label first keeps a following wait from matching the text left by the
        ' previous refresh.
        Tafel.lblProgressBar.Text = ""
        ' Clicks the favourites item whose Tag matches; First throws when no item carries that
        ' Tag.
        Tafel.nbFavos.Items.Cast(Of NavBarItem).First(Function(i) CStr(i.Tag) = Tag).PerformClick()
        Application.DoEvents()
    End Sub

    Private Sub Aktualisieren()
        Link("Refresh")
        Warten(Function() Tafel.lblProgressBar.Text.StartsWith("Letzte Aktualisierung"))
    End Sub
#End Region

#Region "Daten"
    ''' <summary>An open order line (position 0 = the sold product) with its plan weeks.</summary>
    Private Shared Sub Auftrag(Nr As String, Liefertermin As Date)
        ' Also inserts article ART-1 and customer K-1, which the pallet, ticket and board tests
        ' rely on; each test calls it at most once.
        TestDb.Exec("INSERT INTO Reservierungen (Auftragsnummer, Auftragsposition, Position, Ebene, Artikelnummer, Auftragsmenge, Ablieferung, Kundennummer, Liefertermin, Erledigt, Bemerkungen1, Art) " &
                    "VALUES (@p0, 1, 0, 1, 'ART-1', 10, 0, 'K-1', @p1, 0, '', 'Verkaufsartikel')", Nr, Liefertermin)
        TestDb.Exec("INSERT INTO Produktionsplan (Auftragsnummer, Auftragsposition, WunschKW, LieferKW) VALUES (@p0, 1, '202401', '202401')", Nr)
        TestDb.Exec("INSERT INTO Artikelstamm (Artikelnummer, Bezeichnung1) VALUES ('ART-1', 'Hydraulikblock')")
        TestDb.Exec("INSERT INTO Adressenstamm (Kunden_Nr, Name1) VALUES ('K-1', 'Kunde Eins')")
    End Sub

    ''' <summary>A pallet ticket: its quantity row and, as the tickets carry them, its number row with the other fields.</summary>
    Private Shared Sub Palettenschein(Nr As String, Menge As String, Optional Auftrag As String = "T800000001", Optional Position As Integer = 1)
        ' A ticket is two Palette rows told apart by Feld: the quantity row keeps the amount in
        ' Inhalt, the number row keeps the ticket number itself plus date, weights and delivery
        ' date.
        TestDb.Exec("INSERT INTO Palette (Nummer, Feld, Inhalt, Artikel, Auftrag, Position, Kunde, KZ, Gesperrt) VALUES (@p0, 'Palettenscheinmenge', @p1, 'ART-1', @p2, @p3, 'K-1', 'offen', 0)", Nr, Menge, Auftrag, Position)
        TestDb.Exec("INSERT INTO Palette (Nummer, Feld, Inhalt, Artikel, Datum, Auftrag, Position, Kunde, KZ, Netto, Brutto, Gesperrt, Liefertermin) " &
                    "VALUES (@p0, 'Palettenscheinnummer', @p0, 'ART-1', @p1, @p2, @p3, 'K-1', 'offen', 12.5, 14, 0, @p4)", Nr, New Date(2024, 3, 1), Auftrag, Position, New Date(2024, 4, 2))
    End Sub
#End Region

#Region "Bestellung Kurzansicht (P7-60)"
    <Fact>
    Public Sub P7_60_Kurzansicht_zeigt_Kopf_und_Positionen_der_Bestellung()
        TestDb.Exec("INSERT INTO Adressenstamm (Kunden_Nr, Name1, Ort1) VALUES ('L-1', 'Hydro AG', 'Ulm')")
        TestDb.Exec("INSERT INTO Bestellungen (Belegnummer, Position, Belegdatum, Nummer, Artikelnummer, Bestelltext1, Bestelltext2, Bestellmenge, Rückstand) VALUES ('B-1', 1, @p0, 'L-1', 'MAT-1', 'Ventil', 'DN10', 8, 5)", New Date(2024, 2, 1))
        TestDb.Exec("INSERT INTO Bestellungen (Belegnummer, Position, Belegdatum, Nummer, Artikelnummer, Bestellmenge, Rückstand) VALUES ('B-1', 2, @p0, 'L-1', 'MAT-2', 3, 3)", New Date(2024, 2, 1))
        TestDb.Exec("INSERT INTO Bestellungen (Belegnummer, Position, Nummer, Artikelnummer, Bestellmenge) VALUES ('B-2', 1, 'L-1', 'MAT-3', 1)")

        ' Belegnummer is set before Show, so the window loads only B-1's header and its two
        ' positions; B-2 must not appear.
        Dim f = Zeigen(New frmBestellungShortView With {.Belegnummer = "B-1"})
        Assert.Equal(1, f.gvKopfdaten.RowCount)
        Assert.Equal({"B-1", "Hydro AG", "Ulm"}, {CStr(f.gvKopfdaten.GetRowCellValue(0, "Belegnummer")), CStr(f.gvKopfdaten.GetRowCellValue(0, "Name1")), CStr(f.gvKopfdaten.GetRowCellValue(0, "Ort1"))})
        Assert.True(f.gvKopfdaten.GetMasterRowExpanded(0))
        Dim Positionen = CType(f.gvKopfdaten.GetDetailView(0, 0), GridView)
        Assert.Equal({"MAT-1", "MAT-2"}, Werte(Positionen, "Artikelnummer"))
        ' The combined text holds Bestelltext1 and Bestelltext2 on separate lines followed by an
        ' extra empty line.
        Assert.Equal("Ventil" & vbNewLine & "DN10" & vbNewLine & vbNewLine, CStr(Positionen.GetRowCellValue(0, "Text_Bestellung")))
    End Sub
#End Region

#Region "Palettenliste und Umbuchungsprotokoll (P7-61, P7-61d)"
    ''' <summary>The board's rows as it hands them to the pallet list: its table, with the line of the order.</summary>
    Private Shared Function Tafelzeilen() As DataTable
        ' Two board lines, one per order, so the list must pick the line matching the order and
        ' position passed in.
        Dim dt As New DataTable("Sheme")
        dt.Columns.Add("Auftrag-Nr") : dt.Columns.Add("Auftragsposition", GetType(Integer)) : dt.Columns.Add("Artikel-Nr") : dt.Columns.Add("Kunde-Name1")
        dt.Rows.Add("T800000001", 1, "ART-1", "Kunde Eins")
        dt.Rows.Add("T800000002", 1, "ART-1", "Kunde Zwei")
        Return dt
    End Function

    Private Shared Sub Paletten()
        ' P-1 and P-2 belong to T800000001, P-3 to T800000002; stock has P-1 on L01, an ART-1
        ' place (L02) whose batch has no ticket, and a MAT-1 place that must not appear.
        Auftrag("T800000001", New Date(2024, 6, 3))
        Palettenschein("P-1", "40")
        Palettenschein("P-2", "25")
        Palettenschein("P-3", "7", "T800000002")
        TestDb.Exec("INSERT INTO Lagerverwaltung (Artikelnummer, Lagerort, Chargennummer, Menge) VALUES ('ART-1', 'L01', 'P-1', 40)")
        TestDb.Exec("INSERT INTO Lagerverwaltung (Artikelnummer, Lagerort, Chargennummer, Menge) VALUES ('ART-1', 'L02', 'P-7', 10)")
        TestDb.Exec("INSERT INTO Lagerverwaltung (Artikelnummer, Lagerort, Chargennummer, Menge) VALUES ('MAT-1', 'L02', 'P-8', 3)")
        ' P-2: placed on L04, then 5 taken from P-9 (on L03), later 2 given into P-8 (on L05)
        For Each z In {("Lagerort zugewiesen: L04 (Halle 2)", New Date(2024, 5, 1, 8, 0, 0), 20.0),
                       ("Umbuchen: 5 aus Palette P-9 (L03)", New Date(2024, 5, 6, 10, 0, 0), 25.0),
                       ("Umbuchen: 2 in Palette P-8 (L05)", New Date(2024, 5, 7, 9, 30, 0), 23.0)}
            ' Three history rows for P-2 only, so P-2 counts as rebooked while P-1 does not.
            TestDb.Exec("INSERT INTO PaletteLebenslauf (PalNr, Aktion, Datum, Auftrag, Position, Artikel, Benutzer, Kunde, Menge) VALUES ('P-2', @p0, @p1, 'T800000001', 1, 'ART-1', 'Lager Lutz', 'K-1', @p2)", z.Item1, z.Item2, z.Item3)
        Next
    End Sub

    <Fact>
    Public Sub P7_61_Palettenliste_zeigt_Paletten_der_Zeile_und_Bestand_des_Artikels()
        Paletten()
        ' Arguments are order, position, article and the board rows; P-3 of the other order must
        ' be filtered out.
        Dim f = Zeigen(New frmPalettenliste("T800000001", "1", "ART-1", Tafelzeilen()))
        Assert.Equal("Palettenliste - Auftrag: T800000001/1", f.Text)
        Dim v = f.gvPalettenliste
        Assert.Equal({"P-1", "P-2"}, Werte(v, "Palettenscheinnummer").OrderBy(Function(x) x))
        Dim h = Enumerable.Range(0, v.RowCount).First(Function(i) CStr(v.GetRowCellValue(i, "Palettenscheinnummer")) = "P-1")
        Assert.Equal({"40", "L01", "40", "Kunde Eins", "Hydraulikblock", "0"}, {"Palettenscheinmenge", "Lagerort", "Lagermenge", "Name1", "Bezeichnung1", "Umbuchung"}.Select(Function(c) CStr(v.GetRowCellValue(h, c))))
        ' With exactly two rows, 1 - h is the handle of the row that is not P-1, i.e. P-2, whose
        ' history gives Umbuchung 1.
        Assert.Equal(1, CInt(v.GetRowCellValue(1 - h, "Umbuchung")))
        ' stock: every place of the article, with the pallet where it has one
        Dim l = f.gvLagerbestand
        Assert.Equal({"L01", "L02"}, Werte(l, "Lagerort").OrderBy(Function(x) x))
        ' Appending "" turns a DBNull pallet number into an empty string, so L02 (batch without
        ' ticket) compares as "".
        Assert.Equal({"P-1", ""}, {"L01", "L02"}.Select(Function(o) CStr(l.GetRowCellValue(Enumerable.Range(0, l.RowCount).First(Function(i) CStr(l.GetRowCellValue(i, "Lagerort")) = o), "Palettenscheinnummer") & "")))
    End Sub

    <Fact>
    Public Sub P7_61d_Umbuchungsprotokoll_aus_PaletteLebenslauf_gedruckt()
        Paletten()
        Dim f = Zeigen(New frmPalettenliste("T800000001", "1", "ART-1", Tafelzeilen()))
        Dim Datei = Temp(".txt")
        ' The print dialog's printer box is set to the temp file, so the report lands in a
        ' readable text file; both answers are registered before the click because the dialogs
        ' block.
        OffenerDialog.Beantworten("Drucken", "OK", Sub(d) d.Controls("cbDrucker").Text = Datei)
        OffenerDialog.Beantworten("Druckvorschau - Umbuchungsprotokoll", "Schließen", Sub(d) OffenerDialog.Klicken(d, "Drucken..."))
        f.btnUmbuchungsprotokoll.PerformClick()
        Dim Zeilen = File.ReadAllLines(Datei)
        ' taken from P-9 on L03 into P-2, which stood on L04; given from P-2 (on L04) into P-8 on L05
        Dim Aus = Zeilen.Single(Function(z) z.Contains("P-9"))
        ' Dates are printed day first with a 24-hour time.
        For Each w In {"06.05.2024 10:00", "5", "L03", "P-2", "L04", "Lager Lutz"}
            Assert.Contains(w, Aus)
        Next
        Dim Ein = Zeilen.Single(Function(z) z.Contains("P-8"))
        For Each w In {"07.05.2024 09:30", "2", "P-2", "L04", "L05"}
            Assert.Contains(w, Ein)
        Next
        ' The rebooking from P-9 (6 May) is printed before the one into P-8 (7 May), i.e. in date
        ' order.
        Assert.True(Array.FindIndex(Zeilen, Function(z) z.Contains("P-9")) < Array.FindIndex(Zeilen, Function(z) z.Contains("P-8")))
    End Sub
#End Region

#Region "Palettenschein reservieren (P7-62)"
    <Fact>
    Public Sub P7_62_Angehakte_Palettenscheine_reserviert_abgehakte_freigegeben()
        Auftrag("T800000001", New Date(2024, 6, 3))
        For Each Nr In {"S-1", "S-2", "S-3", "S-4", "S-5"}
            Palettenschein(Nr, "40")
        Next
        ' S-4 marked done and S-5 locked must not be offered; S-2 carries a placeholder reserving
        ' it for this order, S-3 one for another order.
        TestDb.Exec("UPDATE Palette SET KZ = 'fertig' WHERE Nummer = 'S-4'")
        TestDb.Exec("UPDATE Palette SET Gesperrt = 1 WHERE Nummer = 'S-5'")
        For Each z In {("S-2", "T800000001"), ("S-3", "T900000009")}
            TestDb.Exec("INSERT INTO Palette (Nummer, Feld, Inhalt, KZ) VALUES (@p0, 'Platzhalter.Reservierung_Plantafel', @p1, 'offen')", z.Item1, z.Item2)
        Next
        TafelÖffnen()
        ' Row 0 is the only order, which the next assert confirms before the cell click.
        Tafel.gvPlantafel.FocusedRowHandle = 0
        Assert.Equal("T800000001", CStr(Tafel.gvPlantafel.GetFocusedRowCellValue("Auftrag-Nr")))

        ' the order's "Reservierung" cell, its pallet-ticket button: the open, unlocked tickets, S-2 ticked as reserved for it
        Dim Gesehen As List(Of String) = Nothing
        ' The callback runs while the modal dialog is open: it loads, records what it sees, ticks
        ' S-1, unticks S-2 and saves, answering the save confirmation itself.
        OffenerDialog.Beantworten("Reservierung Palettenschein", "Schließen",
                                  Sub(d)
                                      Dim v = CType(d, frmPalettenschein).gvPaletten
                                      OffenerDialog.Klicken(d, "Laden")
                                      ' Each row reads as "ticket=Reserviert/Reserviert_Für",
                                      ' sorted for a stable compare.
                                      Gesehen = Enumerable.Range(0, v.RowCount).Select(Function(i) CStr(v.GetRowCellValue(i, "Palettenschein") & "=" & v.GetRowCellValue(i, "Reserviert") & "/" & v.GetRowCellValue(i, "Reserviert_Für"))).OrderBy(Function(x) x).ToList
                                      For i = 0 To v.RowCount - 1
                                          Select Case CStr(v.GetRowCellValue(i, "Palettenschein"))
                                              Case "S-1" : v.SetRowCellValue(i, "Reserviert", "True")
                                              Case "S-2" : v.SetRowCellValue(i, "Reserviert", "False")
                                          End Select
                                      Next
                                      OffenerDialog.Beantworten("Speichern", "OK")
                                      OffenerDialog.Klicken(d, "Speichern")
                                  End Sub)
        ' Clicking the Palettenscheine cell of the focused row opens the reservation dialog
        ' answered above.
        Zellklick(Tafel.gvPlantafel, "Palettenscheine")
        Assert.Equal({"S-1=False/", "S-2=True/T800000001", "S-3=False/T900000009"}, Gesehen)

        Dim Platzhalter = Function(Nr As String) TestDb.Scalar("SELECT Inhalt FROM Palette WHERE Nummer = @p0 AND Feld = 'Platzhalter.Reservierung_Plantafel'", Nr)
        ' After saving, S-1 has a new placeholder for this order, S-2's placeholder is emptied but
        ' kept, and S-3's reservation for the other order is untouched.
        Assert.Equal({"T800000001", "", "T900000009"}, {"S-1", "S-2", "S-3"}.Select(Function(n) CStr(Platzhalter(n))))
        ' the new placeholder copies the ticket's fields
        Assert.Equal("ART-1|T800000001|1|12.5|2024-04-02", CStr(TestDb.Scalar("SELECT CONCAT(Artikel, '|', Auftrag, '|', Position, '|', Netto, '|', CAST(Liefertermin AS DATE)) FROM Palette WHERE Nummer = 'S-1' AND Feld = 'Platzhalter.Reservierung_Plantafel'")))
    End Sub
#End Region

#Region "Variable Termine (P7-63)"
    <Fact>
    Public Sub P7_63_Terminregel_gespeichert_wieder_gelesen_und_fuer_den_Auftrag_berechnet()
        ' Delivery date 14 June 2024; the rule of -10 days below must give 4 June.
        Auftrag("T800000001", New Date(2024, 6, 14))
        TafelÖffnen()

        ' a new rule in the dialog: ten days before the delivery date, for every deadline type
        OffenerDialog.Beantworten("Variable Termine", "Speichern",
                                  Sub(d)
                                      Dim f = CType(d, frmVariableTermine)
                                      ' The navigator's Append button adds the new rule row that
                                      ' the next lines fill.
                                      f.gTermine.EmbeddedNavigator.PerformClick(f.gTermine.EmbeddedNavigator.Buttons.Append)
                                      f.gvTermine.SetFocusedRowCellValue("Bezeichnung", "Material da")
                                      ' the base picked in its cell's list by a click on its second entry, as the user does
                                      Zellklick(f.gvTermine, "Basis")
                                      Dim Liste = Application.OpenForms.Cast(Of Form).Last.Controls.OfType(Of ListBox).Single
                                      ' The click point lies inside the second item's rectangle, 5
                                      ' pixels from its left edge at mid-height, so index 1 is
                                      ' picked as a mouse click would pick it.
                                      Dim Zweiter = Liste.GetItemRectangle(1)
                                      Dim Punkt As New Point(Zweiter.Left + 5, Zweiter.Top + Zweiter.Height \ 2)
                                      Maus(Liste, "OnMouseDown", Punkt)
                                      Maus(Liste, "OnMouseUp", Punkt)
                                      Klick(Liste)
                                      ' the table has the keyboard back, so the days can be typed next
                                      Assert.True(f.gTermine.Controls.OfType(Of DataGridView).First(Function(t) t.Visible).Focused)
                                      f.gvTermine.SetFocusedRowCellValue("PlusMinusTage", -10)
                                  End Sub)
        ' The link opens the rules dialog, answered with Speichern; the board then refreshes,
        ' hence the wait.
        Link("VariablerTermin")
        Warten(Function() Tafel.lblProgressBar.Text.StartsWith("Letzte Aktualisierung"))

        ' A new instance reads the stored rules back; Basis "1" is the second list entry picked
        ' above.
        Dim Regeln = New clVariablerTermin().dtTermine
        Assert.Equal(1, Regeln.Rows.Count)
        Assert.Equal({"Material da", "1", "-10", "Allgemein", "1"}, {"Bezeichnung", "Basis", "PlusMinusTage", "Typ", "Sortierung"}.Select(Function(c) CStr(Regeln.Rows(0)(c))))
        ' the board shows the rule's date for the order
        Assert.Equal(New Date(2024, 6, 4), CDate(Tafel.gvPlantafel.GetRowCellValue(0, "fieldMaterial da")))
        Assert.Equal("Material da", Tafel.gvPlantafel.Columns("fieldMaterial da").Caption)

        ' a rule whose base was never picked keeps the others' dates from being computed
        Dim Termine As New clVariablerTermin
        ' The empty row at index 0 stands for a rule without a base; calc must still give the
        ' saved rule, now at index 1, its date of 4 June.
        Termine.dtTermine.Rows.InsertAt(Termine.dtTermine.NewRow, 0)
        Termine.calc(New Date(2024, 6, 14))
        Assert.Equal(New Date(2024, 6, 4), CDate(Termine.dtTermine.Rows(1)("ErgebnisDatum")))
    End Sub
#End Region

#Region "Terminänderungsprotokoll (P7-64)"
    <Fact>
    Public Sub P7_64_Aenderungen_der_Zeile_nach_Datum()
        ' Three changes for position 1 and one for position 2; only position 1's changes may
        ' appear, sorted by change date ascending.
        For Each z In {(1, New Date(2024, 3, 5), "Liefertermin", New Date(2024, 4, 1), New Date(2024, 4, 8)),
                       (1, New Date(2024, 2, 1), "Wunschtermin", New Date(2024, 3, 1), New Date(2024, 3, 15)),
                       (2, New Date(2024, 2, 20), "Liefertermin", New Date(2024, 3, 1), New Date(2024, 3, 2)),
                       (1, New Date(2024, 4, 9), "Liefertermin", New Date(2024, 4, 8), New Date(2024, 4, 22))}
            TestDb.Exec("INSERT INTO Terminänderungsprotokoll (Belegnummer, Position, Datum, Terminart, Benutzer, Terminalt, Terminneu) VALUES ('T800000001', @p0, @p1, @p2, 'Vera Verkauf', @p3, @p4)", z.Item1, z.Item2, z.Item3, z.Item4, z.Item5)
        Next
        Dim f = Zeigen(New frmTerminänderungsprotokoll("T800000001", 1))
        Dim v = f.gvTerminänderungsprotokoll
        Assert.Equal({New Date(2024, 2, 1), New Date(2024, 3, 5), New Date(2024, 4, 9)}, Enumerable.Range(0, v.RowCount).Select(Function(i) CDate(v.GetRowCellValue(i, "Änderungsdatum"))))
        ' Row 0 is the earliest change (1 February); date cells are formatted yyyy-MM-dd, the
        ' others read as text.
        Assert.Equal({"Wunschtermin", "T800000001", "1", "Vera Verkauf", "2024-03-01", "2024-03-15"}, {"Terminart", "Auftragsnummer", "Position", "Benutzer", "Terminalt", "Terminneu"}.Select(Function(c) If(TypeOf v.GetRowCellValue(0, c) Is Date, CDate(v.GetRowCellValue(0, c)).ToString("yyyy-MM-dd"), CStr(v.GetRowCellValue(0, c)))))
    End Sub
#End Region

#Region "PPP (P7-65, P7-09)"
    <Fact>
    Public Sub P7_65_09_PPP_Pfad_gespeichert_und_beim_Aktualisieren_mit_Anmeldedaten_gestartet()
        Auftrag("T800000001", New Date(2024, 6, 14))
        ' the tool: a small script that notes its arguments
        Dim Werkzeug = Temp(".exe"), Notiz = Temp(".txt")
        File.WriteAllText(Werkzeug, "#!/bin/sh" & vbLf & "echo ""$@"" > '" & Notiz & "'" & vbLf)
        Process.Start("chmod", "+x " & Werkzeug).WaitForExit()
        ' connection settings as the login dialog keeps them (Sub Main without start parameters)
        Dim Gespeichert = {"Type", "Server", "Database", "User", "Password"}.ToDictionary(Function(k) k, Function(k) INISRead("Connection", k, ""))
        INISWrite("Connection", "Type", CInt(Universal4.Database.EnumConnectionType.SQLSERVER))
        INISWrite("Connection", "Server", TestDb.Server) : INISWrite("Connection", "Database", TestDb.Database)
        INISWrite("Connection", "User", TestDb.User) : INISWrite("Connection", "Password", TestDb.Password, , False)
        Try
            TafelÖffnen()
            ' Opening the board before a path is stored must not start the tool.
            Assert.False(File.Exists(Notiz))

            ' The dialog's path button text is set to the script and saved; the path must land
            ' under PPP/Pfad in the program's ini file.
            OffenerDialog.Beantworten("PPP Pfad", "Speichern", Sub(d) CType(d, frmPPPSettings).btnPPPPfad.Text = Werkzeug)
            Link("PPP")
            Assert.Equal(Werkzeug, CStr(INIRead(IniPfad, "PPP", "Pfad", "")))
            ' shown again with the stored path; closing keeps it
            OffenerDialog.Beantworten("PPP Pfad", "Schließen", Sub(d) Assert.Equal(Werkzeug, CType(d, frmPPPSettings).btnPPPPfad.Text))
            Link("PPP")

            Aktualisieren()
            ' The refresh starts the tool with login, password and the employee's name as
            ' arguments; Trim drops the newline echo appends.
            Assert.Equal("/Login=" & TestDb.User & " /Passwort=" & TestDb.Password & " /Benutzername=Nina Neben", File.ReadAllText(Notiz).Trim)
        Finally
            ' Restored in Finally so a failed assert does not leave the test connection in the ini
            ' file.
            For Each k In Gespeichert
                INISWrite("Connection", k.Key, k.Value, , False)
            Next
        End Try
    End Sub
#End Region

#Region "Statusverwaltung (P7-66)"
    <Fact>
    Public Sub P7_66_Status_anlegen_umbenennen_und_mit_Verwendungen_loeschen()
        Dim f = Zeigen(New frmStatus)
        Dim v = f.gvStatus
        ' Builds "ID=Status" pairs in ID order by counting rows and then reading one row per query
        ' with LIMIT/OFFSET.
        Dim Status = Function() String.Join(",", Enumerable.Range(0, CInt(TestDb.Scalar("SELECT COUNT(*) FROM pl_Status"))).Select(Function(i) CStr(TestDb.Scalar("SELECT CONCAT(ID, '=', Status) FROM pl_Status ORDER BY ID LIMIT 1 OFFSET " & i))))

        ' the first status gets ID 0; a name typed in is kept when the next one is added
        f.btnHinzufügen.PerformClick()
        Assert.Equal("0=", Status())
        v.SetRowCellValue(0, "Status", "Warten auf Kunde")
        ' The name typed into row 0 must be stored by this second add, before any explicit save.
        f.btnHinzufügen.PerformClick()
        Assert.Equal("0=Warten auf Kunde,1=", Status())
        Assert.Equal(2, v.RowCount)
        ' The apostrophe checks that a quote in the name survives the save.
        v.SetRowCellValue(1, "Status", "Material's da")
        OffenerDialog.Beantworten("Speichern", "OK")
        f.btnSpeichern.PerformClick()
        Assert.Equal("0=Warten auf Kunde,1=Material's da", Status())

        ' status 0 is used by two order lines: asked, then deleted with its uses
        TestDb.Exec("INSERT INTO pl_AuftragsStatus (Auftragsnummer, Auftragsposition, StatusID) VALUES ('T800000001', 1, 0), ('T800000002', 1, 0), ('T800000003', 1, 1)")
        v.FocusedRowHandle = 0
        ' Answering No leaves everything; answering Yes deletes status 0 together with its two
        ' uses while the use of status 1 stays.
        OffenerDialog.Beantworten("Löschen", "No")
        f.btnLöschen.PerformClick()
        Assert.Equal("0=Warten auf Kunde,1=Material's da", Status())
        v.FocusedRowHandle = 0
        OffenerDialog.Beantworten("Löschen", "Yes")
        f.btnLöschen.PerformClick()
        Assert.Equal("1=Material's da", Status())
        Assert.Equal(1, CInt(TestDb.Scalar("SELECT COUNT(*) FROM pl_AuftragsStatus")))
        Assert.Equal({"Material's da"}, Werte(v, "Status"))

        ' a name still being typed into the last row is saved too
        v.FocusedColumn = v.Columns("Status")
        Dim Tabelle = f.gcStatus.Controls.OfType(Of DataGridView).First(Function(t) t.Visible)
        Assert.True(Tabelle.BeginEdit(True))
        Tabelle.EditingControl.Text = "Material ist da"
        OffenerDialog.Beantworten("Speichern", "OK")
        f.btnSpeichern.PerformClick()
        Assert.Equal("1=Material ist da", Status())
    End Sub
#End Region

#Region "Externe Dokumente (P7-67)"
    <Fact>
    Public Sub P7_67_Dokumente_von_Artikel_Kunde_und_Auftrag_gelistet_und_geoeffnet()
        ' an order's document opens with its program: here a small script that notes it ran
        Dim Dokument = Temp(".sh"), Notiz = Temp(".txt")
        File.WriteAllText(Dokument, "#!/bin/sh" & vbLf & "echo geoeffnet > '" & Notiz & "'" & vbLf)
        Process.Start("chmod", "+x " & Dokument).WaitForExit()
        ' The quoted path with a trailing space shows unquoted in the list; "T800 000001" still
        ' matches order T800000001; the ART-2 and T800000002 rows must not appear.
        For Each z In {("Artikelstamm", "ART-1", """C:\Dokumente\Zeichnung ART-1.pdf"" ", "Zeichnung"),
                       ("Artikelstamm", "ART-2", "C:\Dokumente\Anderes.pdf", "fremd"),
                       ("Adressenstamm", "K-1", "\\server\kunden\Vertrag.docx", "Vertrag"),
                       ("Formulare", "T800 000001", "C:\Formulare\AB.pdf", "Auftragsbestätigung"),
                       ("Auftrag", "T800000001", Dokument, "Prüfplan"),
                       ("Auftrag", "T800000002", "C:\x.pdf", "fremd")}
            TestDb.Exec("INSERT INTO ExterneDokumente (Art, Nummer, Pfad, Bezeichnung, Benutzer, Datum) VALUES (@p0, @p1, @p2, @p3, 'Doris Dok', @p4)", z.Item1, z.Item2, z.Item3, z.Item4, New Date(2024, 1, 15))
        Next
        ' as the board fills it for the focused line
        Dim f As New frmExterneDokumente
        ' The three fill methods are called before showing, each with the key of its tab.
        f.ExterneDokumente_Artikel("ART-1")
        f.ExterneDokumente_Adresse("K-1")
        f.ExterneDokumente_Formulare("T800000001")
        Zeigen(f)

        Assert.Equal({"Artikel ART-1", "Kunde K-1", "Auftrag T800000001"}, {f.xtpArtikel.Text, f.xtpKunde.Text, f.xtpFormular.Text})
        Assert.Equal({"Zeichnung|Zeichnung ART-1.pdf|C:\Dokumente\Zeichnung ART-1.pdf"}, Zeilen(f.gvArtikel))
        Assert.Equal({"Vertrag|Vertrag.docx|\\server\kunden\Vertrag.docx"}, Zeilen(f.gvKunde))
        ' The order's own document shows an empty Datei column; the rows are sorted because their
        ' order is not fixed.
        Assert.Equal({"Auftragsbestätigung|AB.pdf|C:\Formulare\AB.pdf", "Prüfplan||" & Dokument}, Zeilen(f.gvFormulare).OrderBy(Function(x) x))

        ' Focuses the script's row on the order tab, then clicks its Pfad cell, which must start
        ' the file; the wait ends when the script has written Notiz.
        f.gvFormulare.FocusedRowHandle = Enumerable.Range(0, f.gvFormulare.RowCount).First(Function(i) CStr(f.gvFormulare.GetRowCellValue(i, "Pfad")) = Dokument)
        f.xtcExtDok.SelectedTabPage = f.xtpFormular
        Zellklick(f.gvFormulare, "Pfad")
        Warten(Function() File.Exists(Notiz), 10)
    End Sub

    Private Shared Function Zeilen(v As GridView) As List(Of String)
        ' Each row reads as "Bezeichnung|Datei|Pfad".
        Return Enumerable.Range(0, v.RowCount).Select(Function(i) String.Join("|", {"Bezeichnung", "Datei", "Pfad"}.Select(Function(c) CStr(v.GetRowCellValue(i, c))))).ToList
    End Function
#End Region

#Region "Hierarchiebaum (P7-68)"
    <Fact>
    Public Sub P7_68_Baum_des_Auftrags_und_Einkauf_Bestand_des_fokussierten_Knotens()
        ' the sold product, an assembly with a bought valve, a second part; picking store KL-1 holds an unreserved MAT-9
        For Each z In {(0, 1, "ART-1", "Verkaufsartikel"), (1, 2, "BG-1", "Baugruppe"), (2, 3, "MAT-1", "Einkaufsartikel"), (3, 2, "MAT-2", "Einkaufsartikel")}
            TestDb.Exec("INSERT INTO Reservierungen (Auftragsnummer, Auftragsposition, Position, Ebene, Artikelnummer, Art, Auftragsmenge, Einzelbedarf, Verfügbar, Ablieferung) VALUES ('T800000001', 1, @p0, @p1, @p2, @p3, 4, 2, 3, 0)", z.Item1, z.Item2, z.Item3, z.Item4)
        Next
        TestDb.Exec("INSERT INTO Reservierungen (Auftragsnummer, Auftragsposition, Position, Ebene, Artikelnummer) VALUES ('T800000001', 2, 0, 1, 'ART-2')")
        For Each a In {"ART-1", "BG-1", "MAT-1", "MAT-2", "MAT-9"}
            TestDb.Exec("INSERT INTO Artikelstamm (Artikelnummer, Bezeichnung1, Art) VALUES (@p0, @p1, 'Einkaufsartikel')", a, "Teil " & a)
        Next
        ' KL-1 is the line's picking store; MAT-9 on it has no reservation yet must show as a tree
        ' node with Lagerort KL-1.
        TestDb.Exec("INSERT INTO KommLager (Belegnummer, Position, Lagerort) VALUES ('T800000001', 1, 'KL-1')")
        For Each z In {("MAT-9", "KL-1", 5.0), ("MAT-1", "KL-1", 2.0), ("MAT-1", "L01", 7.0)}
            TestDb.Exec("INSERT INTO Lagerverwaltung (Artikelnummer, Lagerort, Menge) VALUES (@p0, @p1, @p2)", z.Item1, z.Item2, z.Item3)
        Next
        ' B-1 is ordered for this line, B-2 free, B-3 ordered for another order
        For Each b In {"B-1", "B-2", "B-3"}
            TestDb.Exec("INSERT INTO Bestellungen (Belegnummer, Position, Nummer, Lieferant, Artikelnummer, Bestellmenge, Rückstand) VALUES (@p0, 1, 'L-1', 'Hydro AG', 'MAT-1', 8, 8)", b)
        Next
        ' B-1 is tied to this line and B-3 to another order, leaving B-2 as the only free order.
        TestDb.Exec("INSERT INTO BestellungAuftrag (Belegnummer, Belegposition, Auftragsnummer, Auftragsposition, Menge) VALUES ('B-1', 1, 'T800000001', 1, 4), ('B-3', 1, 'T800000009', 1, 8)")
        TestDb.Exec("INSERT INTO Einkaufsdaten (Nummer, EK_Sonstiges1) VALUES ('MAT-1', 'Rahmenvertrag')")

        Dim f = Zeigen(New frmHierarchieReservierung("T800000001", 1))
        Dim Knoten = f.tlAuftrag.GetNodeList
        Assert.Equal({"ART-1", "BG-1", "MAT-1", "MAT-2", "MAT-9"}, Knoten.Select(Function(n) CStr(n("Artikelnummer"))).OrderBy(Function(x) x))
        Dim Ventil = Knoten.Single(Function(n) CStr(n("Artikelnummer")) = "MAT-1")
        Assert.Equal("BG-1", CStr(Ventil.ParentNode("Artikelnummer")))
        Assert.Equal("KL-1", CStr(Knoten.Single(Function(n) CStr(n("Artikelnummer")) = "MAT-9")("Lagerort")))

        ' the valve: its reservation with orders for the line, free orders, stock and purchase data
        f.tlAuftrag.FocusedNode = Ventil
        Dim v = f.Mainview
        Assert.Equal(1, v.RowCount)
        Assert.Equal({"MAT-1", "4", "2", "3"}, {"Artikelnummer", "Auftragsmenge", "Einzelbedarf", "Verfügbar"}.Select(Function(c) CStr(v.GetRowCellValue(0, c))))
        Assert.Equal({"B-1"}, Detail(v, "BestellungZuAuftrag", "Belegnummer"))
        Assert.Equal({"B-2"}, Detail(v, "BestellungenFrei", "Belegnummer"))
        ' Stock lists every place of MAT-1, the picking store and L01.
        Assert.Equal({"KL-1=2", "L01=7"}, Detail(v, "Lagerbestand", "Lagerort", "Menge"))
        Assert.Equal({"Rahmenvertrag"}, Detail(v, "Einkaufsdaten", "EK_Sonstiges1"))

        ' stock on the picking store without reservation: the article's data and its stock
        f.tlAuftrag.FocusedNode = Knoten.Single(Function(n) CStr(n("Artikelnummer")) = "MAT-9")
        Assert.Equal("Teil MAT-9", CStr(v.GetRowCellValue(0, "Bezeichnung1")))
        Assert.Equal({"KL-1=5"}, Detail(v, "Lagerbestand", "Lagerort", "Menge"))
    End Sub

    ''' <summary>The data rows of a master row's detail (relation), sorted (the purchase details are grouped by supplier).</summary>
    Private Shared Function Detail(v As GridView, Relation As String, ParamArray Felder() As String) As List(Of String)
        ' Looks the relation up by name for master row 0; DataRowCount counts data rows only, so
        ' group rows from the supplier grouping are skipped.
        Dim d = CType(v.GetDetailView(0, v.GetRelationIndex(0, Relation)), GridView)
        Return Enumerable.Range(0, d.DataRowCount).Select(Function(i) String.Join("=", Felder.Select(Function(c) CStr(d.GetRowCellValue(i, c))))).OrderBy(Function(x) x).ToList
    End Function
#End Region

End Class
