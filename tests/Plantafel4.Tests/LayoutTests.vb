' P4-01…P4-06 and SaveLayoutInDB: grid layouts of BAU_Layout4.BAULayout in GridLayouts/GridLayoutStatus,
' the way the planning board stores and reloads its views (frmPlantafel.5.vb).
Imports System.ComponentModel
Imports BAU_Layout4
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports Universal4.Database

''' <summary>
''' Each test first removes every GridLayouts and GridLayoutStatus row of this program name, so
''' saved layouts and last-layout records never carry over between tests; user, program and form
''' stay fixed for all calls.
''' </summary>
Public Class LayoutTests

    Private Const Benutzer As Integer = 4711
    Private Const Programm As String = "P346Layout"
    Private Const Formular As String = "frmPlantafel"

    Public Sub New()
        ' Connects with the TestDb settings only when no connection is open yet, so a connection
        ' made earlier in the same run is reused.
        If DBSConnectionType = EnumConnectionType.NONE Then DBSConnect(TestDb.Server, TestDb.Database, TestDb.User, TestDb.Password, EnumConnectionType.SQLSERVER)
        TestDb.Exec("DELETE FROM GridLayouts WHERE ProgrammName = @p0", Programm)
        TestDb.Exec("DELETE FROM GridLayoutStatus WHERE ProgrammName = @p0", Programm)
    End Sub

    ''' <summary>A grid set up like the designer sets up gcPlantafel: one view, three bound columns.</summary>
    Friend Shared Function NeuesGrid(Optional Name As String = "gcPlantafel") As GridControl
        Dim gc As New GridControl
        Dim gv As New GridView
        ' The grid and view are wrapped in BeginInit/EndInit as designer code does, so the columns
        ' are set up the way the board's own grid is.
        CType(gc, ISupportInitialize).BeginInit()
        CType(gv, ISupportInitialize).BeginInit()
        gc.MainView = gv
        gc.Name = Name
        gc.ViewCollection.AddRange(New BaseView() {gv})
        gv.GridControl = gc
        ' Derives the view name by replacing the leading two characters, so "gcPlantafel" gives
        ' "gvPlantafel"; a name shorter than two characters would throw.
        gv.Name = "gv" & Name.Substring(2)
        ' Columns get visible indexes 0, 1 and 2 and width 75 each, so an untouched grid reads
        ' "Auftrag:75,Kunde:75,Menge:75".
        Dim i As Integer = 0
        For Each Feld In {"Auftrag", "Kunde", "Menge"}
            gv.Columns.Add(New GridColumn With {.Name = "col" & Feld, .FieldName = Feld, .Caption = Feld, .Visible = True, .VisibleIndex = i, .Width = 75})
            i += 1
        Next
        CType(gv, ISupportInitialize).EndInit()
        CType(gc, ISupportInitialize).EndInit()
        ' The table's column names match the FieldNames, so the three columns bind to data; Menge
        ' is typed Double.
        Dim dt As New DataTable
        dt.Columns.Add("Auftrag") : dt.Columns.Add("Kunde") : dt.Columns.Add("Menge", GetType(Double))
        dt.Rows.Add("A-1", "Meier", 3) : dt.Rows.Add("A-2", "Schulz", 1) : dt.Rows.Add("A-3", "Albers", 2)
        gc.DataSource = dt
        Return gc
    End Function

    ''' <summary>Column order and widths of the grid's view, e.g. "Kunde:140,Auftrag:75,Menge:75".</summary>
    Friend Shared Function Spalten(gc As GridControl) As String
        Dim gv = CType(gc.MainView, GridView)
        ' Hidden columns are left out and the rest are sorted by VisibleIndex, so the string
        ' reflects the on-screen order rather than the collection order.
        Return String.Join(",", gv.Columns.Cast(Of GridColumn).Where(Function(c) c.Visible).OrderBy(Function(c) c.VisibleIndex).Select(Function(c) c.FieldName & ":" & c.Width))
    End Function

    ''' <summary>The user's own arrangement: customer first and wider, quantity wider.</summary>
    Friend Shared Function Umgestellt(gc As GridControl) As GridControl
        Dim gv = CType(gc.MainView, GridView)
        ' Moving Kunde to index 0 pushes Auftrag and Menge one place right; with the widths this
        ' gives "Kunde:140,Auftrag:75,Menge:90".
        gv.Columns("Kunde").VisibleIndex = 0
        gv.Columns("Kunde").Width = 140
        gv.Columns("Menge").Width = 90
        Return gc
    End Function

    <Fact>
    Public Sub SaveLayoutInDB_Liste_und_Laden_in_ein_neues_Grid()
        Dim gc = Umgestellt(NeuesGrid())
        ' The expected string is captured from the grid before saving, so the load into a fresh,
        ' unchanged grid must reproduce order and widths from the database alone.
        Dim Erwartet = Spalten(gc)
        Assert.Equal("Kunde:140,Auftrag:75,Menge:90", Erwartet)
        BAULayout.SaveLayoutInDB(Benutzer, Programm, Formular, gc, "Mein Layout", True)

        Dim Neu = NeuesGrid()
        Assert.Equal({"Mein Layout"}, BAULayout.LoadLayoutListFromDB(Neu, Benutzer, Programm, Formular))
        Assert.True(BAULayout.LoadLayoutFromDB(Neu, Benutzer, Programm, Formular, "Mein Layout"))
        Assert.Equal(Erwartet, Spalten(Neu))
    End Sub

    <Fact>
    Public Sub SaveLayoutInDB_ueberschreibt_nur_wenn_gewuenscht()
        ' STANDARDLAYOUT is saved with Overwrite False on every data load; the first one stays.
        BAULayout.SaveLayoutInDB(Benutzer, Programm, Formular, NeuesGrid(), "STANDARDLAYOUT", False)
        ' The second save under the same name with Overwrite False must leave the first, default
        ' layout stored, so loading it onto a rearranged grid resets it to 75/75/75.
        BAULayout.SaveLayoutInDB(Benutzer, Programm, Formular, Umgestellt(NeuesGrid()), "STANDARDLAYOUT", False)
        Dim Neu = Umgestellt(NeuesGrid())
        BAULayout.LoadLayoutFromDB(Neu, Benutzer, Programm, Formular, "STANDARDLAYOUT")
        Assert.Equal("Auftrag:75,Kunde:75,Menge:75", Spalten(Neu))

        ' With Overwrite True the stored layout is replaced; the list count of 1 shows the name is
        ' updated in place, not added a second time.
        BAULayout.SaveLayoutInDB(Benutzer, Programm, Formular, Umgestellt(NeuesGrid()), "STANDARDLAYOUT", True)
        Neu = NeuesGrid()
        BAULayout.LoadLayoutFromDB(Neu, Benutzer, Programm, Formular, "STANDARDLAYOUT")
        Assert.Equal("Kunde:140,Auftrag:75,Menge:90", Spalten(Neu))
        Assert.Equal(1, BAULayout.LoadLayoutListFromDB(Neu, Benutzer, Programm, Formular).Count)
    End Sub

    <Fact>
    Public Sub P4_02_Loeschen()
        Dim gc = NeuesGrid()
        BAULayout.SaveLayoutInDB(Benutzer, Programm, Formular, gc, "Weg", True)
        BAULayout.SaveLayoutInDB(Benutzer, Programm, Formular, gc, "Bleibt", True)
        ' Deletion is keyed by the grid's name rather than the grid object; it returns True when
        ' the named layout existed.
        Assert.True(BAULayout.DeleteLayoutFromDB(Benutzer, Programm, Formular, gc.Name, "Weg"))
        Assert.Equal({"Bleibt"}, BAULayout.LoadLayoutListFromDB(gc, Benutzer, Programm, Formular))
        ' Loading a deleted name returns False.
        Assert.False(BAULayout.LoadLayoutFromDB(gc, Benutzer, Programm, Formular, "Weg"))
    End Sub

    <Fact>
    Public Sub P4_04_05_zuletzt_verwendetes_Layout()
        Dim gc = NeuesGrid()
        BAULayout.SaveLayoutInDB(Benutzer, Programm, Formular, gc, "Erstes", True)
        BAULayout.SaveLayoutInDB(Benutzer, Programm, Formular, gc, "Zweites", True)
        ' Before any SetLastLayoutID call there is no status row, and GetLastLayoutID returns -1.
        Assert.Equal(-1, BAULayout.GetLastLayoutID(Benutzer, Programm, Formular, gc.Name))

        ' the first call inserts the status row, the second updates it
        BAULayout.SetLastLayoutID(Benutzer, Programm, Formular, gc, "Zweites")
        Assert.Equal("Zweites", BAULayout.GetLastLayoutName(Benutzer, Programm, Formular, gc.Name))
        BAULayout.SetLastLayoutID(Benutzer, Programm, Formular, gc, "Erstes")
        Assert.Equal("Erstes", BAULayout.GetLastLayoutName(Benutzer, Programm, Formular, gc.Name))
        ' The stored last-layout ID is the LayoutID of the chosen GridLayouts row.
        Assert.Equal(CInt(TestDb.Scalar("SELECT LayoutID FROM GridLayouts WHERE ProgrammName = @p0 AND LayoutName = 'Erstes'", Programm)),
                     BAULayout.GetLastLayoutID(Benutzer, Programm, Formular, gc.Name))
        ' After two SetLastLayoutID calls only one status row exists for this program.
        Assert.Equal(1, CInt(TestDb.Scalar("SELECT COUNT(*) FROM GridLayoutStatus WHERE ProgrammName = @p0", Programm)))
    End Sub

    <Fact>
    Public Sub P4_06_Ansichtseinstellungen_schreiben_und_lesen()
        Dim gc = NeuesGrid()
        BAULayout.SaveLayoutInDB(Benutzer, Programm, Formular, gc, "Mein Layout", True)
        BAULayout.SetLastLayoutID(Benutzer, Programm, Formular, gc, "Mein Layout")

        ' The second record flips every flag and changes both numbers, so a read that left the
        ' first record's values in place would fail.
        For Each Satz In {New Object() {1, 250, True, False, True}, New Object() {0, 90, False, True, False}}
            BAULayout.SetLastLayoutSettings(Benutzer, Programm, Formular, gc.Name, CInt(Satz(0)), CInt(Satz(1)), CBool(Satz(2)), CBool(Satz(3)), CBool(Satz(4)))
            ' The ByRef outputs are preset to -5 and to the opposite of each expected flag, so the
            ' assert passes only if GetLastLayoutSettings writes every one of them.
            Dim Status As Integer = -5, Groesse As Integer = -5, Filter As Boolean = Not CBool(Satz(2)), Beschriftung As Boolean = Not CBool(Satz(3)), Geloeschte As Boolean = Not CBool(Satz(4))
            BAULayout.GetLastLayoutSettings(Benutzer, Programm, Formular, gc.Name, Status, Groesse, Filter, Beschriftung, Geloeschte)
            Assert.Equal(Satz, New Object() {Status, Groesse, Filter, Beschriftung, Geloeschte})
        Next
    End Sub

End Class
