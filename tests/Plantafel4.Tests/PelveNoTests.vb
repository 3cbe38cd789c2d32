' P6-01…P6-10: PelveNo.Grid — layouts in GridLayouts/GridLayoutStatus through a list box, reset, print,
' navigator buttons, and the rights message dialog.
Imports System.IO
Imports DevExpress.Data
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports PelveNo
Imports Universal4.Database

''' <summary>
''' xUnit creates one instance of this class per test and disposes it afterwards, so the
''' constructor's cleanup runs before every test and the dialog guard covers exactly one test.
''' </summary>
Public Class PelveNoTests
    Implements IDisposable

    ''' <summary>
    ''' Layout rows are saved for this user; P6_02 uses Benutzer + 1 as a user with no layouts of
    ''' its own and 0 as the owner of the shared standard layout.
    ''' </summary>
    Private Const Benutzer As Integer = 4712
    ''' <summary>
    ''' Every row the tests write carries this program name, and the constructor deletes those rows
    ''' from both tables, so each test starts from empty tables.
    ''' </summary>
    Private Const Programm As String = "P346PelveNo"
    Private Const Formular As String = "frmPlantafel"

    ''' <summary>
    ''' Its timer starts with the instance. Any modal dialog still open across two 3 s ticks is
    ''' closed and recorded, and Dispose then fails the test with it.
    ''' </summary>
    Private ReadOnly Wache As New OffenerDialog

    Public Sub Dispose() Implements IDisposable.Dispose
        ' This throws if a dialog went unanswered, so the test fails even after all its asserts
        ' passed.
        Wache.Dispose()
    End Sub

    Public Sub New()
        ' Connects only once per process; later instances see a connection type other than NONE
        ' and reuse that connection.
        If DBSConnectionType = EnumConnectionType.NONE Then DBSConnect(TestDb.Server, TestDb.Database, TestDb.User, TestDb.Password, EnumConnectionType.SQLSERVER)
        ' Deleting before each test rather than after also removes rows left behind by a test that
        ' failed.
        TestDb.Exec("DELETE FROM GridLayouts WHERE ProgrammName = @p0", Programm)
        TestDb.Exec("DELETE FROM GridLayoutStatus WHERE ProgrammName = @p0", Programm)
    End Sub

    ''' <summary>
    ''' Counts the rows with that name across all users of the program, so it is 0 after a load
    ''' consumes a row or a delete removes it.
    ''' </summary>
    Private Shared Function Zeilen(Name As String) As Integer
        Return CInt(TestDb.Scalar("SELECT COUNT(*) FROM GridLayouts WHERE ProgrammName = @p0 AND LayoutName = @p1", Programm, Name))
    End Function

    ''' <summary>Saves a named layout of the user through the list box, answering the success message.</summary>
    Private Shared Sub Speichern(lb As ListBoxControl, gc As GridControl, Name As String)
        ' The answer is armed before Save because Save shows the success message modally and
        ' waits; the 100 ms timer answers it from inside that modal loop.
        OffenerDialog.Beantworten("Speichern erfolgreich", "OK")
        Assert.True(Grid.View.Layout.Save(Benutzer, Programm, Formular, lb, gc, Name))
    End Sub

    ''' <summary>
    ''' The layout name is the text before the first "|". An item "Weg | x" splits into "Weg " and
    ''' trims to "Weg". Returns -1 when no item matches.
    ''' </summary>
    Private Shared Function Eintrag(lb As ListBoxControl, Name As String) As Integer
        For i = 0 To lb.Items.Count - 1
            If lb.Items(i).ToString.Split("|"c)(0).Trim = Name Then Return i
        Next
        Return -1
    End Function

    <Fact>
    Public Sub P6_01_04_zuletzt_verwendete_Ansicht_wird_einmal_geladen()
        ' Umgestellt rearranges the columns, so equal Spalten after Load proves the layout was
        ' restored rather than left at the new grid's default.
        Dim gc = LayoutTests.Umgestellt(LayoutTests.NeuesGrid())
        Assert.True(Grid.View.Layout.Save(Benutzer, Programm, Formular, gc))
        ' A save without a name is stored under "LastUsedView".
        Assert.Equal(1, Zeilen("LastUsedView"))

        Dim Neu = LayoutTests.NeuesGrid()
        Assert.True(Grid.View.Layout.Load(Neu, Benutzer, Programm, Formular))
        Assert.Equal(LayoutTests.Spalten(gc), LayoutTests.Spalten(Neu))
        ' the last used view is consumed by loading it
        Assert.Equal(0, Zeilen("LastUsedView"))
        ' The row was consumed by the first load, so a second load finds nothing.
        Assert.False(Grid.View.Layout.Load(LayoutTests.NeuesGrid(), Benutzer, Programm, Formular))
    End Sub

    <Fact>
    Public Sub P6_02_Liste_mit_STANDARDLAYOUT_von_Benutzer_0_zuerst()
        Dim gc = LayoutTests.NeuesGrid()
        Dim lb As New ListBoxControl
        Speichern(lb, gc, "Mein Layout")
        ' user 0 saves without list box and message
        Assert.True(Grid.View.Layout.Save(0, Programm, Formular, Nothing, gc, "STANDARDLAYOUT"))
        Speichern(lb, gc, "Zweites")
        ' User 0 saved with Nothing as the list box, so lb holds only this user's two layouts.
        Assert.Equal(2, lb.Items.Count)

        Dim Liste As New ListBoxControl
        Assert.True(Grid.View.Layout.List(Benutzer, Programm, Formular, gc.Name, Liste))
        ' Three entries: the user's two layouts plus user 0's STANDARDLAYOUT, which is listed
        ' first.
        Assert.Equal(3, Liste.Items.Count)
        Assert.Equal(0, Eintrag(Liste, "STANDARDLAYOUT"))
        Assert.True(Eintrag(Liste, "Mein Layout") > 0 AndAlso Eintrag(Liste, "Zweites") > 0)
        ' another user sees only the shared standard layout
        Assert.Equal(1, Grid.View.Layout.List(Benutzer + 1, Programm, Formular, gc.Name).GetLength(0))
    End Sub

    <Fact>
    Public Sub P6_01_Name_aus_dem_Dialog()
        Dim gc = LayoutTests.NeuesGrid()
        Dim lb As New ListBoxControl
        ' Both answers are armed before Save: the name dialog first, then the success message. The
        ' spaces around the typed name check that Save trims it.
        OffenerDialog.Beantworten("Layout speichern", "OK", Sub(f) CType(f, frmLayoutName).teLayoutName.Text = "  Aus dem Dialog  ")
        OffenerDialog.Beantworten("Speichern erfolgreich", "OK")
        Assert.True(Grid.View.Layout.Save(Benutzer, Programm, Formular, lb, gc))
        Assert.Equal(1, Zeilen("Aus dem Dialog"))

        OffenerDialog.Beantworten("Layout speichern", "Abbrechen", Sub(f) CType(f, frmLayoutName).teLayoutName.Text = "Verworfen")
        ' No success message is armed; if one appeared, Wache would close it and fail the test at
        ' Dispose.
        Assert.False(Grid.View.Layout.Save(Benutzer, Programm, Formular, lb, gc))
        Assert.Equal(0, Zeilen("Verworfen"))
    End Sub

    <Fact>
    Public Sub P6_04_Laden_des_gewaehlten_Layouts()
        Dim lb As New ListBoxControl
        Speichern(lb, LayoutTests.Umgestellt(LayoutTests.NeuesGrid()), "Umgestellt")
        Speichern(lb, LayoutTests.NeuesGrid(), "Standard")

        Dim Neu = LayoutTests.NeuesGrid()
        ' The second save, "Standard", sits in the list box, so loading the selected entry shows
        ' that Load uses the selection and not the last layout saved.
        lb.SelectedIndex = Eintrag(lb, "Umgestellt")
        Assert.True(Grid.View.Layout.Load(Neu, lb))
        Assert.Equal("Kunde:140,Auftrag:75,Menge:90", LayoutTests.Spalten(Neu))
    End Sub

    <Fact>
    Public Sub P6_03_Loeschen_des_gewaehlten_Layouts()
        Dim lb As New ListBoxControl
        Dim gc = LayoutTests.NeuesGrid()
        Speichern(lb, gc, "Weg")
        Speichern(lb, gc, "Bleibt")
        lb.SelectedIndex = Eintrag(lb, "Weg")
        ' Delete removes both the database row and the list box item of the selection.
        Assert.True(Grid.View.Layout.Delete(lb))
        Assert.Equal(0, Zeilen("Weg"))
        Assert.Equal(1, Zeilen("Bleibt"))
        Assert.Equal({"Bleibt"}, lb.Items.Cast(Of Object).Select(Function(i) i.ToString.Split("|"c)(0).Trim))
    End Sub

    <Fact>
    Public Sub P6_05_06_Ansicht_schreiben_und_lesen()
        Dim gc = LayoutTests.NeuesGrid()
        Dim lb As New ListBoxControl
        ' Before any status row is written, the status reads as NichtVorhanden.
        Assert.Equal(Grid.View.Layout.enumStatus.NichtVorhanden, Grid.View.Layout.Ansicht(Benutzer, Programm, Formular, gc.Name))
        Speichern(lb, gc, "Erstes")
        Speichern(lb, gc, "Zweites")
        Assert.Equal(2, lb.Items.Count)
        lb.SelectedIndex = Eintrag(lb, "Zweites")
        ' Writes status Ein, size 300 and the three flags, with "Zweites" selected as the last
        ' used layout.
        Assert.True(Grid.View.Layout.Ansicht(Benutzer, Programm, Formular, gc.Name, Grid.View.Layout.enumStatus.Ein, 300, True, False, True, lb))

        ' Selecting "Erstes" before the read makes the read's reset to "Zweites" visible.
        lb.SelectedIndex = Eintrag(lb, "Erstes")
        ' Beschriftung starts as True, so the read must set it to False. The others start at 0 or
        ' False and must become 300, True and True.
        Dim Groesse As Integer, Filter As Boolean, Beschriftung As Boolean = True, Geloeschte As Boolean
        Assert.Equal(Grid.View.Layout.enumStatus.Ein, Grid.View.Layout.Ansicht(Benutzer, Programm, Formular, gc.Name, Groesse, Filter, Beschriftung, Geloeschte, lb))
        Assert.Equal(New Object() {300, True, False, True}, New Object() {Groesse, Filter, Beschriftung, Geloeschte})
        ' the list box is set back to the last used layout
        Assert.Equal(Eintrag(lb, "Zweites"), lb.SelectedIndex)

        ' writing again replaces the row
        Assert.True(Grid.View.Layout.Ansicht(Benutzer, Programm, Formular, gc.Name, Grid.View.Layout.enumStatus.Aus, 120, False, True, False, Nothing))
        ' The overload without the out values returns only the status.
        Assert.Equal(Grid.View.Layout.enumStatus.Aus, Grid.View.Layout.Ansicht(Benutzer, Programm, Formular, gc.Name))
        ' Counts every status row of the program, so 1 means the row was replaced, not added.
        Assert.Equal(1, CInt(TestDb.Scalar("SELECT COUNT(*) FROM GridLayoutStatus WHERE ProgrammName = @p0", Programm)))
    End Sub

    <Fact>
    Public Sub P6_07_Reset_hebt_Filter_Sortierung_und_Gruppierung_auf()
        Dim gc = LayoutTests.NeuesGrid()
        Dim gv = CType(gc.MainView, GridView)
        ' Sorting, grouping, a filter and a hidden column are each set up, so the test can check
        ' every one that Reset must clear.
        gv.Columns("Menge").SortOrder = ColumnSortOrder.Descending
        gv.SortInfo.AddRange(New GridColumnSortInfo() {New GridColumnSortInfo(gv.Columns("Kunde"), ColumnSortOrder.Ascending)})
        gv.GroupCount = 1
        gv.ActiveFilterString = "[Menge] > 1"
        gv.Columns("Auftrag").Visible = False

        Assert.True(Grid.View.Layout.Reset(gc))
        Assert.Equal(0, gv.GroupCount)
        Assert.Equal("", If(gv.ActiveFilterString, ""))
        Assert.All(gv.Columns.Cast(Of GridColumn), Sub(c)
                                                       Assert.Equal(ColumnSortOrder.None, c.SortOrder)
                                                       Assert.True(c.Visible)
                                                   End Sub)
        Assert.Equal(3, gv.RowCount)
    End Sub

    <Fact>
    Public Sub P6_08_Querformat_druckt_die_Zeilen_mit_Titel_und_Seitenzahlen()
        Dim gc = LayoutTests.NeuesGrid()
        ' The unique name keeps runs apart, and Finally deletes the file even when an assert
        ' fails.
        Dim Datei = Path.Combine(Path.GetTempPath(), "p346_" & Guid.NewGuid.ToString("N") & ".txt")
        Try
            Assert.True(Grid.Drucken.Querformat(gc, "Planungsliste"))
            ' the preview stays open; print from it onto the file printer
            Dim Vorschau = Application.OpenForms.Cast(Of Form).First(Function(f) f.Visible AndAlso f.Text.StartsWith("Druckvorschau"))
            ' Armed before the click because the print dialog opens modally inside Klicken. The
            ' printer box gets the file path, and the printed text is then read back from that
            ' file.
            OffenerDialog.Beantworten("Drucken", "OK", Sub(f) f.Controls("cbDrucker").Text = Datei)
            ' Klicken strips "&" from captions before comparing.
            Assert.True(OffenerDialog.Klicken(Vorschau, "Drucken..."))
            Vorschau.Close()
            Dim Text = File.ReadAllText(Datei)
            For Each Wert In {"Planungsliste", "Auftrag", "Kunde", "Meier", "Schulz", "Albers", "1 of 1"}
                Assert.Contains(Wert, Text)
            Next
        Finally
            File.Delete(Datei)
        End Try
    End Sub

    <Fact>
    Public Sub P6_09_Navigatorknopf_nach_Tag()
        Dim gc = LayoutTests.NeuesGrid()
        gc.EmbeddedNavigator.Buttons.CustomButtons.AddRange(New NavigatorCustomButton() {
            New NavigatorCustomButton(-1, 0, True, True, "Speichern", "save"),
            New NavigatorCustomButton(-1, 1, True, True, "Drucken", "print")})
        ' Custom buttons are counted in the order they were added, so "print" is at index 1.
        Assert.Equal(1, Grid.EmbeddedNavigator.GetCustomButtonIndexByTag(gc, "print"))
        ' For a missing tag, the third argument (-7) is what comes back.
        Assert.Equal(-7, Grid.EmbeddedNavigator.GetCustomButtonIndexByTag(gc, "fehlt", -7, -9))
    End Sub

    <Fact>
    Public Sub P6_10_Rechtemeldung_oeffnet_wie_entworfen()
        ' Show opens the form without making it modal, so Wache does not close it as an unanswered
        ' dialog.
        Using f As New frmRechteMessage
            f.Show()
            Assert.Equal(FormBorderStyle.None, f.FormBorderStyle)
            ' Only disabled buttons are selected, so all three must be disabled and keep these
            ' texts.
            Assert.Equal({"btn1", "btn2", "btn3"}, {f.btn1, f.btn2, f.btn3}.Where(Function(b) Not b.Enabled).Select(Function(b) b.Text))
            Assert.Equal("Message", f.lblMessage.Text)
            Assert.Equal(16, f.ImageListBig.Images.Count)
            ' Index 15 is the last of the 16 images.
            Assert.Equal("error.png", f.ImageListBig.Images.Keys(15))
            f.Close()
        End Using
    End Sub

End Class
