' 007 frmDetail (P7-90 … P7-95): detail view of one order line, opened from the board's 'Detailansicht'.
' The tests begin behind the licence check: SP_Connect as Sub Main does with start parameters, LoginData set.
Imports System.IO
Imports Plantafel4
Imports Universal4.FileIO

''' <summary>
''' Each test first runs Anmelden, Auftragszeile and Einstellungen, so it starts from the same
''' database rows and INI values whatever an earlier test left behind.
''' </summary>
Public Class DetailTests

    Private Const Auftrag As String = "T-DET-1"

    ''' <summary>Connection and login data as Sub Main leaves them after a passed licence check.</summary>
    Friend Shared Sub Anmelden()
        ' 9301 is also the prefix of the layout files that P7_93 deletes before it checks that a
        ' layout persists.
        Dim Login = ValdaTro.DatabaseConnection.SP_Connect(TestDb.Server, TestDb.Database, TestDb.User, TestDb.Password, 9301, "901", "Anna Muster", "Muster Bau GmbH")
        ' The connection must have succeeded before it is stored for the form; otherwise the tests
        ' would run against a failed login.
        Assert.Equal(DialogResult.OK, Login.DialogResult)
        modMain.LoginData = Login
    End Sub

    ''' <summary>The settings as the toggles store them: [DETAILANSICHT] of &lt;StartupPath&gt;\&lt;ProductName&gt;.ini.</summary>
    Private Shared Sub Einstellungen(Kanban As Boolean, MengeNull As Boolean, Basiswert As Boolean)
        ' This is the same INI path the form's toggles write to, so the values set here are what a
        ' new frmDetail reads when it opens.
        Dim Ini = Application.StartupPath & "\" & Plantafel4.My.MyProject.Application.Info.ProductName & ".ini"
        INIWrite(Ini, "DETAILANSICHT", "KANBAN_ANZEIGEN", Kanban)
        INIWrite(Ini, "DETAILANSICHT", "AUFTRAGSMENGE_NULL_ANZEIGEN", MengeNull)
        INIWrite(Ini, "DETAILANSICHT", "BASISWERT_PRODUKTION", Basiswert)
    End Sub

    ''' <summary>
    ''' Order line T-DET-1/1: product VP-1 (step 'Montage' 1 of 2 done), components K-1 (10, 4 taken, 3 on the picking
    ''' store, open purchase order, internal production order T-FA-1 with its step done), K-2 (KANBAN), K-3 (quantity 0).
    ''' </summary>
    Private Shared Sub Auftragszeile()
        ' Every row of these seven tables is deleted, not only the test order's rows, so the
        ' counts asserted later come only from the rows inserted below, such as three stock rows
        ' and one open purchase order.
        For Each t In {"Reservierungen", "Produktionsplan", "Bestellungen", "Fertigungsschritte_Neu", "Backlog_Fertigungsschritte", "Lagerverwaltung", "KommLager"}
            TestDb.Exec("DELETE FROM " & t)
        Next
        ' Only the four test articles are removed from the article master, and other articles
        ' stay.
        TestDb.Exec("DELETE FROM Artikelstamm WHERE Artikelnummer IN ('VP-1','K-1','K-2','K-3')")
        ' K-2 has KeinLager = 1, which makes it the part hidden while KANBAN parts are off in
        ' P7_95.
        TestDb.Exec("INSERT INTO Artikelstamm (Artikelnummer, Bezeichnung1, Artikeleinheit, KeinLager) VALUES ('VP-1','Schaltschrank','Stk',0), ('K-1','Blech','Stk',0), ('K-2','Schraube','Stk',1), ('K-3','Kabel','m',0)")
        ' Parameter order: @p0 order, @p1 position, @p2 level, @p3 article, @p4 name, @p5 order
        ' quantity, @p6 delivered, @p7 taken, @p8 delivery date, @p9 remark. Auftragsposition is
        ' always 1 and Kommission is always K55.
        Dim R = "INSERT INTO Reservierungen (Auftragsnummer, Auftragsposition, Position, Ebene, Artikelnummer, Bezeichnung1, Auftragsmenge, Ablieferung, Menge_Warenentnahme, Liefertermin, Kommission, Kundenname, Bemerkungen1, Erledigt) VALUES (@p0, 1, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, 'K55', 'Kunde AG', @p9, 0)"
        ' This is the same date that Detailansicht passes to the form.
        Dim Termin = New Date(2030, 3, 15)
        ' Position 0 on level 0 is the product VP-1 with quantity 2, and the components follow on
        ' level 1.
        TestDb.Exec(R, Auftrag, 0, 0, "VP-1", "Schaltschrank", 2.0, 0.0, 0.0, Termin, "")
        TestDb.Exec(R, Auftrag, 1, 1, "K-1", "Blech", 10.0, 0.0, 4.0, Termin, "")
        TestDb.Exec(R, Auftrag, 2, 1, "K-2", "Schraube", 50.0, 0.0, 0.0, Termin, "")
        ' K-3 has order quantity 0, so it is listed only while AUFTRAGSMENGE_NULL_ANZEIGEN is on.
        TestDb.Exec(R, Auftrag, 3, 1, "K-3", "Kabel", 0.0, 0.0, 0.0, Termin, "")
        ' The internal production order for K-1 has quantity 10 with 2 delivered. It is the row
        ' listed under K-1's Produktionsauftrag relation.
        TestDb.Exec(R, "T-FA-1", 0, 0, "K-1", "Blech", 10.0, 2.0, 0.0, Termin, "Interner Fertigungsauftrag")
        ' LieferKW '203011' is the value asserted in the header and searched for in the printout.
        TestDb.Exec("INSERT INTO Produktionsplan (Auftragsnummer, Auftragsposition, WunschKW, LieferKW) VALUES (@p0, 1, '203010', '203011')", Auftrag)
        ' B-1 still has 20 outstanding and B-2 has 0, so only B-1 appears under K-1's purchase
        ' orders.
        TestDb.Exec("INSERT INTO Bestellungen (Belegnummer, Position, Artikelnummer, Lieferant, Bestellmenge, Rückstand, BestellungErledigt) VALUES ('B-1', 1, 'K-1', 'Stahl GmbH', 20, 20, 0), ('B-2', 1, 'K-1', 'Stahl GmbH', 5, 0, 0)")
        ' The marker in 'SchrittXXXzwei' comes back from the form as a line break, as the
        ' assertion in P7_90 shows.
        TestDb.Exec("INSERT INTO Fertigungsschritte_Neu (Artikelnummer, FS_Nr, FS_Bezeichnung, FS_Definition) VALUES ('VP-1', 10, 'Montage', 'SchrittXXXzwei'), ('K-1', 20, 'Lasern', '')")
        ' VP-1's step 10 has a count of 1 against quantity 2, so it is in production. T-FA-1's
        ' step 20 has a count of 10, equal to its quantity, so it is done.
        TestDb.Exec("INSERT INTO Backlog_Fertigungsschritte (Auftragsnummer, Auftragsposition, Hier_Pos, FS_Nr, Anzahl) VALUES (@p0, 1, 0, 10, 1), ('T-FA-1', 1, 0, 20, 10)", Auftrag)
        ' K-1's stock adds up to 5 + 7 + 3 = 15 over three rows. The 3 in the picking-store
        ' location count as already picked.
        TestDb.Exec("INSERT INTO Lagerverwaltung (Artikelnummer, Lagerort, Chargennummer, Menge, Lagertyp) VALUES ('K-1','HL-01','C1',5,1), ('K-1','HL-02','C2',7,1), ('K-1','KommLager-K55-1','keine',3,1)")
        ' This row ties the order to the picking-store location, which makes K-1's 3 pieces there
        ' count as picked.
        TestDb.Exec("INSERT INTO KommLager (Belegnummer, Position, Lagerort) VALUES (@p0, 1, 'KommLager-K55-1')", Auftrag)
    End Sub

    ''' <summary>Opened as the board's 'Detailansicht' does.</summary>
    Private Shared Function Detailansicht() As frmDetail
        ' The date must match Termin in Auftragszeile.
        Return New frmDetail(Auftrag, 1, New Date(2030, 3, 15), "Allgemein")
    End Function

    ''' <summary>The tables the grid is bound to (the header is the grid's source, the levels hang on its DataSet's relations).</summary>
    Private Shared Function Daten(f As frmDetail) As DataSet
        ' Checked first so that a different binding fails here with a clear message instead of an
        ' invalid cast on the next line.
        Assert.IsType(Of DataTable)(f.gDetailansicht.DataSource)
        Return CType(f.gDetailansicht.DataSource, DataTable).DataSet
    End Function

    Private Shared Function Komponenten(f As frmDetail) As String()
        ' Article numbers come out in row order, and Assert.Equal compares them as sequences, so
        ' the order is tested too.
        Return Daten(f).Tables("Reservierungen").Rows.Cast(Of DataRow).Select(Function(r) CStr(r("Artikelnummer"))).ToArray
    End Function

    <Fact>
    Public Sub P7_90_laedt_Kopf_Produkt_Komponenten_Bestellungen_Auftraege_Schritte_Bestand()
        Anmelden()
        Auftragszeile()
        ' KANBAN parts and zero quantities are shown and Basiswert is off, so all three components
        ' appear.
        Einstellungen(True, True, False)
        Using f = Detailansicht()
            Assert.Equal(1, f.gvDetailansicht.RowCount)
            Assert.Equal({"K55", "203011"}, {f.gvDetailansicht.GetRowCellValue(0, "Kommission"), f.gvDetailansicht.GetRowCellValue(0, "LieferKW")})

            Dim Kopf = f.gvDetailansicht.GetDataRow(0)
            ' The product has two child rows: VP-1 itself and a 'Fehlteile' row whose children are
            ' the components.
            Dim Produkt = Kopf.GetChildRows("Artikel")
            Assert.Equal({"VP-1", "Fehlteile"}, Produkt.Select(Function(r) CStr(r("Artikelnummer"))))
            ' one of two counted on the product's step: in production
            Assert.Equal(2, Produkt(0)("Fertigungsstatus"))
            Dim Schritt = Produkt(0).GetChildRows("Fertigungsdaten").Single
            Assert.Equal({"Montage", "Schritt" & vbCrLf & "zwei"}, {Schritt("FS_Bezeichnung"), Schritt("FS_Definition")})

            Dim Teile = Produkt(1).GetChildRows("Fehlteile")
            ' The components come in position order 1, 2, 3.
            Assert.Equal({"K-1", "K-2", "K-3"}, Teile.Select(Function(r) CStr(r("Artikelnummer"))))
            Dim K1 = Teile(0)
            ' 10 needed, 4 taken, 3 on the picking store: 3 still needed, 70 %
            Assert.Equal({3, 3, 7}, {CInt(K1("Benötigt")), CInt(K1("Kommissioniert")), CInt(K1("Status"))})
            Assert.Equal({1, 1, 1, 1}, {K1("HatBestellungen"), K1("HatProduktionsaufträge"), K1("HatLagerbestand"), K1("Fertigungsstatus")})
            ' 5 + 7 + 3 from the three K-1 stock rows.
            Assert.Equal(15D, K1("SummeLagerbestand"))
            Assert.Equal({"B-1"}, K1.GetChildRows("Fehlteil_Bestellungen").Select(Function(r) CStr(r("Belegnummer"))))
            Assert.Equal({"T-FA-1"}, K1.GetChildRows("Produktionsauftrag").Select(Function(r) CStr(r("Auftragsnummer"))))
            Assert.Equal(3, K1.GetChildRows("Lagerbestand").Length)
            Assert.Equal(0, Teile(1)("HatBestellungen"))
        End Using
    End Sub

    <Fact>
    Public Sub P7_95_Einstellungen_KANBAN_Menge_Null_und_Basiswert_wirken_und_bleiben()
        Anmelden()
        Auftragszeile()
        ' K-1's flag left unset: an ordinary part, also listed while KANBAN parts are hidden
        TestDb.Exec("UPDATE Artikelstamm SET KeinLager = NULL WHERE Artikelnummer = 'K-1'")
        ' The run starts with everything shown and Basiswert off, so all three components are
        ' expected.
        Einstellungen(True, True, False)
        Try
            Using f = Detailansicht()
                Assert.Equal({"K-1", "K-2", "K-3"}, Komponenten(f))
                Assert.Equal(1, Daten(f).Tables("Reservierungen").Rows(0)("Fertigungsstatus"))

                ' PerformClick switches both boxes off. Basiswert is set directly, and the refresh
                ' reloads with all three changes.
                f.ckKANBAN.PerformClick()
                f.ckAUFTRAGSMENGENULL.PerformClick()
                f.beiBasiswert.EditValue = True
                f.btnRefresh.PerformClick()
                ' K-2 is hidden as KANBAN and K-3 as quantity 0. K-1 stays because its NULL flag
                ' is not treated as KANBAN.
                Assert.Equal({"K-1"}, Komponenten(f))
                ' production state now from the steps of the production order T-FA-1 (done)
                Assert.Equal(3, Daten(f).Tables("Reservierungen").Rows(0)("Fertigungsstatus"))
            End Using
            ' No Einstellungen call is made in between, so this instance shows what the toggles
            ' themselves wrote to the INI.
            Using f = Detailansicht()
                Assert.Equal({False, False, True}, {f.ckKANBAN.Checked, f.ckAUFTRAGSMENGENULL.Checked, f.beiBasiswert.EditValue})
                Assert.Equal({"K-1"}, Komponenten(f))
                f.ckKANBAN.PerformClick()
                f.btnRefresh.PerformClick()
                ' Only KANBAN is back on, so K-3 stays hidden while zero quantities are still off.
                Assert.Equal({"K-1", "K-2"}, Komponenten(f))
            End Using
        Finally
            ' The Finally restores the default settings even when an assertion fails, so later
            ' tests read the usual INI values.
            Einstellungen(True, True, False)
        End Try
    End Sub

    <Fact>
    Public Sub P7_92_Drucken_druckt_die_Ansicht()
        Anmelden()
        Auftragszeile()
        Einstellungen(True, True, False)
        ' A unique file path is typed as the printer in the print dialog, and the test waits for
        ' that file to appear.
        Dim Datei = Path.Combine(Path.GetTempPath(), "det_" & Guid.NewGuid.ToString("N") & ".txt")
        Using Wache As New OffenerDialog, f = Detailansicht()
            f.Show()
            ' Both answers are registered before the click, because the dialogs open during
            ' PerformClick.
            OffenerDialog.Beantworten("Drucken", "OK", Sub(d) d.Controls("cbDrucker").Text = Datei)
            OffenerDialog.Beantworten("Druckvorschau - Dokument", "Schließen", Sub(d) OffenerDialog.Klicken(d, "Drucken..."))
            f.btnPrint.PerformClick()
            ' the preview is not modal: wait until it is answered
            Dim Ende = Now.AddSeconds(20)
            ' Messages are pumped for up to 20 seconds. If the file never appears, ReadAllText
            ' below throws and the test fails.
            While Not File.Exists(Datei) AndAlso Now < Ende
                Application.DoEvents()
            End While
            Dim Text = File.ReadAllText(Datei)
            File.Delete(Datei)
            For Each Wert In {Auftrag, "K55", "Kunde AG", "203011"}
                Assert.Contains(Wert, Text)
            Next
        End Using
    End Sub

    <Fact>
    Public Sub P7_93_P7_94_eigenes_Layout_bleibt_Zuruecksetzen_gibt_Standard()
        Anmelden()
        Auftragszeile()
        Einstellungen(True, True, False)
        ' Layout files with the 9301 prefix from earlier runs are deleted, so the first instance
        ' opens with the default layout.
        Dim Ordner = Path.Combine(Application.StartupPath, "Layouts")
        For Each d In If(Directory.Exists(Ordner), Directory.GetFiles(Ordner, "9301_*"), {})
            File.Delete(d)
        Next
        Using f = Detailansicht()
            f.Show()
            ' Pumping messages lets the shown form finish loading before its columns are changed.
            Application.DoEvents()
            f.gvArtikel.Columns("Zeichnungsnummer").Visible = False
            ' The second instance sees the column hidden, so the changed layout is saved when the
            ' form closes.
            f.Close()
        End Using
        Using f = Detailansicht()
            f.Show()
            Application.DoEvents()
            Assert.False(f.gvArtikel.Columns("Zeichnungsnummer").Visible)
            f.btnResetLayout.PerformClick()
            ' The reset brings back the column that the saved layout had hidden.
            Assert.True(f.gvArtikel.Columns("Zeichnungsnummer").Visible)
            f.Close()
        End Using
    End Sub

End Class
