' Shows the reservation hierarchy of one order position as a tree, and shows the supply data for
' whichever tree node is focused in a master-detail grid. The constructor stores order number and
' position, then builds the tree once: reservation rows get a ParentID from the nearest earlier
' row one level higher. Stock articles at the order's picking locations that are not already
' reserved are appended with level -1. Each focus change rebuilds five tables for the node's
' article and links them by article number under one master table bound to the grid. Option
' Compare Text makes string comparisons in this file's code case-insensitive.
Option Compare Text

Imports Universal4

Public Class frmHierarchieReservierung
    ''' <summary>
    ''' Bound to the tree list; holds reservation rows plus appended stock rows, and keeps the
    ''' hidden Ebene, Auftragsnummer and Auftragsposition columns that the focus handler reads back.
    ''' </summary>
    Private dtTreeView As New DataTable
    ''' <summary>
    ''' Replaced on every focus change, so table and relation names never collide with those of an
    ''' earlier node.
    ''' </summary>
    Private dsDetail As New DataSet

    ''' <summary>
    ''' Refilled per focus change; only copies of these go into dsDetail.
    ''' </summary>
    Private dtReservierung As New DataTable
    Private dtBestellungenZuAuftrag As New DataTable
    Private dtBestellungenFrei As New DataTable
    Private dtLagerbestand As New DataTable
    Private dtEinkaufsdaten As New DataTable

    Private pAuftragsnummer As String
    Public Property Auftragsnummer() As String
        Get
            Return pAuftragsnummer
        End Get
        Set(ByVal val As String)
            pAuftragsnummer = val
        End Set
    End Property
    Private pAuftragsposition As Integer
    Public Property Auftragsposition() As Integer
        Get
            Return pAuftragsposition
        End Get
        Set(ByVal val As Integer)
            pAuftragsposition = val
        End Set
    End Property

    ''' <summary>
    ''' Both properties must be set before TreeviewAufbauen runs, because all of its queries filter
    ''' on them.
    ''' </summary>
    Public Sub New(xAuftragsnummer As String, xAuftragsposition As Integer)
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.

        Auftragsnummer = xAuftragsnummer
        Auftragsposition = xAuftragsposition

        Call TreeviewAufbauen
    End Sub

    'Hochkommas für SQL-Textliterale verdoppeln
    Private Shared Function SqlText(ByVal xValue As Object) As String
        ' Concatenating with "" turns Nothing or DBNull into an empty string, and doubling quotes
        ' keeps a value such as O'Neil inside the literal as O''Neil.
        Return CStr(xValue & "").Replace("'", "''")
    End Function

    ''' <summary>
    ''' Builds the tree data in two queries, derives parent links from row order and level, appends
    ''' unreserved stock rows with fresh IDs, then binds and configures the tree list.
    ''' </summary>
    Private Sub TreeviewAufbauen()
        Try
            Dim xSQL As String = String.Empty
            Dim xTable As New DataTable
            ' Tracks the highest reservation Position so appended stock rows get IDs that cannot
            ' clash with reservation IDs.
            Dim iMaxID As Integer = 0

            dtTreeView = New DataTable
            xSQL = "SELECT "
            xSQL &= "Reservierungen.Auftragsnummer,Reservierungen.Artikelnummer,Reservierungen.Auftragsposition, "
            xSQL &= "Reservierungen.Position AS ID,Reservierungen.Ebene,Reservierungen.Bezeichnung1, "
            xSQL &= "Reservierungen.Bezeichnung2,Reservierungen.Bezeichnung3,KommLager.Lagerort "
            xSQL &= "FROM "
            xSQL &= "Reservierungen LEFT OUTER JOIN "
            xSQL &= "KommLager ON Reservierungen.Auftragsnummer = KommLager.Belegnummer AND Reservierungen.Auftragsposition = KommLager.Position "
            xSQL &= "WHERE "
            ' Order number is quoted as text, position is concatenated as a number.
            xSQL &= "Reservierungen.Auftragsnummer = '" & SqlText(Me.Auftragsnummer) & "' AND Reservierungen.Auftragsposition = " & Me.Auftragsposition & " "
            xSQL &= "ORDER BY "
            ' Ordering by Position is required: the parent search below relies on a parent
            ' appearing before its children.
            xSQL &= "Reservierungen.Position "
            DBSRead(dtTreeView, xSQL, Nothing, False, True)

            'Parent-ID einfügen mit Vater/Kind Beziehung (ID ist Vater und ParentID ist Kind). Bei denen, die keinen Parent brauchen
            'wird ParentID = 0 gesetzt. Sämtlicher abhängiger Bestand kriegt ParentID = -1 (leere Zeile im Treeview)
            dtTreeView.Columns.Add("ParentID", GetType(Double))

            If Not dtTreeView Is Nothing Then
                ' For each row, the inner loop walks upward from the row itself and takes the
                ' first row whose Ebene is exactly one less. Example: IDs 1,2,3,4 with Ebene
                ' 0,1,2,1 give ParentIDs 0,1,2,1. Row 4 skips row 3 (Ebene 2) and row 2 (Ebene 1),
                ' then stops at row 1. A row with no such predecessor keeps ParentID 0.
                For x As Integer = dtTreeView.Rows.Count - 1 To 0 Step -1
                    dtTreeView.Rows(x)("ParentID") = 0
                    'Höchste ID ermitteln
                    If iMaxID < dtTreeView.Rows(x)("ID") Then
                        iMaxID = dtTreeView.Rows(x)("ID")
                    End If
                    'Parent suchen:
                    'Aktuelle Zeile: x
                    For y As Integer = x To 0 Step -1
                        'Suche erste Zeile nach oben, die eine Stufe höher ist als die aktuelle:
                        If NINI(dtTreeView.Rows(y)("Ebene"), 0, 0) = NINI(dtTreeView.Rows(x)("Ebene"), 0, 0) - 1 Then
                            'Vater-ID = ID der Zeile mit der Ebene-1
                            dtTreeView.Rows(x)("ParentID") = NIND(dtTreeView.Rows(y)("ID"), 0, 0)
                            Exit For
                        End If
                    Next
                Next

                ' Finds articles stored at the locations KommLager assigns to this order position,
                ' excluding articles already reserved for it. Order number and position are
                ' selected as literals so these rows carry the same key columns as the reservation
                ' rows.
                xSQL = "SELECT '" & SqlText(Me.Auftragsnummer) & "' AS Auftragsnummer, " & Me.Auftragsposition & " AS Auftragsposition,Lagerverwaltung.Artikelnummer, "
                xSQL &= "Artikelstamm.Bezeichnung1,Artikelstamm.Bezeichnung2,Artikelstamm.Bezeichnung3,Lagerverwaltung.Lagerort "
                xSQL &= "FROM "
                xSQL &= "Lagerverwaltung INNER JOIN "
                xSQL &= "Artikelstamm ON Lagerverwaltung.Artikelnummer = Artikelstamm.Artikelnummer "
                xSQL &= "WHERE "
                xSQL &= "Lagerverwaltung.Lagerort IN "
                xSQL &= "(SELECT Lagerort FROM KommLager "
                xSQL &= "WHERE Belegnummer = '" & SqlText(Me.Auftragsnummer) & "' AND Position = " & Me.Auftragsposition & ")"
                xSQL &= "AND NOT Lagerverwaltung.Artikelnummer IN "
                xSQL &= "(SELECT Artikelnummer FROM Reservierungen "
                xSQL &= "WHERE Auftragsnummer = '" & SqlText(Me.Auftragsnummer) & "' AND Auftragsposition = " & Me.Auftragsposition & ")"
                DBSRead(xTable, xSQL, Nothing, False, True)

                If Not xTable Is Nothing Then
                    ' The added columns take the types of the tree table's columns so Merge lines
                    ' them up by name with matching types.
                    xTable.Columns.Add("ID", dtTreeView.Columns("ID").DataType) : xTable.Columns.Add("ParentID", GetType(Double)) : xTable.Columns.Add("Ebene", dtTreeView.Columns("Ebene").DataType)
                    ' Stock rows continue numbering after the highest reservation ID. Example:
                    ' maximum Position 7 gives IDs 8, 9, …. Ebene -1 is the marker the focus
                    ' handler tests to query the article master instead of the reservations.
                    For x As Integer = 0 To xTable.Rows.Count - 1
                        'Sondernr.-Liste wird hier einfach mit ID immer höher werdenden Zahlen versehen
                        iMaxID = iMaxID + 1 : xTable.Rows(x)("ID") = iMaxID : xTable.Rows(x)("ParentID") = -1 : xTable.Rows(x)("Ebene") = -1
                    Next
                End If

                dtTreeView.Merge(xTable)

                ' ParentFieldName and KeyFieldName together form the hierarchy: each row is placed
                ' under the row whose ID equals its ParentID.
                tlAuftrag.DataSource = dtTreeView
                tlAuftrag.ParentFieldName = "ParentID" 'Vater-Kind-Beziehung (Vater = ID, Kind=ParentID)
                tlAuftrag.KeyFieldName = "ID"
                ' These columns are only hidden, not removed, because the focus handler reads them
                ' from the node.
                tlAuftrag.Columns("Ebene").Visible = False
                tlAuftrag.Columns("Auftragsposition").Visible = False
                tlAuftrag.Columns("Auftragsnummer").Visible = False
            End If
        Catch ex As Exception
            ' On any failure the error is logged and the tree keeps whatever binding it had
            ' reached.
            WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the detail grid for the focused node: one master query, four child queries on the
    ''' same article, then named copies in a new DataSet joined by relations.
    ''' </summary>
    Private Sub tlAuftrag_FocusedNodeChanged(sender As Object, e As DevExpress.XtraTreeList.FocusedNodeChangedEventArgs) Handles tlAuftrag.FocusedNodeChanged
        Try
            dsDetail = New DataSet

            dtReservierung = New DataTable
            dtBestellungenZuAuftrag = New DataTable
            dtBestellungenFrei = New DataTable
            dtLagerbestand = New DataTable
            dtEinkaufsdaten = New DataTable

            Dim xSQL As String = String.Empty
            Dim xRel As DataRelation

            ' Stock rows have no reservation record, so the article master is read instead. Empty
            ' literals stand in for the reservation-only columns so the grid gets the same column
            ' set either way.
            If e.Node.Item("Ebene") = -1 Then
                'Keine Verzweigung nötig
                xSQL = "SELECT "
                xSQL &= "Artikelnummer, Art,'' AS gew_Termin,'' AS best_Termin, Bezeichnung1, Bezeichnung2,"
                xSQL &= "Bezeichnung3, Zeichnungsnummer, '' AS Auftragsmenge, '' AS Einzelbedarf, '' AS Verfügbar,"
                xSQL &= "'' AS Ablieferung "
                xSQL &= "FROM "
                xSQL &= "Artikelstamm AS ReservierungenDetail "
                xSQL &= "WHERE "
                xSQL &= "Artikelnummer = '" & SqlText(e.Node.Item("Artikelnummer")) & "' "
            Else
                xSQL = "SELECT "
                xSQL &= "Artikelnummer, Art, gew_Termin, best_Termin, Bezeichnung1, Bezeichnung2,"
                xSQL &= "Bezeichnung3, Zeichnungsnummer, Auftragsmenge, Einzelbedarf, Verfügbar,"
                xSQL &= "Ablieferung "
                xSQL &= "FROM "
                xSQL &= "Reservierungen AS ReservierungenDetail "
                xSQL &= "WHERE "
                ' Position is matched against the node's ID because the tree query aliased
                ' Reservierungen.Position as ID.
                xSQL &= "Auftragsnummer = '" & SqlText(e.Node.Item("Auftragsnummer")) & "' AND Auftragsposition = " & e.Node.Item("Auftragsposition") & " AND Artikelnummer = '" & SqlText(e.Node.Item("Artikelnummer")) & "' AND Position = " & e.Node.Item("ID")
            End If

            DBSRead(dtReservierung, xSQL, Nothing, False, True)

            xSQL = "SELECT "
            ' Purchase orders assigned to this order position through BestellungAuftrag, with the
            ' assigned quantity.
            xSQL &= "Bestellungen.Artikelnummer,Bestellungen.Position,Bestellungen.Belegnummer,Bestellungen.Nummer AS Lieferantennummer, Bestellungen.Lieferant,Bestellungen.Bestellmenge, "
            xSQL &= "Bestellungen.Rückstand,Bestellungen.GTermin,Bestellungen.BTermin, BestellungAuftrag.Menge AS Zugeordnete_Menge,"
            xSQL &= "Artikelstamm.Bezeichnung1, Artikelstamm.Bezeichnung2, Artikelstamm.Zeichnungsnummer "
            xSQL &= "FROM "
            xSQL &= "(Bestellungen INNER JOIN BestellungAuftrag "
            xSQL &= "ON Bestellungen.Belegnummer = BestellungAuftrag.Belegnummer "
            xSQL &= "AND Bestellungen.Position = BestellungAuftrag.Belegposition) INNER JOIN "
            xSQL &= "Artikelstamm ON Bestellungen.Artikelnummer = Artikelstamm.Artikelnummer "
            xSQL &= "WHERE "
            xSQL &= "Bestellungen.Artikelnummer = '" & SqlText(e.Node.Item("Artikelnummer")) & "'"
            xSQL &= "AND BestellungAuftrag.Auftragsnummer = '" & SqlText(e.Node.Item("Auftragsnummer")) & "' AND BestellungAuftrag.Auftragsposition = " & e.Node.Item("Auftragsposition")
            DBSRead(dtBestellungenZuAuftrag, xSQL, Nothing, False, True)

            xSQL = "SELECT "
            ' Purchase orders for the article whose document number appears nowhere in
            ' BestellungAuftrag, i.e. not assigned to any order.
            xSQL &= "Bestellungen.Artikelnummer,Bestellungen.Position,Bestellungen.Belegnummer,Bestellungen.Nummer AS Lieferantennummer, Bestellungen.Lieferant,Bestellungen.Bestellmenge,Bestellungen.Kommission, "
            xSQL &= "Bestellungen.Rückstand, Bestellungen.GTermin, Bestellungen.BTermin,Artikelstamm.Bezeichnung1, Artikelstamm.Bezeichnung2, Artikelstamm.Zeichnungsnummer "
            xSQL &= "FROM "
            xSQL &= "Bestellungen INNER JOIN "
            xSQL &= "Artikelstamm ON Bestellungen.Artikelnummer = Artikelstamm.Artikelnummer "
            xSQL &= "WHERE "
            xSQL &= "Bestellungen.Artikelnummer = '" & SqlText(e.Node.Item("Artikelnummer")) & "'"
            xSQL &= "AND NOT Bestellungen.Belegnummer IN (SELECT Belegnummer FROM BestellungAuftrag)"
            DBSRead(dtBestellungenFrei, xSQL, Nothing, False, True)

            xSQL = "SELECT "
            xSQL &= "Artikelnummer, Lagerort, Menge, Chargennummer "
            xSQL &= "FROM "
            xSQL &= "Lagerverwaltung "
            xSQL &= "WHERE "
            xSQL &= "Artikelnummer = '" & SqlText(e.Node.Item("Artikelnummer")) & "'"
            DBSRead(dtLagerbestand, xSQL, Nothing, False, True)

            xSQL = "SELECT "
            xSQL &= "* "
            xSQL &= "FROM "
            xSQL &= "Einkaufsdaten "
            xSQL &= "WHERE "
            ' Purchasing data is keyed by Nummer, which is matched against the article number.
            xSQL &= "Nummer = '" & SqlText(e.Node.Item("Artikelnummer")) & "'"
            DBSRead(dtEinkaufsdaten, xSQL, Nothing, False, True)

            ' Each name is set before copying so the copy carries the name used by the relations
            ' and by ExpandMasterRow.
            dtReservierung.TableName = "ReservierungenDetail"
            dsDetail.Tables.Add(dtReservierung.Copy())

            dtBestellungenZuAuftrag.TableName = "BestellungZuAuftrag"
            dsDetail.Tables.Add(dtBestellungenZuAuftrag.Copy())

            dtBestellungenFrei.TableName = "BestellungenFrei"
            dsDetail.Tables.Add(dtBestellungenFrei.Copy())

            dtLagerbestand.TableName = "Lagerbestand"
            dsDetail.Tables.Add(dtLagerbestand.Copy())

            dtEinkaufsdaten.TableName = "Einkaufsdaten"
            dsDetail.Tables.Add(dtEinkaufsdaten.Copy())

            ' All relations hang off the master's article number. Adding a relation with default
            ' settings also creates constraints: the master's article numbers must be unique, and
            ' every child row needs a matching master row. Otherwise Add throws and the catch
            ' below logs it.
            xRel = New DataRelation("BestellungZuAuftrag", dsDetail.Tables("ReservierungenDetail").Columns("Artikelnummer"), dsDetail.Tables("BestellungZuAuftrag").Columns("Artikelnummer"))
            dsDetail.Relations.Add(xRel)
            xRel = New DataRelation("BestellungenFrei", dsDetail.Tables("ReservierungenDetail").Columns("Artikelnummer"), dsDetail.Tables("BestellungenFrei").Columns("Artikelnummer"))
            dsDetail.Relations.Add(xRel)
            xRel = New DataRelation("Lagerbestand", dsDetail.Tables("ReservierungenDetail").Columns("Artikelnummer"), dsDetail.Tables("Lagerbestand").Columns("Artikelnummer"))
            dsDetail.Relations.Add(xRel)
            xRel = New DataRelation("Einkaufsdaten", dsDetail.Tables("ReservierungenDetail").Columns("Artikelnummer"), dsDetail.Tables("Einkaufsdaten").Columns("Nummer"))
            dsDetail.Relations.Add(xRel)

            'Datengrundlage des Grids setzen
            gcDetaildaten.DataSource = dsDetail.Tables("ReservierungenDetail")

            'Ausklappen aller Gruppen
            Mainview.ExpandAllGroups()
            ' Row handle 0 is the first master row; each call opens that row's detail for the
            ' named relation.
            Mainview.ExpandMasterRow(0, "BestellungZuAuftrag")
            Mainview.ExpandMasterRow(0, "BestellungenFrei")
            Mainview.ExpandMasterRow(0, "Lagerbestand")
            Mainview.ExpandMasterRow(0, "Einkaufsdaten")

            Dim iRowHandle As Double = 0
            ' Expands two relations again in an order that depends on the node kind, so for stock
            ' rows Lagerbestand is expanded last and for reservation rows BestellungZuAuftrag is.
            If e.Node.Item("Ebene") = -1 Then
                Mainview.ExpandMasterRow(0, "BestellungZuAuftrag")
                Mainview.ExpandMasterRow(0, "Lagerbestand")
            Else
                Mainview.ExpandMasterRow(0, "Lagerbestand")
                Mainview.ExpandMasterRow(0, "BestellungZuAuftrag")
            End If
        Catch ex As Exception
            WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
        End Try
    End Sub

    ''' <summary>
    ''' Runs whenever the grid creates a detail view, giving every detail level a height of 3000 so
    ''' child grids are shown tall.
    ''' </summary>
    Private Sub gcDetaildaten_ViewRegistered(sender As Object, e As DevExpress.XtraGrid.ViewOperationEventArgs) Handles gcDetaildaten.ViewRegistered
        Try
            Dim ffView As DevExpress.XtraGrid.Views.Base.ColumnView = e.View
            ffView.DetailHeight = 3000
        Catch ex As Exception
            WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
        End Try
    End Sub

    ''' <summary>
    ''' Left empty: loading happens in the constructor and in the focus handler.
    ''' </summary>
    Private Sub frmHierarchieReservierung_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

End Class
