' Builds the planning data for the board grid. For every order position in dtSheme it computes a
' material availability percentage from open purchase-article reservations. It collects
' per-department start dates and planned values into two output tables, derives a completion
' percentage and a finish date from the company calendar, and marks late positions. Leitstand
' reads and writes the shared dtSheme table and fills dtStart and dtDauer, whose department
' columns follow Abteilungsliste; the RowCellStyle handler later colours the Prozent and
' Fertigstellung cells from the values left there. The LoadFirmenkalender overloads only reshape
' their date arguments and delegate further, and Option Compare Text makes every = and Select Case
' string comparison here case-insensitive.
Option Compare Text

#Region "Imports"
Imports System.Text
Imports Universal4.Database
Imports Universal4.FileIO
Imports Universal4.Functions
#End Region ' Imports

Partial Public Class frmPlantafel
    Inherits DevExpress.XtraEditors.XtraForm

#Region "Planning"
    ''' <summary>
    ''' Rebuilds both ByRef tables from scratch, so any tables passed in are discarded. It also
    ''' writes Maximal fertigbare Teile, Nicht fertigbare Teile, Material, Prozent, Fertigstellung
    ''' and possibly department statuses back into dtSheme, so dtSheme must already contain all
    ''' those columns. Any exception is logged and ends the method, leaving whatever was filled up
    ''' to that point.
    ''' </summary>
    Private Sub Leitstand(ByRef dtDauer As DataTable, ByRef dtStart As DataTable)
        Try
            Zeitmessung("LoadPlanningData", "Start")

            dtStart = New DataTable
            dtDauer = New DataTable

            ' The key columns keep the name and data type of dtSheme's columns, so values can be
            ' copied across rows of the different tables without conversion.
            dtStart.Columns.Add(dtSheme.Columns("Auftrag-Nr").ColumnName, dtSheme.Columns("Auftrag-Nr").DataType)
            dtDauer.Columns.Add(dtSheme.Columns("Auftrag-Nr").ColumnName, dtSheme.Columns("Auftrag-Nr").DataType)

            dtStart.Columns.Add(dtSheme.Columns("Auftragsposition").ColumnName, dtSheme.Columns("Auftragsposition").DataType)
            dtDauer.Columns.Add(dtSheme.Columns("Auftragsposition").ColumnName, dtSheme.Columns("Auftragsposition").DataType)

            ' Each department name must exist as a dtSheme column; reusing its name lets the same
            ' string address that department in dtSheme, dtStart and dtDauer.
            For Each Abteilung As String In Abteilungsliste
                dtStart.Columns.Add(dtSheme.Columns(Abteilung).ColumnName, GetType(DateTime))
                dtDauer.Columns.Add(dtSheme.Columns(Abteilung).ColumnName, GetType(Double))
            Next

            ' Gesamt receives the sum of all planned values of a position and Rest the part not
            ' yet finished, both filled in the Leitstand pass below.
            dtDauer.Columns.Add("Gesamt", GetType(Double))
            dtDauer.Columns.Add("Rest", GetType(Double))

            Dim SQLStatement_WA As New StringBuilder
            ' Planungsdaten
            Dim SQLStatement_Backlog As New StringBuilder
            ' Planungsdaten Leitstand
            Dim SQLStatement_Leitstand As New StringBuilder

            Dim dt As DataTable = Nothing

            Dim dtBacklog As DataTable = Nothing
            Dim dtLeitstand As DataTable = Nothing

            '// BEGIN Reduzierte Planung
            If DBSRead(dt, "SELECT A.[Artikelnummer], A.[Gesamtbestand] FROM [Artikelstamm] AS A WHERE EXISTS (SELECT R.[Artikelnummer] FROM [Reservierungen] AS R WHERE A.[Artikelnummer] = R.[Artikelnummer] AND R.[Art] = 'Einkaufsartikel' AND (R.[Erledigt] IS NULL OR R.[Erledigt] = 0))", Nothing, False, True) Then
                ' The query lists only articles with at least one open purchase-article
                ' reservation, together with their total stock; when it fails or returns no rows,
                ' the three material fields of dtSheme keep their previous values.
                If Not dt Is Nothing AndAlso dt.Rows.Count > 0 Then
                    ProgressBarSet(LoadStates.Item(6), 0, 1, dtSheme.Rows.Count)

                    ' Working copy of the stock per article, drawn down as rows are processed, so
                    ' positions earlier in dtSheme get first claim on the stock.
                    Dim ABestand As New List(Of StructArtikel)

                    ' Missing article numbers become empty strings and missing stock becomes 0.
                    For Each dtRow As DataRow In dt.Rows
                        ABestand.Add(New StructArtikel(NINS(dtRow.Item("Artikelnummer"), String.Empty, String.Empty), NIND(dtRow.Item("Gesamtbestand"), 0, 0)))
                    Next

                    dt = Nothing
                    Dim dtReservierungen As DataTable = Nothing

                    ' Resets the three material fields for every row, including finished ones,
                    ' before recomputing them.
                    For Each dtSheme_Row As DataRow In dtSheme.Rows
                        dtSheme_Row("Maximal fertigbare Teile") = 0
                        dtSheme_Row("Nicht fertigbare Teile") = 0
                        dtSheme_Row("Material") = 0

                        ' Rows with status 3 skip the reservation lookup and therefore end with
                        ' both counts at 0 and Material at 100.
                        If Not NINI(dtSheme_Row("Status"), 0, 0) = 3 Then
                            ' Abgearbeitet
                            If DBSRead(dtReservierungen, "SELECT [Artikelnummer], SUM([Auftragsmenge] - [Ablieferung]) AS Rueckstand FROM [Reservierungen] WHERE [Auftragsnummer] = '" & NINS(dtSheme_Row("Auftrag-Nr"), String.Empty, String.Empty).Replace("'", "''") & "' AND [Auftragsposition] = " & NINI(dtSheme_Row("Auftragsposition"), 0, 0) & " AND [Art] = 'Einkaufsartikel' AND ([Erledigt] IS NULL OR [Erledigt] = 0) GROUP BY [Auftragsnummer], [Auftragsposition], [Artikelnummer]", Nothing, False, True) Then
                                ' The query returns one row per article with the still open
                                ' quantity (order quantity minus delivered quantity) summed over
                                ' that position's open reservations.
                                If Not dtReservierungen Is Nothing AndAlso dtReservierungen.Rows.Count > 0 Then
                                    For Each dtReservierungen_Row As DataRow In dtReservierungen.Rows
                                        ' Linear search of the stock list for the article; the
                                        ' match uses = and is therefore case-insensitive under
                                        ' Option Compare Text.
                                        For i As Int32 = 0 To ABestand.Count - 1
                                            If ABestand(i).Nummer = NINS(dtReservierungen_Row("Artikelnummer"), String.Empty, String.Empty) Then
                                                If ABestand(i).Gesamtbestand > 0 Then
                                                    ' Greedy allocation: if the stock covers the backlog
                                                    ' completely, the whole backlog counts as buildable
                                                    ' and is removed from stock. Example: stock 50 and
                                                    ' backlog 30 give 30 buildable parts and leave 20
                                                    ' for later positions.
                                                    If ABestand(i).Gesamtbestand > NIND(dtReservierungen_Row("Rueckstand"), 0, 0) Then
                                                        ABestand(i) = New StructArtikel(ABestand(i).Nummer, ABestand(i).Gesamtbestand - NIND(dtReservierungen_Row("Rueckstand"), 0, 0))
                                                        dtSheme_Row("Maximal fertigbare Teile") = NIND(dtSheme_Row("Maximal fertigbare Teile"), 0, 0) + NIND(dtReservierungen_Row("Rueckstand"), 0, 0)
                                                    Else
                                                        ' Stock smaller than or equal to the backlog is used
                                                        ' up entirely and the shortfall counts as not
                                                        ' buildable. Example: stock 20 and backlog 30 give
                                                        ' 20 buildable, 10 not buildable and stock 0; with
                                                        ' equal amounts the shortfall is 0.
                                                        dtSheme_Row("Maximal fertigbare Teile") = NIND(dtSheme_Row("Maximal fertigbare Teile"), 0, 0) + ABestand(i).Gesamtbestand
                                                        dtSheme_Row("Nicht fertigbare Teile") = NIND(dtSheme_Row("Nicht fertigbare Teile"), 0, 0) + (NIND(dtReservierungen_Row("Rueckstand"), 0, 0) - ABestand(i).Gesamtbestand)
                                                        ABestand(i) = New StructArtikel(ABestand(i).Nummer, 0)
                                                    End If
                                                Else
                                                    ' The article was already used up by earlier
                                                    ' positions, so its whole backlog counts as not
                                                    ' buildable.
                                                    dtSheme_Row("Nicht fertigbare Teile") = NIND(dtSheme_Row("Nicht fertigbare Teile"), 0, 0) + NIND(dtReservierungen_Row("Rueckstand"), 0, 0)
                                                End If
                                            End If
                                        Next
                                    Next

                                    dtReservierungen = Nothing
                                End If
                            End If
                        End If

                        ' Material is the buildable share in percent: 100 when nothing is missing,
                        ' including when the position has no open reservation at all, and 0 when
                        ' nothing is buildable.
                        If NIND(dtSheme_Row("Maximal fertigbare Teile"), 0, 0) = 0 AndAlso NIND(dtSheme_Row("Nicht fertigbare Teile"), 0, 0) = 0 Then
                            dtSheme_Row("Material") = 100
                        ElseIf NIND(dtSheme_Row("Maximal fertigbare Teile"), 0, 0) > 0 AndAlso NIND(dtSheme_Row("Nicht fertigbare Teile"), 0, 0) = 0 Then
                            dtSheme_Row("Material") = 100
                        ElseIf NIND(dtSheme_Row("Maximal fertigbare Teile"), 0, 0) = 0 AndAlso NIND(dtSheme_Row("Nicht fertigbare Teile"), 0, 0) > 0 Then
                            dtSheme_Row("Material") = 0
                        Else
                            ' Mixed case, passed through NINI. Example: 30 buildable and 10 not
                            ' buildable parts give 30 / 40 * 100 = 75.
                            dtSheme_Row("Material") = NINI(NIND(dtSheme_Row("Maximal fertigbare Teile"), 0, 0) / (NIND(dtSheme_Row("Maximal fertigbare Teile"), 0, 0) + NIND(dtSheme_Row("Nicht fertigbare Teile"), 0, 0)) * 100, 0, 0)
                        End If
                    Next
                End If
            End If
            '// END Reduzierte Planung

            Dim alPlaned As New List(Of String)

            ' Collects each distinct order position with status 1 or 2 once, keyed as
            ' number|position, and builds an OR chain of conditions on the BF alias for both
            ' queries below.
            For Each dtSheme_Row As DataRow In dtSheme.Rows
                If NINI(dtSheme_Row("Status"), 0, 0) = 1 OrElse NINI(dtSheme_Row("Status"), 0, 0) = 2 Then
                    ' List.Contains uses ordinary string equality, so unlike the = comparisons
                    ' this duplicate check is case-sensitive and not affected by Option Compare
                    ' Text.
                    If Not alPlaned.Contains(NINS(dtSheme_Row("Auftrag-Nr"), String.Empty, String.Empty) & "|" & NINS(dtSheme_Row("Auftragsposition"), String.Empty, String.Empty)) Then
                        alPlaned.Add(NINS(dtSheme_Row("Auftrag-Nr"), String.Empty, String.Empty) & "|" & NINS(dtSheme_Row("Auftragsposition"), String.Empty, String.Empty))
                        SQLStatement_WA.Append("(")
                        SQLStatement_WA.Append("BF.[Auftragsnummer] = '")
                        SQLStatement_WA.Append(NINS(dtSheme_Row("Auftrag-Nr"), String.Empty, String.Empty).Replace("'", "''"))
                        SQLStatement_WA.Append("'")
                        SQLStatement_WA.Append(" AND ")
                        SQLStatement_WA.Append("BF.[Auftragsposition] = ")
                        ' The position is appended without quotes, so it must be numeric for the
                        ' statement to be valid SQL.
                        SQLStatement_WA.Append(dtSheme_Row("Auftragsposition"))
                        SQLStatement_WA.Append(")")
                        SQLStatement_WA.Append(" OR ")
                    End If
                End If
            Next

            ' Cuts the trailing " OR " (four characters) left by the last condition. Example: "(A)
            ' OR (B) OR " becomes "(A) OR (B)".
            If SQLStatement_WA.Length > 0 Then
                SQLStatement_WA = SQLStatement_WA.Remove(SQLStatement_WA.Length - 4, 4)
            End If

            ' Both statements are only built when at least one position is planned, so an empty
            ' condition chain never reaches the database.
            If alPlaned.Count > 0 Then
                SQLStatement_Backlog.Append("SELECT S.[Auftragsnummer], S.[Auftragsposition], S.[Datum], FN.[FS_Bezeichnung] ")
                SQLStatement_Backlog.Append("FROM (")
                ' The inner query takes the dated backlog steps of the selected positions and
                ' attaches the position's article number, which is needed to look up the step
                ' name.
                SQLStatement_Backlog.Append("SELECT BF.[Auftragsnummer], BF.[Auftragsposition], BF.[Datum], BF.[FS_NR], VP.[Artikelnummer] ")
                SQLStatement_Backlog.Append("FROM [Backlog_Fertigungsschritte] AS BF ")
                SQLStatement_Backlog.Append("LEFT JOIN [View_Produktionsplan] AS VP ON BF.[Auftragsnummer] = VP.[Auftragsnummer] AND BF.[Auftragsposition] = VP.[Auftragsposition] ")
                SQLStatement_Backlog.Append("WHERE NOT BF.[Datum] IS NULL")

                If SQLStatement_WA.Length > 0 Then
                    SQLStatement_Backlog.Append(" AND (")
                    SQLStatement_Backlog.Append(SQLStatement_WA)
                    SQLStatement_Backlog.Append(")")
                End If

                SQLStatement_Backlog.Append(") AS S ")
                ' The step name comes from Fertigungsschritte_Neu by article and step number; the
                ' outer WHERE drops steps without a name, including those with no match in the
                ' LEFT JOIN.
                SQLStatement_Backlog.Append("LEFT JOIN [Fertigungsschritte_Neu] AS FN ON S.[Artikelnummer] = FN.[Artikelnummer] AND S.[FS_Nr] = FN.[FS_Nr] ")
                SQLStatement_Backlog.Append("WHERE NOT FN.[FS_Bezeichnung] IS NULL AND NOT FN.FS_Bezeichnung = ''")

                SQLStatement_Leitstand.Append("SELECT [Auftragsnummer], [Auftragsposition], [FS_Bezeichnung], [geplant] FROM [Leitstand] WHERE [Satzart] = 0 AND (")
                ' Reuses the same conditions without the BF. prefix because the Leitstand table is
                ' queried without an alias, restricted to rows whose Satzart is 0.
                SQLStatement_Leitstand.Append(SQLStatement_WA.ToString.Replace("BF.", ""))
                SQLStatement_Leitstand.Append(")")
            End If

            If alPlaned.Count > 0 AndAlso DBSRead(dtBacklog, SQLStatement_Backlog.ToString, Nothing, False, True) Then
                If Not dtBacklog Is Nothing AndAlso dtBacklog.Rows.Count > 0 Then
                    Dim drsTemp() As DataRow = Nothing

                    Dim dtRowNew As DataRow = Nothing

                    ' The bar is sized for two passes over dtSheme, this loop and the Leitstand
                    ' loop below, each of which calls ProgressBarAdd once per row.
                    ProgressBarSet(LoadStates.Item(5), 0, 1, dtSheme.Rows.Count * 2)

                    ' This loop visits every dtSheme row regardless of status, but the backlog
                    ' only holds rows of the planned positions selected above.
                    For Each dtSheme_Row As DataRow In dtSheme.Rows
                        ' DataTable.Select filter: the order number is quoted with doubled
                        ' apostrophes and the position is inserted as a bare number.
                        drsTemp = dtBacklog.Select("Auftragsnummer = '" & NINS(dtSheme_Row("Auftrag-Nr"), String.Empty, String.Empty).Replace("'", "''") & "' AND Auftragsposition = " & NINS(dtSheme_Row("Auftragsposition"), String.Empty, String.Empty))

                        If Not drsTemp Is Nothing AndAlso drsTemp.Length > 0 Then
                            dtRowNew = dtStart.NewRow
                            dtRowNew("Auftrag-Nr") = dtSheme_Row("Auftrag-Nr")
                            dtRowNew("Auftragsposition") = dtSheme_Row("Auftragsposition")

                            For i As Int32 = 0 To drsTemp.Length - 1
                                ' The trimmed step name is used directly as a dtStart column name,
                                ' so it must equal a department in Abteilungsliste; if two steps
                                ' share a name, the later date overwrites the earlier one. A name
                                ' without a column raises an exception that ends the method
                                ' through the outer Catch.
                                dtRowNew(NINS(drsTemp(i).Item("FS_Bezeichnung"), String.Empty, String.Empty).Trim) = drsTemp(i).Item("Datum")
                            Next

                            dtStart.Rows.Add(dtRowNew)
                        End If

                        ProgressBarAdd()
                    Next
                End If
            End If

            If alPlaned.Count > 0 AndAlso DBSRead(dtLeitstand, SQLStatement_Leitstand.ToString, Nothing, False, True) Then
                If Not dtLeitstand Is Nothing AndAlso dtLeitstand.Rows.Count > 0 Then
                    Dim drsTemp() As DataRow = Nothing

                    Dim dtRowNew As DataRow = Nothing
                    Dim geplant As Double = 0
                    Dim rest As Double = 0

                    Dim dtKalender As DataTable = Nothing
                    Dim i As Int32 = 0
                    Dim Minuten As Int32 = 0

                    Dim TempTime As String() = Nothing
                    Dim tTempTime As Int32 = 0
                    Dim tNow As Int32 = 0

                    For Each dtSheme_Row As DataRow In dtSheme.Rows
                        ' Only planned positions with status 1 or 2 get a duration row and a
                        ' computed percentage; the Else branch below sets Prozent for all other
                        ' rows.
                        If NINI(dtSheme_Row("Status"), 0, 0) = 1 OrElse NINI(dtSheme_Row("Status"), 0, 0) = 2 Then
                            drsTemp = dtLeitstand.Select("Auftragsnummer = '" & NINS(dtSheme_Row("Auftrag-Nr"), String.Empty, String.Empty).Replace("'", "''") & "' AND Auftragsposition = " & NINS(dtSheme_Row("Auftragsposition"), String.Empty, String.Empty))

                            If Not drsTemp Is Nothing AndAlso drsTemp.Length > 0 Then
                                dtRowNew = dtDauer.NewRow
                                dtRowNew("Auftrag-Nr") = dtSheme_Row("Auftrag-Nr")
                                dtRowNew("Auftragsposition") = dtSheme_Row("Auftragsposition")

                                For j As Int32 = 0 To drsTemp.Length - 1
                                    ' DataColumnCollection returns Nothing for an unknown name, so
                                    ' a step whose name is not a department is reported in a
                                    ' message box instead of being stored.
                                    If Not dtDauer.Columns(NINS(drsTemp(j).Item("FS_Bezeichnung"), String.Empty, String.Empty).Trim) Is Nothing Then
                                        dtRowNew(NINS(drsTemp(j).Item("FS_Bezeichnung"), String.Empty, String.Empty).Trim) = drsTemp(j).Item("geplant")
                                        geplant += NIND(drsTemp(j).Item("geplant"), 0, 0)
                                        ' The position's department cell holds that department's
                                        ' status; planned time of departments at status 3 counts
                                        ' toward Gesamt but not toward Rest.
                                        If Not NINI(dtSheme_Row(NINS(drsTemp(j).Item("FS_Bezeichnung"), String.Empty, String.Empty).Trim), 0, 0) = 3 Then
                                            rest += NIND(drsTemp(j).Item("geplant"), 0, 0)
                                        End If
                                    Else
                                        MessageBox.Show("Die im Leitstand geplante Abteilung '" & NINS(drsTemp(j).Item("FS_Bezeichnung"), String.Empty, String.Empty).Trim & "' konnte nicht gefunden werden. Bitte überprüfen Sie die Planungsdaten für Auftrag " & NINS(dtSheme_Row("Auftrag-Nr"), String.Empty, String.Empty) & " / " & NINS(dtSheme_Row("Auftragsposition"), String.Empty, String.Empty) & "!", "Leitstand", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                    End If
                                Next

                                dtRowNew("Gesamt") = geplant
                                dtRowNew("Rest") = rest

                                dtDauer.Rows.Add(dtRowNew)

                                ' Prozent is the finished share of the planned time. Example: 10
                                ' planned and 4 remaining give (10 - 4) / 10 * 100 = 60; with
                                ' nothing planned it is 0, which avoids dividing by zero.
                                If geplant > 0 Then
                                    dtSheme_Row("Prozent") = ((geplant - rest) / geplant) * 100
                                Else
                                    dtSheme_Row("Prozent") = 0
                                End If

                                ' Loads the calendar from today with FeldDatum, FeldArbeitsbeginn,
                                ' FeldArbeitsende, FeldArbeitsdauer and FeldArbeitsdauerAllgemein
                                ' set. The calendar is loaded again for each planned position, and
                                ' the finish date is only computed when the call returns a
                                ' positive value.
                                If LoadFirmenkalender(dtKalender, eVonBis.Von, Today, False, False, False, True, False, False, False, True, True, True, True) > 0 Then
                                    ' The remaining planned value is multiplied by 60 so that it
                                    ' can be consumed with the calendar's per-day minute counts.
                                    rest *= 60

                                    ' Here i is still 0; if the first calendar day is today, only
                                    ' the working time left today, from now until that day's Bis
                                    ' time, is credited.
                                    If Not dtKalender.Rows(i).Item("Datum") Is DBNull.Value Then
                                        If CDate(dtKalender.Rows(0).Item("Datum")) = Today Then
                                            ' Bis must have the form hours:minutes with valid
                                            ' ranges; otherwise today's row is not skipped and the
                                            ' loop below consumes it as a full day.
                                            TempTime = NINS(dtKalender.Rows(i).Item("Bis"), String.Empty, String.Empty).Split(":"c)

                                            If Not TempTime Is Nothing AndAlso TempTime.Length = 2 Then
                                                If NINI(TempTime(0), 0, 0) >= 0 AndAlso NINI(TempTime(0), 0, 0) <= 23 Then
                                                    If NINI(TempTime(1), 0, 0) >= 0 AndAlso NINI(TempTime(1), 0, 0) <= 59 Then
                                                        ' Example: Bis 16:30 gives 990 minutes and a current
                                                        ' time of 14:10 gives 850, so 140 minutes are
                                                        ' subtracted; after the end of work nothing is
                                                        ' subtracted, but today's row is still skipped.
                                                        tTempTime = NINI(TempTime(0), 0, 0) * 60 + NINI(TempTime(1), 0, 0)
                                                        tNow = (Now.Hour * 60) + Now.Minute
                                                        If tTempTime > tNow Then
                                                            rest -= tTempTime - tNow
                                                        End If
                                                        i += 1
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                    ' Consumes whole working days from row i on, using Minuten and
                                    ' falling back to AMinuten when Minuten is not positive; a day
                                    ' with neither is passed without reducing rest. Example: with
                                    ' today skipped (i = 1) and 600 minutes left, 480-minute days
                                    ' leave 120 after row 1 and -360 after row 2, so i ends at 3.
                                    While rest > 0
                                        Minuten = NINI(dtKalender.Rows(i).Item("Minuten"), 0, 0)
                                        If Not Minuten > 0 Then
                                            Minuten = NINI(dtKalender.Rows(i).Item("AMinuten"), 0, 0)
                                        End If
                                        If Minuten > 0 Then
                                            rest -= Minuten
                                        End If
                                        i += 1
                                        If i > dtKalender.Rows.Count - 1 Then
                                            Exit While
                                        End If
                                    End While

                                    ' Row i - 1 is the last day touched. If rest is still
                                    ' positive, the calendar ran out and the finish date becomes
                                    ' Date.MaxValue; otherwise it is that day's date. When i is 0
                                    ' (nothing left to plan and today not skipped), Fertigstellung
                                    ' keeps its previous value.
                                    If i > 0 AndAlso Not dtKalender.Rows(i - 1).Item("Datum") Is DBNull.Value Then
                                        If rest > 0 Then
                                            dtSheme_Row("Fertigstellung") = Date.MaxValue
                                        Else
                                            dtSheme_Row("Fertigstellung") = CDate(dtKalender.Rows(i - 1).Item("Datum"))
                                        End If
                                    End If
                                    ' When the finish week is later than the delivery week,
                                    ' compared as integers after removing the dots, every
                                    ' department of the position still at status 2 is set to 4.
                                    If Not dtSheme_Row("Fertigstellung") Is DBNull.Value Then
                                        If NINI(DBKW(CDate(dtSheme_Row("Fertigstellung"))).Replace(".", ""), 0, 0) > NINI(NINS(dtSheme_Row("LieferKW"), String.Empty, String.Empty).Replace(".", ""), 0, 0) Then
                                            For Each Abteilung As String In Abteilungsliste
                                                If NINI(dtSheme_Row(Abteilung), 0, 0) = 2 Then
                                                    dtSheme_Row(Abteilung) = 4
                                                End If
                                            Next
                                        End If
                                    End If
                                End If
                            Else
                                dtSheme_Row("Prozent") = 0
                            End If

                            ' These accumulators are declared outside the loop, so they are reset
                            ' after each planned position; without this, geplant and rest would
                            ' carry over into the next order and i would start past the first
                            ' calendar row.
                            drsTemp = Nothing
                            geplant = 0
                            rest = 0
                            i = 0
                            Minuten = 0
                            tTempTime = 0
                            tNow = 0
                            TempTime = Nothing
                        Else
                            ' Finished positions show 100 percent; any other status leaves Prozent
                            ' empty, and the RowCellStyle handler draws an empty Prozent in white.
                            If NINI(dtSheme_Row("Status"), 0, 0) = 3 Then
                                dtSheme_Row("Prozent") = 100
                            Else
                                dtSheme_Row("Prozent") = DBNull.Value
                            End If
                        End If


                        ProgressBarAdd()
                    Next
                End If
            End If

            Zeitmessung("LoadPlanningData", "Ende")
        Catch ex As Exception
            ' Logs the exception and returns normally; the caller receives whatever tables were
            ' filled before the failure, and the end timestamp is not recorded.
            WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
        End Try
    End Sub
#End Region 'Planning

    ''' <summary>
    ''' Colours two kinds of grid cells per data row: an empty Prozent is drawn in white text, and
    ''' Fertigstellung is shown in orange when its calendar week is after LieferKW, otherwise in
    ''' light green. Errors are logged rather than passed on.
    ''' </summary>
    Private Sub gvPlantafel_RowCellStyle(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs)
        Try
            ' Negative row handles denote non-data rows such as group rows, which keep their
            ' default look.
            If e.RowHandle >= 0 Then
                ' The column's Name, not its FieldName, is matched and then passed to
                ' GetRowCellValue, so the Prozent column must be named like its field.
                Dim fieldName As String = e.Column.Name

                Select Case (fieldName)

                    Case "Prozent"
                        If (CType(sender, DevExpress.XtraGrid.Views.Grid.GridView).GetRowCellValue(e.RowHandle, e.Column.Name) Is DBNull.Value) Then
                            e.Appearance.ForeColor = Color.White
                        End If
                    Case "Fertigstellung"
                        If Not CType(sender, DevExpress.XtraGrid.Views.Grid.GridView).GetRowCellValue(e.RowHandle, "Fertigstellung") Is DBNull.Value Then
                            ' Uses the same week comparison as Leitstand, with the colours taken
                            ' from the lblOrange and lblLightGreen labels; an empty finish date
                            ' keeps the default look.
                            If NINI(DBKW(CType(CType(sender, DevExpress.XtraGrid.Views.Grid.GridView).GetRowCellValue(e.RowHandle, "Fertigstellung"), Date)).Replace(".", ""), 0, 0) > NINI(NINS(CType(sender, DevExpress.XtraGrid.Views.Grid.GridView).GetRowCellValue(e.RowHandle, "LieferKW"), String.Empty, String.Empty).Replace(".", ""), 0, 0) Then
                                e.Appearance.ForeColor = lblOrange.ForeColor
                                e.Appearance.BackColor = lblOrange.BackColor
                                ' BackColor2 equals BackColor, so the cell gets one flat colour
                                ' instead of a gradient.
                                e.Appearance.BackColor2 = lblOrange.BackColor
                            Else
                                e.Appearance.ForeColor = lblLightGreen.ForeColor
                                e.Appearance.BackColor = lblLightGreen.BackColor
                                e.Appearance.BackColor2 = lblLightGreen.BackColor
                            End If
                        End If
                End Select
            End If
        Catch ex As Exception
            WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
        End Try
    End Sub

