' Builds the shortage breakdown for one article node of the tree list as a signed ledger. Inflows
' are positive and demands negative. The rows cover stock, minimum stock, required order
' quantities, commissioned stock, other orders' reservations and purchase orders. They are written
' into dtFehlteile and then bound to gcFehlteile. Fehlteile_anzeigen drives this and calls
' FehlteileAuftrag, which walks the whole tree for nodes with the same article;
' NettoFehlteileAuftrag does the same walk into dtNettoFehlteile. All of them read the class's
' shared lookup tables, and Option Compare Text makes every string comparison here
' case-insensitive, including article numbers, order numbers and the Intern check.
Option Compare Text

Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Nodes
Imports DevExpress.XtraEditors
Imports Universal4.Database
Imports Universal4.FileIO

Partial Public Class frmFehlteilliste
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Rebuilds dtFehlteile for the selected node. Rows are added group by group (stock, minimum,
    ''' demands, commission, reservations, orders) and not sorted by date, and only reservations and
    ''' orders dated on or before the node's order date are included.
    ''' </summary>
    Private Sub Fehlteile_anzeigen(ByVal Node As TreeListNode)
        Try
            Me.Cursor = Cursors.WaitCursor

            ' Unbinding first keeps the grid from showing the table while it is cleared and
            ' refilled; it is rebound only after all rows exist.
            gcFehlteile.DataSource = Nothing
            dtFehlteile.Rows.Clear()

            Dim MengeLager As Double = 0.0
            Dim key As String
            Dim dAuftragsdatum As Date
            Dim drNewRowLager As DataRow = Nothing

            key = NINS(Node("Artikelnummer"))
            dAuftragsdatum = NINT(Node("Auftragsdatum"))

            ' An article missing from the stock table is treated as zero stock rather than raising
            ' an error.
            If slLagerbestand.ContainsKey(key) Then
                MengeLager = slLagerbestand(key)
            Else
                MengeLager = 0.0
            End If

            ' Opening row of the ledger: current stock excluding commissioned stock, dated today.
            drNewRowLager = dtFehlteile.NewRow
            drNewRowLager("Datum") = Today
            drNewRowLager("Art") = "Lagerbestand ohne KommLager"
            drNewRowLager("Menge") = MengeLager

            dtFehlteile.Rows.Add(drNewRowLager)

            If slMindestbestand.ContainsKey(key) Then
                drNewRowLager = dtFehlteile.NewRow
                drNewRowLager("Datum") = Today
                drNewRowLager("Art") = "Mindestbestand"
                ' Stored negated so the minimum stock reads as a demand against the stock.
                drNewRowLager("Menge") = -slMindestbestand(key)
                dtFehlteile.Rows.Add(drNewRowLager)
            End If

            ' Starts at the root rather than at the node, so every position anywhere in the tree
            ' that needs this article adds a demand row, the selected one included.
            FehlteileAuftrag(Node.RootNode, NINS(Node("Artikelnummer")))

            'erst die Bestellmengen und Fertigungsaufträge nach Datum aufzusummieren und danach auf zugewiesene Aufträge Menge abziehen

            'In 4.8.1 statt "kverwldpos" die sl, denn Lagerort kann in 3 Variationen da sein:
            'Leer (26482,00014,-)
            'Zahl (13176,D713453C,21)
            'Buchstabe (26482,00014,M)

            key = NINS(Node("Artikelnummer")) & vbTab & NINS(Node("Lagerort"))
            ' Commission stock is keyed by article and storage location joined with a tab; the
            ' same key form is built for each reservation row further down.
            If (slLagerverwaltung.ContainsKey(key)) Then
                drNewRowLager = dtFehlteile.NewRow
                drNewRowLager("Datum") = NINT(Node("Auftragsdatum"))
                ' Quantity already set aside at this location, shown as an inflow on the order
                ' date of the selected position.
                drNewRowLager("Art") = "Auf KommLager " & NINS(Node("Lagerort"))
                drNewRowLager("Auftrag") = NINS(Node("Auftragsnummer")) & " / " & NINI(Node("Auftragsposition")).ToString
                drNewRowLager("Menge") = slLagerverwaltung(key)
                dtFehlteile.Rows.Add(drNewRowLager)
            End If

            ' The key is reset to the article alone because the reservation and order tables are
            ' keyed by article only.
            key = NINS(Node("Artikelnummer"))
            If (slZukunft_Reservierungen.ContainsKey(key)) Then
                For Each dateZukunft_R As Date In slZukunft_Reservierungen(key).Keys
                    ' Exit For stops at the first date later than the order date, which relies on
                    ' the dates coming in ascending order; entries on the order date itself still
                    ' count.
                    If dateZukunft_R > dAuftragsdatum Then Exit For

                    For Each sAuftragsNr As String In slZukunft_Reservierungen(key)(dateZukunft_R).Keys
                        For Each dr As DataRow In slZukunft_Reservierungen(key)(dateZukunft_R)(sAuftragsNr)
                            ' Skips the selected node's own order position, whose demand was
                            ' already added by FehlteileAuftrag, and any row with no open
                            ' quantity.
                            If (NINS(Node("Auftragsnummer")) <> NINS(dr("Auftragsnummer")) OrElse (NINI(Node("Auftragsposition")) <> NINI(dr("Auftragsposition")))) _
                                    AndAlso NIND(dr("Rückstand")) <> 0.0 Then
                                'Fertigungsauftrag = Zugang
                                'Position = 0, sonst ist es eine Unterstückliste
                                If (NINS(dr("Intern")) = "Interner Fertigungsauftrag" AndAlso NINI(dr("Position")) = 0) Then
                                    ' A header row (Position 0) of an internal production order is
                                    ' an inflow of its open quantity.
                                    MengeLager += NIND(dr("Rückstand"))
                                    drNewRowLager = dtFehlteile.NewRow
                                    drNewRowLager("Datum") = dateZukunft_R
                                    drNewRowLager("Art") = "Auftrag (Zugang)"
                                    drNewRowLager("Auftrag") = NINS(dr("Auftragsnummer")) & " / " & NINI(dr("Auftragsposition")).ToString
                                    drNewRowLager("Menge") = NIND(dr("Rückstand"))
                                    dtFehlteile.Rows.Add(drNewRowLager)
                                ElseIf NINI(dr("Position")) = 0 Then
                                    If slLagerverwaltung.ContainsKey(NINS(dr("Artikelnummer")) & vbTab & NINS(dr("Lagerort"))) Then
                                        If NIND(dr("Rückstand")) > slLagerverwaltung(NINS(dr("Artikelnummer")) & vbTab & NINS(dr("Lagerort"))) Then
                                            MengeLager -= NIND(dr("Rückstand")) - slLagerverwaltung(NINS(dr("Artikelnummer")) & vbTab & NINS(dr("Lagerort")))
                                            drNewRowLager = dtFehlteile.NewRow
                                            drNewRowLager("Datum") = dateZukunft_R
                                            drNewRowLager("Art") = "Auftrag (Abgang)"
                                            drNewRowLager("Auftrag") = NINS(dr("Auftragsnummer")) & " / " & NINI(dr("Auftragsposition")).ToString
                                            drNewRowLager("Menge") = -(NIND(dr("Rückstand")) - slLagerverwaltung(NINS(dr("Artikelnummer")) & vbTab & NINS(dr("Lagerort"))))
                                            dtFehlteile.Rows.Add(drNewRowLager)
                                        End If
                                    Else
                                        MengeLager -= NIND(dr("Rückstand"))
                                        drNewRowLager = dtFehlteile.NewRow
                                        drNewRowLager("Datum") = dateZukunft_R
                                        drNewRowLager("Art") = "Auftrag (Abgang)"
                                        drNewRowLager("Auftrag") = NINS(dr("Auftragsnummer")) & " / " & NINI(dr("Auftragsposition")).ToString
                                        drNewRowLager("Menge") = -NIND(dr("Rückstand"))
                                        dtFehlteile.Rows.Add(drNewRowLager)
                                    End If
                                ElseIf NINI(dr("OB")) = 0 Then
                                    If slLagerverwaltung.ContainsKey(NINS(dr("Artikelnummer")) & vbTab & NINS(dr("Lagerort"))) Then
                                        If NIND(dr("Rückstand")) > slLagerverwaltung(NINS(dr("Artikelnummer")) & vbTab & NINS(dr("Lagerort"))) Then   'Rueckstand ist mehr als Lagerlagerbestand
                                            MengeLager -= NIND(dr("Rückstand")) - slLagerverwaltung(NINS(dr("Artikelnummer")) & vbTab & NINS(dr("Lagerort")))
                                            drNewRowLager = dtFehlteile.NewRow
                                            drNewRowLager("Datum") = dateZukunft_R
                                            drNewRowLager("Art") = "Auftrag (Abgang)"
                                            drNewRowLager("Auftrag") = NINS(dr("Auftragsnummer")) & " / " & NINI(dr("Auftragsposition")).ToString
                                            drNewRowLager("Menge") = -(NIND(dr("Rückstand")) - slLagerverwaltung(NINS(dr("Artikelnummer")) & vbTab & NINS(dr("Lagerort"))))
                                            dtFehlteile.Rows.Add(drNewRowLager)
                                        End If
                                    Else
                                        MengeLager -= NIND(dr("Rückstand"))
                                        drNewRowLager = dtFehlteile.NewRow
                                        drNewRowLager("Datum") = dateZukunft_R
                                        drNewRowLager("Art") = "Auftrag (Abgang)"
                                        drNewRowLager("Auftrag") = NINS(dr("Auftragsnummer")) & " / " & NINI(dr("Auftragsposition")).ToString
                                        drNewRowLager("Menge") = -NIND(dr("Rückstand"))
                                        dtFehlteile.Rows.Add(drNewRowLager)
                                    End If
                                Else
                                    'Meldungstext: Neue Position OB <> 0 ...
                                End If
                            End If
                        Next
                    Next
                Next
            End If

            If slZukunft_Bestellungen.ContainsKey(key) Then
                ' Purchase orders use the same date cut-off as reservations, again relying on
                ' ascending date order.
                For Each dateZukunft_B As Date In slZukunft_Bestellungen(key).Keys
                    If dateZukunft_B > dAuftragsdatum Then Exit For

                    ' An order counts when it is free, meaning it has an empty order number, or
                    ' when it is bound to exactly the selected order and position; orders bound to
                    ' other positions are left out.
                    For Each dr As DataRow In slZukunft_Bestellungen(key)(dateZukunft_B)
                        'Bestellung wurde nicht für Auftrag angelegt, Bestellposition beliebig
                        'oder Bestellung wurde für Auftrag angelegt, Bestellposition = Auftragsposition
                        If NINS(dr("Auftragsnummer")).Length <= 0 OrElse ((NINS(Node("Auftragsnummer")) = NINS(dr("Auftragsnummer"))) AndAlso (NINI(Node("Auftragsposition")) = NINI(dr("Auftragsposition")))) Then
                            MengeLager += NIND(dr("Rückstand"))
                            drNewRowLager = dtFehlteile.NewRow
                            drNewRowLager("Datum") = dateZukunft_B
                            drNewRowLager("Art") = "Bestellung (Zugang)"
                            drNewRowLager("Bestellung") = NINS(dr("Bestellung")) & " / " & NINI(dr("Bestellposition")).ToString
                            ' The order reference is filled only for bound orders, so free orders
                            ' leave Auftrag empty.
                            If NINS(dr("Auftragsnummer")).Length > 0 Then drNewRowLager("Auftrag") = NINS(dr("Auftragsnummer")) & " / " & NINI(dr("Auftragsposition")).ToString
                            drNewRowLager("Menge") = NIND(dr("Rückstand"))
                            dtFehlteile.Rows.Add(drNewRowLager)
                        End If
                    Next
                Next
            End If

            ' Rebinding shows the finished table in one step.
            gcFehlteile.DataSource = dtFehlteile

        Catch ex As Exception
            ' On any exception the rebinding above is skipped, so the grid stays unbound.
            WriteErrorLog(ex)
        Finally
            ' The cursor is reset on both success and failure.
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Depth-first walk that adds a row for a matching node before recursing, so parents come
    ''' before their children in the table. Each row carries the node's order date and its negated
    ''' Rückstand as the demand.
    ''' </summary>
    Private Sub FehlteileAuftrag(ByVal Node As TreeListNode, ByVal Artikelnummer As String)
        Try
            If NINS(Node("Artikelnummer")) = Artikelnummer Then
                Dim drNewRow As DataRow = Nothing

                drNewRow = dtFehlteile.NewRow
                drNewRow("Datum") = NINT(Node("Auftragsdatum"))
                drNewRow("Art") = "Benötigte Auftragsmenge"
                drNewRow("Auftrag") = NINS(Node("Auftragsnummer")) & " / " & NINI(Node("Auftragsposition")).ToString
                drNewRow("Menge") = -NIND(Node("Rückstand"))
                dtFehlteile.Rows.Add(drNewRow)
            End If

            If Node.HasChildren Then
                For i As Integer = 0 To Node.Nodes.Count - 1
                    FehlteileAuftrag(Node.Nodes(i), Artikelnummer)
                Next i
            End If
        Catch ex As Exception
            ' The exception is swallowed after the cursor is reset. A failure at this node before
            ' the loop skips its whole subtree, while the caller's frame goes on with the next
            ' sibling.
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Same walk and row format as FehlteileAuftrag, but written into dtNettoFehlteile, which is
    ''' neither cleared nor bound here.
    ''' </summary>
    Private Sub NettoFehlteileAuftrag(ByVal Node As TreeListNode, ByVal Artikelnummer As String)
        Try
            If NINS(Node("Artikelnummer")) = Artikelnummer Then
                Dim drNewRow As DataRow = Nothing

                drNewRow = dtNettoFehlteile.NewRow
                drNewRow("Datum") = NINT(Node("Auftragsdatum"))
                drNewRow("Art") = "Benötigte Auftragsmenge"
                drNewRow("Auftrag") = NINS(Node("Auftragsnummer")) & " / " & NINI(Node("Auftragsposition")).ToString
                drNewRow("Menge") = -NIND(Node("Rückstand"))
                dtNettoFehlteile.Rows.Add(drNewRow)
            End If

            If Node.HasChildren Then
                For i As Integer = 0 To Node.Nodes.Count - 1
                    NettoFehlteileAuftrag(Node.Nodes(i), Artikelnummer)
                Next i
            End If
        Catch ex As Exception
            ' Error handling matches FehlteileAuftrag: only the cursor is reset, and the failing
            ' subtree is dropped.
            Cursor = Cursors.Default
        End Try
    End Sub
End Class
