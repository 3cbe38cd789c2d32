' Lists open pallet slips so the user can tick which ones to reserve for the current order, and
' stores each reservation as an extra Palette row whose Feld is
' 'Platzhalter.Reservierung_Plantafel' and whose Inhalt holds the order number. The caller sets
' pAutragsnummer, which also installs the grid highlight. btnRefresh then runs ladePaletten to
' fill dtPalettenscheine and binds it to the grid. btnSpeichern reads the ticks back out of that
' same table: it inserts or updates placeholder rows for ticked slips and blanks those still held
' for this order but now unticked. Option Compare Text makes every = on strings here
' case-insensitive, including the "True"/"False" checks and the order number matches.
Option Compare Text

Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports Universal4

Public Class frmPalettenschein
    ''' <summary>
    ''' Grid data with one row per open slip and the columns Palettenschein, Artikelnummer,
    ''' Palettenscheinmenge, Reserviert and Reserviert_Für. It is rebuilt on every load and edited
    ''' in place by the grid and by the save handler, so a save needs a prior load.
    ''' </summary>
    Private dtPalettenscheine As DataTable

    ''' <summary>
    ''' Starts empty rather than Nothing, so the Trim in ladePaletten still works before the
    ''' property is set.
    ''' </summary>
    Private Autragsnummer As String = String.Empty
    ''' <summary>
    ''' These progress and message texts are German defaults; Englisch overwrites all of them when
    ''' English is configured.
    ''' </summary>
    Private resLoad As String = "lade..."
    Private resCheck As String = "prüfe..."
    Private resProcess As String = "verarbeite..."
    Private resSave As String = "speichere..."
    Private resDone As String = "fertig"
    Private resFail As String = "fehlgeschlagen"
    Private resCapSave As String = "Speichern"
    Private resTextSaveFail As String = "Speichern fehlgeschlagen!"
    Private resTextSaveDone As String = "Speichern erfolgreich!"
    ''' <summary>
    ''' Cell style that paints Reserviert_Für green with white text when it equals the current order
    ''' number.
    ''' </summary>
    Private stThisOne As DevExpress.XtraGrid.StyleFormatCondition
    ''' <summary>
    ''' Each set clears every format condition on gvPaletten and adds a fresh one, so exactly one
    ''' highlight rule exists. Value1 captures the order number at set time, so only a new set
    ''' changes the highlight.
    ''' </summary>
    Public Property pAutragsnummer As String
        Get
            Return Autragsnummer
        End Get
        Set(value As String)
            Autragsnummer = value

            stThisOne = New StyleFormatCondition
            With stThisOne
                .Appearance.Options.UseBackColor = True
                .Appearance.BackColor = Color.Green
                .Appearance.Options.UseForeColor = True
                .Appearance.ForeColor = Color.White
                .ApplyToRow = False
                ' The column is looked up by name when the property is set, so the grid columns
                ' must already exist; the constructor guarantees this through InitializeComponent.
                .Column = gvPaletten.Columns("Reserviert_Für")
                .Condition = FormatConditionEnum.Equal
                .Value1 = pAutragsnummer
            End With
            gvPaletten.FormatConditions.Clear()
            gvPaletten.FormatConditions.Add(stThisOne)
        End Set
    End Property

    ''' <summary>
    ''' Doubles single quotes so a value can sit inside a quoted SQL literal, and turns Nothing into
    ''' an empty string. Example: O'Neil becomes O''Neil.
    ''' </summary>
    Private Function SQLText(ByVal strWert As String) As String
        If strWert Is Nothing Then Return String.Empty
        Return strWert.Replace("'", "''")
    End Function

    ''' <summary>
    ''' Builds the query, reads it into a new table and ticks Reserviert for slips already held by
    ''' this order. The progress bar runs from 0 to 3. It does not bind the grid; the caller assigns
    ''' the DataSource.
    ''' </summary>
    Private Sub ladePaletten()
        Try
            Cursor.Current = Cursors.WaitCursor

            Dim strSQL As String = String.Empty

            btnProgress.Caption = resLoad
            repProgress.Maximum = 3
            btnProgress.EditValue = 0
            Application.DoEvents()

            ' Palette rows are keyed by Nummer and Feld, with the value in inhalt. The inner view
            ' takes the Palettenscheinmenge row of each slip whose kz is not 'fertig' and that is
            ' not blocked. The left join adds the placeholder reservation row's inhalt as
            ' Reserviert_Für, which is null when a slip has no reservation.
            strSQL = "SELECT HauptView.*,Reservierung.Reserviert_Für "
            strSQL += "FROM "
            strSQL += "(SELECT DISTINCT "
            strSQL += "P1.nummer AS Palettenschein, "
            strSQL += "P1.artikel AS Artikelnummer, "
            strSQL += "P1.inhalt AS Palettenscheinmenge, "
            ' Reserviert starts as the literal text 'False' for every row, and the loop below sets
            ' it to True for matches. The save handler reads it back through NINS and compares its
            ' text form.
            strSQL += "'False' as Reserviert "
            strSQL += "FROM "
            strSQL += "palette AS P1 "
            strSQL += "WHERE "
            strSQL += "P1.kz <> 'fertig' "
            strSQL += "AND "
            strSQL += "(P1.Gesperrt = 0 OR P1.Gesperrt IS NULL) "
            strSQL += "AND "
            strSQL += "P1.Feld = 'Palettenscheinmenge') AS HauptView "
            strSQL += "LEFT OUTER JOIN "
            strSQL += "(SELECT DISTINCT "
            strSQL += "P1.nummer AS Palettenschein, "
            strSQL += "P1.inhalt AS Reserviert_Für "
            strSQL += "FROM "
            strSQL += "palette AS P1 "
            strSQL += "WHERE "
            strSQL += "P1.kz <> 'fertig' "
            strSQL += "AND P1.Feld = 'Platzhalter.Reservierung_Plantafel') AS Reservierung "
            strSQL += "ON "
            strSQL += "HauptView.Palettenschein = Reservierung.Palettenschein "

            dtPalettenscheine = New DataTable
            btnProgress.EditValue = 1
            Application.DoEvents()
            Database.DBSRead(dtPalettenscheine, strSQL)

            btnProgress.EditValue = 2
            Application.DoEvents()
            For i As Integer = 0 To dtPalettenscheine.Rows.Count - 1
                ' A null Reserviert_Für gives an empty string here. If pAutragsnummer is empty,
                ' every slip without a reservation therefore also counts as reserved.
                If dtPalettenscheine.Rows(i).Item("Reserviert_Für").ToString.Trim = pAutragsnummer.Trim Then
                    dtPalettenscheine.Rows(i).Item("Reserviert") = True
                End If
            Next

        Catch ex As Exception
            ' Errors are only logged, and the table may be partly filled or empty; the refresh
            ' handler still binds whatever is there.
            FileIO.WriteErrorLog(ex)
        Finally
            ' The bar always ends full and shows the done text, even after a failure.
            btnProgress.EditValue = 3
            btnProgress.Caption = resDone
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub btnSchließen_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnSchließen.ItemClick
        Try
            Close()
        Catch ex As Exception
            FileIO.WriteErrorLog(ex)
        End Try
    End Sub

    Private Sub btnRefresh_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnRefresh.ItemClick
        Try
            ' Reloading replaces the grid's table, so ticks that have not been saved are
            ' discarded.
            ladePaletten()
            gcPaletten.DataSource = dtPalettenscheine
        Catch ex As Exception
            FileIO.WriteErrorLog(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Saves in three phases: collect ticked slips, write their placeholder rows, then release
    ''' unticked slips held by this order. The controls are disabled while the loops pump messages
    ''' with DoEvents.
    ''' </summary>
    Private Sub btnSpeichern_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnSpeichern.ItemClick
        Dim bolErfolgreich As Boolean = False
        Try
            Cursor.Current = Cursors.WaitCursor
            btnSchließen.Enabled = False
            gcPaletten.Enabled = False
            btnRefresh.Enabled = False

            Dim lstReserviert As New List(Of String)

            ' Moving the focus away and back makes the grid commit the cell being edited. This
            ' ensures the last checkbox change reaches dtPalettenscheine before the loop reads it.
            gvPaletten.FocusedRowHandle = gvPaletten.RowCount - 1
            gvPaletten.FocusedRowHandle = 0

            repProgress.Maximum = dtPalettenscheine.Rows.Count
            btnProgress.Caption = resCheck

            For i As Integer = 0 To dtPalettenscheine.Rows.Count - 1
                btnProgress.EditValue = i + 1
                Application.DoEvents()

                ' Phase one also writes the order number into Reserviert_Für locally, so the green
                ' highlight appears without a reload.
                If Database.NINS(dtPalettenscheine.Rows(i).Item("Reserviert")) = "True" Then
                    lstReserviert.Add(dtPalettenscheine.Rows(i).Item("Palettenschein").ToString)
                    dtPalettenscheine.Rows(i).Item("Reserviert_Für") = pAutragsnummer
                End If
            Next

            If lstReserviert.Count > 0 Then
                Dim strSQL As String = String.Empty
                ' Builds the IN list by adding each quoted number plus "','" and then cutting the
                ' last two characters. Example: A and B give 'A','B',' and end as 'A','B'.
                Dim strPalettenscheine As String = "'"
                Dim dtScheine As New DataTable

                repProgress.Maximum = lstReserviert.Count
                btnProgress.Caption = resProcess
                For j As Integer = 0 To lstReserviert.Count - 1
                    btnProgress.EditValue = j + 1
                    Application.DoEvents()
                    strPalettenscheine += SQLText(CStr(lstReserviert.Item(j))) & "','"
                Next
                strPalettenscheine = Mid(strPalettenscheine, 1, strPalettenscheine.Length - 2)
                ' Fetches the 'Palettenscheinnummer' row of each ticked slip, whose columns are
                ' copied into the placeholder row. A ticked slip without such a row gets nothing
                ' written.
                strSQL = "SELECT * FROM Palette WHERE Nummer IN (" & strPalettenscheine & ") AND Feld = 'Palettenscheinnummer'"
                Database.DBSRead(dtScheine, strSQL)
                If dtScheine IsNot Nothing Then
                    If dtScheine.Rows.Count > 0 Then
                        repProgress.Maximum = dtScheine.Rows.Count
                        btnProgress.Caption = resSave
                        For s As Integer = 0 To dtScheine.Rows.Count - 1
                            btnProgress.EditValue = s + 1
                            Application.DoEvents()

                            Dim dtTemp As New DataTable
                            ' The count of existing placeholder rows for this slip decides between
                            ' insert and update.
                            strSQL = "SELECT COUNT(Nummer) AS Anzahl FROM Palette WHERE Nummer = '" & SQLText(Database.NINS(dtScheine.Rows(s).Item("Nummer"))) & "' AND Feld = 'Platzhalter.Reservierung_Plantafel'"
                            Database.DBSRead(dtTemp, strSQL)

                            If dtTemp IsNot Nothing Then
                                If dtTemp.Rows.Count > 0 Then
                                    Dim lngCount As Integer = Database.NINI(dtTemp.Rows(0).Item("Anzahl"), 0)

                                    ' Select Case True runs the first case whose condition holds.
                                    ' Because a count cannot be negative, the two cases cover
                                    ' every result.
                                    Select Case True
                                        Case lngCount = 0 'INSERT
                                            ' The new row copies every column of the slip's
                                            ' Palettenscheinnummer row except Feld and Inhalt,
                                            ' which become the placeholder name and the order
                                            ' number. The columns up to Lieferschein go through
                                            ' the Database helpers without a null check, so there
                                            ' a null becomes the helper's default instead of NULL.
                                            strSQL = "INSERT INTO Palette "
                                            strSQL += "(Nummer,Feld,Inhalt,Artikel,Datum,Auftrag,"
                                            strSQL += "Position,Kunde,InhaltMemo,KZ,Netto,Brutto,"
                                            strSQL += "Lieferschein,HoechsteNr,Bestellung,Gesperrt,"
                                            strSQL += "LieferterminKW,Liefertermin,ChargendatumKW,"
                                            strSQL += "Chargendatum,Chargennotizen,AnzahlLeergut,"
                                            strSQL += "Gedruckt,BestellungArtikelnummer) "
                                            strSQL += "VALUES ("
                                            strSQL += "'" & SQLText(Database.NINS(dtScheine.Rows(s).Item("Nummer"))) & "',"
                                            strSQL += "'Platzhalter.Reservierung_Plantafel',"
                                            strSQL += "'" & SQLText(pAutragsnummer) & "',"
                                            strSQL += "'" & SQLText(Database.NINS(dtScheine.Rows(s).Item("Artikel"))) & "',"
                                            strSQL += Database.DBDate(Database.NINT(dtScheine.Rows(s).Item("Datum"))) & ","
                                            strSQL += "'" & SQLText(Database.NINS(dtScheine.Rows(s).Item("Auftrag"))) & "',"
                                            strSQL += CStr(Database.NINI(dtScheine.Rows(s).Item("Position"))) & ","
                                            strSQL += "'" & SQLText(Database.NINS(dtScheine.Rows(s).Item("Kunde"))) & "',"
                                            strSQL += "'" & SQLText(Database.NINS(dtScheine.Rows(s).Item("InhaltMemo"))) & "',"
                                            strSQL += "'" & SQLText(Database.NINS(dtScheine.Rows(s).Item("KZ"))) & "',"
                                            ' Str always uses a period as the decimal separator
                                            ' and puts a leading space before positive numbers,
                                            ' which Trim removes. Example: 12.5 becomes " 12.5"
                                            ' and then "12.5".
                                            strSQL += Str(Database.NIND(dtScheine.Rows(s).Item("Netto"))).Trim & ","
                                            strSQL += Str(Database.NIND(dtScheine.Rows(s).Item("Brutto"))).Trim & ","
                                            strSQL += "'" & SQLText(Database.NINS(dtScheine.Rows(s).Item("Lieferschein"))) & "',"

                                            If IsDBNull(dtScheine.Rows(s).Item("HoechsteNr")) Then
                                                strSQL += "NULL,"
                                            Else
                                                strSQL += Str(Database.NIND(dtScheine.Rows(s).Item("HoechsteNr"))).Trim & ","
                                            End If

                                            If IsDBNull(dtScheine.Rows(s).Item("Bestellung")) Then
                                                strSQL += "NULL,"
                                            Else
                                                strSQL += "'" & SQLText(Database.NINS(dtScheine.Rows(s).Item("Bestellung"))) & "',"
                                            End If


                                            If IsDBNull(dtScheine.Rows(s).Item("Gesperrt")) Then
                                                strSQL += "NULL,"
                                            Else
                                                strSQL += CStr(Database.NINI(dtScheine.Rows(s).Item("Gesperrt"))) & ","
                                            End If

                                            If IsDBNull(dtScheine.Rows(s).Item("LieferterminKW")) Then
                                                strSQL += "NULL,"
                                            Else
                                                strSQL += "'" & SQLText(Database.NINS(dtScheine.Rows(s).Item("LieferterminKW"))) & "',"
                                            End If

                                            If IsDBNull(dtScheine.Rows(s).Item("Liefertermin")) Then
                                                strSQL += "NULL,"
                                            Else
                                                strSQL += Database.DBDate(Database.NINT(dtScheine.Rows(s).Item("Liefertermin"))) & ","
                                            End If

                                            If IsDBNull(dtScheine.Rows(s).Item("ChargendatumKW")) Then
                                                strSQL += "NULL,"
                                            Else
                                                strSQL += "'" & SQLText(Database.NINS(dtScheine.Rows(s).Item("ChargendatumKW"))) & "',"
                                            End If

                                            If IsDBNull(dtScheine.Rows(s).Item("Chargendatum")) Then
                                                strSQL += "NULL,"
                                            Else
                                                strSQL += Database.DBDate(Database.NINT(dtScheine.Rows(s).Item("Chargendatum"))) & ","
                                            End If

                                            If IsDBNull(dtScheine.Rows(s).Item("Chargennotizen")) Then
                                                strSQL += "NULL,"
                                            Else
                                                strSQL += "'" & SQLText(Database.NINS(dtScheine.Rows(s).Item("Chargennotizen"))) & "',"
                                            End If

                                            If IsDBNull(dtScheine.Rows(s).Item("AnzahlLeergut")) Then
                                                strSQL += "NULL,"
                                            Else
                                                strSQL += Str(Database.NIND(dtScheine.Rows(s).Item("AnzahlLeergut"))).Trim & ","
                                            End If

                                            If IsDBNull(dtScheine.Rows(s).Item("Gedruckt")) Then
                                                strSQL += "NULL,"
                                            Else
                                                strSQL += "'" & SQLText(Database.NINS(dtScheine.Rows(s).Item("Gedruckt"))) & "',"
                                            End If

                                            If IsDBNull(dtScheine.Rows(s).Item("BestellungArtikelnummer")) Then
                                                strSQL += "NULL"
                                            Else
                                                strSQL += "'" & SQLText(Database.NINS(dtScheine.Rows(s).Item("BestellungArtikelnummer"))) & "'"
                                            End If
                                            strSQL += ")"
                                            Database.DBSExecute(strSQL)

                                        Case lngCount > 0 'UPDATE 
                                            ' Overwrites Inhalt on every placeholder row of the
                                            ' slip, so a slip held by another order is taken over
                                            ' by this one.
                                            strSQL = "UPDATE Palette SET Inhalt = '" & SQLText(Database.NINS(pAutragsnummer)) & "' WHERE Nummer = '" & SQLText(Database.NINS(dtScheine.Rows(s).Item("Nummer"))) & "' AND Feld = 'Platzhalter.Reservierung_Plantafel'"
                                            Database.DBSExecute(strSQL)
                                    End Select
                                End If
                            End If
                        Next
                    End If
                End If
            End If

            ' Phase three looks for slips the user left unticked that still carry a reservation.
            ' Only those held by this order are released; reservations of other orders are kept.
            ' Unlike the load, this comparison does not trim.
            lstReserviert = New List(Of String)
            repProgress.Maximum = dtPalettenscheine.Rows.Count
            btnProgress.Caption = resProcess
            For i As Integer = 0 To dtPalettenscheine.Rows.Count - 1
                btnProgress.EditValue = i + 1
                Application.DoEvents()

                If Database.NINS(dtPalettenscheine.Rows(i).Item("Reserviert")) = "False" AndAlso
                Database.NINS(dtPalettenscheine.Rows(i).Item("Reserviert_Für")).Trim.Length > 0 Then
                    If Database.NINS(dtPalettenscheine.Rows(i).Item("Reserviert_Für")) = pAutragsnummer Then
                        lstReserviert.Add(dtPalettenscheine.Rows(i).Item("Palettenschein").ToString)
                        ' Clears the value locally so the highlight disappears without a reload.
                        dtPalettenscheine.Rows(i).Item("Reserviert_Für") = ""
                    End If
                End If
            Next

            repProgress.Maximum = lstReserviert.Count
            btnProgress.Caption = resProcess
            For i As Integer = 0 To lstReserviert.Count - 1
                Dim strSQL As String = String.Empty

                btnProgress.EditValue = i + 1
                Application.DoEvents()

                ' Releasing empties Inhalt and keeps the placeholder row, so a later save of the
                ' slip takes the update path.
                strSQL = "UPDATE Palette SET Inhalt = '' WHERE Nummer = '" & SQLText(lstReserviert.Item(i)) & "' AND Feld = 'Platzhalter.Reservierung_Plantafel'"
                Database.DBSExecute(strSQL)
            Next

            ' Set only after all three phases finish; then Finally shows the success message.
            ' Statements already executed before an exception stay in the database, because
            ' nothing is rolled back here.
            bolErfolgreich = True
        Catch ex As Exception
            FileIO.WriteErrorLog(ex)
            btnProgress.Caption = resFail
            XtraMessageBox.Show(resTextSaveFail, resCapSave, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            Cursor.Current = Cursors.Default
            btnProgress.Caption = resDone
            btnSchließen.Enabled = True
            gcPaletten.Enabled = True
            btnRefresh.Enabled = True
            If bolErfolgreich Then
                XtraMessageBox.Show(resTextSaveDone, resCapSave, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End Try
    End Sub

    Sub New()
        InitializeComponent()

        ' The language code comes from the Lokalisierung/Sprache entry of the INI file next to the
        ' executable, with 24 as the default. 24 keeps German, 25 switches to English, and any
        ' other value keeps German.
        Select Case Database.NINI(FileIO.INIRead(Application.StartupPath & "\" & My.Application.Info.ProductName & ".ini", "Lokalisierung", "Sprache", 24))
            Case 24 'Deutsch
            Case 25 'Englisch
                Englisch()
        End Select
    End Sub

    ''' <summary>
    ''' Must run before any load or save, because those read the res fields it replaces. Grid
    ''' columns are matched by their current German captions; a caption that does not match is left
    ''' as it is.
    ''' </summary>
    Private Sub Englisch()
        Try
            btnSchließen.Caption = "close"
            btnSpeichern.Caption = "save"
            btnRefresh.Caption = "load"

            Text = "Reservation: pallet"
            resLoad = "loading..."
            resCheck = "checking..."
            resProcess = "processing..."
            resSave = "save..."
            resDone = "done"
            resFail = "failed"
            resCapSave = "Save"
            resTextSaveFail = "Save failed!"
            resTextSaveDone = "Save complete!"

            For Each itm As GridColumn In gvPaletten.Columns
                Select Case itm.Caption
                    Case "Palettenschein"
                        itm.Caption = "pallet number"
                    Case "Artikelnummer"
                        itm.Caption = "item number"
                    Case "Palettenscheinmenge"
                        itm.Caption = "pallet amount"
                    Case "Reserviert"
                        itm.Caption = "reserved"
                    Case "Reserviert Für"
                        itm.Caption = "reserved for"
                End Select
            Next
        Catch ex As Exception
            FileIO.WriteErrorLog(ex)
        End Try
    End Sub
End Class
