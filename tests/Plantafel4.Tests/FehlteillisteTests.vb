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
        LoginData = ValdaTro.DatabaseConnection.SP_Connect(TestDb.Server, TestDb.Database, TestDb.User, TestDb.Password, BenutzerID, FirmenNr)
        Assert.Equal(DialogResult.OK, LoginData.DialogResult)
        LogLänge = If(File.Exists(ErrorLog), New FileInfo(ErrorLog).Length, 0)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f In Application.OpenForms.Cast(Of Form).ToList
            f.Close()
        Next
        _frmFehlteilliste = Nothing
        ' The form logs every failure and goes on: a test that logged one failed.
        Dim Neu = If(File.Exists(ErrorLog), File.ReadAllText(ErrorLog), "")
        If Neu.Length > LogLänge Then Throw New Xunit.Sdk.XunitException("ERROR.LOG: " & Neu.Substring(CInt(LogLänge)))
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

    ''' <summary>Runs body while a timer answers the modal dialogs it opens, one step per dialog in order; a dialog no
    ''' step answers, or one open longer than 20 s, is closed and fails the test.</summary>
    Private Shared Sub MitDialogen(body As Action, ParamArray Schritte() As Schritt)
        Dim i = 0, Start = Now
        Dim Fehler As Exception = Nothing
        Using tm As New Timer With {.Interval = 150}
            AddHandler tm.Tick,
                Sub()
                    Dim f = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(x) x.Visible AndAlso x.Modal)
                    If f Is Nothing Then Return
                    Try
                        If (Now - Start).TotalSeconds > 20 Then
                            f.Close() : Throw New TimeoutException("Dialog nicht beantwortet: " & f.Text)
                        ElseIf i < Schritte.Length AndAlso Schritte(i).Passt(f) Then
                            i += 1
                            Schritte(i - 1).Tue(f)
                        ElseIf i >= Schritte.Length Then
                            f.Close() : Throw New InvalidOperationException("Unerwarteter Dialog: " & f.Text)
                        End If
                    Catch ex As Exception
                        If Fehler Is Nothing Then Fehler = ex
                    End Try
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

    Private Shared ReadOnly FileDialogForm As Type = GetType(Form).Assembly.GetType("System.Windows.Forms.CommonDialog+DialogForm")

    ''' <summary>Step for Mono's save-file dialog: enters Pfad and saves.</summary>
    Private Shared Function DateiWählen(Pfad As String) As Schritt
        Dim Feld = Function(n As String) GetType(FileDialog).GetField(n, BindingFlags.Instance Or BindingFlags.NonPublic)
        Return New Schritt With {
            .Passt = Function(frm) FileDialogForm.IsInstanceOfType(frm),
            .Tue = Sub(frm)
                       Dim fd = FileDialogForm.GetField("owner", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(frm)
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

End Class
