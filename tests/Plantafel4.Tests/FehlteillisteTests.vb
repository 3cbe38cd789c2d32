' 007 missing-parts list (frmFehlteilliste, P7-70 … P7-85), opened as Sub Main opens it with -fehlteile after a
' passed licence check: connected, LoginData set, _frmFehlteilliste the window. Rows are made here.
Imports System.IO
Imports System.Reflection
Imports DevExpress.XtraTreeList.Nodes

Public Class FehlteillisteTests
    Implements IDisposable

    Private Const BenutzerID As Integer = 9161
    Private Const FirmenNr As String = "916"
    Private Shared ReadOnly Von As Date = #3/4/2030#, Bis As Date = #3/10/2030#
    Private Liste As frmFehlteilliste
    Private ReadOnly LogLänge As Long
    ' Closes a modal dialog that stays open unanswered (an error the form shows) so no test hangs; Dispose reports it.
    Private ReadOnly Wache As New Timer With {.Interval = 3000}
    Private ReadOnly Liegengeblieben As New List(Of String)

#Region "Rahmen"
    Public Sub New()
        TestDb.Exec("DELETE FROM Mitarbeiter WHERE ID = @p0", BenutzerID)
        TestDb.Exec("INSERT INTO Mitarbeiter (ID, Name) VALUES (@p0, 'Fritz Fehl')", BenutzerID)
        TestDb.Exec("DELETE FROM Firmenstamm WHERE Nummer = @p0", FirmenNr)
        TestDb.Exec("INSERT INTO Firmenstamm (Nummer, Name) VALUES (@p0, 'Fehl Bau GmbH')", FirmenNr)
        For Each t In {"Reservierungen", "KommLager", "Lagerverwaltung", "Artikelstamm", "Bestellungen", "BestellungAuftrag", "Lagerbuchungen_Protokoll",
                       "Leitstand", "Fertigungsschritte_Neu", "Backlog_Fertigungsschritte", "Produktionsplan"}
            TestDb.Exec("DELETE FROM " & t)
        Next
        For Each d In {"Fehlteilliste.xml", "Fehlteillistendruck.xml"}
            If File.Exists(Datei(d)) Then File.Delete(Datei(d))
        Next
        Universal4.FileIO.INISWrite("Fehlteilliste", "NichtModal", False)
        Universal4.FileIO.INISWrite("Fehlteilliste", "Abteilungen", "")
        ' No dialog may come up here (e.g. the framework check): it would be closed and fail the test.
        MitDialogen(Sub() LoginData = ValdaTro.DatabaseConnection.SP_Connect(TestDb.Server, TestDb.Database, TestDb.User, TestDb.Password, BenutzerID, FirmenNr))
        Assert.Equal(DialogResult.OK, LoginData.DialogResult)
        LogLänge = If(File.Exists(ErrorLog), New FileInfo(ErrorLog).Length, 0)
        Dim Vorher As New List(Of Form)
        AddHandler Wache.Tick, Sub()
                                   Dim Jetzt = Application.OpenForms.Cast(Of Form).Where(Function(x) x.Visible AndAlso x.Modal).ToList
                                   For Each f In Jetzt.Where(Function(x) Vorher.Contains(x))
                                       Liegengeblieben.Add(f.Text)
                                       f.Close()
                                   Next
                                   Vorher = Jetzt
                               End Sub
        Wache.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Wache.Dispose()
        For Each f In Application.OpenForms.Cast(Of Form).ToList
            f.Close()
        Next
        _frmFehlteilliste = Nothing
        For Each d In {"Fehlteilliste.xml", "Fehlteillistendruck.xml"}
            If File.Exists(Datei(d)) Then File.Delete(Datei(d))
        Next
        ' The form logs every failure and goes on: a test that logged one failed.
        Dim Log = If(File.Exists(ErrorLog), File.ReadAllBytes(ErrorLog), {})
        If Log.Length > LogLänge Then Throw New Xunit.Sdk.XunitException("ERROR.LOG: " & Text.Encoding.UTF8.GetString(Log, CInt(LogLänge), Log.Length - CInt(LogLänge)))
        If Liegengeblieben.Count > 0 Then Throw New Xunit.Sdk.XunitException("Dialog liegengeblieben: " & String.Join(" | ", Liegengeblieben))
    End Sub

    Private Shared ReadOnly Property ErrorLog As String
        Get
            Return Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ERROR.LOG")
        End Get
    End Property

    ''' <summary>A file beside the program as the form names it (StartupPath\name).</summary>
    Private Shared Function Datei(Name As String) As String
        Return Application.StartupPath & "\" & Name
    End Function

    ''' <summary>Opens the list as Sub Main does for -fehlteile.</summary>
    Private Function Öffnen() As frmFehlteilliste
        Liste = New frmFehlteilliste
        _frmFehlteilliste = Liste
        Liste.Show()
        Application.DoEvents()
        Return Liste
    End Function

    ''' <summary>Sets the delivery-date range and clicks 'Neu laden'.</summary>
    Private Sub Laden(VonDatum As Date, BisDatum As Date)
        Liste.datVon.EditValue = VonDatum
        Liste.datBis.EditValue = BisDatum
        Liste.BarButtonItem1.PerformClick()
    End Sub

    Private Function Knoten(ID As String) As TreeListNode
        Return Liste.tlAuftrag.GetNodeList.Single(Function(n) CStr(n("ID")) = ID)
    End Function

    Private Class Schritt
        Public Passt As Func(Of Form, Boolean)
        Public Tue As Action(Of Form)
    End Class

    ''' <summary>Runs body while a timer answers the modal dialogs it opens, one step per dialog in order (each step runs
    ''' after the timer's tick, so a dialog it opens is answered by the next step); a dialog no step answers, or one
    ''' open longer than 20 s, is closed and fails the test.</summary>
    Private Shared Sub MitDialogen(body As Action, ParamArray Schritte() As Schritt)
        Dim i = 0, Start = Now
        Dim Fehler As Exception = Nothing
        Dim Beantwortet As New HashSet(Of Form)
        Dim Melde = Sub(ex As Exception) If Fehler Is Nothing Then Fehler = ex
        Using tm As New Timer With {.Interval = 150}
            AddHandler tm.Tick,
                Sub()
                    Dim Offen = Application.OpenForms.Cast(Of Form).Where(Function(x) x.Visible AndAlso x.Modal).ToList
                    Dim f = Offen.LastOrDefault(Function(x) Not Beantwortet.Contains(x))
                    If (Now - Start).TotalSeconds > 20 AndAlso f Is Nothing Then f = Offen.LastOrDefault
                    If f Is Nothing Then Return
                    Dim Text = f.Text & ": " & String.Join(" ", f.Controls.Cast(Of Control).Select(Function(c) c.Text))
                    If (Now - Start).TotalSeconds > 20 OrElse i >= Schritte.Length Then
                        f.Close()
                        Melde(New InvalidOperationException("Dialog nicht beantwortet: " & Text))
                    ElseIf Schritte(i).Passt(f) Then
                        Dim Tue = Schritte(i).Tue
                        i += 1
                        Beantwortet.Add(f)
                        f.BeginInvoke(Sub()
                                          Try
                                              Tue(f)
                                          Catch ex As Exception
                                              Melde(ex)
                                          End Try
                                      End Sub)
                    End If
                End Sub
            tm.Start()
            body()
            tm.Stop()
        End Using
        If Fehler IsNot Nothing Then Throw New Exception("Dialogschritt " & i, Fehler)
        Assert.Equal(Schritte.Length, i)
    End Sub

    Private Shared Function Bei(Of F As Form)(Tue As Action(Of F)) As Schritt
        Return New Schritt With {.Passt = Function(frm) TypeOf frm Is F, .Tue = Sub(frm) Tue(DirectCast(frm, F))}
    End Function

    ''' <summary>Step for Mono's message box, answered with the button of that result (its text is the result's name).</summary>
    Private Shared Function Knopf(Ergebnis As DialogResult) As Schritt
        Return New Schritt With {.Passt = Function(frm) frm.GetType.Name = "MessageBoxForm",
                                 .Tue = Sub(frm) frm.Controls.OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = Ergebnis.ToString).PerformClick()}
    End Function

    Private Shared ReadOnly FileDialogForm As Type = GetType(Form).Assembly.GetType("System.Windows.Forms.CommonDialog+DialogForm")

    ''' <summary>Step for Mono's save-file dialog: saves as Pfad.</summary>
    Private Shared Function DateiWählen(Pfad As String) As Schritt
        Dim Feld = Function(n As String) GetType(FileDialog).GetField(n, BindingFlags.Instance Or BindingFlags.NonPublic)
        Return New Schritt With {
            .Passt = Function(frm) FileDialogForm.IsInstanceOfType(frm),
            .Tue = Sub(frm)
                       Dim fd = FileDialogForm.GetField("owner", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(frm)
                       ' into the file's folder first: Mono's dialog starts in ~/Desktop, which need not exist
                       Dim Ansicht = Feld("mwfFileView").GetValue(fd)
                       Ansicht.GetType.GetMethod("ChangeDirectory", {GetType(Object), GetType(String)}).Invoke(Ansicht, {Nothing, Path.GetDirectoryName(Pfad)})
                       DirectCast(Feld("fileNameComboBox").GetValue(fd), ComboBox).Text = Pfad
                       DirectCast(Feld("openSaveButton").GetValue(fd), Button).PerformClick()
                   End Sub}
    End Function
#End Region

#Region "Testdaten"
    ''' <summary>
    ''' Order T100/1 (delivery 5.3.2030, picking store K1): assembly BG1 with purchased parts E1 (10 needed, 6 in K1),
    ''' E2 (4 needed, 3 in stock, 2 taken earlier by order B200 outside the range, 1 on purchase order P1) and
    ''' sub-assembly BG2 (2 needed, internal production order F901 only after the delivery date).
    ''' BG1 has internal production order F900 (due 3.3.) with steps Säge (begun) and Montage (planned, week 2030/10).
    ''' </summary>
    Private Shared Sub Auftrag()
        Dim Res = Sub(Nr As String, Pos As Integer, Position As Integer, Ebene As Integer, Artikel As String, Art As String, Menge As Double, Termin As Date, Bem As String)
                      TestDb.Exec("INSERT INTO Reservierungen (Auftragsnummer, Auftragsposition, Position, Ebene, Artikelnummer, Art, Bezeichnung1, Auftragsmenge, Menge_Warenentnahme, Liefertermin, Kundennummer, Kundenname, Bemerkungen1, Erledigt) " &
                                  "VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, 0, @p8, @p9, 'Kunde ' + @p9, @p10, 0)",
                                  Nr, Pos, Position, Ebene, Artikel, Art, "Teil " & Artikel, Menge, Termin, If(Nr.StartsWith("F"), "", Nr.Substring(0, 1) & "01"), Bem)
                  End Sub
        Res("T100", 1, 0, 1, "BG1", "Fertigungsartikel", 1, #3/5/2030#, "")
        Res("T100", 1, 1, 2, "E1", "Einkaufsartikel", 10, #3/5/2030#, "")
        Res("T100", 1, 2, 2, "E2", "Einkaufsartikel", 4, #3/5/2030#, "")
        Res("T100", 1, 3, 2, "BG2", "Fertigungsartikel", 2, #3/5/2030#, "")
        Res("B200", 1, 0, 1, "BG9", "Fertigungsartikel", 1, #2/25/2030#, "")
        Res("B200", 1, 1, 2, "E2", "Einkaufsartikel", 2, #2/25/2030#, "")
        Res("F900", 1, 0, 1, "BG1", "Fertigungsartikel", 1, #3/3/2030#, "Interner Fertigungsauftrag")
        Res("F901", 1, 0, 1, "BG2", "Fertigungsartikel", 2, #3/6/2030#, "Interner Fertigungsauftrag")
        For Each a In {"BG1", "E1", "E2", "BG2", "BG9"}
            TestDb.Exec("INSERT INTO Artikelstamm (Artikelnummer, Bezeichnung1, KeinLager, Geloescht) VALUES (@p0, @p1, 0, 0)", a, "Teil " & a)
        Next
        TestDb.Exec("INSERT INTO KommLager (Belegnummer, Position, Lagerort) VALUES ('T100', 1, 'K1')")
        TestDb.Exec("INSERT INTO Lagerverwaltung (Artikelnummer, Lagerort, Menge, Lagertyp) VALUES ('E1', 'K1', 6, 1), ('E2', 'L1', 3, 1)")
        TestDb.Exec("INSERT INTO Lagerbuchungen_Protokoll (Artikelnummer, Lagerort) VALUES ('E1', 'K1')")
        TestDb.Exec("INSERT INTO Bestellungen (Belegnummer, Position, Artikelnummer, Bestellmenge, Rückstand, BTermin, RahmBest) VALUES ('P1', 1, 'E2', 1, 1, @p0, 0)", #3/1/2030#)
        TestDb.Exec("INSERT INTO Fertigungsschritte_Neu (Artikelnummer, FS_Nr, FS_Bezeichnung) VALUES ('BG1', 10, 'Säge'), ('BG1', 20, 'Montage'), ('BG2', 10, 'Säge'), ('BG2', 20, 'Montage'), ('BG2', 30, 'Lack')")
        TestDb.Exec("INSERT INTO Backlog_Fertigungsschritte (Auftragsnummer, Auftragsposition, Hier_Pos, FS_Nr, Anzahl) VALUES ('F900', 1, 0, 10, 1), ('F901', 1, 0, 10, 2), ('F901', 1, 0, 20, 1)")
        TestDb.Exec("INSERT INTO Leitstand (Auftragsnummer, Auftragsposition, Position, FS_Nr, Kalenderwoche, erledigt) VALUES ('F900', 1, 0, 20, '203010', 0)")
    End Sub

    ''' <summary>E2 once more in T100/1, 3 pieces inside BG2 (1 missing, 2 net): BG2 now holds a stock part.</summary>
    Private Shared Sub Unterteil()
        TestDb.Exec("INSERT INTO Reservierungen (Auftragsnummer, Auftragsposition, Position, Ebene, Artikelnummer, Art, Bezeichnung1, Auftragsmenge, Liefertermin, Kundennummer, Bemerkungen1, Erledigt) " &
                    "VALUES ('T100', 1, 4, 3, 'E2', 'Einkaufsartikel', 'Teil E2', 3, @p0, 'T01', '', 0)", #3/5/2030#)
    End Sub
#End Region

#Region "P7-72 Neu laden"
    <Fact>
    Public Sub P7_72_Neu_laden_baut_den_Baum_mit_Status_und_Fehlteilen()
        Auftrag()
        Öffnen()
        Laden(Von, Bis)
        Dim Wurzeln = Liste.tlAuftrag.Nodes.Cast(Of TreeListNode).Select(Function(n) CStr(n("ID"))).ToArray
        Assert.Equal({"T100/1/0/1"}, Wurzeln)
        Dim BG1 = Knoten("T100/1/0/1")
        Assert.Equal({"E1", "E2", "BG2"}, BG1.Nodes.Cast(Of TreeListNode).Select(Function(n) CStr(n("Artikelnummer"))).ToArray)
        Dim Werte = Function(n As TreeListNode) String.Join(" ", {"KommStatus", "Fehlteile", "NettoFehlteile", "Bestellstatus", "Fertigungsstatus", "Fertigungsschritte", "MengeKommlager"}.Select(Function(f) Convert.ToString(n(f))))
        ' E1: 6 of 10 in the picking store (booked there): partly picked, 4 missing
        Assert.Equal("1 4 4 0 -1 -1 6", Werte(Knoten("T100/1/1/2")))
        ' E2: 4 needed, 3 in stock, 2 taken earlier by B200, 1 arriving on P1: 2 missing, 3 net
        Assert.Equal("0 2 3 1 -1 -1 0", Werte(Knoten("T100/1/2/2")))
        Assert.Equal(#3/1/2030#, Knoten("T100/1/2/2")("Liefertermin_Best"))
        ' BG2: F901 comes only after the delivery date: all 2 missing; its steps begun in part
        Assert.Equal("0 2 2 0 0 21 0", Werte(Knoten("T100/1/3/2")))
        ' BG1: covered by F900 (due before), planned in Leitstand, steps begun in part; picking status from the children
        Assert.Equal("1 0 1 0 2 21 0", Werte(BG1))
        Assert.Equal("2030/10", BG1("PlanKW"))
        ' An empty range gives an empty tree.
        Laden(#3/11/2030#, #3/17/2030#)
        Assert.Equal(0, Liste.tlAuftrag.Nodes.Count)
    End Sub
#End Region


#Region "P7-70 / P7-71 Zeitraum"
    <Fact>
    Public Sub P7_71_Liefertermin_von_bleibt_vor_bis()
        Öffnen()
        ' P7-70: the range opens as Monday … Sunday of this week
        Dim Montag = CDate(Liste.datVon.EditValue)
        Assert.Equal(DayOfWeek.Monday, Montag.DayOfWeek)
        Assert.Equal(Montag.AddDays(6), CDate(Liste.datBis.EditValue))
        Assert.InRange((Montag - Today).TotalDays, -6, 1)
        Liste.datVon.EditValue = Montag.AddDays(10)
        Assert.Equal(Montag.AddDays(10), CDate(Liste.datBis.EditValue))
        Assert.Equal("(KW " & Universal4.Functions.KW(Montag.AddDays(10), True) & ")", Liste.txtVon.Caption)
        Liste.datBis.EditValue = Montag.AddDays(-3)
        Assert.Equal(Montag.AddDays(-3), CDate(Liste.datVon.EditValue))
        Assert.Equal("(KW " & Universal4.Functions.KW(Montag.AddDays(-3), True) & ")", Liste.txtBis.Caption)
    End Sub
#End Region

#Region "P7-73 … P7-77 Baum"
    Private Shared Function Zeilen(dt As Object) As String()
        Return DirectCast(dt, DataTable).Rows.Cast(Of DataRow).Select(Function(r) r("Art").ToString & "|" & r("Auftrag").ToString &
            If(r.Table.Columns.Contains("Bestellung"), r("Bestellung").ToString, "") & "|" & r("Menge").ToString).ToArray
    End Function

    <Fact>
    Public Sub P7_73_Knotenfokus_zeigt_Lagerbestand_Zukunft_und_Netto_Fehlteile()
        Auftrag()
        Öffnen()
        Laden(Von, Bis)
        ' E1 lies in the order's picking store
        Liste.tlAuftrag.FocusedNode = Knoten("T100/1/1/2")
        Assert.Contains("Auf KommLager K1|T100 / 1|6", Zeilen(Liste.gcFehlteile.DataSource))
        ' P7-74: with the panel hidden a new focus loads nothing, showing it loads the focused node
        Liste.chkLagerbestandAnzeigen.Checked = False
        Assert.Equal(DevExpress.XtraEditors.SplitPanelVisibility.Panel1, Liste.SplitContainerControl1.PanelVisibility)
        Liste.tlAuftrag.FocusedNode = Knoten("T100/1/2/2")
        Assert.Contains("Auf KommLager K1|T100 / 1|6", Zeilen(Liste.gcFehlteile.DataSource))
        Liste.chkLagerbestandAnzeigen.Checked = True
        ' E2: stock, its own need, the earlier need of B200 and the purchase order in time
        Assert.Equal({"Lagerbestand ohne KommLager||3", "Benötigte Auftragsmenge|T100 / 1|-4", "Auftrag (Abgang)|B200 / 1|-2", "Bestellung (Zugang)|P1 / 1|1"},
                     Zeilen(Liste.gcFehlteile.DataSource))
        Assert.Equal({"Lagerbestand ohne KommLager||3", "Benötigte Auftragsmenge|T100 / 1|-4", "Auftrag (Abgang)|B200 / 1|-2"}, Zeilen(Liste.gcNettoFehlteile.DataSource))
        ' P7-76: expand / collapse the focused assembly
        Liste.tlAuftrag.FocusedNode = Knoten("T100/1/0/1")
        Liste.BarButtonItem3.PerformClick()
        Assert.False(Knoten("T100/1/0/1").Expanded)
        Liste.BarButtonItem2.PerformClick()
        Assert.True(Knoten("T100/1/0/1").Expanded)
    End Sub

    <Fact>
    Public Sub P7_77_Layout_wird_gespeichert_und_beim_Öffnen_geladen()
        Öffnen()
        Liste.gcolKundenname.Visible = False
        Liste.gcolArtikelnummer.Width = 222
        Liste.BarButtonItem5.PerformClick()
        Dim Gespeichert = File.ReadAllText(Datei("Fehlteilliste.xml"))
        Liste.Close()
        Öffnen()
        Assert.False(Liste.gcolKundenname.Visible)
        Assert.Equal(222, Liste.gcolArtikelnummer.Width)
        ' Saving again asks first; No keeps the file
        Liste.gcolKundenname.Visible = True
        MitDialogen(Sub() Liste.BarButtonItem5.PerformClick(), Knopf(DialogResult.No))
        Assert.Equal(Gespeichert, File.ReadAllText(Datei("Fehlteilliste.xml")))
    End Sub
#End Region

#Region "P7-78 / P7-79 / P7-84 Druckvorschau"
    Private Shared Function Teile(f As frmFehlteillisteDruck) As String()
        Return f.dsDrucken.Tables("Fehlteile").Rows.Cast(Of DataRow).Select(Function(r) r("Artikelnummer").ToString & "|" & r("Fehlteile").ToString & "|" & r("Abteilung").ToString).ToArray
    End Function

    <Fact>
    Public Sub P7_78_Nur_Fehlteile_baut_die_Druckdaten_und_zeigt_die_Vorschau()
        Auftrag()
        Unterteil()
        Öffnen()
        Laden(Von, Bis)
        Dim Text As String = Nothing, Aufträge As String() = Nothing, Fehlteile As String() = Nothing, Offen As Boolean
        MitDialogen(Sub() Liste.btnDruckNurFehlteile.PerformClick(),
                    Bei(Of frmFehlteillisteDruck)(Sub(f)
                                                      Text = f.Text
                                                      Aufträge = f.dsDrucken.Tables("Aufträge").Rows.Cast(Of DataRow).Select(Function(r) r("Auftrag").ToString & "|" & r("Kundennummer").ToString & "|" & r("Fehlartikel").ToString & "|" & r("KommStatus").ToString).ToArray
                                                      Fehlteile = Teile(f)
                                                      Offen = f.GridView1.RowCount = 1 AndAlso f.GridView1.GetMasterRowExpanded(0)
                                                      ' P7-84c: the column order is kept for the next preview
                                                      f.acolKundenname.Visible = False
                                                      f.btnLayoutSave.PerformClick()
                                                      f.btnSchließen.PerformClick()
                                                  End Sub),
                    Knopf(DialogResult.OK))
        Assert.StartsWith("Fehlteilliste Ausdruck ", Text)
        Assert.Equal({"T100 / 1|T01|2|begonnen"}, Aufträge)
        ' Gross missing parts, E2 summed over both places (2 + 1); BG2 holds a stock part, so its parts are listed, not BG2
        Assert.Equal({"E1|4|", "E2|3|"}, Fehlteile)
        Assert.True(Offen)
        MitDialogen(Sub() Liste.btnDruckNurFehlteile.PerformClick(),
                    Bei(Of frmFehlteillisteDruck)(Sub(f)
                                                      Offen = f.acolKundenname.Visible
                                                      f.btnSchließen.PerformClick()
                                                  End Sub))
        Assert.False(Offen)
    End Sub
    ''' <summary>Values of a field in the cards under an order row, in the order shown.</summary>
    Private Shared Function Karten(f As frmFehlteillisteDruck, Zeile As Integer, Feld As String) As String()
        Dim k = DirectCast(f.GridView1.GetDetailView(Zeile, 0), DevExpress.XtraGrid.Views.Card.CardView)
        Return Enumerable.Range(0, k.RowCount).Select(Function(h) Convert.ToString(k.GetRowCellValue(h, Feld))).ToArray
    End Function

    <Fact>
    Public Sub P7_79_Netto_Fehlteile_nicht_modal_mit_Auswahl_Druck_Prio_Kunde_und_Export()
        Auftrag()
        Unterteil()
        ' a second order in the range for another customer: E3, a complete part, not in stock at all
        TestDb.Exec("INSERT INTO Reservierungen (Auftragsnummer, Auftragsposition, Position, Ebene, Artikelnummer, Art, Auftragsmenge, Liefertermin, Kundennummer, Bemerkungen1, Erledigt) " &
                    "VALUES ('V300', 1, 0, 1, 'BG3', 'Fertigungsartikel', 1, @p0, 'V01', '', 0), ('V300', 1, 1, 2, 'E3', 'Einkaufsartikel', 5, @p0, 'V01', '', 0)", #3/7/2030#)
        TestDb.Exec("UPDATE Reservierungen SET Bezeichnung1 = 'Gehäuse komplett', Bezeichnung2 = 'Z12' WHERE Artikelnummer = 'E3'")
        Öffnen()
        ' P7-81: the preview may go to the background
        Liste.chkDruckModal.Checked = True
        Assert.True(CBool(Universal4.FileIO.INISRead("Fehlteilliste", "NichtModal", False)))
        Laden(Von, Bis)
        Liste.btnDruckNettoFehlteile.PerformClick()
        Dim f = Application.OpenForms.OfType(Of frmFehlteillisteDruck).Single
        Assert.StartsWith("Netto-Fehlteilliste Ausdruck ", f.Text)
        ' Net missing parts, E2 summed over both places (3 + 2), BG2 not (it holds a stock part); cards sorted by kind: ordered, purchased
        Assert.Equal({"E1|4|", "E2|5|", "E3|5|"}, Teile(f))
        Assert.Equal(2, f.GridView1.RowCount)
        Assert.Equal({"E2", "E1"}, Karten(f, 0, "Artikelnummer"))

        Dim Drucken = Function() String.Join("", f.dsDrucken.Tables("Fehlteile").Rows.Cast(Of DataRow).Select(Function(r) If(CBool(r("Drucken")), "X", "-")))
        ' P7-84d: complete parts (E3) start unselected and hidden; shown and selected on demand
        Assert.Equal("XX-", Drucken())
        Assert.Empty(Karten(f, 1, "Artikelnummer"))
        f.chkAusblenden.Checked = False
        Assert.Equal({"E3"}, Karten(f, 1, "Artikelnummer"))
        f.chkKomplett.Checked = True
        Assert.Equal("XXX", Drucken())

        ' P7-84b: select none / all / invert
        f.btnSelectNone.PerformClick()
        Assert.Equal("---", Drucken())
        f.btnSelectAll.PerformClick()
        Assert.Equal("XXX", Drucken())
        f.dsDrucken.Tables("Fehlteile").Rows(0)("Drucken") = False
        f.btnSelectSwitch.PerformClick()
        Assert.Equal("X--", Drucken())

        ' P7-84a: only the cards to print go to the printer (a printer name ending .txt writes the pages as text)
        Dim Txt = Path.Combine(Path.GetTempPath, "fehlteile_druck.txt")
        If File.Exists(Txt) Then File.Delete(Txt)
        MitDialogen(Sub()
                        f.btnPrint.PerformClick()
                        Dim v = Application.OpenForms.Cast(Of Form).Single(Function(x) x.Name = "PlainPreviewForm")
                        v.Controls.OfType(Of ToolStrip).Single.Items("btnDrucken").PerformClick()
                        v.Close()
                    End Sub,
                    New Schritt With {.Passt = Function(x) x.Name = "PlainPrintDialog", .Tue = Sub(x)
                                                                                               x.Controls("cbDrucker").Text = Txt
                                                                                               x.Controls.OfType(Of Button).Single(Function(b) b.Name = "btnOK").PerformClick()
                                                                                           End Sub})
        Dim Gedruckt = File.ReadAllText(Txt)
        File.Delete(Txt)
        Assert.Contains("T100 / 1", Gedruckt)
        Assert.Contains("Teil E1", Gedruckt)
        Assert.DoesNotContain("Teil E2", Gedruckt)

        ' P7-84e: priority customer (kept in the INI), only / all but
        f.txtPrioKunde.EditValue = "V01"
        Assert.Equal("V01", Universal4.FileIO.INISRead("PrioKunde", "Kundennummer", ""))
        f.btnPrioKundeFilter_NurKunde.PerformClick()
        Assert.Equal({"V300 / 1"}, Enumerable.Range(0, f.GridView1.RowCount).Select(Function(h) CStr(f.GridView1.GetRowCellValue(h, "Auftrag"))).ToArray)
        f.btnPrioKundeFilter_AusserKunde.PerformClick()
        Assert.Equal({"T100 / 1"}, Enumerable.Range(0, f.GridView1.RowCount).Select(Function(h) CStr(f.GridView1.GetRowCellValue(h, "Auftrag"))).ToArray)

        ' P7-84g: collapse / expand
        f.btnZuklappen.PerformClick()
        Assert.False(f.GridView1.GetMasterRowExpanded(0))
        f.btnAufklappen.PerformClick()
        Assert.True(f.GridView1.GetMasterRowExpanded(0))

        ' P7-84f: export of all parts as .xml and .xls
        For Each Endung In {".xml", ".xls"}
            Dim Ziel = Path.Combine(Path.GetTempPath, "fehlteile_export" & Endung)
            If File.Exists(Ziel) Then File.Delete(Ziel)
            MitDialogen(Sub() f.btnExport.PerformClick(), DateiWählen(Ziel))
            If Endung = ".xml" Then
                Dim dt As New DataTable
                dt.ReadXml(Ziel)
                Assert.Equal({"E1", "E2", "E3"}, dt.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("Artikelnummer"))).ToArray)
            Else
                Using fs = File.OpenRead(Ziel)
                    Dim Blatt = New NPOI.HSSF.UserModel.HSSFWorkbook(fs).GetSheetAt(0)
                    Assert.Equal(3, Blatt.LastRowNum)
                    Assert.Contains("E3", Enumerable.Range(1, 3).SelectMany(Function(i) Blatt.GetRow(i).Cells.Select(Function(c) c.ToString)))
                End Using
            End If
            File.Delete(Ziel)
        Next
    End Sub
#End Region

#Region "P7-80 / P7-85 Abteilungen"
    <Fact>
    Public Sub P7_85_Abteilungen_werden_gespeichert_und_im_Druck_ausgeblendet()
        Auftrag()
        Öffnen()
        MitDialogen(Sub() Liste.btnAbteilungen.PerformClick(),
                    Bei(Of frmAbteilungen)(Sub(f)
                                               Assert.Equal({"Lack", "Montage", "Säge"}, f.lstAbteilungen.Items.Cast(Of Object).Select(Function(o) o.ToString).ToArray)
                                               f.lstAbteilungen.SetItemChecked(1, True)
                                               f.btnSpeichern.PerformClick()
                                               f.btnSchließen.PerformClick()
                                           End Sub))
        Assert.Equal("Montage", Universal4.FileIO.INISRead("Fehlteilliste", "Abteilungen", ""))
        Dim Angehakt As String() = Nothing
        MitDialogen(Sub() Liste.btnAbteilungen.PerformClick(),
                    Bei(Of frmAbteilungen)(Sub(f)
                                               Angehakt = f.lstAbteilungen.CheckedItems.Cast(Of Object).Select(Function(o) o.ToString).ToArray
                                               f.btnSchließen.PerformClick()
                                           End Sub))
        Assert.Equal({"Montage"}, Angehakt)
        ' In the print BG2 no longer shows the hidden department it is in, only the next one
        Laden(Von, Bis)
        Dim Fehlteile As String() = Nothing
        MitDialogen(Sub() Liste.btnDruckNettoFehlteile.PerformClick(),
                    Bei(Of frmFehlteillisteDruck)(Sub(f)
                                                      Fehlteile = Teile(f)
                                                      f.btnSchließen.PerformClick()
                                                  End Sub))
        Assert.Contains("BG2|2|# Lack", Fehlteile)
    End Sub
#End Region

End Class
