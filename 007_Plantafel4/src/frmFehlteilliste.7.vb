' Builds and controls the lower detail views of the missing-parts form. When a tree node is
' selected, NettoFehlteile_anzeigen fills dtNettoFehlteile with stock and outflow rows for its
' article, using the shared lookups slLagerbestand, slLagerverwaltung and
' slZukunft_Reservierungen. Toolbar handlers show or hide split panels, expand or collapse the
' focused node and save the tree layout. FehlteillisteDruckBaugruppe reports through its ByRef
' flag whether a subtree passes its print check. Option Compare Text makes every string comparison
' here case-insensitive, including the order-key cut-off and the "Interner Fertigungsauftrag"
' test.
Option Compare Text
Imports DevExpress.XtraTreeList.Nodes
Imports Universal4
Partial Public Class frmFehlteilliste
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Lists the opening stock, the commission-store quantity and the outflows of earlier
    ''' reservations for the article in Node. If anything throws, the error is logged and the grid
    ''' stays unbound.
    ''' </summary>
    Private Sub NettoFehlteile_anzeigen(Node As TreeListNode)
        Try
            Me.Cursor = Cursors.WaitCursor
            ' Unbinding before the table is cleared and refilled keeps the grid from reacting to
            ' each row change; it is bound again once the table is complete.
            gcNettoFehlteile.DataSource = Nothing
            dtNettoFehlteile.Rows.Clear()
            Dim Bestand As Double = 0
            ' Sort key for the node itself, "Auftragsnummer/Auftragsposition/Position", e.g.
            ' "4711/2/3". Reservation keys are compared against it to keep only those that come
            ' earlier.
            Dim Auftrag As String = Database.NINS(Node("Auftragsnummer")) & "/" & Database.NINI(Node("Auftragsposition")).ToString & "/" & Database.NINI(Node("Position")).ToString
            Dim Artikelnummer As String = Database.NINS(Node("Artikelnummer"))
            Dim Datum As Date = Database.NINT(Node("Auftragsdatum"))
            Dim dRow As DataRow = Nothing
            ' An article with no stock entry starts at 0.
            If (slLagerbestand.ContainsKey(Artikelnummer)) Then
                Bestand = slLagerbestand(Artikelnummer)
            Else
                Bestand = 0
            End If
            dRow = dtNettoFehlteile.NewRow
            dRow("Datum") = Today
            dRow("Art") = "Lagerbestand ohne KommLager"
            dRow("Menge") = Bestand
            dtNettoFehlteile.Rows.Add(dRow)
            ' Runs after the opening-stock row and before the commission-store row, so any rows it
            ' adds fall between them.
            NettoFehlteileAuftrag(Node.RootNode, Database.NINS(Node("Artikelnummer")))
            ' slLagerverwaltung is keyed by article number and storage location joined with a tab.
            Artikelnummer = Database.NINS(Node("Artikelnummer")) & vbTab & Database.NINS(Node("Lagerort"))
            If (slLagerverwaltung.ContainsKey(Artikelnummer)) Then
                dRow = dtNettoFehlteile.NewRow
                dRow("Datum") = Database.NINT(Node("Auftragsdatum"))
                dRow("Art") = "Auf KommLager " & Database.NINS(Node("Lagerort"))
                dRow("Auftrag") = Database.NINS(Node("Auftragsnummer")) & " / " & Database.NINI(Node("Auftragsposition")).ToString
                dRow("Menge") = slLagerverwaltung(Artikelnummer)
                dtNettoFehlteile.Rows.Add(dRow)
            End If
            Artikelnummer = Database.NINS(Node("Artikelnummer"))
            If (slZukunft_Reservierungen.ContainsKey(Artikelnummer)) Then
                ' The Exit For assumes date keys come in ascending order, so everything after the
                ' node's own date is skipped.
                For Each KeyDatum As Date In slZukunft_Reservierungen(Artikelnummer).Keys
                    If KeyDatum > Datum Then Exit For
                    For Each KeyAuftrag As String In slZukunft_Reservierungen(Artikelnummer)(KeyDatum).Keys
                        ' On the node's own date, only order keys sorting below the node's key
                        ' count. With Auftrag "4711/2/3", the key "4711/2/1" is kept and
                        ' "4711/3/0" stops the loop.
                        If KeyDatum = Datum AndAlso KeyAuftrag >= Auftrag Then Exit For
                        For Each Row As DataRow In slZukunft_Reservierungen(Artikelnummer)(KeyDatum)(KeyAuftrag)
                            ' Rows of the node's own order and order position are never counted
                            ' against it.
                            If Database.NINS(Node("Auftragsnummer")) = Database.NINS(Row("Auftragsnummer")) AndAlso Database.NINI(Node("Auftragsposition")) = Database.NINI(Row("Auftragsposition")) Then Continue For
                            ' A zero backlog takes nothing away, so it gets no row.
                            If Database.NIND(Row("Rückstand")) = 0 Then Continue For
                            If Database.NINS(Row("Intern")) = "Interner Fertigungsauftrag" AndAlso Database.NINI(Row("Position")) = 0 Then Continue For
                            ' Rows with position 0 count whether or not OB is set. Rows with other
                            ' positions count only when OB is 0 (see the Else branch).
                            If Database.NINI(Row("Position")) = 0 Then
                                ' When the reserving row has commission stock at its own location,
                                ' only the backlog above that stock is an outflow. Example:
                                ' backlog 10 and commission stock 4 give an outflow row of -6. A
                                ' backlog of 4 or less adds no row.
                                If (slLagerverwaltung.ContainsKey(Database.NINS(Row("Artikelnummer")) & vbTab & Database.NINS(Row("Lagerort")))) Then
                                    If Database.NIND(Row("Rückstand")) > slLagerverwaltung(Database.NINS(Row("Artikelnummer")) & vbTab & Database.NINS(Row("Lagerort"))) Then
                                        Bestand -= Database.NIND(Row("Rückstand")) - slLagerverwaltung(Database.NINS(Row("Artikelnummer")) & vbTab & Database.NINS(Row("Lagerort")))
                                        dRow = dtNettoFehlteile.NewRow
                                        dRow("Datum") = KeyDatum
                                        dRow("Art") = "Auftrag (Abgang)"
                                        dRow("Auftrag") = Database.NINS(Row("Auftragsnummer")) & " / " & Database.NINI(Row("Auftragsposition")).ToString
                                        dRow("Menge") = -(Database.NIND(Row("Rückstand")) - slLagerverwaltung(Database.NINS(Row("Artikelnummer")) & vbTab & Database.NINS(Row("Lagerort"))))
                                        dtNettoFehlteile.Rows.Add(dRow)
                                    End If
                                Else
                                    ' With no commission stock for that row, the whole backlog is
                                    ' an outflow.
                                    Bestand -= Database.NIND(Row("Rückstand"))
                                    dRow = dtNettoFehlteile.NewRow
                                    dRow("Datum") = KeyDatum
                                    dRow("Art") = "Auftrag (Abgang)"
                                    dRow("Auftrag") = Database.NINS(Row("Auftragsnummer")) & " / " & Database.NINI(Row("Auftragsposition")).ToString
                                    dRow("Menge") = -Database.NIND(Row("Rückstand"))
                                    dtNettoFehlteile.Rows.Add(dRow)
                                End If
                            Else
                                ' Same commission-stock rule as the position-0 branch, applied
                                ' only to rows whose OB is 0.
                                If Database.NINI(Row("OB")) = 0 Then
                                    If (slLagerverwaltung.ContainsKey(Database.NINS(Row("Artikelnummer")) & vbTab & Database.NINS(Row("Lagerort")))) Then
                                        If Database.NIND(Row("Rückstand")) > slLagerverwaltung(Database.NINS(Row("Artikelnummer")) & vbTab & Database.NINS(Row("Lagerort"))) Then
                                            Bestand -= Database.NIND(Row("Rückstand")) - slLagerverwaltung(Database.NINS(Row("Artikelnummer")) & vbTab & Database.NINS(Row("Lagerort")))
                                            dRow = dtNettoFehlteile.NewRow
                                            dRow("Datum") = KeyDatum
                                            dRow("Art") = "Auftrag (Abgang)"
                                            dRow("Auftrag") = Database.NINS(Row("Auftragsnummer")) & " / " & Database.NINI(Row("Auftragsposition")).ToString
                                            dRow("Menge") = -(Database.NIND(Row("Rückstand")) - slLagerverwaltung(Database.NINS(Row("Artikelnummer")) & vbTab & Database.NINS(Row("Lagerort"))))
                                            dtNettoFehlteile.Rows.Add(dRow)
                                        End If
                                    Else
                                        Bestand -= Database.NIND(Row("Rückstand"))
                                        dRow = dtNettoFehlteile.NewRow
                                        dRow("Datum") = KeyDatum
                                        dRow("Art") = "Auftrag (Abgang)"
                                        dRow("Auftrag") = Database.NINS(Row("Auftragsnummer")) & " / " & Database.NINI(Row("Auftragsposition")).ToString
                                        dRow("Menge") = -Database.NIND(Row("Rückstand"))
                                        dtNettoFehlteile.Rows.Add(dRow)
                                    End If
                                End If
                            End If
                        Next
                    Next
                Next
            End If

            gcNettoFehlteile.DataSource = dtNettoFehlteile
        Catch ex As Exception
            WriteErrorLog(ex)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Checking shows both panels and reloads both detail lists for the focused node. Unchecking
    ''' only hides the second panel and leaves its data as it is.
    ''' </summary>
    Private Sub chkLagerbestandAnzeigen_CheckedChanged(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles chkLagerbestandAnzeigen.CheckedChanged
        Try
            If chkLagerbestandAnzeigen.Checked Then
                SplitContainerControl1.PanelVisibility = DevExpress.XtraEditors.SplitPanelVisibility.Both
                ' Fehlteile_anzeigen runs first; the net list follows for the same node.
                If tlAuftrag.FocusedNode IsNot Nothing Then Fehlteile_anzeigen(tlAuftrag.FocusedNode) : NettoFehlteile_anzeigen(tlAuftrag.FocusedNode)
            Else
                SplitContainerControl1.PanelVisibility = DevExpress.XtraEditors.SplitPanelVisibility.Panel1
            End If
        Catch ex As Exception
            WriteErrorLog(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Only toggles the legend panel; no data is reloaded.
    ''' </summary>
    Private Sub chkLegendeAnzeigen_CheckedChanged(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles chkLegendeAnzeigen.CheckedChanged
        Try
            If chkLegendeAnzeigen.Checked Then
                SplitContainerControl2.PanelVisibility = DevExpress.XtraEditors.SplitPanelVisibility.Both
            Else
                SplitContainerControl2.PanelVisibility = DevExpress.XtraEditors.SplitPanelVisibility.Panel1
            End If
        Catch ex As Exception
            WriteErrorLog(ex)
        End Try
    End Sub

    Private Sub BarButtonItem2_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem2.ItemClick
        Try
            ' With no focused node, the exception is caught and written to the error log.
            tlAuftrag.FocusedNode.ExpandAll()
        Catch ex As Exception
            WriteErrorLog(ex)
        End Try
    End Sub

    Private Sub BarButtonItem3_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem3.ItemClick
        Try
            ' Collapses only the focused node, leaving its children's own expanded state as it is.
            tlAuftrag.FocusedNode.Expanded = False
        Catch ex As Exception
            WriteErrorLog(ex)
        End Try
    End Sub

    Private Sub BarButtonItem5_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem5.ItemClick
        Try
            ' Confirmation is asked only when a layout file already exists in the startup folder;
            ' otherwise the file is written right away.
            If (IO.File.Exists(Application.StartupPath & "\Fehlteilliste.xml")) Then
                If MessageBox.Show("Wollen Sie das bestehende Layout durch die aktuelle Einstellung ersetzen?", "Layout speichern", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub
            End If
            tlAuftrag.SaveLayoutToXml(Application.StartupPath & "\Fehlteilliste.xml")
        Catch ex As Exception
            WriteErrorLog(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Walks the subtree depth-first and stops at the first node with KeinLager 0 or a positive
    ''' Auftragsmenge.
    ''' </summary>
    Private Sub FehlteillisteDruckBaugruppe(ParentNode As TreeListNode, ByRef Drucken As Boolean)
        ' Drucken is only ever set to False here, so the caller must set it to True before the
        ' first call.
        Dim node As TreeListNode
        Try
            For Each node In ParentNode.Nodes
                ' One matching child is enough to clear the flag for the whole subtree.
                If Database.NINI(node("KeinLager")) = 0 OrElse Database.NINI(node("Auftragsmenge")) > 0 Then
                    Drucken = False : Exit Sub
                End If
                If node.HasChildren Then
                    FehlteillisteDruckBaugruppe(node, Drucken)
                    ' Checking the flag after the recursive call stops the outer loops as well, so
                    ' the walk ends at the first match at any depth.
                    If Drucken = False Then Exit Sub
                End If
            Next
        Catch ex As Exception
            ' On an exception, Drucken keeps whatever value it had when the error occurred.
            WriteErrorLog(ex)
        End Try
    End Sub

End Class
