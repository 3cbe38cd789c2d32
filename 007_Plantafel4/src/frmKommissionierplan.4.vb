' Stages, saves, compacts, cancels and prints picking-plan booking rows for one order position.
' Booking rows collect in the in-memory _Buchungen table through Lagerbuchung_hinzufügen, may be
' merged by mBuchungen_verdichten, and are written by Kommissionsplan_speichern to
' Scanner_Kommplan under a version number from Kommissionsplan_Version_ermitteln, which also
' refills the old-version combo box. Printing either filters a copy of _Kommissionsplan or builds
' a dataset from the Reservierungen header and one saved version loaded by
' Kommissionsplan_Version_laden. Cancelling removes the plan rows, the picking-location link and
' reservation flag, and deletes the picking location when it holds no stock. Several methods flush
' collected messages through Meldungen_ausgeben in their Finally block.
Imports ValdaTro
Imports DevExpress.XtraEditors
Imports Universal4.Database
Imports Universal4.FileIO

Partial Public Class frmKommissionierplan
	Inherits DevExpress.XtraEditors.XtraForm

#Region " Properties "


#End Region	' Properties

#Region " Funktionen "

	''' <summary>
	''' Lagerbuchung hinzufügen
	''' </summary>
	Private Function Lagerbuchung_hinzufügen(ByVal Artikel As DataRow, ByVal Lagerort As DataRow, ByVal Kommissionierplan_Nummer As String, ByVal Kommissionslagerort As String, ByVal Buchungsmenge As Decimal) As Boolean

		Try
			Dim drNeueZeile As DataRow
			' The new row is only staged in _Buchungen; nothing reaches the database until
			' Kommissionsplan_speichern inserts the table's rows.
			drNeueZeile = _Buchungen.NewRow
			' PGID ties the booking row to the article row's GID, so the row can be related back
			' to the article it came from.
			drNeueZeile.Item("PGID") = NINS(Artikel.Item("GID"))
			drNeueZeile.Item("Auftragsnummer") = Kommissionierplan_Nummer
			' KP_Version -1 marks the row as not yet saved; Kommissionsplan_speichern overwrites
			' it with the real version just before inserting.
			drNeueZeile.Item("KP_Version") = -1
			drNeueZeile.Item("Artikelnummer") = NINS(Artikel.Item("Artikelnummer"))
			' Source location and batch come from the chosen stock-location row, while the target
			' is always the picking location passed in.
			drNeueZeile.Item("von_Lager") = NINS(Lagerort.Item("Lagerort"))
			drNeueZeile.Item("nach_Lager") = Kommissionslagerort
			drNeueZeile.Item("Chargennummer") = NINS(Lagerort.Item("Chargennummer"))
			drNeueZeile.Item("zu_buchende_Menge") = Buchungsmenge
			drNeueZeile.Item("gebuchte_Menge") = 0
			' Auftragsmenge starts equal to the quantity to book, and nothing is booked yet
			' (gebuchte_Menge 0, Buchungsstatus 0).
			drNeueZeile.Item("Auftragsmenge") = Buchungsmenge
			drNeueZeile.Item("Buchungsstatus") = 0
			drNeueZeile.Item("Artikeleinheit") = NINS(Artikel.Item("Artikeleinheit"))
			drNeueZeile.Item("Zeichnungsnummer") = NINS(Artikel.Item("Zeichnungsnummer"))
			_Buchungen.Rows.Add(drNeueZeile)

			Return True
		Catch ex As Exception
			' On failure the error is logged and False returned, so the caller decides whether to
			' continue with further rows.
			WriteErrorLog(ex, , False)
			Return False
		Finally
			' The Finally block outputs queued messages on both the success and the failure path.
			Meldungen_ausgeben(New StackFrame().GetMethod.Name)
		End Try
	End Function

	''' <summary>
	''' Kommissionsplan in scanner_kommplan abspeichern
	''' </summary>
	''' <returns>Boolean</returns>
	Private Function Kommissionsplan_speichern() As Boolean

		Try
			Dim bAlles_io As Boolean = True
			Dim sSQL As String = String.Empty
			Dim dbfFelder As New DBFields
			Dim dtKommlager As New DataTable
			Dim iNeue_Kommissionsplan_Version As Integer = -1

			'Ermitteln, welche Version wir jetzt speichern bzw. anlegen
			iNeue_Kommissionsplan_Version = Kommissionsplan_Version_ermitteln()

			' Kommissionsplan_Version_ermitteln returns -1 on error and MAX+1 otherwise, so any
			' value above zero is a usable new version.
			If iNeue_Kommissionsplan_Version > 0 Then

				'Vorhandene Einträge zuerst umändern, dann neue Einträge speichern
				dbfFelder = New DBFields
				' Every existing row of this plan not in status 3 gets Buchungsstatus -1, which
				' drops its version from the combo list because that query excludes -1 and 3; e.g.
				' active version 2 rows with status 0 become -1 when version 3 is saved.
				dbfFelder.Add("Buchungsstatus", -1)
				sSQL = dbfFelder.CreateQuery(DBFields.QueryType.UPDATE, DBSConnectionType, "Scanner_Kommplan", "Auftragsnummer = '" & Replace(_Kommissionsplan_Nr, "'", "''") & "' AND Buchungsstatus <> 3")
				' This update runs before any insert and stays in effect whatever the inserts
				' later return.
				Call DBSExecute(sSQL)

				' Compaction replaces the contents of _Buchungen, so the loop below inserts the
				' merged rows.
				If ckBuchungenVerdichten.Checked Then Call mBuchungen_verdichten()

				For Each Buchungszeile As DataRow In _Buchungen.Rows

					' If a single insert fails, it is logged and the loop carries on with the next
					' row. The function then returns False.
					Try
						' The version is also written back into the in-memory row, replacing the
						' -1 placeholder.
						Buchungszeile.Item("KP_Version") = iNeue_Kommissionsplan_Version

						dbfFelder = New DBFields
						dbfFelder.Add("Auftragsnummer", _Kommissionsplan_Nr)
						dbfFelder.Add("KP_Version", NINI(Buchungszeile.Item("KP_Version"), 0, 0))
						dbfFelder.Add("Artikelnummer", NINS(Buchungszeile.Item("Artikelnummer")))
						dbfFelder.Add("von_Lager", NINS(Buchungszeile.Item("von_Lager")))
						dbfFelder.Add("nach_Lager", NINS(Buchungszeile.Item("nach_Lager")))
						dbfFelder.Add("Chargennummer", NINS(Buchungszeile.Item("Chargennummer")))
						dbfFelder.Add("zu_buchende_Menge", NIND(Buchungszeile.Item("zu_buchende_Menge")))
						dbfFelder.Add("gebuchte_Menge", NIND(Buchungszeile.Item("gebuchte_Menge")))
						dbfFelder.Add("Auftragsmenge", NIND(Buchungszeile.Item("Auftragsmenge")))
						dbfFelder.Add("Buchungsstatus", NINI(Buchungszeile.Item("Buchungsstatus")))
						' The INSERT into Scanner_Kommplan is built by CreateQueryMaxID, which is
						' handed ID as its column.
						sSQL = dbfFelder.CreateQueryMaxID(DBSConnectionType, "Scanner_Kommplan", "ID")
						Call DBSExecute(sSQL)

					Catch ex As Exception
						WriteErrorLog(ex)
						bAlles_io = False
					End Try

				Next

			Else
				' Without a version nothing is changed in the database and False is returned.
				Call Fehlermeldung_eintragen(New StackFrame().GetMethod.Name, "Es konnte keine neue Kommissionsplan Version ermittelt werden.")
				Return False
			End If

			' Only when every insert succeeded does the form's current version advance.
			If bAlles_io Then
				'Sicherstellen, dass tatsächliche Version auch belegt ist
				_Kommissionsplan_Version = iNeue_Kommissionsplan_Version
				' Called again only to refresh the combo box with the just-saved version; its
				' returned next-version number is ignored.
				Call Kommissionsplan_Version_ermitteln()
			End If

			Return bAlles_io

		Catch ex As Exception
			WriteErrorLog(ex)
			Return False
		Finally
			Meldungen_ausgeben(New StackFrame().GetMethod.Name)
		End Try
	End Function

	Private Sub mBuchungen_verdichten()

		Try
			' Merged rows are collected in a separate table first, so a failed pass leaves
			' _Buchungen untouched.
			Dim dtBuchungenNeu As New DataTable
			Dim drVorhandeneBuchungen() As DataRow
			Dim bHatVerdichtungsfehler As Boolean = False

			'Sortieren und dann Artikelmengen addieren
			Call Buchungstabelle_initialisiere(dtBuchungenNeu)
			For Each drBuchungszeile As DataRow In _Buchungen.Rows
				' Rows count as the same booking when plan number, version, article, source
				' location and batch match; nach_Lager is not part of the key. Quotes are doubled
				' so values with apostrophes keep the Select filter valid.
				drVorhandeneBuchungen = dtBuchungenNeu.Select("Auftragsnummer = '" & Replace(NINS(drBuchungszeile.Item("Auftragsnummer")), "'", "''") & "' AND KP_Version = " & NIND(drBuchungszeile.Item("KP_Version")) & " AND Artikelnummer = '" & Replace(NINS(drBuchungszeile.Item("Artikelnummer")), "'", "''") & "' AND von_Lager = '" & Replace(NINS(drBuchungszeile.Item("von_Lager")), "'", "''") & "' AND Chargennummer = '" & Replace(NINS(drBuchungszeile.Item("Chargennummer")), "'", "''") & "' ")
				If drVorhandeneBuchungen.Length = 0 Then
					'Noch nicht vorhanden, als neue Zeile übertragen
					Dim drNeu As DataRow = dtBuchungenNeu.NewRow
					' ItemArray copies values by position, so both tables must share the same
					' column order, as Buchungstabelle_initialisiere prepares them.
					drNeu.ItemArray = drBuchungszeile.ItemArray
					dtBuchungenNeu.Rows.Add(drNeu)
				Else
					If drVorhandeneBuchungen.Length = 1 Then
						'Bereits vorhanden, vorhandene Zeile suchen und Mengen addieren
						drVorhandeneBuchungen(0).Item("zu_buchende_Menge") = NIND(drVorhandeneBuchungen(0).Item("zu_buchende_Menge")) + NIND(drBuchungszeile.Item("zu_buchende_Menge"))
						drVorhandeneBuchungen(0).Item("gebuchte_Menge") = NIND(drVorhandeneBuchungen(0).Item("gebuchte_Menge")) + NIND(drBuchungszeile.Item("gebuchte_Menge"))
						drVorhandeneBuchungen(0).Item("Auftragsmenge") = NIND(drVorhandeneBuchungen(0).Item("Auftragsmenge")) + NIND(drBuchungszeile.Item("Auftragsmenge"))
					Else
						'Vorhanden, aber nicht eindeutig -> Fehler
						bHatVerdichtungsfehler = True
						' More than one match stops the merge; the warning below is shown and the
						' original rows are saved unmerged.
						Exit For
					End If
				End If
			Next

			'Wenn kein Fehler passiert ist, Buchungen verdichten
			If bHatVerdichtungsfehler = False Then
				' _Buchungen is only reset and refilled after a full pass without ambiguity.
				Call Buchungstabelle_initialisiere(_Buchungen)
				For Each drSortierteZeile As DataRow In dtBuchungenNeu.Rows
					Dim drNeu As DataRow = _Buchungen.NewRow
					drNeu.ItemArray = drSortierteZeile.ItemArray
					_Buchungen.Rows.Add(drNeu)
				Next
			Else
				XtraMessageBox.Show("Fehler beim Verdichten! Buchungen werden unverdichtet gespeichert!", "Fehler Verdichten", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
			End If

		Catch ex As Exception
			WriteErrorLog(ex)
		Finally
			Meldungen_ausgeben(New StackFrame().GetMethod.Name)
		End Try
	End Sub

	''' <summary>
	''' Eine neue Kommissionsplanversion ermitteln, bzw. den letzten Kommissionsplanstatus zurückgeben.
	''' </summary>
	Private Function Kommissionsplan_Version_ermitteln() As Integer

		Try
			Dim sSQL As String = String.Empty
			Dim dtErgebnis As New DataTable
			Dim iNeue_Kommissionsplan_Version As Integer = -1

			'Eine neue Kommissionsplan Version vergeben
			sSQL = "SELECT ISNULL(MAX(KP_Version),0) + 1 AS newVersion " &
				  "  FROM Scanner_Kommplan " &
				  " WHERE Auftragsnummer = '" & Replace(_Kommissionsplan_Nr, "'", "''") & "'"
			Call DBSRead(dtErgebnis, sSQL)

			'Neue Versionsnummer vergeben
			If Not dtErgebnis Is Nothing AndAlso dtErgebnis.Rows.Count > 0 Then iNeue_Kommissionsplan_Version = NINI(dtErgebnis.Rows(0).Item("newVersion"), 0, 0)

			'Alle alten Versionen laden
			sSQL = "SELECT DISTINCT KP_Version " &
				  "  FROM Scanner_Kommplan " &
				  " WHERE Auftragsnummer = '" & Replace(_Kommissionsplan_Nr, "'", "''") & "'" &
				  "    AND NOT (Buchungsstatus = -1 OR Buchungsstatus = 3) " &
				  " ORDER BY KP_Version ASC "
			Call DBSRead(dtErgebnis, sSQL)

			cbAlteKommplanVersion.Items.Clear()
			For Each drZeile As DataRow In dtErgebnis.Rows
				'In Kombo übertragen
				cbAlteKommplanVersion.Items.Add(NINS(NINI(drZeile.Item("KP_Version"), 0, 0)))
				' EditValue is set on every pass, so the last, i.e. highest, listed version ends
				' up selected.
				beiCbAlteKommplanVersion.EditValue = NINS(NINI(drZeile.Item("KP_Version"), 0, 0))
			Next

			Return iNeue_Kommissionsplan_Version

		Catch ex As Exception
			WriteErrorLog(ex)
			' -1 signals failure, which Kommissionsplan_speichern reports as no version found.
			Return -1
		End Try
	End Function

	''' <summary>
	''' Kommissionierung stornieren
	''' </summary>
	Private Function Kommissionierung_storniere() As Boolean

		Try
			Dim bAlles_io As Boolean = True
			Dim dbfFelder As New DBFields
			Dim sSQL As String = String.Empty
			Dim dtMengen As New DataTable
			Dim sKommissionslager As String = String.Empty

			'Kommissionslager ermitteln
			sKommissionslager = Kommissionslager_ermitteln(_Auftragsnummer, _Auftragsposition)

			If sKommissionslager.Trim.Length > 0 Then

				'Bereits angelegte Kommissionierplanzeilen löschen
				dbfFelder = New DBFields
				dbfFelder.Add("Auftragsnummer", _Kommissionsplan_Nr)
				' Deletes every saved version of the plan regardless of status; the WHERE check
				' keeps a condition-less statement from wiping the whole table.
				sSQL = dbfFelder.CreateQuery(DBFields.QueryType.DELETE, DBSConnectionType, "Scanner_Kommplan")
				If sSQL.ToUpper.Contains("WHERE") Then Call DBSExecute(sSQL)

				'Kommissionslagerverknüfung löschen
				dbfFelder = New DBFields
				dbfFelder.Add("Belegnummer", _Auftragsnummer)
				dbfFelder.Add("Position", _Auftragsposition)
				sSQL = dbfFelder.CreateQuery(DBFields.QueryType.DELETE, DBSConnectionType, "Kommlager")
				If sSQL.ToUpper.Contains("WHERE") Then
					' If no Kommlager row was deleted, the remaining steps are skipped and False
					' is returned.
					If Not DBSExecute(sSQL) > 0 Then
						Call Fehlermeldung_eintragen(New StackFrame().GetMethod.Name, "Fehler beim Löschen der Kommissionslagerverknüfung.")
						bAlles_io = False
					Else
						'Kommissionslagerzeitpunkt eintragen
						dbfFelder = New DBFields
						dbfFelder.Add("Position", _Auftragsposition)
						dbfFelder.Add("Lagerort", sKommissionslager)
						dbfFelder.Add("Belegnummer", _Auftragsnummer)
						dbfFelder.Add("Datum", Now)
						' An "AB" entry with the current time records when the picking location
						' was released; a failed insert is only reported and does not change the
						' result.
						dbfFelder.Add("ZuAb", "AB")
						sSQL = dbfFelder.CreateQuery(DBFields.QueryType.INSERT, DBSConnectionType, "KommlagerZeitraum")
						If DBSExecute(sSQL) > 0 Then

						Else
							Call Fehlermeldung_eintragen(New StackFrame().GetMethod.Name, "Das Eintragen des Kommissionslagers in KommlagerZeitraum ist fehlgeschlagen")
						End If

						'Kommissionierungskennzeichen löschen
						dbfFelder = New DBFields
						' Clears the picking-location flag on the reservation; a failure here is
						' reported but also leaves the result unchanged.
						dbfFelder.Add("Kommissionierungslag", "")
						sSQL = dbfFelder.CreateQuery(DBFields.QueryType.UPDATE, DBSConnectionType, "Reservierungen", "Auftragsnummer = '" & Replace(_Auftragsnummer, "'", "''") & "' AND Auftragsposition = " & _Auftragsposition & " ")
						If sSQL.ToUpper.Contains("WHERE") Then
							If DBSExecute(sSQL) > 0 Then
							Else
								Call Fehlermeldung_eintragen(New StackFrame().GetMethod.Name, "Das zurücksetzen des Kommissionierungskennzeichen ist fehlgeschlagen")
							End If
						Else
							Call Fehlermeldung_eintragen(New StackFrame().GetMethod.Name, "Fehlende WHERE-Bedingung bei Update Reservierungen.")
						End If

						'Kommissionslagerort löschen
						sSQL = "SELECT ISNULL(SUM(Menge),0) AS Lagermenge " &
							  "  FROM Lagerverwaltung " &
							  " WHERE Lagerort = '" & Replace(sKommissionslager, "'", "''") & "'" &
							  " HAVING COUNT(*) > 0"
						Call DBSRead(dtMengen, sSQL)
						'Nur löschen, wenn keine Menge drauf ist
						If Not dtMengen Is Nothing AndAlso dtMengen.Rows.Count > 0 Then
							' Only an exact total of zero allows deletion; any remaining quantity
							' keeps the location and merely produces a notice.
							If NIND(dtMengen.Rows(0).Item("Lagermenge")) = 0 Then
								dbfFelder = New DBFields
								dbfFelder.Add("Lagerort", sKommissionslager)
								' Stock records are deleted first, and the Lagerorte entry only
								' when that delete affected rows.
								sSQL = dbfFelder.CreateQuery(DBFields.QueryType.DELETE, DBSConnectionType, "Lagerverwaltung")
								If sSQL.ToUpper.Contains("WHERE") Then
									If Not DBSExecute(sSQL) > 0 Then
										Call Fehlermeldung_eintragen(New StackFrame().GetMethod.Name, "Problem beim Löschen der Lagerorte aus der Lagerverwaltung.")
										bAlles_io = False
									Else
										dbfFelder = New DBFields
										dbfFelder.Add("Lagerort", sKommissionslager)
										sSQL = dbfFelder.CreateQuery(DBFields.QueryType.DELETE, DBSConnectionType, "Lagerorte")
										If sSQL.ToUpper.Contains("WHERE") Then
											If Not DBSExecute(sSQL) > 0 Then
												Call Fehlermeldung_eintragen(New StackFrame().GetMethod.Name, "Problem beim Löschen des Kommissionslagers aus den Lagerorten.")
												bAlles_io = False
											End If
										Else
											Call Fehlermeldung_eintragen(New StackFrame().GetMethod.Name, "Fehlende WHERE-Bedingung bei Del Lagerorte.")
										End If
									End If
								Else
									Call Fehlermeldung_eintragen(New StackFrame().GetMethod.Name, "Fehlende WHERE-Bedingung bei Del Lagerverwaltung.")
								End If
							Else
								Call Meldung_eintragen(New StackFrame().GetMethod.Name, "Auf dem Kommissionslager sind noch Artikel mit Menge vorhanden." & vbNewLine &
													   "Diese müssen nun manuell umgebucht werden. " & vbNewLine &
													   "Anschließend können Sie das Kommissionslager manuell löschen.")
							End If
						Else
							' With no stock records, only the location's Lagerorte entry is
							' removed.
							Call Meldung_eintragen(New StackFrame().GetMethod.Name, "Kommissionslager ist bei keinem Artikel hinterlegt.")
							dbfFelder = New DBFields
							dbfFelder.Add("Lagerort", sKommissionslager)
							sSQL = dbfFelder.CreateQuery(DBFields.QueryType.DELETE, DBSConnectionType, "Lagerorte")
							If sSQL.ToUpper.Contains("WHERE") Then
								If Not DBSExecute(sSQL) > 0 Then
									Call Fehlermeldung_eintragen(New StackFrame().GetMethod.Name, "Problem beim Löschen des Kommissionslagers aus den Lagerorten.")
									bAlles_io = False
								End If
							Else
								Call Fehlermeldung_eintragen(New StackFrame().GetMethod.Name, "Fehlende WHERE-Bedingung bei Del Lagerorte.")
							End If
						End If
					End If
				Else
					Call Fehlermeldung_eintragen(New StackFrame().GetMethod.Name, "Fehlende WHERE-Bedingung bei Del Kommlager.")
				End If

			Else
				'Wenn kein Kommissionslager ermittelt wurde, sind keine Aktionen notwendig
				Call Meldung_eintragen(New StackFrame().GetMethod.Name, "Für diesen Auftrag existiert kein Kommissionslager.")
				bAlles_io = True
			End If

			Return bAlles_io

		Catch ex As Exception
			WriteErrorLog(ex)
			Return False
		Finally
			Meldungen_ausgeben(New StackFrame().GetMethod.Name)
		End Try
	End Function

	''' <summary>
	''' Drucken des Kommissionierungsplans
	''' </summary>
	Private Sub Drucke_Kommissionsplan(Optional ByVal Alte_Versionsnummer As Integer = -1, Optional ByVal Designer As Boolean = False)

		Try
			Dim sRepxDatei As String = String.Empty
			Dim dsKomplan As New DataSet

			'Sofern die Detailansicht gewünscht ist, muss das Formular anders aufgerufen werden
			Select Case ckMasterDetailAnsicht.Checked
				Case False
					sRepxDatei = "Kommissionsplan_Buchungen"
					dsKomplan = _Kommissionsplan.Copy
					' Without a passed version ("Speichern && Drucken" passes -1) the current saved version
					' is printed, a chosen one as it is; either loads the plan rows from the database below.
					If Alte_Versionsnummer <= 0 Then Alte_Versionsnummer = _Kommissionsplan_Version
				Case True
					sRepxDatei = "Kommissionsplan_MasterDetail"
					dsKomplan = _Kommissionsplan.Copy
			End Select

			' Filtering works on the copy, so _Kommissionsplan keeps all rows; going backwards
			' keeps RemoveAt from shifting rows not yet checked.
			If ckMitKanban.Checked = False OrElse ckMitKeineKommissionierung.Checked = False Then
				Dim dtTabelle As DataTable = dsKomplan.Tables("Auftragsstückliste")
				For rwTabelle As Int64 = dtTabelle.Rows.Count - 1 To 0 Step -1
					If (ckMitKanban.Checked = False AndAlso NINB(dtTabelle.Rows(rwTabelle).Item("isKANBAN"), False)) OrElse
						(ckMitKeineKommissionierung.Checked = False AndAlso NINB(dtTabelle.Rows(rwTabelle).Item("keineKommissionierung"), False) = True) Then
						dtTabelle.Rows.RemoveAt(rwTabelle)
					End If
				Next
				dtTabelle = Nothing
			End If

			' Upper assemblies are removed from the copy unless they are meant to be printed.
			If ckMitOberbaugruppe.Checked = False Then
				Dim dtTabelle As DataTable = dsKomplan.Tables("Auftragsstückliste")
				For rwTabelle As Int64 = dtTabelle.Rows.Count - 1 To 0 Step -1
					If NINB(dtTabelle.Rows(rwTabelle).Item("isOberbaugruppe"), False) Then
						dtTabelle.Rows.RemoveAt(rwTabelle)
					End If
				Next
				dtTabelle = Nothing
			End If

			' A version print replaces the dataset entirely, so the row filters above do not apply
			' to it.
			If Alte_Versionsnummer > 0 Then
				sRepxDatei = "Kommissionsplan_Buchungen"
				dsKomplan = New DataSet
				With dsKomplan
					Dim dtKopfdaten As New DataTable

					'Kopfdaten in DS packen
					Dim sSQL As String = String.Empty
					' Position 0 of the reservation holds the header data for the order position.
					sSQL = "SELECT * " &
						  "  FROM Reservierungen " &
						  " WHERE Auftragsnummer = '" & Replace(_Auftragsnummer, "'", "''") & "'" &
						  "    AND Auftragsposition = " & _Auftragsposition &
						  "    AND Position = 0 "
					Call DBSRead(dtKopfdaten, sSQL)

					If Not dtKopfdaten Is Nothing AndAlso dtKopfdaten.Rows.Count > 0 Then
						dtKopfdaten.TableName = "Kopfdaten"
						dtKopfdaten.Columns.Add("GID")
						' The header gets a GID and each booking row below gets it as PGID, so the
						' report can link bookings to the header.
						dtKopfdaten.Rows(0).Item("GID") = New Guid().ToString
						.Tables.Add(dtKopfdaten.Copy)
						.Tables.Add(Kommissionsplan_Version_laden(Alte_Versionsnummer).Copy)
						.Tables("Buchungen").Columns.Add("PGID")
						For Each drBuchungszeile As DataRow In .Tables("Buchungen").Rows
							drBuchungszeile.Item("PGID") = NINS(dtKopfdaten.Rows(0).Item("GID"))
						Next
					Else
						' Without header data no report is shown; messages are output directly
						' because this method has no Finally block.
						Call Meldung_eintragen(New StackFrame().GetMethod.Name, "Keine Daten gefunden!")
						Call Meldungen_ausgeben(New StackFrame().GetMethod.Name)
						Return
					End If

				End With
			End If

			'Komplanname bspw als reportname anzeigen
			dsKomplan.DataSetName = "Kommissionsplan"

			'KommplanNummer ergänzen
			dsKomplan.Tables(0).Columns.Add("KommplanNr")
			For Each drZeile As DataRow In dsKomplan.Tables(0).Rows
				drZeile.Item("KommplanNr") = "KP-" & _Kommissionsplan_Nr & "-" & If(Alte_Versionsnummer > 0, Alte_Versionsnummer, _Kommissionsplan_Version)
			Next

			Select Case Designer
				Case True
					Formulargenerator.Designer.ShowDialog(dsKomplan, sRepxDatei)
				Case False
					' The report layout is looked up in the program folder; when the .repx file is
					' missing, the designer opens instead.
					If My.Computer.FileSystem.FileExists(Application.StartupPath & "\" & sRepxDatei & ".repx") Then
						Formulargenerator.Report.ShowDialog(dsKomplan, sRepxDatei)
					Else
						Formulargenerator.Designer.ShowDialog(dsKomplan, sRepxDatei)
					End If
			End Select


		Catch ex As Exception
			WriteErrorLog(ex)
		End Try
	End Sub

	''' <summary>
	''' Kommissionsplan_Version laden, vorhanden oder noch vorhandene
	''' </summary>
	Private Function Kommissionsplan_Version_laden(ByVal Alte_Versionsnummer As Integer) As DataTable

		Try
			Dim dtKommissionsplan_Version As New DataTable
			Dim sSQL As String = String.Empty

			' Outer joins keep plan rows whose article is missing from the article tables;
			' keineKommissionierung then becomes bit 0.
			sSQL = "SELECT Scanner_Kommplan.*, " &
				  "       ArtSt.Artikeleinheit, ArtSt.Zeichnungsnummer, " &
				  "       ArtSt.Bezeichnung1, ArtSt.Bezeichnung2, " &
				  "       CONVERT(bit,IsNull(ArtSt1.KeineKommissionierung,0)) AS keineKommissionierung " &
				  "  FROM Scanner_Kommplan LEFT OUTER JOIN Artikelstamm AS ArtSt " &
				  "    ON Scanner_Kommplan.Artikelnummer = ArtSt.Artikelnummer " &
				  "LEFT OUTER JOIN Artikelstamm1 AS ArtSt1 " &
				  "    ON Scanner_Kommplan.Artikelnummer = ArtSt1.Artikelnummer " &
				  " WHERE Auftragsnummer = '" & Replace(_Kommissionsplan_Nr, "'", "''") & "'" &
				  "    AND KP_Version = " & Alte_Versionsnummer & " "
			Call DBSRead(dtKommissionsplan_Version, sSQL)
			' The table is named Buchungen so the print code can address it by that name.
			dtKommissionsplan_Version.TableName = "Buchungen"

			Return dtKommissionsplan_Version

		Catch ex As Exception
			WriteErrorLog(ex, , False)
			' An empty table is returned on error instead of Nothing.
			Return New DataTable
		End Try
	End Function

#End Region	' Funktionen

#Region " Events "

	Private Sub btnSchließen_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnSchließen.ItemClick

		Try
			Close()
		Catch ex As Exception
			WriteErrorLog(ex, , False)
		End Try
	End Sub

	Private Sub btnAktualisieren_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnAktualisieren.ItemClick

		Try
			' Refreshing rebuilds the plan through Kommissionsplan_erstellen; errors are logged
			' without leaving the handler.
			Call Kommissionsplan_erstellen()
		Catch ex As Exception
			WriteErrorLog(ex, , False)
		End Try
	End Sub

#End Region	' Events

End Class
