' Shows the pallets of one order position alongside the warehouse stock of its article, and can
' build a rebooking report for those pallets. The constructor keeps only the planning-board rows
' for this order and position, then LadeDaten fills both grids from the database.
' Umbuchungsprotokoll later reads the pallet numbers from the loaded pallet grid, parses the
' matching rebooking entries from the pallet history and hands a DataSet to the report generator.
' Grid layouts are stored as XML under Application.StartupPath\Layouts: one standard copy per grid
' and one per login ID.
Option Explicit On
Option Infer Off
Option Strict On

Imports Universal4
Imports Universal4.Database
Imports ValdaTro

Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraPrintingLinks

Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository

Public Class frmPalettenliste

#Region "Properties"

    ''' <summary>
    ''' The order number, position and article number set in the constructor drive every query on
    ''' this form; the position is converted to an integer with Database.NINI before use, so a
    ''' non-numeric value becomes 0.
    ''' </summary>
    Public Property Auftragsnummer() As String
    Public Property Auftragsposition() As String
    Public Property Artikelnummer() As String

#End Region

#Region "Member"

    ''' <summary>
    ''' Each of these tables is replaced by a fresh table on every LadeDaten call; dtPlantafel is
    ''' filled once in the constructor and only copied afterwards.
    ''' </summary>
    Private dtPalettenliste As New DataTable
    Private dtLagerbestand As New DataTable
    Private dtPlantafel As New DataTable

#End Region

#Region "New"

    ''' <summary>
    ''' xPlantafel is only read here; the form keeps its own filtered copy, so later changes to the
    ''' caller's table are not seen.
    ''' </summary>
    Public Sub New(xAuftragsnummer As String, xAuftragsposition As String, xArtikelnummer As String, xPlantafel As DataTable)

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        Me.Auftragsnummer = xAuftragsnummer
        Me.Auftragsposition = xAuftragsposition
        Me.Artikelnummer = xArtikelnummer

        ' Copy followed by Rows.Clear keeps the full column schema of the planning board while
        ' starting with no rows.
        Me.dtPlantafel = xPlantafel.Copy
        Me.dtPlantafel.Rows.Clear()

        ' Only rows whose order number and position both match are imported; ImportRow keeps the
        ' column values of each source row.
        Dim rows() As DataRow = xPlantafel.Select("[Auftrag-Nr]='" & Database.NINS(xAuftragsnummer, "", "") & "' AND [Auftragsposition]=" & Database.NINI(xAuftragsposition, 0, 0).ToString)
        Dim rowindex As Integer = 0
        Do While rowindex < rows.Length
            Dim row As DataRow = rows(rowindex)
            Me.dtPlantafel.ImportRow(row)
            rowindex += 1
        Loop

        Me.StartPosition = FormStartPosition.CenterScreen
        Me.Text = "Palettenliste - Auftrag: " & Me.Auftragsnummer & "/" & Me.Auftragsposition

        ' The data is loaded before the form is shown, so the grids are filled when Shown restores
        ' the saved layouts.
        Me.LadeDaten()

    End Sub

#End Region

#Region "Methods"

    ''' <summary>
    ''' Reloads both grids from the database; also run by the refresh button. Any exception is only
    ''' logged, and a grid whose query failed keeps its previous data source.
    ''' </summary>
    Private Sub LadeDaten()

        Try

            Me.dtPalettenliste = New DataTable
            Me.dtLagerbestand = New DataTable

            '-----------------------------------------------------------------------------------------------------

            '1. Ermittlung aller Paletten, die schon umgebucht wurden, in eine Liste

            Dim dtumbuchungen As DataTable = Nothing
            Dim alleumgebuchtenpalettennummern As New List(Of String)

            ' Collects the pallet number of every pallet with at least one 'Umbuchen:' history
            ' entry, regardless of order, so step 2 can flag the rebooked pallets.
            Database.DBSRead(dtumbuchungen, "SELECT DISTINCT PalNr FROM Palettelebenslauf WHERE Aktion LIKE 'Umbuchen:%'", Nothing, False, True)
            For i As Integer = 0 To dtumbuchungen.Rows.Count - 1
                alleumgebuchtenpalettennummern.Add(Database.NINS(dtumbuchungen.Rows(i)("PalNr"), "", ""))
            Next i

            '-----------------------------------------------------------------------------------------------------

            '2. Sql-Statement aufbauen und Paletten laden

            Dim sql As String = String.Empty

            sql = "SELECT "
            sql &= " P.Auftrag AS Auftragsnummer, P.Position AS Auftragsposition, "
            sql &= " P.Nummer AS Palettenscheinnummer, P.Inhalt AS Palettenscheinmenge, "
            sql &= " P.KZ AS Kennzeichen, "
            sql &= " ADR.Kunden_Nr AS Kundennummer, ADR.Name1,ADR.Name2, "
            sql &= " ART.Artikelnummer, ART.Bezeichnung1, ART.Bezeichnung2, ART.Bezeichnung3, "
            sql &= " L.Lagerort, L.Menge AS Lagermenge, "
            sql &= " 0 AS Umbuchung "
            sql &= " FROM "
            ' Left joins keep pallets with no stock, customer or article record; a pallet whose
            ' number matches several stock rows appears once per stock row.
            sql &= " ((Palette AS P LEFT OUTER JOIN "
            sql &= " Lagerverwaltung AS L ON P.Nummer = L.Chargennummer) LEFT OUTER JOIN "
            sql &= " Adressenstamm AS ADR ON P.Kunde = ADR.Kunden_Nr) LEFT OUTER JOIN "
            sql &= " Artikelstamm AS ART ON P.Artikel = ART.Artikelnummer "
            sql &= " WHERE "
            sql &= " P.Auftrag = '" & Replace(Me.Auftragsnummer, "'", "''") & "' "
            sql &= " AND P.Position = " & Database.NINI(Me.Auftragsposition, 0, 0).ToString & " AND P.Feld = 'Palettenscheinmenge' "

            Database.DBSRead(Me.dtPalettenliste, sql, Nothing, False, True)

            ' The Umbuchung column starts at 0 in the query and is set to 1 in memory for each
            ' listed pallet; the database is not changed.
            For i As Integer = 0 To Me.dtPalettenliste.Rows.Count - 1
                If alleumgebuchtenpalettennummern.Contains(Database.NINS(Me.dtPalettenliste.Rows(i)("Palettenscheinnummer"), "", "")) Then
                    Me.dtPalettenliste.Rows(i)("Umbuchung") = 1
                End If
            Next i

            ' Binding after the flags are set makes the grid show the finished values at once.
            Me.gPalettenliste.DataSource = Me.dtPalettenliste

            '-----------------------------------------------------------------------------------------------------

            '3. Lagerbestand laden

            sql = "SELECT "
            sql &= " L.Lagerort, L.Menge AS Lagermenge, L.Chargennummer AS Charge, "
            sql &= " ART.Artikelnummer, ART.Bezeichnung1, ART.Bezeichnung2, ART.Bezeichnung3, "
            sql &= " P.Auftrag AS Auftragsnummer, P.Position AS Auftragsposition, "
            sql &= " P.Nummer AS Palettenscheinnummer, P.Inhalt AS Palettenscheinmenge, "
            sql &= " P.KZ AS Kennzeichen "
            sql &= " FROM "
            ' Stock rows are the base here, so stock of the article without a matching pallet
            ' still appears, with empty pallet columns.
            sql &= " (Lagerverwaltung AS L LEFT OUTER JOIN "
            sql &= " Palette AS P ON  L.Chargennummer = P.Nummer AND P.Feld = 'Palettenscheinmenge') LEFT OUTER JOIN "
            sql &= " Artikelstamm AS ART ON ART.Artikelnummer = L.Artikelnummer "
            sql &= " WHERE L.Artikelnummer = '" & Replace(Me.Artikelnummer, "'", "''") & "' "

            Database.DBSRead(Me.dtLagerbestand, sql, Nothing, False, True)

            Me.gLagerbestand.DataSource = Me.dtLagerbestand

            '-----------------------------------------------------------------------------------------------------

        Catch ex As Exception
            ' Errors from any of the three queries end up here; the message goes to ERROR.LOG and
            ' the form stays open.
            FileIO.WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
        End Try

    End Sub

#End Region

#Region "Form"

    ''' <summary>
    ''' Stores the current grid layouts under the user's login ID so they come back the next time
    ''' the form opens.
    ''' </summary>
    Private Sub frmPalettenliste_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        Me.saveMyLayout()
    End Sub

    ''' <summary>
    ''' The designer layout must be saved as the standard before the user layout is loaded; in the
    ''' reverse order the standard file would hold the user's layout and the reset button could no
    ''' longer restore the default.
    ''' </summary>
    Private Sub frmPalettenliste_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        Me.saveStandardLayout()
        Me.loadMyLayout()
    End Sub