#Region "Load Companycalendar"
    ''' <summary>
    ''' Passes 0 for all six day, month and year parts and forwards the field flags unchanged.
    ''' </summary>
    Private Function LoadFirmenkalender(ByRef dt As DataTable, Optional ByVal FeldTag As Boolean = False, Optional ByVal FeldMonat As Boolean = False, Optional ByVal FeldJahr As Boolean = False, Optional ByVal FeldDatum As Boolean = False, Optional ByVal FeldKalenderwoche As Boolean = False, Optional ByVal FeldWochenarbeitstage As Boolean = False, Optional ByVal FeldWochentag As Boolean = False, Optional ByVal FeldArbeitsbeginn As Boolean = False, Optional ByVal FeldArbeitsende As Boolean = False, Optional ByVal FeldArbeitsdauer As Boolean = False, Optional ByVal FeldArbeitsdauerAllgemein As Boolean = False) As Int32
        Return LoadFirmenkalender(dt, 0, 0, 0, 0, 0, 0, FeldTag, FeldMonat, FeldJahr, FeldDatum, FeldKalenderwoche, FeldWochenarbeitstage, FeldWochentag, FeldArbeitsbeginn, FeldArbeitsende, FeldArbeitsdauer, FeldArbeitsdauerAllgemein)
    End Function

    ''' <summary>
    ''' Splits the date into day, month and year and hands them to the overload that places them by
    ''' VonBis.
    ''' </summary>
    Private Function LoadFirmenkalender(ByRef dt As DataTable, ByVal VonBis As eVonBis, ByVal Datum As DateTime, Optional ByVal FeldTag As Boolean = False, Optional ByVal FeldMonat As Boolean = False, Optional ByVal FeldJahr As Boolean = False, Optional ByVal FeldDatum As Boolean = False, Optional ByVal FeldKalenderwoche As Boolean = False, Optional ByVal FeldWochenarbeitstage As Boolean = False, Optional ByVal FeldWochentag As Boolean = False, Optional ByVal FeldArbeitsbeginn As Boolean = False, Optional ByVal FeldArbeitsende As Boolean = False, Optional ByVal FeldArbeitsdauer As Boolean = False, Optional ByVal FeldArbeitsdauerAllgemein As Boolean = False) As Int32
        Return LoadFirmenkalender(dt, VonBis, Datum.Day, Datum.Month, Datum.Year, FeldTag, FeldMonat, FeldJahr, FeldDatum, FeldKalenderwoche, FeldWochenarbeitstage, FeldWochentag, FeldArbeitsbeginn, FeldArbeitsende, FeldArbeitsdauer, FeldArbeitsdauerAllgemein)
    End Function

    ''' <summary>
    ''' Splits both dates of the range into day, month and year for the overload taking six date
    ''' parts.
    ''' </summary>
    Private Function LoadFirmenkalender(ByRef dt As DataTable, ByVal Von As DateTime, ByVal Bis As DateTime, Optional ByVal FeldTag As Boolean = False, Optional ByVal FeldMonat As Boolean = False, Optional ByVal FeldJahr As Boolean = False, Optional ByVal FeldDatum As Boolean = False, Optional ByVal FeldKalenderwoche As Boolean = False, Optional ByVal FeldWochenarbeitstage As Boolean = False, Optional ByVal FeldWochentag As Boolean = False, Optional ByVal FeldArbeitsbeginn As Boolean = False, Optional ByVal FeldArbeitsende As Boolean = False, Optional ByVal FeldArbeitsdauer As Boolean = False, Optional ByVal FeldArbeitsdauerAllgemein As Boolean = False) As Int32
        Return LoadFirmenkalender(dt, Von.Day, Von.Month, Von.Year, Bis.Day, Bis.Month, Bis.Year, FeldTag, FeldMonat, FeldJahr, FeldDatum, FeldKalenderwoche, FeldWochenarbeitstage, FeldWochentag, FeldArbeitsbeginn, FeldArbeitsende, FeldArbeitsdauer, FeldArbeitsdauerAllgemein)
    End Function

    ''' <summary>
    ''' Von puts the date into the first three parts with zeros in the last three, and Bis does the
    ''' reverse; any other VonBis value matches no case and the function returns 0.
    ''' </summary>
    Private Function LoadFirmenkalender(ByRef dt As DataTable, ByVal VonBis As eVonBis, ByVal Tag As Int32, ByVal Monat As Int32, ByVal Jahr As Int32, Optional ByVal FeldTag As Boolean = False, Optional ByVal FeldMonat As Boolean = False, Optional ByVal FeldJahr As Boolean = False, Optional ByVal FeldDatum As Boolean = False, Optional ByVal FeldKalenderwoche As Boolean = False, Optional ByVal FeldWochenarbeitstage As Boolean = False, Optional ByVal FeldWochentag As Boolean = False, Optional ByVal FeldArbeitsbeginn As Boolean = False, Optional ByVal FeldArbeitsende As Boolean = False, Optional ByVal FeldArbeitsdauer As Boolean = False, Optional ByVal FeldArbeitsdauerAllgemein As Boolean = False) As Int32
        Select Case VonBis
            Case eVonBis.Von
                Return LoadFirmenkalender(dt, Tag, Monat, Jahr, 0, 0, 0, FeldTag, FeldMonat, FeldJahr, FeldDatum, FeldKalenderwoche, FeldWochenarbeitstage, FeldWochentag, FeldArbeitsbeginn, FeldArbeitsende, FeldArbeitsdauer, FeldArbeitsdauerAllgemein)
            Case eVonBis.Bis
                Return LoadFirmenkalender(dt, 0, 0, 0, Tag, Monat, Jahr, FeldTag, FeldMonat, FeldJahr, FeldDatum, FeldKalenderwoche, FeldWochenarbeitstage, FeldWochentag, FeldArbeitsbeginn, FeldArbeitsende, FeldArbeitsdauer, FeldArbeitsdauerAllgemein)
        End Select
    End Function
#End Region 'Load Companycalendar

End Class
