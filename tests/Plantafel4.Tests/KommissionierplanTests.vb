' 007 frmKommissionierplan (P7-100 … P7-108): picking plan of one order line, opened from the board's 'Kommissionsplan'.
' Behind the licence check as in DetailTests; the plan's SQL is built by 001's DBFields and runs through the SQL Server
' stand-in. Reports print on $PRINTER, a .txt file (the report stand-in's file printer).
Imports System.IO
Imports Plantafel4

Public Class KommissionierplanTests
    Implements IDisposable

    Private Const Auftrag As String = "T-KP-1"
    Private Const Plan As String = "T-KP-1p1"
    Private ReadOnly Wache As New OffenerDialog
    Private ReadOnly Drucker As String = Path.Combine(Path.GetTempPath(), "kp_" & Guid.NewGuid.ToString("N") & ".txt")
    Private ReadOnly Vorher As String = Environment.GetEnvironmentVariable("PRINTER")
    Private ReadOnly Layouts As New List(Of String)

    ''' <summary>The plan looks for its layouts beside the program (StartupPath), where the installation puts them.</summary>
    Public Sub New()
        Environment.SetEnvironmentVariable("PRINTER", Drucker)
        Dim Quelle = AppDomain.CurrentDomain.BaseDirectory
        For Each Name In {"Kommissionsplan_Buchungen", "Kommissionsplan_MasterDetail", "Kommissionsplan_Komplett"}
            Dim Ziel = Path.Combine(Application.StartupPath, Name & ".repx")
            If Not File.Exists(Ziel) Then
                File.Copy(Path.Combine(Quelle, Name & ".repx"), Ziel)
                Layouts.Add(Ziel)
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Environment.SetEnvironmentVariable("PRINTER", Vorher)
        For Each d In Layouts.Append(Drucker)
            File.Delete(d)
        Next
        Wache.Dispose()
    End Sub

    ''' <summary>
    ''' Order line T-KP-1/1 (Kommission K77): product VP-1 (Position 0, Ebene 1), assembly BG-1 with part T-1 (10),
    ''' KANBAN part T-2, T-3 without picking, part T-4 (4, 1 already taken). Stock: T-1 6 on HL-01 and 8 on HL-02,
    ''' T-4 10 on HL-03 of which the plan of another order still has 8 open.
    ''' </summary>
    Private Shared Function Kommissionierplan() As frmKommissionierplan
        DetailTests.Anmelden()
        For Each t In {"Reservierungen", "Lagerverwaltung", "KommLager", "KommlagerZeitraum", "Lagerorte", "Scanner_Kommplan", "Artikelstamm1"}
            TestDb.Exec("DELETE FROM " & t)
        Next
        TestDb.Exec("DELETE FROM Artikelstamm WHERE Artikelnummer IN ('VP-1','BG-1','T-1','T-2','T-3','T-4')")
        TestDb.Exec("INSERT INTO Artikelstamm (Artikelnummer, Bezeichnung1, Artikeleinheit, Zeichnungsnummer, KeinLager) VALUES ('VP-1','Schaltschrank','Stk','',0), ('BG-1','Tür','Stk','',0), ('T-1','Blech','Stk','Z-T1',0), ('T-2','Schraube','Stk','',1), ('T-3','Kabel','m','',0), ('T-4','Scharnier','Stk','Z-T4',0)")
        TestDb.Exec("INSERT INTO Artikelstamm1 (Artikelnummer, KeineKommissionierung) VALUES ('T-3', 1)")
        Dim R = "INSERT INTO Reservierungen (Auftragsnummer, Auftragsposition, Position, Ebene, Artikelnummer, Bezeichnung1, Auftragsmenge, Ablieferung, Menge_Warenentnahme, Liefertermin, Kommission, Oberbaugruppe) VALUES (@p0, 1, @p1, @p2, @p3, @p4, @p5, 0, @p6, @p7, 'K77', @p8)"
        Dim Termin = New Date(2030, 4, 1)
        TestDb.Exec(R, Auftrag, 0, 1, "VP-1", "Schaltschrank", 1.0, 0.0, Termin, "")
        TestDb.Exec(R, Auftrag, 1, 2, "BG-1", "Tür", 1.0, 0.0, Termin, "VP-1")
        TestDb.Exec(R, Auftrag, 2, 3, "T-1", "Blech", 10.0, 0.0, Termin, "BG-1")
        TestDb.Exec(R, Auftrag, 3, 2, "T-2", "Schraube", 5.0, 0.0, Termin, "VP-1")
        TestDb.Exec(R, Auftrag, 4, 2, "T-3", "Kabel", 2.0, 0.0, Termin, "VP-1")
        TestDb.Exec(R, Auftrag, 5, 2, "T-4", "Scharnier", 4.0, 1.0, Termin, "VP-1")
        TestDb.Exec("INSERT INTO Lagerverwaltung (Artikelnummer, Lagerort, Chargennummer, Menge, Lagertyp) VALUES ('T-1','HL-02','C2',8,1), ('T-1','HL-01','C1',6,1), ('T-4','HL-03','C3',10,1)")
        TestDb.Exec("INSERT INTO Scanner_Kommplan (ID, Auftragsnummer, KP_Version, Artikelnummer, von_Lager, nach_Lager, Chargennummer, zu_buchende_Menge, gebuchte_Menge, Auftragsmenge, Buchungsstatus) VALUES (7, 'T-KP-9p1', 1, 'T-4', 'HL-03', 'KommLager-K99-1', 'C3', 8, 0, 8, 0)")
        ' as the board's 'Kommissionsplan' opens it
        Dim f As New frmKommissionierplan(Auftrag, 1)
        f.Show()
        Return f
    End Function

    ''' <summary>The bookings under the grid's parts list, "article from-store batch quantity".</summary>
    Private Shared Function Buchungen(f As frmKommissionierplan) As String()
        Dim v = f.gvKommissionsplan
        Return Enumerable.Range(0, v.RowCount).SelectMany(Function(h) v.GetDataRow(h).GetChildRows("Fehlteilbuchungen")) _
            .Select(Function(b) String.Join(" ", b("Artikelnummer"), b("von_Lager"), b("nach_Lager"), b("Chargennummer"), b("zu_buchende_Menge"))).ToArray
    End Function

    ''' <summary>The saved bookings of one version, "article from-store quantity status".</summary>
    Private Shared Function Gespeichert(Version As Integer) As String()
        Dim dt As New DataTable
        Universal4.Database.DBSRead(dt, "SELECT Artikelnummer, von_Lager, zu_buchende_Menge, Buchungsstatus FROM Scanner_Kommplan WHERE Auftragsnummer = '" & Plan & "' AND KP_Version = " & Version & " ORDER BY ID")
        Return dt.Rows.Cast(Of DataRow).Select(Function(r) String.Join(" ", r.ItemArray)).ToArray
    End Function

    ''' <summary>Answers the report preview: print on the default printer ($PRINTER), close; returns what was printed.</summary>
    Private Function Gedruckt(Report As String, Klick As Action) As String
        OffenerDialog.Beantworten("Drucken", "OK")
        OffenerDialog.Beantworten("Druckvorschau - " & Report, "Schließen", Sub(d) OffenerDialog.Klicken(d, "Drucken..."))
        Klick()
        Try
            Return File.ReadAllText(Drucker)
        Finally
            File.Delete(Drucker)
        End Try
    End Function

    <Fact>
    Public Sub P7_101_erstellt_Kommissionslager_und_Buchungen_aus_dem_Bestand()
        Using f = Kommissionierplan()
            Assert.Equal({Auftrag, "1", Plan, "1"}, {f.txtAuftragsnummer.Text, f.txtAuftragsposition.Text, f.txtKommissionsplan_Nr.Text, f.txtKommissionsplan_Version.Text})
            f.btnKommissionsplan_erstellen.PerformClick()

            Const Lager = "KommLager-K77-1"
            Assert.Equal(1, TestDb.Scalar("SELECT COUNT(*) FROM Lagerorte WHERE Lagerort = @p0 AND Lagertyp = 1", Lager))
            Assert.Equal(Lager, TestDb.Scalar("SELECT Lagerort FROM KommLager WHERE Belegnummer = @p0 AND Position = 1", Auftrag))
            Assert.Equal("ZU", TestDb.Scalar("SELECT ZuAb FROM KommlagerZeitraum WHERE Belegnummer = @p0 AND Position = 1 AND Lagerort = @p1", Auftrag, Lager))
            Assert.Equal(Today, CDate(TestDb.Scalar("SELECT Datum FROM KommlagerZeitraum")).Date)
            Assert.Equal(6, TestDb.Scalar("SELECT COUNT(*) FROM Reservierungen WHERE Auftragsnummer = @p0 AND Kommissionierungslag = 'Ja'", Auftrag))
            ' every article of the order line registered on the store, with nothing on it
            Assert.Equal(6, TestDb.Scalar("SELECT COUNT(*) FROM Lagerverwaltung WHERE Lagerort = @p0 AND Menge = 0 AND Chargennummer = 'keine'", Lager))

            ' only parts are picked (no assemblies, KANBAN, 'keine Kommissionierung'); smallest stock first,
            ' T-4's stock less what the other plan still books from it
            Assert.Equal(6, f.gvKommissionsplan.RowCount)
            Assert.Equal({"T-1 HL-01 " & Lager & " C1 6", "T-1 HL-02 " & Lager & " C2 4", "T-4 HL-03 " & Lager & " C3 2"}, Buchungen(f))

            ' 'Aktualisieren' finds the store instead of making a second one
            f.btnAktualisieren.PerformClick()
            Assert.Equal(1, TestDb.Scalar("SELECT COUNT(*) FROM KommLager WHERE Belegnummer = @p0", Auftrag))
            Assert.Equal(1, TestDb.Scalar("SELECT COUNT(*) FROM KommlagerZeitraum"))
            Assert.Equal(3, Buchungen(f).Length)
        End Using
    End Sub

    <Fact>
    Public Sub P7_102_P7_104_Speichern_legt_Versionen_an_und_alte_Version_druckt_ihre_Buchungen()
        Using f = Kommissionierplan()
            f.btnKommissionsplan_erstellen.PerformClick()
            f.btnSpeichern.PerformClick()
            Assert.Equal({"T-1 HL-01 6 0", "T-1 HL-02 4 0", "T-4 HL-03 2 0"}, Gespeichert(1))
            Assert.Equal("1", f.txtKommissionsplan_Version.Text)

            ' new stock, new plan, saved as version 2; version 1 is marked -1
            TestDb.Exec("INSERT INTO Lagerverwaltung (Artikelnummer, Lagerort, Chargennummer, Menge, Lagertyp) VALUES ('T-4','HL-04','C4',1,1)")
            f.btnAktualisieren.PerformClick()
            f.btnSpeichern.PerformClick()
            Assert.Equal({"T-1 HL-01 6 0", "T-1 HL-02 4 0", "T-4 HL-04 1 0", "T-4 HL-03 2 0"}, Gespeichert(2))
            Assert.Equal({"T-1 HL-01 6 -1", "T-1 HL-02 4 -1", "T-4 HL-03 2 -1"}, Gespeichert(1))
            Assert.Equal("2", f.txtKommissionsplan_Version.Text)
            Assert.Equal({"2"}, f.cbAlteKommplanVersion.Items.Cast(Of Object))
        End Using
        ' opened again (its version is the next, unsaved one): version 1 printed with its own bookings
        Using f As New frmKommissionierplan(Auftrag, 1)
            f.Show()
            f.beiCbAlteKommplanVersion.EditValue = "1"
            Dim Text = Gedruckt("Kommissionsplan_Buchungen", AddressOf f.btnAltenKommplanDrucken.PerformClick)
            For Each Wert In {Plan, "HL-01", "HL-02", "HL-03", "Z-T4"}
                Assert.Contains(Wert, Text)
            Next
            Assert.DoesNotContain("HL-04", Text)
        End Using
    End Sub

    <Fact>
    Public Sub P7_103_Speichern_und_Drucken_gibt_Plan_oder_gefilterte_Detailansicht_an_den_Bericht()
        Using f = Kommissionierplan()
            f.btnKommissionsplan_erstellen.PerformClick()
            ' without master-detail: saved, then the saved version from the database
            Dim Text = Gedruckt("Kommissionsplan_Buchungen", AddressOf f.btnSpeichernDrucken.PerformClick)
            Assert.Equal(3, Gespeichert(1).Length)
            For Each Wert In {Plan, "HL-01", "HL-02", "HL-03"}
                Assert.Contains(Wert, Text)
            Next

            ' master-detail without KANBAN, 'keine Kommissionierung' and assemblies: only the parts with their bookings
            f.ckMasterDetailAnsicht.Checked = True
            f.ckMitKanban.Checked = False
            f.ckMitKeineKommissionierung.Checked = False
            f.ckMitOberbaugruppe.Checked = False
            Text = Gedruckt("Kommissionsplan_MasterDetail", AddressOf f.btnSpeichernDrucken.PerformClick)
            Assert.Equal(3, Gespeichert(2).Length)
            For Each Wert In {"Blech", "Scharnier", "HL-01", "HL-03"}
                Assert.Contains(Wert, Text)
            Next
            For Each Wert In {"Schraube", "Kabel", "Tür", "Schaltschrank"}
                Assert.DoesNotContain(Wert, Text)
            Next
            f.ckMitKanban.Checked = True
            Text = Gedruckt("Kommissionsplan_MasterDetail", AddressOf f.btnSpeichernDrucken.PerformClick)
            Assert.Contains("Schraube", Text)
        End Using
    End Sub

    <Fact>
    Public Sub P7_105_P7_107_Alles_drucken_an_Bericht_oder_Designer_P7_100_Druckoptionen_bleiben()
        Using f = Kommissionierplan()
            f.btnKommissionsplan_erstellen.PerformClick()
            f.ckMitKanban.Checked = False
            f.ckMasterDetailAnsicht.Checked = True
            Dim Text = Gedruckt("Kommissionsplan_Komplett", AddressOf f.btnDruckenAlles.PerformClick)
            ' all parts, the order's article, delivery date and each part's assembly name
            For Each Wert In {"KP-" & Plan & "-1", "VP-1", "2030", "Schraube", "Kabel", "Tür", "Schaltschrank", "HL-02"}
                Assert.Contains(Wert, Text)
            Next
            ' 'Designer': the same plan goes to the report designer instead
            f.ckDesigner.Checked = True
            Dim Felder As String = Nothing
            OffenerDialog.Beantworten("Berichtsdesigner - Kommissionsplan_Komplett", "Abbrechen", Sub(d) Felder = String.Join(" ", d.Controls.Find("tvFelder", True).Cast(Of TreeView).Single.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text)))
            f.btnDruckenAlles.PerformClick()
            Assert.Contains("Auftragsstückliste", Felder)
            f.btnSchließen.PerformClick()
            Assert.False(f.Visible)
        End Using
        ' the print options come back with the next plan
        Using f = Kommissionierplan()
            Assert.Equal({False, True}, {f.ckMitKanban.Checked, f.ckMasterDetailAnsicht.Checked})
            f.ckMitKanban.Checked = True
            f.ckMasterDetailAnsicht.Checked = False
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub P7_106_Stornieren_entfernt_Plan_und_leeres_Kommissionslager()
        Using f = Kommissionierplan()
            f.btnKommissionsplan_erstellen.PerformClick()
            f.btnSpeichern.PerformClick()
            OffenerDialog.Beantworten("Storno", "Yes")
            f.btnStorno.PerformClick()
            Assert.False(f.Visible)
        End Using
        Const Lager = "KommLager-K77-1"
        Assert.Equal(0, TestDb.Scalar("SELECT COUNT(*) FROM Scanner_Kommplan WHERE Auftragsnummer = @p0", Plan))
        Assert.Equal(1, TestDb.Scalar("SELECT COUNT(*) FROM Scanner_Kommplan"))
        Assert.Equal(0, TestDb.Scalar("SELECT COUNT(*) FROM KommLager"))
        Assert.Equal(Today, CDate(TestDb.Scalar("SELECT Datum FROM KommlagerZeitraum WHERE Belegnummer = @p0 AND Position = 1 AND Lagerort = @p1 AND ZuAb = 'AB'", Auftrag, Lager)).Date)
        Assert.Equal(0, TestDb.Scalar("SELECT COUNT(*) FROM Reservierungen WHERE Kommissionierungslag <> ''"))
        Assert.Equal(0, TestDb.Scalar("SELECT COUNT(*) FROM Lagerverwaltung WHERE Lagerort = @p0", Lager))
        Assert.Equal(0, TestDb.Scalar("SELECT COUNT(*) FROM Lagerorte"))
        Assert.Equal(3, TestDb.Scalar("SELECT COUNT(*) FROM Lagerverwaltung"))
    End Sub

End Class