#End Region

#Region "Layout"

    ''' <summary>
    ''' Overwrites the standard layout files on every Shown, so they always hold the layout the form
    ''' starts with.
    ''' </summary>
    Private Sub saveStandardLayout()
        Try
            If IO.Directory.Exists(Application.StartupPath & "\Layouts") = False Then IO.Directory.CreateDirectory(Application.StartupPath & "\Layouts")
            Me.gvPalettenliste.SaveLayoutToXml(Application.StartupPath & "\Layouts\Palettenliste.xml", DevExpress.Utils.OptionsLayoutBase.FullLayout)
            Me.gvLagerbestand.SaveLayoutToXml(Application.StartupPath & "\Layouts\Lagerbestand.xml", DevExpress.Utils.OptionsLayoutBase.FullLayout)
        Catch ex As Exception
            FileIO.WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
        End Try
    End Sub

    ''' <summary>
    ''' A grid whose standard file does not exist keeps its current layout.
    ''' </summary>
    Private Sub loadStandardLayout()
        Try
            If IO.Directory.Exists(Application.StartupPath & "\Layouts") = False Then IO.Directory.CreateDirectory(Application.StartupPath & "\Layouts")
            If My.Computer.FileSystem.FileExists(Application.StartupPath & "\Layouts\Palettenliste.xml") = True Then
                Me.gvPalettenliste.RestoreLayoutFromXml(Application.StartupPath & "\Layouts\Palettenliste.xml", DevExpress.Utils.OptionsLayoutBase.FullLayout)
            End If
            If My.Computer.FileSystem.FileExists(Application.StartupPath & "\Layouts\Lagerbestand.xml") = True Then
                Me.gvLagerbestand.RestoreLayoutFromXml(Application.StartupPath & "\Layouts\Lagerbestand.xml", DevExpress.Utils.OptionsLayoutBase.FullLayout)
            End If
        Catch ex As Exception
            FileIO.WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
        End Try
    End Sub

    ''' <summary>
    ''' File names are prefixed with LoginData.ID, e.g. ID 7 gives 7_Palettenliste.xml, so each user
    ''' keeps separate layouts.
    ''' </summary>
    Private Sub saveMyLayout()
        Try
            If IO.Directory.Exists(Application.StartupPath & "\Layouts") = False Then IO.Directory.CreateDirectory(Application.StartupPath & "\Layouts")
            Me.gvPalettenliste.SaveLayoutToXml(Application.StartupPath & "\Layouts\" & LoginData.ID.ToString & "_Palettenliste.xml", DevExpress.Utils.OptionsLayoutBase.FullLayout)
            Me.gvLagerbestand.SaveLayoutToXml(Application.StartupPath & "\Layouts\" & LoginData.ID.ToString & "_Lagerbestand.xml", DevExpress.Utils.OptionsLayoutBase.FullLayout)
        Catch ex As Exception
            FileIO.WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
        End Try
    End Sub

    ''' <summary>
    ''' Missing per-user files are skipped, so a first-time user sees the standard layout.
    ''' </summary>
    Private Sub loadMyLayout()
        Try
            If IO.Directory.Exists(Application.StartupPath & "\Layouts") = False Then IO.Directory.CreateDirectory(Application.StartupPath & "\Layouts")
            If My.Computer.FileSystem.FileExists(Application.StartupPath & "\Layouts\" & LoginData.ID.ToString & "_Palettenliste.xml") = True Then
                Me.gvPalettenliste.RestoreLayoutFromXml(Application.StartupPath & "\Layouts\" & LoginData.ID.ToString & "_Palettenliste.xml", DevExpress.Utils.OptionsLayoutBase.FullLayout)
            End If
            If My.Computer.FileSystem.FileExists(Application.StartupPath & "\Layouts\" & LoginData.ID.ToString & "_Lagerbestand.xml") = True Then
                Me.gvLagerbestand.RestoreLayoutFromXml(Application.StartupPath & "\Layouts\" & LoginData.ID.ToString & "_Lagerbestand.xml", DevExpress.Utils.OptionsLayoutBase.FullLayout)
            End If
        Catch ex As Exception
            FileIO.WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
        End Try
    End Sub

    ''' <summary>
    ''' Restores the standard layout for both grids; the user file is only overwritten when the form
    ''' closes.
    ''' </summary>
    Private Sub btnLayoutReset_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnLayoutReset.ItemClick
        Me.loadStandardLayout()
    End Sub

#End Region

#Region "Navigation"

    ''' <summary>
    ''' Opens a landscape A4 print preview of the pallet grid only; the stock grid is not printed.
    ''' </summary>
    Private Sub btnPrint_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnPrint.ItemClick
        Dim ps As PrintingSystem = New PrintingSystem
        Dim link As PrintableComponentLink = New PrintableComponentLink(ps)
        link.Landscape = True
        link.Margins.Top = 50
        link.Margins.Bottom = 15
        link.Margins.Left = 15
        link.Margins.Right = 15
        link.PaperKind = System.Drawing.Printing.PaperKind.A4

        ' The grid control is printed as currently shown, so the filters, sorting and columns of
        ' the active layout apply.
        link.Component = Me.gPalettenliste
        link.ShowPreviewDialog()
    End Sub

    ''' <summary>
    ''' Rebuilds both grids, including the rebooking flags, from the current database state.
    ''' </summary>
    Private Sub btnRefresh_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnRefresh.ItemClick
        Me.LadeDaten()
    End Sub

    Private Sub btnClose_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnClose.ItemClick
        Me.Close()
    End Sub
#End Region

#Region "Report"

    Private Sub btnUmbuchungsprotokollDesigner_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnUmbuchungsprotokollDesigner.ItemClick
        Me.Umbuchungsprotokoll(True)
    End Sub

    Private Sub btnUmbuchungsprotokoll_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnUmbuchungsprotokoll.ItemClick
        Me.Umbuchungsprotokoll(False)
    End Sub

    ''' <summary>
    ''' Builds a DataSet with the tables Auftrag and Umbuchung and shows it in the report designer
    ''' when Designer is True, otherwise as a report. Nothing is shown when the pallet grid has no
    ''' rows.
    ''' </summary>
    Private Sub Umbuchungsprotokoll(Optional Designer As Boolean = False)
        Try

            Dim AllePalettenscheinnummern As String = String.Empty

            '-----------------------------------------------------------------------------------------------------
            'Dataset-Objekt erzeugen

            Dim dsDaten As New DataSet("Umbuchungsprotokoll")
            Dim dtUmbuchungen As DataTable = Nothing
            Dim dtAuftrag As New DataTable
            Dim dtUmbuchung As New DataTable

            '-----------------------------------------------------------------------------------------------------
            'Datenkonzept erarbeiten

            With dtUmbuchung.Columns
                .Add("Datum", GetType(Date))
                .Add("Auftragsnummer")
                .Add("Auftragsposition", GetType(Integer))
                .Add("Artikelnummer")
                .Add("QuellPalette")
                .Add("QuellMenge", GetType(Double))
                .Add("QuellLager")
                .Add("Umbuchungsmenge", GetType(Double))
                .Add("ZielPalette")
                .Add("ZielMenge", GetType(Double))
                .Add("ZielLager")
                .Add("Benutzer")
                .Add("Kunde")
                .Add("Aktion")
            End With

            Dim row As DataRow = Nothing
            Dim tmp As String = String.Empty

            '-----------------------------------------------------------------------------------------------------
            'Daten ermitteln

            'Palettenscheinnummern ermitteln
            Dim dt As DataTable = CType(Me.gPalettenliste.DataSource, DataTable)
            ' Builds a comma-separated list of quoted pallet numbers for the IN clause, doubling
            ' single quotes in each number; with pallets 4711 and 4712 it yields '4711','4712'.
            For i As Integer = 0 To dt.Rows.Count - 1
                If AllePalettenscheinnummern.Length > 0 Then
                    AllePalettenscheinnummern &= ",'" & Replace(Database.NINS(dt.Rows(i)("Palettenscheinnummer"), "", ""), "'", "''") & "'"
                Else
                    AllePalettenscheinnummern &= "'" & Replace(Database.NINS(dt.Rows(i)("Palettenscheinnummer"), "", ""), "'", "''") & "'"
                End If
            Next i
            dt = Nothing

            ' An empty list would make an invalid IN () clause, so the whole report is skipped
            ' then.
            If AllePalettenscheinnummern.Length > 0 Then

                'Sql-Statement zum Ermitteln der Umbuchungen erzeugen und Umbuchungen laden
                Database.DBSRead(dtUmbuchungen, "SELECT * FROM PaletteLebenslauf WHERE Aktion LIKE " & Database.NINS(FileIO.INISRead("Palettenliste", "Umbuchungsprotokoll", "'Umbuchen:%'", FileIO.TextEncodings.Default, True, False), "", "") & " AND PalNr IN (" _
                                 & AllePalettenscheinnummern & ") ORDER BY Datum", Nothing, False, True)

                'Plantafel-Daten als Tabelle Auftrag in das Dataset übernehmen
                dtAuftrag = Me.dtPlantafel.Copy
                ' The table names Auftrag and Umbuchung are the names the report receives in the
                ' DataSet.
                dtAuftrag.TableName = "Auftrag"
                dsDaten.Tables.Add(dtAuftrag)

                'Umbuchungen durchlaufen
                For i As Integer = 0 To dtUmbuchungen.Rows.Count - 1

                    row = dtUmbuchung.NewRow
                    row("Datum") = dtUmbuchungen.Rows(i)("Datum")
                    row("Auftragsnummer") = dtUmbuchungen.Rows(i)("Auftrag")
                    row("Auftragsposition") = dtUmbuchungen.Rows(i)("Position")
                    row("Artikelnummer") = dtUmbuchungen.Rows(i)("Artikel")
                    row("Benutzer") = dtUmbuchungen.Rows(i)("Benutzer")
                    row("Kunde") = dtUmbuchungen.Rows(i)("Kunde")
                    row("Aktion") = dtUmbuchungen.Rows(i)("Aktion")
                    ' Select Case True takes the first case whose text check matches; entries
                    ' containing neither 'aus Palette' nor 'in Palette' add no row.
                    Select Case True
                        Case Database.NINS(dtUmbuchungen.Rows(i)("Aktion"), "", "").Contains("aus Palette")
                            tmp = Database.NINS(dtUmbuchungen.Rows(i)("Aktion"), "", "")
                            ' Assumes the quantity starts after the first ten characters and ends
                            ' at the next space. For 'Umbuchen: 1.250 Stk aus Palette 4711 (A-01)'
                            ' this gives '1.250', and removing the dots gives 1250. If no space
                            ' follows, Substring throws and the outer Catch aborts the report.
                            tmp = tmp.Substring(10).Trim
                            tmp = tmp.Substring(0, tmp.IndexOf(" ")).Trim
                            tmp = tmp.Replace(".", String.Empty)
                            row("Umbuchungsmenge") = Database.NIND(tmp, 0D, 0D)
                            tmp = Database.NINS(dtUmbuchungen.Rows(i)("Aktion"), "", "")
                            ' Skips 'Palette' plus the following space, then cuts at '(': the
                            ' example above gives source pallet 4711, and the text between the
                            ' parentheses gives location A-01.
                            tmp = tmp.Substring(tmp.IndexOf("Palette") + 8).Trim
                            tmp = tmp.Substring(0, tmp.IndexOf("(")).Trim
                            row("QuellPalette") = tmp
                            ' The quantity of the other pallet is not recorded in the entry, so it
                            ' is set to 0; the history row's own pallet and quantity become the
                            ' target side.
                            row("QuellMenge") = 0
                            tmp = Database.NINS(dtUmbuchungen.Rows(i)("Aktion"), "", "")
                            tmp = tmp.Substring(tmp.IndexOf("(") + 1).Trim
                            tmp = tmp.Substring(0, tmp.IndexOf(")")).Trim
                            row("QuellLager") = tmp
                            row("ZielPalette") = dtUmbuchungen.Rows(i)("PalNr")
                            row("ZielMenge") = dtUmbuchungen.Rows(i)("Menge")
                            ' The target location is the last location assigned to the history
                            ' pallet before this entry's timestamp.
                            row("ZielLager") = Me.LetzterLagerort(Database.NINS(dtUmbuchungen.Rows(i)("PalNr"), "", ""), Database.NINT(dtUmbuchungen.Rows(i)("Datum"), Nothing, Database.EnumTimeType.DateTime))
                            dtUmbuchung.Rows.Add(row)

                        ' Mirror of the case above: the history pallet is the source and the
                        ' pallet named in the text is the target.
                        Case Database.NINS(dtUmbuchungen.Rows(i)("Aktion"), "", "").Contains("in Palette")
                            tmp = Database.NINS(dtUmbuchungen.Rows(i)("Aktion"), "", "")
                            tmp = tmp.Substring(10).Trim
                            tmp = tmp.Substring(0, tmp.IndexOf(" ")).Trim
                            tmp = tmp.Replace(".", String.Empty)
                            row("Umbuchungsmenge") = Database.NIND(tmp, 0D, 0D)
                            row("QuellPalette") = dtUmbuchungen.Rows(i)("PalNr")
                            row("QuellMenge") = dtUmbuchungen.Rows(i)("Menge")
                            row("QuellLager") = Me.LetzterLagerort(Database.NINS(dtUmbuchungen.Rows(i)("PalNr"), "", ""), Database.NINT(dtUmbuchungen.Rows(i)("Datum"), Nothing, Database.EnumTimeType.DateTime))
                            tmp = Database.NINS(dtUmbuchungen.Rows(i)("Aktion"), "", "")
                            tmp = tmp.Substring(tmp.IndexOf("Palette") + 8).Trim
                            tmp = tmp.Substring(0, tmp.IndexOf("(")).Trim
                            row("ZielPalette") = tmp
                            ' As above, the pallet named in the text gets quantity 0 because its
                            ' amount is not in the entry.
                            row("ZielMenge") = 0
                            tmp = Database.NINS(dtUmbuchungen.Rows(i)("Aktion"), "", "")
                            tmp = tmp.Substring(tmp.IndexOf("(") + 1).Trim
                            tmp = tmp.Substring(0, tmp.IndexOf(")")).Trim
                            row("ZielLager") = tmp
                            dtUmbuchung.Rows.Add(row)

                    End Select

                Next i

                'DataTable benennen und dem Dataset hinzufügen
                dtUmbuchung.TableName = "Umbuchung"
                dsDaten.Tables.Add(dtUmbuchung)

                ' Both calls receive the same DataSet and report name; only the dialog differs.
                If Designer = True Then
                    Formulargenerator.Designer.ShowDialog(dsDaten, "Umbuchungsprotokoll")
                Else
                    Formulargenerator.Report.ShowDialog(dsDaten, "Umbuchungsprotokoll")
                End If

            End If

        Catch ex As Exception
            FileIO.WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
        End Try

    End Sub

    ''' <summary>
    ''' Returns the location of a pallet as of Stichtag: the newest 'Lagerort zugewiesen:' entry
    ''' strictly before that time, otherwise the pallet's current stock row, otherwise an empty
    ''' string.
    ''' </summary>
    Private Function LetzterLagerort(Palettenscheinnummer As String, Stichtag As DateTime) As String
        Try

            Dim dt As DataTable = Nothing
            Dim lagerort As String = String.Empty

            ' Datum< excludes an assignment made at exactly the rebooking time; TOP 1 with ORDER
            ' BY Datum DESC picks the latest earlier one.
            Database.DBSRead(dt, "SELECT TOP 1 * FROM PaletteLebenslauf WHERE PalNr='" & Replace(Palettenscheinnummer, "'", "''") & "' AND Aktion LIKE 'Lagerort zugewiesen:%' AND Datum<" & Database.DBSDateTime(Stichtag, 0) & " ORDER BY Datum DESC", Nothing, False, True)

            If dt.Rows.Count > 0 Then
                lagerort = Database.NINS(dt.Rows(0)("Aktion"), "", "")
                ' Removes the 20-character prefix that the LIKE filter requires and drops any text
                ' from '(' onward, so only the location name remains.
                lagerort = lagerort.Substring(20).Trim
                If lagerort.Contains("(") = True Then lagerort = lagerort.Substring(0, lagerort.IndexOf("(")).Trim
            Else
                ' The fallback reads the stock table without a date, so it gives the location at
                ' read time, not at Stichtag; with several stock rows the first one returned is
                ' used.
                Database.DBSRead(dt, "SELECT * FROM Lagerverwaltung WHERE Chargennummer='" & Replace(Palettenscheinnummer, "'", "''") & "'", Nothing, False, True)
                If dt.Rows.Count > 0 Then
                    lagerort = Database.NINS(dt.Rows(0)("Lagerort"), "", "")
                End If
            End If

            Return lagerort

        Catch ex As Exception
            FileIO.WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
            ' An empty result on error lets the report still build its row, with a blank location.
            Return String.Empty
        End Try
    End Function

#End Region

End Class
