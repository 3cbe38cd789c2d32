' P3-01…P3-05 and Formulargenerator.Designer: reports previewed and printed through the shipped .repx layouts
' with the DataSets their callers in 007 build; a printer name ending in .txt is the report stand-in's file printer.
Imports System.IO
Imports Formulargenerator

Public Class ReportTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit creates a new instance of the class for each test and calls Dispose after it, so this
    ''' object lives exactly as long as one test.
    ''' </summary>
    Private ReadOnly Wache As New OffenerDialog
    ''' <summary>
    ''' Paths deleted in Dispose: the output files handed out by Drucker and the layout file written
    ''' by the designer test.
    ''' </summary>
    Private ReadOnly Dateien As New List(Of String)

    Public Sub Dispose() Implements IDisposable.Dispose
        ' File.Delete does not throw when the file is missing, so a test that fails before
        ' anything is printed still tears down cleanly.
        For Each d In Dateien
            File.Delete(d)
        Next
        Wache.Dispose()
    End Sub

    Private Function Drucker() As String
        ' A fresh GUID in "N" form (32 hex digits, no hyphens) keeps each test's output file
        ' apart, and the .txt ending sends the print to that file.
        Dim d = Path.Combine(Path.GetTempPath(), "p346_" & Guid.NewGuid.ToString("N") & ".txt")
        ' The path is registered before anything is printed, so the file is deleted even if the
        ' test fails.
        Dateien.Add(d)
        Return d
    End Function

    ''' <summary>The DataSet frmPalettenliste.Umbuchungsprotokoll builds: Auftrag (board rows) and Umbuchung.</summary>
    Private Shared Function Umbuchungen() As DataSet
        Dim ds As New DataSet("Umbuchungsprotokoll")
        Dim a = ds.Tables.Add("Auftrag")
        ' Columns added without a type are String. Only Auftragsposition is typed, matching the
        ' Integer position in Umbuchung.
        a.Columns.Add("Auftrag-Nr") : a.Columns.Add("Auftragsposition", GetType(Integer)) : a.Columns.Add("Artikel-Nr")
        ' The single board row shares order A-100, position 2 and article ART-7 with both
        ' Umbuchung rows.
        a.Rows.Add("A-100", 2, "ART-7")
        Dim u = ds.Tables.Add("Umbuchung")
        For Each c In {"Auftragsnummer", "Artikelnummer", "QuellPalette", "QuellLager", "ZielPalette", "ZielLager", "Benutzer", "Kunde", "Aktion"}
            u.Columns.Add(c)
        Next
        u.Columns.Add("Datum", GetType(Date)) : u.Columns.Add("Auftragsposition", GetType(Integer))
        For Each c In {"QuellMenge", "Umbuchungsmenge", "ZielMenge"}
            u.Columns.Add(c, GetType(Double))
        Next
        ' Values follow the column order: nine strings, then Datum and Auftragsposition, then
        ' QuellMenge, Umbuchungsmenge and ZielMenge. This row therefore moves 5 and leaves 12 on
        ' the target pallet.
        u.Rows.Add("A-100", "ART-7", "P-4711", "L01", "P-4712", "L02", "Müller", "Bau AG", "Umbuchen: 5 aus Palette P-4711 (L01)", New Date(2024, 5, 6, 13, 45, 0), 2, 0, 5, 12)
        ' A second move of 3 from another pallet into the same target raises its quantity from 12
        ' to 15.
        u.Rows.Add("A-100", "ART-7", "P-4713", "L03", "P-4712", "L02", "Müller", "Bau AG", "Umbuchen: 3 aus Palette P-4713 (L03)", New Date(2024, 5, 7, 8, 0, 0), 2, 0, 3, 15)
        Return ds
    End Function

    ''' <summary>The picking plan of frmKommissionierplan: parts list and bookings related by GID/PGID, KommplanNr added for the print.</summary>
    Private Shared Function Kommissionsplan() As DataSet
        Dim ds As New DataSet("Kommissionsplan")
        Dim s = ds.Tables.Add("Auftragsstückliste")
        For Each c In {"GID", "PGID", "Auftragsnummer", "Artikelnummer", "Bezeichnung1", "Zeichnungsnummer", "Artikeleinheit", "Oberbaugruppe", "KommplanNr", "Auftrag_ArtNr", "Oberbaugruppe_Bezeichnung1"}
            s.Columns.Add(c)
        Next
        s.Columns.Add("Auftragsposition", GetType(Integer)) : s.Columns.Add("Position", GetType(Integer)) : s.Columns.Add("BenötigteMenge", GetType(Double)) : s.Columns.Add("Liefertermin", GetType(Date))
        ' Both parts have an empty PGID and the same KommplanNr, which the master-detail layouts
        ' must print.
        s.Rows.Add("g1", "", "A-100", "SCHRAUBE-M8", "Schraube M8", "Z-1", "Stk", "BG-1", "KP-A-100p2-1", "ART-7", "Baugruppe 1", 2, 1, 40, New Date(2024, 6, 1))
        s.Rows.Add("g2", "", "A-100", "MUTTER-M8", "Mutter M8", "Z-2", "Stk", "BG-1", "KP-A-100p2-1", "ART-7", "Baugruppe 1", 2, 2, 40, New Date(2024, 6, 1))
        Dim b = ds.Tables.Add("Buchungen")
        For Each c In {"PGID", "Auftragsnummer", "Artikelnummer", "von_Lager", "nach_Lager", "Chargennummer", "Artikeleinheit", "Zeichnungsnummer"}
            b.Columns.Add(c)
        Next
        b.Columns.Add("KP_Version", GetType(Integer)) : b.Columns.Add("zu_buchende_Menge", GetType(Double))
        ' Each booking's PGID names its part's GID. The first booking covers the full 40 needed,
        ' the second only 25 of 40.
        b.Rows.Add("g1", "A-100p2", "SCHRAUBE-M8", "HL-01", "KOMM-9", "CH-77", "Stk", "Z-1", 1, 40)
        b.Rows.Add("g2", "A-100p2", "MUTTER-M8", "HL-02", "KOMM-9", "CH-78", "Stk", "Z-2", 1, 25)
        ' Constraints are created by default, so this relation puts a unique constraint on GID and
        ' a foreign key on PGID. The rows already added must have distinct GIDs and each booking
        ' must point to an existing part, or Add throws.
        ds.Relations.Add(New DataRelation("Fehlteilbuchungen", s.Columns("GID"), b.Columns("PGID")))
        Return ds
    End Function

    <Fact>
    Public Sub P3_02_ShowDialog_zeigt_das_Layout_mit_den_Daten()
        Dim Datei = Drucker()
        ' in the preview: print through the printer dialog onto the file printer, then close
        OffenerDialog.Beantworten("Drucken", "OK", Sub(f) f.Controls("cbDrucker").Text = Datei)
        ' Both answers are registered before the modal call because ShowDialog blocks until the
        ' preview closes. The preview answer clicks "Drucken...", which opens the printer dialog
        ' answered above, and then closes the preview with "Schließen".
        OffenerDialog.Beantworten("Druckvorschau - Umbuchungsprotokoll", "Schließen", Sub(f) OffenerDialog.Klicken(f, "Drucken..."))
        Report.ShowDialog(Umbuchungen(), "Umbuchungsprotokoll")

        Dim Text = File.ReadAllText(Datei)
        ' "Seite 1 von 1" shows that both moves fit on one page.
        For Each Wert In {"Umbuchungsprotokoll", "A-100", "P-4711", "P-4713", "L03", "Seite 1 von 1"}
            Assert.Contains(Wert, Text)
        Next
    End Sub

    <Fact>
    Public Sub P3_02_NoPrint_Vorschau_ohne_Drucken_und_PDF()
        Dim Knöpfe As List(Of String) = Nothing
        ' The lambda copies each toolbar item text into Knöpfe before the preview closes. Single
        ' fails unless the preview has exactly one ToolStrip.
        OffenerDialog.Beantworten("Druckvorschau - Umbuchungsprotokoll", "Schließen", Sub(f) Knöpfe = f.Controls.OfType(Of ToolStrip).Single.Items.Cast(Of ToolStripItem).Select(Function(i) i.Text).ToList)
        Report.ShowDialog(Umbuchungen(), "Umbuchungsprotokoll", NoPrint:=True)
        Assert.Contains("Seite 1 von 1", Knöpfe)
        Assert.DoesNotContain("Drucken...", Knöpfe)
        Assert.DoesNotContain("PDF...", Knöpfe)
    End Sub

    <Fact>
    Public Sub P3_03_05_Print_und_PrintOnPrinter_drucken_die_Zeilen_des_Aufrufers()
        Dim Standard = Drucker()
        ' Print takes its default printer from PRINTER here. The old value is restored in Finally
        ' so a failing assert cannot leak the setting into other tests.
        Dim Vorher = Environment.GetEnvironmentVariable("PRINTER")
        Environment.SetEnvironmentVariable("PRINTER", Standard)
        Try
            Assert.Equal(DialogResult.Ignore, Report.Print(Kommissionsplan(), "Kommissionsplan_Buchungen"))
        Finally
            Environment.SetEnvironmentVariable("PRINTER", Vorher)
        End Try
        Dim Text = File.ReadAllText(Standard)
        ' The title and the order number A-100p2 come from the Buchungen layout and table, not
        ' from the parts list.
        For Each Wert In {"Kommissionsplan - Buchungen", "A-100p2", "SCHRAUBE-M8", "HL-02", "CH-78"}
            Assert.Contains(Wert, Text)
        Next

        For Each Name In {"Kommissionsplan_MasterDetail", "Kommissionsplan_Komplett"}
            Dim Datei = Drucker()
            ' PrintOnPrinter gets the printer explicitly, so PRINTER is not involved here.
            Assert.Equal(DialogResult.Ignore, Report.PrintOnPrinter(Kommissionsplan(), Name, Datei))
            Text = File.ReadAllText(Datei)
            ' KP-A-100p2-1 and the part names come from Auftragsstückliste, while HL-01 and CH-78
            ' come from Buchungen, so both tables reach the print through the relation.
            For Each Wert In {"KP-A-100p2-1", "Schraube M8", "Mutter M8", "HL-01", "CH-78"}
                Assert.Contains(Wert, Text)
            Next
            ' each booking stands under its part
            Assert.True(Text.IndexOf("Schraube M8") < Text.IndexOf("HL-01") AndAlso Text.IndexOf("HL-01") < Text.IndexOf("Mutter M8") AndAlso Text.IndexOf("Mutter M8") < Text.IndexOf("HL-02"))
        Next
    End Sub

    <Fact>
    Public Sub P3_04_PrintDialog_gibt_die_Antwort_des_Benutzers()
        Dim Datei = Drucker()
        OffenerDialog.Beantworten("Drucken", "OK", Sub(f) f.Controls("cbDrucker").Text = Datei)
        ' The OK answer sets the printer box to the temp file, so the print lands there and the
        ' result is OK.
        Assert.Equal(DialogResult.OK, Report.PrintDialog(Kommissionsplan(), "Kommissionsplan_Buchungen"))
        Assert.Contains("SCHRAUBE-M8", File.ReadAllText(Datei))
        ' A second answer is needed for the second call. Cancelling returns Cancel, and no file is
        ' checked.
        OffenerDialog.Beantworten("Drucken", "Abbrechen")
        Assert.Equal(DialogResult.Cancel, Report.PrintDialog(Kommissionsplan(), "Kommissionsplan_Buchungen"))
    End Sub

    <Fact>
    Public Sub Ohne_Layoutdatei_nur_die_Meldung()
        ' A random name ensures that no layout of that name exists.
        Dim Name = "P346_" & Guid.NewGuid.ToString("N")
        Dim Log = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ERROR.LOG")
        ' Answers the message box titled "Report" that reports the missing layout.
        OffenerDialog.Beantworten("Report", "OK")
        Report.ShowDialog(Umbuchungen(), Name)
        ' The missing layout is also logged to ERROR.LOG in the test's base directory.
        Assert.Contains(Name & ".repx' nicht gefunden", File.ReadAllText(Log))
        ' After the message, no preview window may remain open.
        Assert.DoesNotContain(Application.OpenForms.Cast(Of Form), Function(f) f.Text.StartsWith("Druckvorschau"))
    End Sub

    <Fact>
    Public Sub Designer_speichert_ein_Layout_das_Report_verwendet()
        Dim Name = "P346_" & Guid.NewGuid.ToString("N")
        ' The layout is expected next to the assembly containing Report, where the later
        ' PrintOnPrinter with the same name must find it.
        Dim Layout = Path.Combine(Path.GetDirectoryName(GetType(Report).Assembly.Location), Name & ".repx")
        Dateien.Add(Layout)
        OffenerDialog.Beantworten("Berichtsdesigner - " & Name, "OK")
        Designer.ShowDialog(Umbuchungen(), Name)
        Assert.True(File.Exists(Layout))

        Dim Datei = Drucker()
        ' Printing through the newly saved layout shows that Report reads what Designer writes.
        Assert.Equal(DialogResult.Ignore, Report.PrintOnPrinter(Umbuchungen(), Name, Datei))
        Dim Text = File.ReadAllText(Datei)
        For Each Wert In {"A-100", "P-4711", "P-4713"}
            Assert.Contains(Wert, Text)
        Next
    End Sub

End Class
