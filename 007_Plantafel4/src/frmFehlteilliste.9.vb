' Builds the data for a printable missing-parts list from the order tree and hands it to a print
' form. The button handler walks each top-level node of tlAuftrag and has a builder fill one
' shared Fehlteile table and count the missing articles per order. It adds an order row when that
' count is positive or the picking status is 2. The two tables are joined in a DataSet by order
' number and position, so the print grid shows orders as master rows with their parts beneath.
' NettoFehlteillisteDruckAufbauen is a recursive builder of the same shape that merges duplicate
' parts and counts only newly added rows.
Option Compare Text

Imports DevExpress.XtraGrid
Imports DevExpress.XtraEditors
Imports DevExpress.XtraTreeList.Nodes
Imports DevExpress.XtraPrinting

Imports Universal4
Imports Universal4.Database
Imports Universal4.FileIO
Imports Universal4.Functions

Partial Public Class frmFehlteilliste
    Inherits DevExpress.XtraEditors.XtraForm

#Region "    Methoden"

    ''' <summary>
    ''' Walks ParentNode's subtree depth-first and writes one Fehlteile row per distinct order
    ''' number, order position and article number whose NettoFehlteile is positive. Fehlartikel is
    ''' ByRef so the caller's counter grows across the whole recursion. It counts only newly created
    ''' rows, so a part met twice adds to the count once.
    ''' </summary>
    Private Sub NettoFehlteillisteDruckAufbauen(ByRef Fehlartikel As Integer, ByRef Fehlteile As DataTable, ByVal ParentNode As DevExpress.XtraTreeList.Nodes.TreeListNode)
        Try
            Dim drNeu As DataRow = Nothing
            Dim drAll() As DataRow = Nothing
            Dim blnOK As Boolean = True

            ' Only direct children are iterated here; deeper levels are reached through the
            ' recursive call.
            For Each node As DevExpress.XtraTreeList.Nodes.TreeListNode In ParentNode.Nodes
                If node.HasChildren Then
                    ' Recursing first means rows for an assembly's sub-parts are added before the
                    ' assembly's own row, which fixes their order in the table.
                    NettoFehlteillisteDruckAufbauen(Fehlartikel, Fehlteile, node)
                    If NINI(node("NettoFehlteile"), 0, 0) > 0 Then
                        ' Reset for every assembly, so one assembly's outcome in
                        ' NettoFehlteillisteDruckBaugruppe cannot suppress the next one. The row
                        ' is written only if it is still True after that call.
                        blnOK = True
                        NettoFehlteillisteDruckBaugruppe(node, blnOK)

                        If blnOK Then
                            ' Doubling single quotes keeps an article or order number containing
                            ' an apostrophe from breaking the Select filter literal.
                            drAll = Fehlteile.Select("Auftragsnummer='" & NINS(node("Auftragsnummer"), "", "").Replace("'", "''") & "' AND Auftragsposition=" & NINI(node("Auftragsposition"), 0, 0).ToString & " AND Artikelnummer='" & NINS(node("Artikelnummer"), "", "").Replace("'", "''") & "'")

                            ' Only the first match is updated. Repeats of the same order, position
                            ' and article are folded into one row instead of printed twice.
                            If drAll.Length > 0 Then
                                With drAll(0)
                                    ' Quantities accumulate. For example, an existing row with 5
                                    ' ordered and 2 outstanding plus a node with 3 and 1 becomes 8
                                    ' and 3.
                                    .Item("Auftragsmenge") += NIND(node("Auftragsmenge"), 0.0#, 0.0#)
                                    .Item("Rückstand") += NIND(node("Rückstand"), 0.0#, 0.0#)
                                    .Item("Fehlteile") += NIND(node("NettoFehlteile"), 0.0#, 0.0#)
                                    ' Menge is rebuilt from the summed totals so the text stays in
                                    ' step with them, giving "8 / 3" in that example.
                                    drAll(0).Item("Menge") = NIND(drAll(0).Item("Auftragsmenge"), 0.0#, 0.0#).ToString & " / " & NIND(drAll(0).Item("Rückstand"), 0.0#, 0.0#).ToString
                                End With
                            Else
                                drNeu = Fehlteile.NewRow

                                drNeu.Item("Auftragsnummer") = NINS(node("Auftragsnummer"), "", "")
                                drNeu.Item("Auftragsposition") = NINI(node("Auftragsposition"), 0, 0)
                                drNeu.Item("Position") = NINI(node("Position"), 0, 0)
                                drNeu.Item("Art") = NINS(node("Art"), "", "")
                                drNeu.Item("Artikelnummer") = NINS(node("Artikelnummer"), "", "")
                                drNeu.Item("Bezeichnung1") = NINS(node("Bezeichnung1"), "", "")
                                drNeu.Item("Bezeichnung2") = NINS(node("Bezeichnung2"), "", "")

                                ' String.Contains is ordinal, so Option Compare Text has no effect
                                ' on it. The lower-casing makes the "komplett" test
                                ' case-insensitive, but the "Z" test stays case-sensitive.
                                If NINS(node("Bezeichnung1"), "", "").ToLower.Contains("komplett") AndAlso NINS(node("Bezeichnung2"), "", "").Contains("Z") Then
                                    drNeu.Item("Komplett") = True
                                Else
                                    drNeu.Item("Komplett") = False
                                End If

                                drNeu.Item("Auftragsmenge") = NIND(node("Auftragsmenge"), 0.0#, 0.0#)
                                drNeu.Item("Rückstand") = NIND(node("Rückstand"), 0.0#, 0.0#)
                                drNeu.Item("Menge") = NIND(node("Auftragsmenge"), 0.0#, 0.0#).ToString & " / " & NIND(node("Rückstand"), 0.0#, 0.0#).ToString

                                drNeu.Item("Fehlteile") = NIND(node("NettoFehlteile"), 0.0#, 0.0#)

                                ' Maps the order status code to a label. Any code other than 1 or
                                ' 2, including a missing value read as 0, gives an empty text.
                                Select Case NINI(node("Bestellstatus"), 0, 0)
                                    Case 1
                                        drNeu.Item("Bestellstatus") = "Bestellungen vorhanden"
                                    Case 2
                                        drNeu.Item("Bestellstatus") = "Bestellungen erledigt"
                                    Case Else
                                        drNeu.Item("Bestellstatus") = String.Empty
                                End Select
                                ' The column is typed Date, so it is set only for a non-empty
                                ' value that parses as a date. Otherwise it stays DBNull.
                                If NINS(node("Liefertermin_Best"), "", "").Length > 0 AndAlso IsDate(node("Liefertermin_Best")) Then
                                    drNeu.Item("Liefertermin_Best") = NINT(node("Liefertermin_Best"), Nothing, EnumTimeType.Standard)
                                End If

                                ' Manufacturing step codes come in two bands: 10 to 12 describe
                                ' planning and 21 to 24 describe progress. Codes outside these
                                ' give an empty status.
                                Select Case NINI(node("Fertigungsschritte"), 0, 0)
                                    Case 10
                                        drNeu.Item("Fertigungsstatus") = "Nichts geplant"
                                    Case 11
                                        drNeu.Item("Fertigungsstatus") = "Einiges geplant"
                                    Case 12
                                        drNeu.Item("Fertigungsstatus") = "Alles geplant"
                                    Case 21
                                        drNeu.Item("Fertigungsstatus") = "Einiges begonnen"
                                    Case 22
                                        drNeu.Item("Fertigungsstatus") = "Alles begonnen"
                                    Case 23
                                        drNeu.Item("Fertigungsstatus") = "Einiges fertig"
                                    Case 24
                                        drNeu.Item("Fertigungsstatus") = "Alles fertig"
                                    Case Else
                                        drNeu.Item("Fertigungsstatus") = String.Empty
                                End Select
                                ' Copied as text, because the Liefertermin_Fert column is untyped
                                ' and therefore a String column.
                                drNeu.Item("Liefertermin_Fert") = NINS(node("best_Termin"), "", "")

                                drNeu.Item("Drucken") = True

                                ' The branches are tested in order, so an article with open orders
                                ' gets 2000 even if it is also a "komplett…Z" article. For
                                ' example, Bestellstatus 0 with Art "Einkaufsartikel" gives 3000,
                                ' and a plain manufactured part gives 1000.
                                If NINI(node("Bestellstatus"), 0, 0) = 1 Then
                                    drNeu.Item("Sortierung") = 2000
                                ElseIf NINS(node("Bezeichnung1"), "", "").ToLower.Contains("komplett") AndAlso NINS(node("Bezeichnung2"), "", "").Contains("Z") Then
                                    drNeu.Item("Sortierung") = 4000
                                ElseIf NINS(node("Art"), "", "") = "Einkaufsartikel" Then
                                    drNeu.Item("Sortierung") = 3000
                                Else
                                    drNeu.Item("Sortierung") = 1000
                                End If

                                drNeu.Item("Abteilung") = Abteilung_in_Arbeit(NINS(node("Artikelnummer"), "", ""))

                                Fehlteile.Rows.Add(drNeu)
                                Fehlartikel += 1
                            End If
                        End If
                    End If
                ElseIf NINI(node("KeinLager"), 0, 0) = 0 AndAlso NINI(node("NettoFehlteile"), 0, 0) > 0 Then
                    ' The leaf branch repeats the assembly branch's merge-or-add logic field for
                    ' field, so a change to one usually needs the same change in the other.
                    drAll = Fehlteile.Select("Auftragsnummer='" & NINS(node("Auftragsnummer"), "", "").Replace("'", "''") & "' AND Auftragsposition=" & NINI(node("Auftragsposition"), 0, 0).ToString & " AND Artikelnummer='" & NINS(node("Artikelnummer"), "", "").Replace("'", "''") & "'")

                    If drAll.Length > 0 Then
                        With drAll(0)
                            .Item("Auftragsmenge") += NIND(node("Auftragsmenge"), 0.0#, 0.0#)
                            .Item("Rückstand") += NIND(node("Rückstand"), 0.0#, 0.0#)
                            .Item("Fehlteile") += NIND(node("NettoFehlteile"), 0.0#, 0.0#)
                            drAll(0).Item("Menge") = NIND(drAll(0).Item("Auftragsmenge"), 0.0#, 0.0#).ToString & " / " & NIND(drAll(0).Item("Rückstand"), 0.0#, 0.0#).ToString
                        End With
                    Else
                        drNeu = Fehlteile.NewRow

                        drNeu.Item("Auftragsnummer") = NINS(node("Auftragsnummer"), "", "")
                        drNeu.Item("Auftragsposition") = NINI(node("Auftragsposition"), 0, 0)
                        drNeu.Item("Position") = NINI(node("Position"), 0, 0)
                        drNeu.Item("Art") = NINS(node("Art"), "", "")
                        drNeu.Item("Artikelnummer") = NINS(node("Artikelnummer"), "", "")
                        drNeu.Item("Bezeichnung1") = NINS(node("Bezeichnung1"), "", "")
                        drNeu.Item("Bezeichnung2") = NINS(node("Bezeichnung2"), "", "")

                        If NINS(node("Bezeichnung1"), "", "").ToLower.Contains("komplett") AndAlso NINS(node("Bezeichnung2"), "", "").Contains("Z") Then
                            drNeu.Item("Komplett") = True
                        Else
                            drNeu.Item("Komplett") = False
                        End If

                        drNeu.Item("Auftragsmenge") = NIND(node("Auftragsmenge"), 0.0#, 0.0#)
                        drNeu.Item("Rückstand") = NIND(node("Rückstand"), 0.0#, 0.0#)
                        drNeu.Item("Menge") = NIND(node("Auftragsmenge"), 0.0#, 0.0#).ToString & " / " & NIND(node("Rückstand"), 0.0#, 0.0#).ToString

                        drNeu.Item("Fehlteile") = NIND(node("NettoFehlteile"), 0.0#, 0.0#)

                        Select Case NINI(node("Bestellstatus"), 0, 0)
                            Case 1
                                drNeu.Item("Bestellstatus") = "Bestellungen vorhanden"
                            Case 2
                                drNeu.Item("Bestellstatus") = "Bestellungen erledigt"
                            Case Else
                                drNeu.Item("Bestellstatus") = String.Empty
                        End Select
                        If NINS(node("Liefertermin_Best"), "", "").Length > 0 AndAlso IsDate(node("Liefertermin_Best")) Then
                            drNeu.Item("Liefertermin_Best") = NINT(node("Liefertermin_Best"), Nothing, EnumTimeType.Standard)
                        End If

                        Select Case NINI(node("Fertigungsschritte"), 0, 0)
                            Case 10
                                drNeu.Item("Fertigungsstatus") = "Nichts geplant"
                            Case 11
                                drNeu.Item("Fertigungsstatus") = "Einiges geplant"
                            Case 12
                                drNeu.Item("Fertigungsstatus") = "Alles geplant"
                            Case 21
                                drNeu.Item("Fertigungsstatus") = "Einiges begonnen"
                            Case 22
                                drNeu.Item("Fertigungsstatus") = "Alles begonnen"
                            Case 23
                                drNeu.Item("Fertigungsstatus") = "Einiges fertig"
                            Case 24
                                drNeu.Item("Fertigungsstatus") = "Alles fertig"
                            Case Else
                                drNeu.Item("Fertigungsstatus") = String.Empty
                        End Select
                        drNeu.Item("Liefertermin_Fert") = NINS(node("best_Termin"), "", "")

                        drNeu.Item("Drucken") = True

                        If NINI(node("Bestellstatus"), 0, 0) = 1 Then
                            drNeu.Item("Sortierung") = 2000
                        ElseIf NINS(node("Bezeichnung1"), "", "").ToLower.Contains("komplett") AndAlso NINS(node("Bezeichnung2"), "", "").Contains("Z") Then
                            drNeu.Item("Sortierung") = 4000
                        ElseIf NINS(node("Art"), "", "") = "Einkaufsartikel" Then
                            drNeu.Item("Sortierung") = 3000
                        Else
                            drNeu.Item("Sortierung") = 1000
                        End If

                        drNeu.Item("Abteilung") = Abteilung_in_Arbeit(NINS(node("Artikelnummer"), "", ""))

                        Fehlteile.Rows.Add(drNeu)
                        Fehlartikel += 1
                    End If
                End If
            Next

        Catch ex As Exception
            ' Any exception stops this level of the walk. Rows already added and the count so far
            ' stay in place for the caller.
            WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
        End Try
    End Sub

    ''' <summary>
    ''' Formats an order number for display by splitting off a 2-character prefix and a 6-character
    ''' middle part. For example, "AB12345678" becomes "AB 123456 78" and "AB1234567890" becomes "AB
    ''' 123456 7890". Numbers shorter than 10 characters come back unchanged.
    ''' </summary>
    Private Function WWS_Auftrag(ByVal Auftragsnummer As String) As String
        Dim WWSAuftrag As String

        Try
            If Auftragsnummer.Length >= 10 Then
                WWSAuftrag = Auftragsnummer.Substring(0, 2) & " " & Auftragsnummer.Substring(2, 6) & " " & Auftragsnummer.Substring(8)
            Else
                WWSAuftrag = Auftragsnummer
            End If

        Catch ex As Exception
            WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
            WWSAuftrag = Auftragsnummer
        End Try

        Return WWSAuftrag
    End Function

#End Region

#Region "    Events"

    ''' <summary>
    ''' Builds the order and part tables, fills them node by node from tlAuftrag, links them, and
    ''' opens the print form.
    ''' </summary>
    Private Sub btnDruckNurFehlteile_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnDruckNurFehlteile.ItemClick
        Try
            Cursor = Cursors.WaitCursor

            ' Aufträge is the master table and Fehlteile the detail table. The column names must
            ' match those that the builders and the print form read.
            Dim dsDruck As New DataSet("Fehlzeilliste")
            Dim dtAuftrag As New DataTable("Aufträge")
            Dim dtFehlteile As New DataTable("Fehlteile")
            Dim drNeu As DataRow = Nothing

            Dim Fehlartikel As Integer = 0

            ' Columns added without a type are String columns.
            dtAuftrag.Columns.Add("Liefertermin")
            dtAuftrag.Columns.Add("Auftrag")
            dtAuftrag.Columns.Add("Auftragsnummer")
            dtAuftrag.Columns.Add("Auftragsposition", GetType(Integer))
            dtAuftrag.Columns.Add("Position", GetType(Integer))
            dtAuftrag.Columns.Add("Auftragsmenge", GetType(Double))
            dtAuftrag.Columns.Add("Kundennummer")
            dtAuftrag.Columns.Add("Kundenname")
            dtAuftrag.Columns.Add("Artikelnummer")
            dtAuftrag.Columns.Add("Bezeichnung1")
            dtAuftrag.Columns.Add("Bezeichnung2")
            dtAuftrag.Columns.Add("Fehlartikel", GetType(Integer))
            dtAuftrag.Columns.Add("KommStatus")

            dtFehlteile.Columns.Add("Auftragsnummer")
            dtFehlteile.Columns.Add("Auftragsposition", GetType(Integer))
            dtFehlteile.Columns.Add("Position", GetType(Integer))
            dtFehlteile.Columns.Add("Art")
            dtFehlteile.Columns.Add("Artikelnummer")
            dtFehlteile.Columns.Add("Bezeichnung1")
            dtFehlteile.Columns.Add("Bezeichnung2")
            dtFehlteile.Columns.Add("Auftragsmenge", GetType(Double))
            dtFehlteile.Columns.Add("Rückstand", GetType(Double))
            dtFehlteile.Columns.Add("Menge")
            dtFehlteile.Columns.Add("Fehlteile", GetType(Double))
            dtFehlteile.Columns.Add("Bestellstatus")
            dtFehlteile.Columns.Add("Liefertermin_Best", GetType(Date))
            dtFehlteile.Columns.Add("Fertigungsstatus")
            dtFehlteile.Columns.Add("Liefertermin_Fert")
            dtFehlteile.Columns.Add("Komplett", GetType(Boolean))
            dtFehlteile.Columns.Add("Drucken", GetType(Boolean))
            dtFehlteile.Columns.Add("Abteilung")

            BarStaticItem2.Caption = "Ausdruck vorbereiten..."
            BarStaticItem2.Refresh()

            ' Form-level department state is cleared, and the department setting is re-read from
            ' the INI file, before any rows are built, so each print run starts fresh.
            slAbteilungen.Clear()
            Abteilungen_ausblenden = NINS(INISRead("Fehlteilliste", "Abteilungen", String.Empty, TextEncodings.Default, True, False), "", "")

            For Each node As DevExpress.XtraTreeList.Nodes.TreeListNode In tlAuftrag.Nodes
                BarStaticItem2.Caption = "Ausdruck vorbereiten " & NINS(node("ID"), "", "")
                BarStaticItem2.Refresh()
                ' Top-level nodes without children contribute neither parts nor an order row.
                If node.HasChildren Then
                    ' Reset per order, so Fehlartikel holds only this order's count when it is
                    ' stored in the row below.
                    Fehlartikel = 0

                    FehlteillisteDruckAufbauen(Fehlartikel, dtFehlteile, node)
                    ' An order with no missing articles is still printed if its picking status is
                    ' 2.
                    If Fehlartikel > 0 OrElse NINI(node("KommStatus"), 0, 0) = 2 Then
                        drNeu = dtAuftrag.NewRow
                        ' The delivery date is shown as the value returned by KW for it, not as a
                        ' raw date.
                        drNeu.Item("Liefertermin") = KW(NINT(node("Liefertermin"), Nothing, EnumTimeType.Standard), True)
                        drNeu.Item("Auftrag") = WWS_Auftrag(NINS(node("Auftragsnummer"), "", "")) & " / " & NINI(node("Auftragsposition"), 0, 0).ToString
                        drNeu.Item("Auftragsnummer") = NINS(node("Auftragsnummer"), "", "")
                        drNeu.Item("Auftragsposition") = NINI(node("Auftragsposition"), 0, 0)
                        drNeu.Item("Position") = NINI(node("Position"), 0, 0)
                        drNeu.Item("Auftragsmenge") = NIND(node("Auftragsmenge"), 0.0#, 0.0#)
                        drNeu.Item("Kundennummer") = NINS(node("Kundennummer"), "", "")
                        drNeu.Item("Kundenname") = NINS(node("Kundenname"), "", "")
                        drNeu.Item("Artikelnummer") = NINS(node("Artikelnummer"), "", "")
                        drNeu.Item("Bezeichnung1") = NINS(node("Bezeichnung1"), "", "")
                        drNeu.Item("Bezeichnung2") = NINS(node("Bezeichnung2"), "", "")

                        Select Case NINI(node("KommStatus"), 0, 0)
                            Case 0
                                drNeu.Item("KommStatus") = "nicht begonnen"
                            Case 1
                                drNeu.Item("KommStatus") = "begonnen"
                            Case 2
                                drNeu.Item("KommStatus") = "abgeschlossen"
                            Case Else
                                drNeu.Item("KommStatus") = String.Empty
                        End Select

                        ' Stores the count the builder produced for this order.
                        drNeu.Item("Fehlartikel") = Fehlartikel
                        dtAuftrag.Rows.Add(drNeu)
                    End If
                End If
                ' Lets the status bar caption set above repaint during a long walk.
                Application.DoEvents()
            Next

            dsDruck.Tables.Add(dtAuftrag)
            dsDruck.Tables.Add(dtFehlteile)

            ' The relation on order number and position lets the grid nest each order's parts
            ' under it. False creates no constraints, so part rows without a matching order row
            ' are allowed.
            dsDruck.Relations.Add("Fehlteile", New DataColumn() {dtAuftrag.Columns("Auftragsnummer"), dtAuftrag.Columns("Auftragsposition")}, New DataColumn() {dtFehlteile.Columns("Auftragsnummer"), dtFehlteile.Columns("Auftragsposition")}, False)

            With New frmFehlteillisteDruck
                .Text = "Fehlteilliste Ausdruck " & Now.ToString
                .dsDrucken = dsDruck
                ' The flat part table is passed on separately for export, apart from the related
                ' DataSet.
                .dtExport = dtFehlteile

                .GridControl1.DataSource = dsDruck.Tables("Aufträge")
                ' Expands every master row so the parts are visible without the user opening each
                ' order.
                For i As Integer = 0 To .GridView1.RowCount - 1
                    If .GridView1.IsMasterRow(i) Then .GridView1.ExpandMasterRow(i)
                Next

                .chkKomplett.Checked = False
                .chkAusblenden.Checked = True

                ' Restored before the form is shown, so the wait cursor is not left up while the
                ' user works in it.
                Cursor = Cursors.Default

                ' With the NichtModal INI setting the form opens modeless and this handler returns
                ' at once. Only the modal path disposes the form when it closes.
                If NINB(INISRead("Fehlteilliste", "NichtModal", False, TextEncodings.Default, True, False), False) Then
                    .Show()
                Else
                    .ShowDialog()
                    .Dispose()
                End If
            End With

            BarStaticItem2.Caption = String.Empty
            BarStaticItem2.Refresh()

        Catch ex As Exception
            WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
        Finally
            ' Runs after an error as well, so the wait cursor never stays on.
            Cursor = Cursors.Default
        End Try
    End Sub

#End Region

End Class
