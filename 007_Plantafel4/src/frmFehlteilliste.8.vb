' Builds the flat missing-parts table used for printing by walking an assembly tree depth-first,
' and checks whether a subtree qualifies for a net print. FehlteillisteDruckAufbauen recurses into
' each assembly node before handling the node itself, so rows for deeper parts are added before
' the row of their parent assembly. Leaf parts and assemblies both become rows keyed by order
' number, order position and article number, and a repeated key merges its quantities into the
' existing row instead of adding a second one. The caller supplies the DataTable with every target
' column already defined, plus a counter that rises once per new row.
' NettoFehlteillisteDruckBaugruppe only ever clears its flag, so the caller must set it to True
' first.
Imports DevExpress.XtraBars
Imports BAU.Translation
Imports BAU.Lizenz
Imports DevExpress.XtraEditors.Repository
Imports Universal4.Database
Imports DevExpress.XtraGrid.Columns
Imports System.Drawing.Printing
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Nodes
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports DevExpress.XtraGrid.Views.Grid
Imports Universal4.FileIO

Partial Public Class frmFehlteilliste
    Inherits DevExpress.XtraEditors.XtraForm


#Region "Fehlteilliste drucken"

    ''' <summary>
    ''' Fills Fehlteile with one row per distinct order, position and article found below
    ''' ParentNode, and adds 1 to Fehlartikel for each new row only; merged rows do not count.
    ''' ParentNode itself is never written, only its descendants.
    ''' </summary>
    Private Sub FehlteillisteDruckAufbauen(ByRef Fehlartikel As Integer, ByRef Fehlteile As DataTable, ParentNode As TreeListNode)
        Try
            ' Komplett is reset to True before every assembly check, so one assembly's result
            ' never carries over to the next sibling.
            Dim Komplett As Boolean = True
            Dim NewRowFT As DataRow = Nothing
            Dim FTRows() As DataRow = Nothing

            For Each ChildNode As TreeListNode In ParentNode.Nodes
                If ChildNode.HasChildren Then
                    ' Recursing first means an exception deep in the tree is caught by that inner
                    ' call, and the outer loop still goes on with the remaining siblings.
                    FehlteillisteDruckAufbauen(Fehlartikel, Fehlteile, ChildNode)
                    '*** Fehlteile anzeigen ***
                    If NINI(ChildNode.Item("Fehlteile"), 0, 0) > 0 Then
                        Komplett = True
                        ' The assembly row is written only if Komplett is still True after this
                        ' check of the assembly's own subtree.
                        FehlteillisteDruckBaugruppe(ChildNode, Komplett)
                        If Komplett Then
                            ' Apostrophes are doubled so that article or order numbers containing
                            ' a quote do not break the DataTable.Select filter string; the
                            ' position is compared as a number without quotes.
                            FTRows = Fehlteile.Select("Auftragsnummer='" + NINS(ChildNode.Item("Auftragsnummer"), "", "").Replace("'", "''") + "' AND Auftragsposition=" + NINI(ChildNode.Item("Auftragsposition"), 0, 0).ToString + " AND Artikelnummer='" + NINS(ChildNode.Item("Artikelnummer"), "", "").Replace("'", "''") + "'")
                            If FTRows.Length > 0 Then
                                ' Merging sums the three quantities. For example, an existing row
                                ' with Auftragsmenge 5 and Rückstand 2, plus a node with 3 and 1,
                                ' becomes 8 and 3.
                                FTRows(0)("Auftragsmenge") += NIND(ChildNode.Item("Auftragsmenge"), 0.0, 0.0)
                                FTRows(0)("Rückstand") += NIND(ChildNode.Item("Rückstand"), 0.0, 0.0)
                                FTRows(0)("Fehlteile") += NIND(ChildNode.Item("Fehlteile"), 0.0, 0.0)
                                ' The display text is rebuilt from the summed values, so the
                                ' example above yields "8 / 3" rather than text built from the
                                ' node alone.
                                FTRows(0)("Menge") = NIND(FTRows(0)("Auftragsmenge"), 0.0, 0.0).ToString + " / " + NIND(FTRows(0)("Rückstand"), 0.0, 0.0).ToString
                            Else
                                ' A new row copies the node's fields. Missing values become "" or
                                ' 0 through the NINS, NINI and NIND defaults, so no column is left
                                ' null except Liefertermin_Best.
                                NewRowFT = Fehlteile.NewRow
                                NewRowFT("Auftragsnummer") = NINS(ChildNode.Item("Auftragsnummer"), "", "")
                                NewRowFT("Auftragsposition") = NINI(ChildNode.Item("Auftragsposition"), 0, 0)
                                NewRowFT("Position") = NINI(ChildNode.Item("Position"), 0, 0)
                                NewRowFT("Art") = NINS(ChildNode.Item("Art"), "", "")
                                NewRowFT("Artikelnummer") = NINS(ChildNode.Item("Artikelnummer"), "", "")
                                NewRowFT("Bezeichnung1") = NINS(ChildNode.Item("Bezeichnung1"), "", "")
                                NewRowFT("Bezeichnung2") = NINS(ChildNode.Item("Bezeichnung2"), "", "")
                                ' The row is flagged complete only if Bezeichnung1 contains
                                ' "komplett" in any letter case and Bezeichnung2 contains an
                                ' uppercase Z; a lowercase z does not match.
                                If NINS(ChildNode.Item("Bezeichnung1"), "", "").ToLower.Contains("komplett") AndAlso NINS(ChildNode.Item("Bezeichnung2"), "", "").Contains("Z") Then
                                    NewRowFT("Komplett") = True
                                Else
                                    NewRowFT("Komplett") = False
                                End If
                                NewRowFT("Auftragsmenge") = NIND(ChildNode.Item("Auftragsmenge"), 0.0, 0.0)
                                NewRowFT("Rückstand") = NIND(ChildNode.Item("Rückstand"), 0.0, 0.0)
                                NewRowFT("Menge") = NIND(ChildNode.Item("Auftragsmenge"), 0.0, 0.0).ToString + " / " + NIND(ChildNode.Item("Rückstand"), 0.0, 0.0).ToString
                                NewRowFT("Fehlteile") = NIND(ChildNode.Item("Fehlteile"), 0.0, 0.0)
                                ' Order status code 1 or 2 becomes readable text, and any other
                                ' code, including a missing one read as 0, gives an empty string.
                                Select Case NINI(ChildNode.Item("Bestellstatus"), 0, 0)
                                    Case 1
                                        NewRowFT("Bestellstatus") = "Bestellungen vorhanden"
                                    Case 2
                                        NewRowFT("Bestellstatus") = "Bestellungen erledigt"
                                    Case Else
                                        NewRowFT("Bestellstatus") = String.Empty
                                End Select
                                ' The delivery date is set only when the text is non-empty and
                                ' parses as a date; otherwise the column keeps its default value.
                                If NINS(ChildNode.Item("Liefertermin_Best"), "", "").Length > 0 AndAlso IsDate(ChildNode.Item("Liefertermin_Best")) Then
                                    NewRowFT("Liefertermin_Best") = NINT(ChildNode.Item("Liefertermin_Best"), Nothing, EnumTimeType.DateTime)
                                End If
                                ' Production step codes fall into planned codes 10 to 12 and
                                ' started or finished codes 21 to 24. Any code outside these seven
                                ' gives an empty status.
                                Select Case NINI(ChildNode.Item("Fertigungsschritte"), 0, 0)
                                    Case 10
                                        NewRowFT("Fertigungsstatus") = "Nichts geplant"
                                    Case 11
                                        NewRowFT("Fertigungsstatus") = "Einiges geplant"
                                    Case 12
                                        NewRowFT("Fertigungsstatus") = "Alles geplant"
                                    Case 21
                                        NewRowFT("Fertigungsstatus") = "Einiges begonnen"
                                    Case 22
                                        NewRowFT("Fertigungsstatus") = "Alles begonnen"
                                    Case 23
                                        NewRowFT("Fertigungsstatus") = "Einiges fertig"
                                    Case 24
                                        NewRowFT("Fertigungsstatus") = "Alles fertig"
                                    Case Else
                                        NewRowFT("Fertigungsstatus") = String.Empty
                                End Select
                                ' Liefertermin_Fert is taken as text from best_Termin, unlike
                                ' Liefertermin_Best, which is stored as a date value.
                                NewRowFT("Liefertermin_Fert") = NINS(ChildNode.Item("best_Termin"), "", "")
                                ' Every new row is marked for printing by default, and the
                                ' department is looked up by article number.
                                NewRowFT("Drucken") = True
                                NewRowFT("Abteilung") = Abteilung_in_Arbeit(NINS(ChildNode.Item("Artikelnummer"), "", ""))
                                Fehlteile.Rows.Add(NewRowFT)
                                ' The counter rises only here, so Fehlartikel ends up equal to the
                                ' number of rows this walk added.
                                Fehlartikel += 1
                            End If
                        End If
                    End If
                Else
                    ' A leaf part is listed only if it is a stock item, meaning KeinLager is 0,
                    ' and it has a positive missing quantity. Non-stock leaves are skipped even
                    ' when parts are missing.
                    If NINI(ChildNode.Item("KeinLager"), 0, 0) = 0 AndAlso NINI(ChildNode.Item("Fehlteile"), 0, 0) > 0 Then
                        ' Uses the same key and quote doubling as the assembly branch, so leaf and
                        ' assembly rows with equal keys merge into one row.
                        FTRows = Fehlteile.Select("Auftragsnummer='" + NINS(ChildNode.Item("Auftragsnummer"), "", "").Replace("'", "''") + "' AND Auftragsposition=" + NINI(ChildNode.Item("Auftragsposition"), 0, 0).ToString + " AND Artikelnummer='" + NINS(ChildNode.Item("Artikelnummer"), "", "").Replace("'", "''") + "'")
                        If FTRows.Length > 0 Then
                            FTRows(0)("Auftragsmenge") += NIND(ChildNode.Item("Auftragsmenge"), 0.0, 0.0)
                            FTRows(0)("Rückstand") += NIND(ChildNode.Item("Rückstand"), 0.0, 0.0)
                            FTRows(0)("Fehlteile") += NIND(ChildNode.Item("Fehlteile"), 0.0, 0.0)
                            FTRows(0)("Menge") = NIND(FTRows(0)("Auftragsmenge"), 0.0, 0.0).ToString + " / " + NIND(FTRows(0)("Rückstand"), 0.0, 0.0).ToString
                        Else
                            ' Leaf rows are built field by field the same way as assembly rows;
                            ' any change to one branch must be made in the other as well to keep
                            ' the printed columns consistent.
                            NewRowFT = Fehlteile.NewRow
                            NewRowFT("Auftragsnummer") = NINS(ChildNode.Item("Auftragsnummer"), "", "")
                            NewRowFT("Auftragsposition") = NINI(ChildNode.Item("Auftragsposition"), 0, 0)
                            NewRowFT("Position") = NINI(ChildNode.Item("Position"), 0, 0)
                            NewRowFT("Art") = NINS(ChildNode.Item("Art"), "", "")
                            NewRowFT("Artikelnummer") = NINS(ChildNode.Item("Artikelnummer"), "", "")
                            NewRowFT("Bezeichnung1") = NINS(ChildNode.Item("Bezeichnung1"), "", "")
                            NewRowFT("Bezeichnung2") = NINS(ChildNode.Item("Bezeichnung2"), "", "")
                            If NINS(ChildNode.Item("Bezeichnung1"), "", "").ToLower.Contains("komplett") AndAlso NINS(ChildNode.Item("Bezeichnung2"), "", "").Contains("Z") Then
                                NewRowFT("Komplett") = True
                            Else
                                NewRowFT("Komplett") = False
                            End If
                            NewRowFT("Auftragsmenge") = NIND(ChildNode.Item("Auftragsmenge"), 0.0, 0.0)
                            NewRowFT("Rückstand") = NIND(ChildNode.Item("Rückstand"), 0.0, 0.0)
                            NewRowFT("Menge") = NIND(ChildNode.Item("Auftragsmenge"), 0.0, 0.0).ToString + " / " + NIND(ChildNode.Item("Rückstand"), 0.0, 0.0).ToString
                            NewRowFT("Fehlteile") = NIND(ChildNode.Item("Fehlteile"), 0.0, 0.0)
                            Select Case NINI(ChildNode.Item("Bestellstatus"), 0, 0)
                                Case 1
                                    NewRowFT("Bestellstatus") = "Bestellungen vorhanden"
                                Case 2
                                    NewRowFT("Bestellstatus") = "Bestellungen erledigt"
                                Case Else
                                    NewRowFT("Bestellstatus") = String.Empty
                            End Select
                            If NINS(ChildNode.Item("Liefertermin_Best"), "", "").Length > 0 AndAlso IsDate(ChildNode.Item("Liefertermin_Best")) Then
                                NewRowFT("Liefertermin_Best") = NINT(ChildNode.Item("Liefertermin_Best"), Nothing, EnumTimeType.DateTime)
                            End If
                            Select Case NINI(ChildNode.Item("Fertigungsschritte"), 0, 0)
                                Case 10
                                    NewRowFT("Fertigungsstatus") = "Nichts geplant"
                                Case 11
                                    NewRowFT("Fertigungsstatus") = "Einiges geplant"
                                Case 12
                                    NewRowFT("Fertigungsstatus") = "Alles geplant"
                                Case 21
                                    NewRowFT("Fertigungsstatus") = "Einiges begonnen"
                                Case 22
                                    NewRowFT("Fertigungsstatus") = "Alles begonnen"
                                Case 23
                                    NewRowFT("Fertigungsstatus") = "Einiges fertig"
                                Case 24
                                    NewRowFT("Fertigungsstatus") = "Alles fertig"
                                Case Else
                                    NewRowFT("Fertigungsstatus") = String.Empty
                            End Select
                            NewRowFT("Liefertermin_Fert") = NINS(ChildNode.Item("best_Termin"), "", "")
                            NewRowFT("Drucken") = True
                            NewRowFT("Abteilung") = Abteilung_in_Arbeit(NINS(ChildNode.Item("Artikelnummer"), "", ""))
                            Fehlteile.Rows.Add(NewRowFT)
                            ' Counts only the newly added leaf row, just as in the assembly
                            ' branch.
                            Fehlartikel += 1
                        End If
                    End If
                End If
            Next

        Catch ex As Exception
            ' Errors are logged and swallowed, so rows added before the failure stay in Fehlteile
            ' and the caller gets no signal that the list may be incomplete.
            WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
        End Try
    End Sub

    ''' <summary>
    ''' Sets Drucken to False as soon as any descendant is a stock item or has a positive order
    ''' quantity. It never sets the flag to True, so a True result means every checked node had
    ''' KeinLager nonzero and Auftragsmenge 0.
    ''' </summary>
    Private Sub NettoFehlteillisteDruckBaugruppe(ParentNode As TreeListNode, ByRef Drucken As Boolean)
        Try
            For Each ChildNode As TreeListNode In ParentNode.Nodes
                ' The node's own values are checked before its children. The first stock item or
                ' ordered item stops the scan at this level.
                If NINI(ChildNode.Item("KeinLager"), 0, 0) = 0 OrElse NINI(ChildNode.Item("Auftragsmenge"), 0, 0) > 0 Then
                    Drucken = False
                    Exit For
                End If
                If ChildNode.HasChildren Then
                    ' A node that passes is searched further, so the test applies to the whole
                    ' subtree depth-first.
                    NettoFehlteillisteDruckBaugruppe(ChildNode, Drucken)
                    ' Leaving the loop here carries the failure found deeper up through each level
                    ' of the recursion without checking the remaining siblings.
                    If Not Drucken Then Exit For
                End If
            Next

        Catch ex As Exception
            ' On an exception, Drucken keeps whatever value it had reached, so a partial scan can
            ' leave it True.
            WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
        End Try
    End Sub

#End Region


End Class
