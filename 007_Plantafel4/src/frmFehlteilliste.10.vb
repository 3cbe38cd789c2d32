' Builds the net missing-parts report from the order tree and looks up which production department
' an article is in. The print handler walks the top-level order nodes and calls
' NettoFehlteillisteDruckAufbauen on each one, which fills the parts table and yields a
' missing-part count. It then keeps the qualifying orders and links both tables by order number
' and position for frmFehlteillisteDruck. Before each run it clears slAbteilungen and reloads
' Abteilungen_ausblenden, both of which Abteilung_in_Arbeit reads, so cached department texts and
' the exclusion filter apply to one report. The remaining handlers open the department dialog and
' store the modal/non-modal print setting.
Option Compare Text

Imports Universal4.Database
Imports Universal4.FileIO
Imports Universal4.Functions

Partial Public Class frmFehlteilliste
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Production states grouped by their explicit values: -1 is unknown, the 1x values are
    ''' planning stages, the 2x values are started or finished stages, and 99 means there are no
    ''' orders.
    ''' </summary>
    Private Enum Fertigungsstatus
        Unbekannt = -1
        Nichts_geplant = 10
        Einiges_geplant = 11
        Alles_geplant = 12
        Einiges_begonnen = 21
        Alles_begonnen = 22
        Einiges_fertig = 23
        Alles_fertig = 24
        Keine_Aufträge = 99
    End Enum

    ''' <summary>
    ''' States of a single production step, ordered from unplanned (0) to finished (3).
    ''' </summary>
    Private Enum FS_Status
        Ungeplant = 0
        Geplant = 1
        Begonnen = 2
        Fertig = 3
    End Enum

    ''' <summary>
    ''' Netto-Fehlteilliste anzeigen oder ausdrucken
    ''' </summary>
    Private Sub btnDruckNettoFehlteile_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnDruckNettoFehlteile.ItemClick

        Try
            Me.Cursor = Cursors.WaitCursor

            Dim ds As New DataSet("Fehlzeilliste")
            Dim dtAufträge As New DataTable("Aufträge")
            Dim dtFehlteile As New DataTable("Fehlteile")

            Dim drAufträge As DataRow = Nothing
            Dim Fehlteile As Integer = 0

            ' Columns added without a type are String columns, so the calendar-week text from KW
            ' and the KommStatus text are stored as strings.
            dtAufträge.Columns.Add("Liefertermin")
            dtAufträge.Columns.Add("Auftrag")
            dtAufträge.Columns.Add("Auftragsnummer")
            dtAufträge.Columns.Add("Auftragsposition", GetType(Integer))
            dtAufträge.Columns.Add("Position", GetType(Integer))
            dtAufträge.Columns.Add("Auftragsmenge", GetType(Double))
            dtAufträge.Columns.Add("Kundennummer")
            dtAufträge.Columns.Add("Kundenname")

            dtAufträge.Columns.Add("Artikelnummer")
            dtAufträge.Columns.Add("Bezeichnung1")
            dtAufträge.Columns.Add("Bezeichnung2")
            dtAufträge.Columns.Add("Fehlartikel", GetType(Integer))
            dtAufträge.Columns.Add("KommStatus")

            ' Auftragsnummer and Auftragsposition must match the order table, because the relation
            ' below links the two tables on exactly these columns.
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
            dtFehlteile.Columns.Add("Sortierung", GetType(Integer))

            dtFehlteile.Columns.Add("Abteilung")

            BarStaticItem2.Caption = "Ausdruck vorbereiten..."
            BarStaticItem2.Refresh()

            ' Empties the department cache so lookups during this run query current data and use
            ' the exclusion list read on the next line.
            slAbteilungen.Clear()
            ' Read as a comma-separated list of step names; Abteilung_in_Arbeit turns it into an
            ' SQL IN list.
            Abteilungen_ausblenden = NINS(INISRead("Fehlteilliste", "Abteilungen", String.Empty, , True, False), "", "")

            For Each trAuftrag As DevExpress.XtraTreeList.Nodes.TreeListNode In tlAuftrag.Nodes
                BarStaticItem2.Caption = "Ausdruck vorbereiten " & NINS(trAuftrag("ID"), "", "")
                BarStaticItem2.Refresh()

                ' Only nodes with child rows are examined, so an order without children never
                ' appears in the report.
                If trAuftrag.HasChildren Then
                    ' Reset for each order so a count from the previous node cannot make this
                    ' order qualify.
                    Fehlteile = 0
                    NettoFehlteillisteDruckAufbauen(Fehlteile, dtFehlteile, trAuftrag)
                    ' An order is listed if it has at least one missing part, or if its picking
                    ' status is 2 ("abgeschlossen" below), even with zero missing parts.
                    If Fehlteile > 0 OrElse NINI(trAuftrag("KommStatus"), 0, 0) = 2 Then
                        drAufträge = dtAufträge.NewRow
                        drAufträge("Liefertermin") = KW(NINT(trAuftrag("Liefertermin"), Nothing), True)
                        drAufträge("Auftrag") = WWS_Auftrag(NINS(trAuftrag("Auftragsnummer"), "", "")) & " / " & NINI(trAuftrag("Auftragsposition"), 0, 0).ToString
                        drAufträge("Auftragsnummer") = NINS(trAuftrag("Auftragsnummer"), "", "")
                        drAufträge("Auftragsposition") = NINI(trAuftrag("Auftragsposition"), 0, 0)
                        drAufträge("Position") = NINI(trAuftrag("Position"), 0, 0)
                        drAufträge("Auftragsmenge") = NIND(trAuftrag("Auftragsmenge"), 0, 0)
                        drAufträge("Kundennummer") = NINS(trAuftrag("Kundennummer"), "", "")
                        drAufträge("Kundenname") = NINS(trAuftrag("Kundenname"), "", "")

                        drAufträge("Artikelnummer") = NINS(trAuftrag("Artikelnummer"), "", "")
                        drAufträge("Bezeichnung1") = NINS(trAuftrag("Bezeichnung1"), "", "")
                        drAufträge("Bezeichnung2") = NINS(trAuftrag("Bezeichnung2"), "", "")

                        ' Maps the numeric picking status to display text; any value other than 0
                        ' to 2 leaves the column empty.
                        Select Case NINI(trAuftrag("KommStatus"), 0, 0)
                            Case 0 : drAufträge("KommStatus") = "nicht begonnen"
                            Case 1 : drAufträge("KommStatus") = "begonnen"
                            Case 2 : drAufträge("KommStatus") = "abgeschlossen"
                            Case Else : drAufträge("KommStatus") = String.Empty
                        End Select

                        drAufträge("Fehlartikel") = Fehlteile
                        dtAufträge.Rows.Add(drAufträge)
                    End If
                End If

                ' Lets the status caption repaint and keeps the window responsive while a long
                ' tree is processed.
                Application.DoEvents()
            Next

            ds.Tables.Add(dtAufträge)
            ds.Tables.Add(dtFehlteile)

            ' The relation named "Fehlteile" provides the detail level under each order. Passing
            ' False creates no constraints, so duplicate order keys or part rows without a
            ' matching order do not throw.
            ds.Relations.Add("Fehlteile", _
                  New DataColumn() {dtAufträge.Columns("Auftragsnummer"), _
                                    dtAufträge.Columns("Auftragsposition")}, _
                  New DataColumn() {dtFehlteile.Columns("Auftragsnummer"), _
                                    dtFehlteile.Columns("Auftragsposition")}, _
                                    False)

            Dim frmDruck As New frmFehlteillisteDruck
            With frmDruck
                .Text = "Netto-Fehlteilliste Ausdruck " & Now.ToString
                .dsDrucken = ds
                .dtExport = dtFehlteile
                .GridControl1.DataSource = ds.Tables("Aufträge")

                ' Expands every master row so each order's missing parts are visible at once.
                For I As Integer = 0 To .GridView1.RowCount - 1
                    If .GridView1.IsMasterRow(I) Then .GridView1.ExpandMasterRow(I)
                Next

                .chkKomplett.Checked = False
                .chkAusblenden.Checked = True
                Cursor = Cursors.Default

                ' The NichtModal setting is written by chkDruckModal. When it is true the form
                ' stays open independently and is not disposed here; otherwise it is shown as a
                ' dialog and disposed after it closes.
                If NINB(INISRead("Fehlteilliste", "NichtModal", False, , True, False), False) Then
                    .Show()
                Else
                    .ShowDialog()
                    .Dispose()
                End If
            End With
            frmDruck = Nothing
            BarStaticItem2.Caption = String.Empty
            BarStaticItem2.Refresh()

        Catch ex As Exception
            WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
        Finally
            ' Restores the cursor even if building the report failed and the error was only
            ' logged.
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Returns the production step(s) an article is currently in, as text. A "!" prefix means the
    ''' current step's count has reached the order quantity. A "#" prefix marks a step other than
    ''' the current one. Results are cached per article in slAbteilungen.
    ''' </summary>
    Private Function Abteilung_in_Arbeit(Artikelnummer As String) As String

        Try
            Dim dt As DataTable = Nothing
            Dim SQL As String = String.Empty
            Dim Last_FS_Bezeichnung As String = String.Empty
            Dim Message As String = String.Empty

            If Artikelnummer = "707509" Then Artikelnummer = Artikelnummer.Trim()

            ' A cached value is returned even when it is empty, so an article with no open
            ' internal order is queried only once per report.
            If slAbteilungen.ContainsKey(Artikelnummer) Then
                Return slAbteilungen(Artikelnummer)
            End If

            ' Subquery A picks the open internal production order for the article with the
            ' earliest Liefertermin. BF picks that order's highest step number with a nonzero
            ' count, and L is that step's backlog row. FS adds every defined step of the article
            ' from that step onward.
            SQL = SQL & "SELECT A.Artikelnummer,BF.Auftragsnummer,BF.Auftragsposition,BF.Position,BF.Fertigungsschritt,A.Auftragsmenge,A.Ablieferung,L.Anzahl,L.Datum,FS.FS_Nr,FS.FS_Bezeichnung FROM ( "
            SQL = SQL & vbTab & "SELECT TOP 1 Artikelnummer,Auftragsnummer,Auftragsposition,Position,Auftragsmenge,Ablieferung,Liefertermin FROM Reservierungen "
            SQL = SQL & vbTab & "WHERE Artikelnummer='" & Artikelnummer.Replace("'", "''") & "' AND Position=0 AND Ebene=1 "
            SQL = SQL & vbTab & "AND IsNull(Auftragsmenge,0)>IsNull(Ablieferung,0) AND IsNull(Erledigt,0)=0 "
            SQL = SQL & vbTab & "AND Bemerkungen1='Interner Fertigungsauftrag' "
            SQL = SQL & vbTab & "ORDER BY Liefertermin "
            SQL = SQL & ") AS A "
            SQL = SQL & "LEFT JOIN ( "
            SQL = SQL & vbTab & "SELECT Auftragsnummer,Auftragsposition,Hier_Pos AS Position,MAX(FS_Nr) AS Fertigungsschritt FROM Backlog_Fertigungsschritte WHERE NOT Anzahl=0 GROUP BY Auftragsnummer,Auftragsposition,Hier_Pos "
            SQL = SQL & ") AS BF ON BF.Auftragsnummer=A.Auftragsnummer AND BF.Auftragsposition=A.Auftragsposition AND BF.Position=A.Position "
            SQL = SQL & "LEFT JOIN Backlog_Fertigungsschritte As L On L.Auftragsnummer=BF.Auftragsnummer And L.Auftragsposition=BF.Auftragsposition And L.Hier_Pos=BF.Position And L.FS_Nr=BF.Fertigungsschritt "
            SQL = SQL & "LEFT JOIN Fertigungsschritte_Neu As FS On FS.Artikelnummer=A.Artikelnummer AND FS.FS_Nr>=BF.Fertigungsschritt "
            ' Drops the result when the order has no backlog steps, which leaves the message
            ' empty.
            SQL = SQL & "WHERE NOT IsNull(BF.Auftragsnummer,'')='' "

            ' Example: "Lack,Montage" becomes IN ('Lack','Montage'), so those step names are
            ' excluded.
            If Abteilungen_ausblenden.Length > 0 Then
                SQL = SQL & " AND NOT FS.FS_Bezeichnung IN ('" & Abteilungen_ausblenden.Replace("'", "''").Replace(",", "','") & "') "
            End If
            SQL = SQL & "ORDER BY FS.FS_Nr "

            DBSRead(dt, SQL, Nothing, False, True)
            ' With a single row, the step is marked "!" when its count has reached the order
            ' quantity. It is marked "#" when it is not the current step, and left unmarked
            ' otherwise.
            If dt.Rows.Count = 1 Then
                If NIND(dt.Rows(0)("Anzahl"), 0, 0) = 999999 OrElse NIND(dt.Rows(0)("Anzahl"), 0, 0) >= NIND(dt.Rows(0)("Auftragsmenge"), 0, 0) Then
                    Message = "! " & NINS(dt.Rows(0)("FS_Bezeichnung"), "", "")
                ElseIf NINI(dt.Rows(0)("Fertigungsschritt"), 0, 0) <> NINI(dt.Rows(0)("FS_Nr"), 0, 0) Then
                    Message = "# " & NINS(dt.Rows(0)("FS_Bezeichnung"), "", "")
                Else
                    Message = NINS(dt.Rows(0)("FS_Bezeichnung"), "", "")
                End If
            ElseIf dt.Rows.Count > 1 Then
                If NIND(dt.Rows(0)("Anzahl"), 0, 0) = 999999 OrElse NIND(dt.Rows(0)("Anzahl"), 0, 0) >= NIND(dt.Rows(0)("Auftragsmenge"), 0, 0) Then
                Else
                    Last_FS_Bezeichnung = NINS(dt.Rows(0)("FS_Bezeichnung"), "", "")
                    If NINI(dt.Rows(0)("Fertigungsschritt"), 0, 0) <> NINI(dt.Rows(0)("FS_Nr"), 0, 0) Then
                        Message = "# " & NINS(dt.Rows(0)("FS_Bezeichnung"), "", "")
                    Else
                        Message = NINS(dt.Rows(0)("FS_Bezeichnung"), "", "")
                    End If
                End If
                ' Each later row whose name differs from the previous one is appended on a new
                ' line with "#". For example, rows Säge (current), Säge and Montage give "Säge"
                ' followed by "# Montage".
                For I As Integer = 1 To dt.Rows.Count - 1
                    If Not NINS(dt.Rows(I)("FS_Bezeichnung"), "", "") = Last_FS_Bezeichnung Then
                        Last_FS_Bezeichnung = NINS(dt.Rows(I)("FS_Bezeichnung"), "", "")
                        If Message.Length = 0 Then
                            Message = "# " & NINS(dt.Rows(I)("FS_Bezeichnung"), "", "")
                        Else
                            Message = Message & vbNewLine & "# " & NINS(dt.Rows(I)("FS_Bezeichnung"), "", "")
                        End If
                    End If
                Next
            End If
            ' Stores the result, including an empty one, so later calls for this article skip the
            ' query.
            slAbteilungen.Add(Artikelnummer, Message)
            Return Message
        Catch ex As Exception
            WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
            ' On failure the empty text is returned without caching, so the next call queries
            ' again.
            Return String.Empty
        End Try
    End Function

    ''' <summary>
    ''' Opens the department dialog modally and disposes it after it closes.
    ''' </summary>
    Private Sub btnAbteilungen_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnAbteilungen.ItemClick
        Try
            Dim frm As New frmAbteilungen
            frm.ShowDialog()
            frm.Dispose()
            frm = Nothing
        Catch ex As Exception
            WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
        End Try
    End Sub

    Private Sub chkDruckModal_CheckedChanged(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles chkDruckModal.CheckedChanged
        Try
            ' Saves the checkbox state as NichtModal; the print handler reads it the next time it
            ' runs.
            INISWrite("Fehlteilliste", "NichtModal", chkDruckModal.Checked, , True, False)
        Catch ex As Exception
            WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
        End Try
    End Sub

End Class
