' Runs the order-planning grid's supporting tasks. It builds and runs a company-calendar query
' bounded by dates, filters and right-clicks cells whose value is 4 in department columns, loads
' the purchase orders linked to an order into a lookup popup, and opens dialogs for pallets,
' pallet tickets and purchase-order details. The department columns come from Abteilungsliste,
' resolved through dtSheme, and both the alarm filter and the right-click handler use them. Every
' dialog is shown between BearbeitungAn and BearbeitungAus, so edit mode is on while the dialog is
' open. Caught errors are mostly written to ERROR.LOG, and the function then returns -1, False or
' an empty string.
Imports DevExpress.XtraEditors.Controls
Imports Universal4

Partial Public Class frmPlantafel
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Builds a SELECT whose columns are chosen by the Feld flags and fills dt through DBSRead. It
    ''' returns the row count, or -1 when no flag is set, the read fails, no table comes back or an
    ''' exception occurs.
    ''' </summary>
    Private Function LoadFirmenkalender(ByRef dt As DataTable, VonTag As Integer, VonMonat As Integer, VonJahr As Integer, BisTag As Integer, BisMonat As Integer, BisJahr As Integer, Optional FeldTag As Boolean = False, Optional FeldMonat As Boolean = False, Optional FeldJahr As Boolean = False, Optional FeldDatum As Boolean = False, Optional FeldKalenderwoche As Boolean = False, Optional FeldWochenarbeitstage As Boolean = False, Optional FeldWochentag As Boolean = False, Optional FeldArbeitsbeginn As Boolean = False, Optional FeldArbeitsende As Boolean = False, Optional FeldArbeitsdauer As Boolean = False, Optional FeldArbeitsdauerAllgemein As Boolean = False) As Integer
        Try
            Dim blnFeldSelected As Boolean = False

            Dim sb_sql As New System.Text.StringBuilder                '#Sql-Query#

            sb_sql.Append("SELECT ")
            ' Each selected column appends its name plus ", ". The result order is always the
            ' order of these lines, not the order of the parameters.
            If FeldJahr = True Then sb_sql.Append("FK.[Jahr], ") : blnFeldSelected = True
            If FeldMonat = True Then sb_sql.Append("FK.[Monat], ") : blnFeldSelected = True
            If FeldTag = True Then sb_sql.Append("FK.[Tag], ") : blnFeldSelected = True
            If FeldDatum = True Then sb_sql.Append("FK.[Datum], ") : blnFeldSelected = True
            If FeldKalenderwoche = True Then sb_sql.Append("FK.[KW], ") : blnFeldSelected = True
            If FeldWochenarbeitstage = True Then sb_sql.Append("FK.[ArbTageWoche], ") : blnFeldSelected = True
            If FeldWochentag = True Then sb_sql.Append("AZ.[Bez], ") : blnFeldSelected = True
            If FeldArbeitsbeginn = True Then sb_sql.Append("AZ.[Von], ") : blnFeldSelected = True
            If FeldArbeitsende = True Then sb_sql.Append("AZ.[Bis], ") : blnFeldSelected = True
            If FeldArbeitsdauer = True Then sb_sql.Append("AZ.[Minuten], ") : blnFeldSelected = True
            If FeldArbeitsdauerAllgemein = True Then sb_sql.Append("EP.[AMinuten], ") : blnFeldSelected = True

            If blnFeldSelected = True Then
                ' Drops the trailing ", " left by the last column, so "SELECT FK.[Jahr], FK.[Tag],
                ' " becomes "SELECT FK.[Jahr], FK.[Tag]".
                sb_sql = sb_sql.Remove(sb_sql.Length - 2, 2)
                ' The left join keeps calendar days that have no Arbeitszeiten row whose Bez
                ' matches the weekday name, with null AZ fields. The comma adds
                ' EinstellungenProduktion as a cross join, so each calendar row repeats once per
                ' settings row.
                sb_sql.Append(" FROM [Firmenkalender] AS FK LEFT JOIN [Arbeitszeiten] AS AZ ON DATENAME(w, FK.[Datum]) = AZ.[Bez], [EinstellungenProduktion] AS EP")
                ' A bound counts only when its day, month and year are all positive. A partial
                ' bound, such as a day of 0, is ignored entirely.
                If (VonTag > 0 And VonMonat > 0 And VonJahr > 0) Or (BisTag > 0 And BisMonat > 0 And BisJahr > 0) Then
                    sb_sql.Append(" WHERE ")

                    ' Each bound is an OR chain, and AND binds tighter than OR. When both bounds
                    ' exist, each chain is therefore wrapped in parentheses, giving (von) AND
                    ' (bis).
                    If VonTag > 0 And VonMonat > 0 And VonJahr > 0 And BisTag > 0 And BisMonat > 0 And BisJahr > 0 Then sb_sql.Append("(")
                    ' Compares year, then month, then day. With VonTag 15, VonMonat 3 and year J
                    ' this gives Jahr > J OR (Jahr = J AND Monat > 3) OR (Jahr = J AND Monat = 3
                    ' AND Tag >= 15), so the start day is included.
                    If VonTag > 0 And VonMonat > 0 And VonJahr > 0 Then
                        sb_sql.Append("FK.[Jahr] > ") : sb_sql.Append(VonJahr) : sb_sql.Append(" OR (FK.[Jahr] = ") : sb_sql.Append(VonJahr) : sb_sql.Append(" AND FK.[Monat] > ") : sb_sql.Append(VonMonat)
                        sb_sql.Append(") OR (FK.[Jahr] = ") : sb_sql.Append(VonJahr) : sb_sql.Append(" AND FK.[Monat] = ") : sb_sql.Append(VonMonat) : sb_sql.Append(" AND FK.[Tag] >= ") : sb_sql.Append(VonTag) : sb_sql.Append(")")
                    End If
                    If VonTag > 0 And VonMonat > 0 And VonJahr > 0 And BisTag > 0 And BisMonat > 0 And BisJahr > 0 Then sb_sql.Append(") AND (")
                    ' Mirrors the lower bound with < and <=, so the end day is included.
                    If BisTag > 0 And BisMonat > 0 And BisJahr > 0 Then
                        sb_sql.Append("FK.[Jahr] < ") : sb_sql.Append(BisJahr) : sb_sql.Append(" OR (FK.[Jahr] = ") : sb_sql.Append(BisJahr) : sb_sql.Append(" AND FK.[Monat] < ") : sb_sql.Append(BisMonat)
                        sb_sql.Append(") OR (FK.[Jahr] = ") : sb_sql.Append(BisJahr) : sb_sql.Append(" AND FK.[Monat] = ") : sb_sql.Append(BisMonat) : sb_sql.Append(" AND FK.[Tag] <= ") : sb_sql.Append(BisTag) : sb_sql.Append(")")
                    End If
                    If VonTag > 0 And VonMonat > 0 And VonJahr > 0 And BisTag > 0 And BisMonat > 0 And BisJahr > 0 Then sb_sql.Append(")")
                End If

                ' Sorting by the three parts returns the days in calendar order.
                sb_sql.Append(" ORDER BY FK.[Jahr], FK.[Monat], FK.[Tag]")                      '#Sql-Query#

                ' Cleared first so the Nothing check below shows whether DBSRead supplied a table.
                dt = Nothing
                If DBSRead(dt, sb_sql.ToString, Nothing, False, True) = True Then
                    If dt IsNot Nothing Then
                        Return dt.Rows.Count
                    Else
                        Return -1
                    End If
                Else
                    Return -1
                End If
            Else
                Return -1
            End If
        Catch ex As Exception
            WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)    '#Fehlerprotokoll#
            Return -1
        End Try
    End Function

    ''' <summary>
    ''' Always clears the grid filter first. It then shows only rows where any department column
    ''' equals 4. With no departments, the filter stays cleared and disabled, and every row is
    ''' visible.
    ''' </summary>
    Private Sub SetAlarmFilter()
        Try
            gvPlantafel.ActiveFilter.Clear()
            gvPlantafel.ActiveFilterEnabled = False

            Dim Abteilungen As New List(Of String)

            For Each i As String In Abteilungsliste
                ' The columns are looked up by name in dtSheme. A name missing there fails on
                ' ColumnName, and the failure ends in the catch block.
                Abteilungen.Add(dtSheme.Columns(i).ColumnName)
            Next

            If Abteilungen.Count > 0 Then
                Dim sb As New Text.StringBuilder
                For Each i As String In Abteilungen
                    ' Each column adds " OR [name] = 4". For columns A and B this gives " OR [A] =
                    ' 4 OR [B] = 4".
                    sb.Append(" OR [")
                    sb.Append(i)
                    sb.Append("] = 4")
                Next

                gvPlantafel.ActiveFilterEnabled = True
                ' Removing the first four characters strips the leading " OR ".
                gvPlantafel.ActiveFilterString = sb.ToString.Remove(0, 4)
            End If
        Catch ex As Exception
            WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)    '#Fehlerprotokoll#
        End Try
    End Sub


    ''' <summary>
    ''' On a right-click over a data cell of a department column whose value is 4, shows the alarm
    ''' menu at the mouse position.
    ''' </summary>
    Private Sub gvPlantafel_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs)
        Try
            If e.Button = Windows.Forms.MouseButtons.Right Then
                ' Group rows have negative handles, so only real data rows pass this check.
                If gvPlantafel.FocusedRowHandle >= 0 Then
                    If NINI(gvPlantafel.GetFocusedValue, 0, 0) = 4 Then
                        Dim Abteilungen As New List(Of String)

                        For Each i As String In Abteilungsliste
                            Abteilungen.Add(dtSheme.Columns(i).ColumnName)
                        Next

                        If Abteilungen.Contains(gvPlantafel.FocusedColumn.FieldName) = True Then
                            ' The menu is shown first and then moved to the cursor's screen
                            ' coordinates.
                            cmsAlarm.Show()
                            cmsAlarm.Left = Windows.Forms.Cursor.Position.X
                            cmsAlarm.Top = Windows.Forms.Cursor.Position.Y

                            Dim Auftrag As String = NINS(gvPlantafel.GetRowCellValue(gvPlantafel.FocusedRowHandle, "Auftrag-Nr"), "", "")
                            Dim Position As Integer = NINI(gvPlantafel.GetRowCellValue(gvPlantafel.FocusedRowHandle, "Auftragsposition"), 0, 0)
                            Dim Abteilung As String = NINS(gvPlantafel.FocusedColumn.FieldName, "", "")
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)    '#Fehlerprotokoll#
        End Try
    End Sub

    ''' <summary>
    ''' Produces a T-SQL REPLACE expression as text. Field is put in brackets, but OldValue and
    ''' NewValue are inserted verbatim, so callers pass them already quoted: SqlReplace("Tel",
    ''' "'-'", "''") yields REPLACE([Tel], '-', ''). Returns "" on an exception, without logging it.
    ''' </summary>
    Private Function SqlReplace(Field As String, OldValue As String, NewValue As String) As String
        Try
            Dim sql As New System.Text.StringBuilder
            sql.Append("REPLACE([")
            sql.Append(Field)
            sql.Append("], ")
            sql.Append(OldValue)
            sql.Append(", ")
            sql.Append(NewValue)
            sql.Append(")")

            Return sql.ToString

        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Looks up contacts whose stored phone numbers end with the given number. It returns True
    ''' whenever no exception occurs and False otherwise, whatever the lookup finds.
    ''' </summary>
    Private Function GetApByTapi(Telefonnummer As String) As Boolean
        Try
            Dim dt_TelFind As DataTable = Nothing
            Dim sb_TelFind As New System.Text.StringBuilder

            If Telefonnummer.StartsWith("00") = True Then

            ElseIf Telefonnummer.StartsWith("0") = True Then
                ' Strips one leading zero and doubles single quotes. For example, "0123456"
                ' becomes "123456", which is then matched as a suffix with LIKE '%123456'.
                Dim strNummer As String = Telefonnummer.Remove(0, 1).Replace("'", "''")
                ' The inner query removes '+', '-' and spaces from the business and private phone
                ' and mobile fields. Formatting in the stored numbers then does not stop the
                ' suffix match.
                If DBSRead(dt_TelFind, "SELECT * FROM (SELECT Kundennummer, ID, Anrede, Vorname, Name, EMail, REPLACE(REPLACE(REPLACE(Vorwahl_Telefon + Hauptwahl_Telefon, '+', ''), '-', ''), ' ', '') AS GeschTel, REPLACE(REPLACE(REPLACE(Handy, '+', ''), '-', ''), ' ', '') AS GeschHandy, REPLACE(REPLACE(REPLACE(Telefon_Privat, '+', ''), '-', ''), ' ', '') AS PrivTel, REPLACE(REPLACE(REPLACE(Handy_Privat, '+', ''), '-', ''), ' ', '') AS PrivHandy FROM Ansprechpartner) AS T WHERE GeschTel LIKE '%" & strNummer & "' OR GeschHandy LIKE '%" & strNummer & "' OR PrivTel LIKE '%" & strNummer & "' OR PrivHandy LIKE '%" & strNummer & "'", Nothing, False, True) Then

                End If
            Else

            End If


            Return True
        Catch ex As Exception
            WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)    '#Fehlerprotokoll#
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Replaces dtBestellungen with the purchase orders that BestellungAuftrag links to the given
    ''' order number, then binds it as the popup lookup's source.
    ''' </summary>
    Private Sub ladeBestellungen(Auftragsnummer As String)
        Try
            Dim sql As String = String.Empty

#Region "DataTable DefineSchema"

            dtBestellungen = New DataTable

            sql = "SELECT "
            sql += "B.Belegnummer, "
            sql += "B.Lieferant AS Lieferant, "
            sql += "B.Artikelnummer AS Artikelnummer, "
            sql += "B.Bestellmenge AS Bestellmenge, "
            sql += "BA.Menge AS 'Zugeteilte Menge', "
            sql += "B.Rückstand AS Rückstand, "
            ' The delivered amount is derived from the order quantity minus the backlog: 100
            ' ordered with 30 outstanding gives 70.
            sql += "(B.Bestellmenge - B.Rückstand) AS Geliefert "
            sql += "FROM "
            sql += "BestellungAuftrag AS BA "
            sql += "INNER Join "
            sql += "Bestellungen AS B "
            sql += "ON "
            sql += "BA.Belegnummer = B.Belegnummer "
            sql += "WHERE "
            ' Doubling single quotes keeps the order number inside the SQL string literal.
            sql += "BA.Auftragsnummer = '" & Replace(Auftragsnummer, "'", "''") & "'"

            DBSRead(dtBestellungen, sql, Nothing, False, True)

            repBestellungen.DataSource = dtBestellungen

            repBestellungen.View.BestFitColumns()

            repBestellungen.PopupFormSize = New Size(500, 200)

            ' Belegnummer is both the value and the display, so the editor holds the document
            ' number that the row-click handler reads back.
            repBestellungen.ValueMember = "Belegnummer"
            repBestellungen.DisplayMember = "Belegnummer"
            repViewBestellungen.OptionsSelection.EnableAppearanceFocusedCell = True
            repViewBestellungen.OptionsSelection.EnableAppearanceFocusedRow = False

#End Region

#Region "DataTable Load Data"


#End Region

        Catch ex As Exception
            WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)    '#Fehlerprotokoll#
        End Try
    End Sub

    Private Sub repPalettenscheine_ButtonClick(sender As Object, e As ButtonPressedEventArgs) Handles repPalettenscheine.ButtonClick
        Try
            ' A button captioned "Palettenschein" opens the pallet-ticket dialog for the focused
            ' order. Any other button falls through to the pallet list below.
            If e.Button.Caption = "Palettenschein" Then
                ' The second button reserves pallet tickets for the focused order.
                Dim frm_Schein As New frmPalettenschein With {.pAutragsnummer = NINS(gvPlantafel.GetRowCellValue(gvPlantafel.FocusedRowHandle, "Auftrag-Nr"), "", "")}
                BearbeitungAn(Nothing, Nothing)
                frm_Schein.ShowDialog()
                BearbeitungAus()
                frm_Schein.Dispose()
                Return
            End If
            ' The pallet list gets the focused row's order number, position and article number as
            ' strings, plus the grid's whole DataTable.
            Dim frm_Paletten As New frmPalettenliste(NINS(gvPlantafel.GetRowCellValue(gvPlantafel.FocusedRowHandle, "Auftrag-Nr"), "", ""), NINS(gvPlantafel.GetRowCellValue(gvPlantafel.FocusedRowHandle, "Auftragsposition"), "", ""), NINS(gvPlantafel.GetRowCellValue(gvPlantafel.FocusedRowHandle, "Artikel-Nr"), "", ""), CType(gcPlantafel.DataSource, DataTable))
            BearbeitungAn(Nothing, Nothing)
            frm_Paletten.ShowDialog()
            BearbeitungAus()
            ' A form shown with ShowDialog is not disposed when it closes, so it is disposed
            ' explicitly once edit mode has been switched off.
            frm_Paletten.Dispose()
        Catch ex As Exception
            WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)    '#Fehlerprotokoll#
        End Try
    End Sub

    ''' <summary>
    ''' Expands every group after grouping changes, so the rows stay visible without manual
    ''' expanding.
    ''' </summary>
    Private Sub gvPlantafel_EndGrouping(sender As Object, e As EventArgs)
        gvPlantafel.ExpandAllGroups()
    End Sub

    Private Sub lblBearbeitungsmodus_Click(sender As Object, e As EventArgs) Handles lblBearbeitungsmodus.Click
        Try
            ' The label's Tag holds the current mode. False switches edit mode on and True
            ' switches it off, so each click moves to the other state.
            Dim blnModus As Boolean = NINB(lblBearbeitungsmodus.Tag, False)

            If blnModus = False Then
                BearbeitungAn(Nothing, Nothing)
            ElseIf blnModus = True Then
                BearbeitungAus()
            End If
        Catch ex As Exception
            WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)    '#Fehlerprotokoll#
        End Try
    End Sub

    ''' <summary>
    ''' A click on any cell of the purchase-order popup opens the detail view for that row's
    ''' Belegnummer, with edit mode on while the dialog is open.
    ''' </summary>
    Private Sub repViewBestellungen_RowCellClick(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles repViewBestellungen.RowCellClick
        Try
            Dim frm_BVS As New frmBestellungShortView

            frm_BVS.Belegnummer = CType(repViewBestellungen.GetRowCellValue(e.RowHandle, "Belegnummer"), String)
            BearbeitungAn(Nothing, Nothing)
            frm_BVS.ShowDialog()
            BearbeitungAus()
            frm_BVS.Dispose()
        Catch ex As Exception
            WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)    '#Fehlerprotokoll#
        End Try
    End Sub

    Private Sub nbFavos_LinkClicked(sender As System.Object, e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles nbFavos.LinkClicked
        Try
            ' Every favorite link goes through this handler. The clicked item's Tag string decides
            ' what mFunktionen runs.
            mFunktionen(CType(e.Link.Item.Tag, String))
        Catch ex As Exception
            WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)    '#Fehlerprotokoll#
        End Try
    End Sub

End Class
