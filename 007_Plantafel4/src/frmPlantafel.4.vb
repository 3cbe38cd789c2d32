' Rebuilds the planning-board grid from the database. First the current grid layout is saved as a
' temporary layout. Then the open order positions are read with five companion tables; in shipping
' mode these are shipped positions that have not been scanned yet. Each position becomes a row of
' dtSheme with step, backlog, department-status and remark columns. The filled table is copied
' into a DataSet with the two tables Leitstand returns, related to them by order number and
' position, and bound to gcPlantafel. The Finally block rebuilds the grid columns, restores the
' layout, adds missing extra columns, recreates style conditions and variable dates, and restarts
' the refresh timer. Option Compare Text makes the = and Select Case string comparisons here
' case-insensitive.
Option Compare Text
Imports System.Text
Imports ValdaTro
Imports PelveNo
Imports BAU_Layout4
Imports BAU_VB4
Imports DevExpress.Utils
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Imports Universal4

Partial Public Class frmPlantafel
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Works only on form state: dtSheme (row template and target table), gcPlantafel/gvPlantafel,
    ''' the timer and LastFocused. A successful load clears dtSheme's rows and refills them, and the
    ''' Finally block recreates the grid columns on every call.
    ''' </summary>
    Private Sub RefreshData()
        Dim dtPlantafel As DataTable, dtRohrleger As DataTable
        Dim dtMontage As DataTable, dtHydraulik As DataTable
        Dim dtStartzeiten As DataTable, dtDauer As DataTable
        Dim sSrc As String, sQuery As StringBuilder
        Dim dc As DataColumn, coli As GridColumn
        Dim xAlleAuftrag() As DataRow, drPlantafelZeile As DataRow
        Dim xMontageZeile() As DataRow, xHydraulikZeile() As DataRow
        Dim dRueckstand As Double
        Dim listAbteilungen As List(Of Integer)
        Dim MontageAn As Boolean, HydraulikAn As Boolean, RohrlegerAn As Boolean
        Dim iRowsUmsatz As Integer
        Try


            ' Any failure while unfocusing is only logged, so it never stops the refresh.
            Try
                gvPlantafel.FocusedRowHandle = -1
            Catch ex As Exception
                WriteErrorLog(ex)
            End Try

            'aktuelle Ansicht (aktuelles Layout) als temporäres Layout in der Datenbank sichern
            ' es wird als __tempLayout__ abgelegt
            Zeitmessung("SaveLayoutInDB")
            ' The layout is stored under __tempLayout__ before anything else so the Finally block
            ' can reload this exact view after the columns are cleared and recreated; it is saved
            ' even when dtSheme turns out to be Nothing.
            SaveLayoutInDB(LoginData.ID, My.Application.Info.ProductName, Name, gcPlantafel, "__tempLayout__", True)

            ' Exit Sub inside the Try still runs the Finally block, so the column rebuild, layout
            ' reload and timer restart happen on this early exit too.
            If dtSheme Is Nothing Then Exit Sub
            Cursor = Cursors.WaitCursor

            ' The grid stays hidden with layout suspended for the whole load; both are reversed at
            ' the very end of the Finally block, and Refresh makes the form repaint once with the
            ' grid hidden.
            gcPlantafel.Visible = False
            gcPlantafel.SuspendLayout()
            Refresh()

            ' Zeitmessung marks timed phases with matching Start/Ende names; the timer is stopped
            ' here and re-enabled only at the end of the Finally block.
            Zeitmessung("RefreshTimer", "Stop")
            timer.Enabled = False


            ' GetExpanded runs before the data source is replaced and is paired with SetExpanded
            ' right after the new DataSet is bound.
            GetExpanded()


            ProgressBarSet(LoadStates(0))

            ' ProduktionsplanPflegen runs before the queries below read View_Produktionsplan and
            ' View_ProduktionFS.
            ProduktionsplanPflegen()

            sSrc = String.Empty

            '###########################################################################
            'ermittle Auftragsbestätigungen die geändert oder entbucht und danach wieder verbucht wurden
            'diese wollen wir als geändert markieren
            Zeitmessung("LoadChangedOrders", "Start")
            ' The list stays empty when AnzeigeAuftragGeändert is False, so every row's Geändert
            ' flag becomes False.
            Dim listChangedOrders = New List(Of String)
            If AnzeigeAuftragGeändert Then
                Dim rTableChangedOrders As DataTable = Nothing
                ' Selects order confirmations with at least one Geändert or Entbucht protocol
                ' entry whose newest entry (highest AutoWertIdentität) is Verbucht; e.g. Verbucht,
                ' Entbucht, Verbucht qualifies, while Verbucht, Geändert as newest does not.
                sSrc = "SELECT DISTINCT FP.Belegnummer "
                sSrc &= "FROM Formularprotokoll AS FP "
                sSrc &= "WHERE FP.Formularart='Auftragsbestätigung' "
                sSrc &= "	AND FP.Aktion IN ('Geändert','Entbucht') "
                sSrc &= "	AND ( "
                sSrc &= "		SELECT TOP 1 P.Aktion "
                sSrc &= "		FROM Formularprotokoll AS P "
                sSrc &= "		WHERE P.Formularart='Auftragsbestätigung' "
                sSrc &= "			AND P.Belegnummer=FP.Belegnummer "
                sSrc &= "		ORDER BY P.AutoWertIdentität DESC "
                sSrc &= "	)='Verbucht' "
                sSrc &= "ORDER BY FP.Belegnummer "
                DBSRead(rTableChangedOrders, sSrc)

                For zeile = 0 To rTableChangedOrders.Rows.Count - 1
                    ' Numbers are kept as NINS strings; the later List.Contains lookup compares
                    ' them ordinally and case-sensitively, not through Option Compare Text.
                    listChangedOrders.Add(NINS(rTableChangedOrders.Rows(zeile)("Belegnummer")))
                Next
            End If
            Zeitmessung("LoadChangedOrders", "Ende")
            '###########################################################################


            'Status-Tabelle beziehen
            Zeitmessung("LoadInternalState", "Start")
            ' The status table is reread on every refresh so the repInternalStatus lookup reflects
            ' the current pl_Status entries.
            sSrc = "SELECT * FROM pl_Status"

            dtStatus = New DataTable
            DBSRead(dtStatus, sSrc)


            'RepositoryItem rebuild...
            repInternalStatus.View.Columns.Clear()
            ' The lookup view gets one column per pl_Status column, with Name and FieldName both
            ' set to the column name.
            For Each dc In dtStatus.Columns
                coli = New GridColumn
                With coli
                    .Name = dc.ColumnName
                    .FieldName = dc.ColumnName
                End With
                repInternalStatus.View.Columns.Add(coli)
            Next
            repInternalStatus.DataSource = dtStatus
            repInternalStatus.View.RefreshData()
            ' Only the second column is explicitly shown, so pl_Status must have at least two
            ' columns, or this indexer throws and the outer Catch logs it.
            repInternalStatus.View.Columns(1).Visible = True
            Zeitmessung("LoadInternalState", "Ende")


            ' The focused row handle is remembered here and restored in the Finally block, but
            ' only when it is above 0 and below the new row count.
            LastFocused.row.User = LastFocused.row.Auto

            dtPlantafel = Nothing
            dtRohrleger = Nothing
            dtMontage = Nothing
            dtHydraulik = Nothing
            dtStartzeiten = Nothing
            dtDauer = New DataTable

            sQuery = New StringBuilder

            Zeitmessung("LoadData", "Start")

            sQuery.Append("SELECT ")

            ' HatExDoks counts external documents of type Formulare, Auftrag or Artikelstamm whose
            ' Nummer equals the article number or, with spaces removed, the order number; the row
            ' loop maps any count above 0 to 2 and otherwise 1.
            sQuery.Append("(SELECT COUNT(Nummer) AS Vorhanden FROM ExterneDokumente WHERE Art IN ('Formulare','Auftrag','Artikelstamm') AND (Nummer = VP.Artikelnummer OR REPLACE(Nummer,' ','') = VP.Auftragsnummer)) AS HatExDoks ,")

            ' HatTerminÄnderung is 2 when any Terminänderungsprotokoll entry exists for this order
            ' and position, otherwise 1.
            sQuery.Append(" CASE WHEN (SELECT COUNT(*)               FROM Terminänderungsprotokoll AS TP              WHERE TP.Belegnummer = VP.Auftragsnummer                AND TP.Position = VP.Auftragsposition) > 0       THEN 2       ELSE 1   END AS HatTerminÄnderung, ")

            sQuery.Append("PS.ID AS InternerStatus, ")
            sQuery.Append("'Reservierung' AS Palettenscheine, ")
            ' BemerkungWWS comes from the order's header reservation (Position = 0); TOP 1 keeps
            ' it to a single value.
            sQuery.Append("( SELECT TOP 1 Bemerkungen3 FROM Reservierungen AS RES_BEM WHERE  RES_BEM.Auftragsnummer = VP.Auftragsnummer AND Position = 0) AS BemerkungWWS, ")
            sQuery.Append("VP.Auftragsnummer AS AuftragNummer, ")
            sQuery.Append("VP.Auftragsposition AS AuftragPosition, ")
            sQuery.Append("VP.Auftragsmenge AS AuftragMenge, ")
            sQuery.Append("VP.Kundennummer AS KundeNummer, ")
            sQuery.Append("(SELECT F_A.Lieferanschrift FROM Formular_Auftragsbestätigung AS F_A WHERE F_A.Nummer = VP.Auftragsnummer) AS Lieferanschrift, ")
            sQuery.Append("VP.WunschKW, ")
            sQuery.Append("VP.LieferKW, ")
            sQuery.Append("(VP.Auftragsmenge - VP.Ablieferung) AS Restmenge,")
            sQuery.Append("Adressen.Name1 AS KundeName1, ")
            sQuery.Append("Adressen.Name2 AS KundeName2, ")
            sQuery.Append("FV.Auftragsbestätigung_Betreff AS KundeAuftragsnummer, ")
            sQuery.Append("VP.Artikelnummer AS ArtikelNummer, ")
            sQuery.Append("Artikel.Bezeichnung1 AS ArtikelBezeichnung1, ")
            sQuery.Append("Artikel.Bezeichnung2 AS ArtikelBezeichnung2, ")
            ' Liefertermin is the latest date among the joined reservations. The GROUP BY below
            ' collapses the several reservation rows per order position into one row, which is why
            ' every other plain selected column is listed there.
            sQuery.Append("MAX(RES.Liefertermin) AS Liefertermin ")
            sQuery.Append("FROM ")
            sQuery.Append("(((View_Produktionsplan AS VP ")
            sQuery.Append("LEFT OUTER JOIN ")
            sQuery.Append("Reservierungen AS RES ")
            sQuery.Append("ON ")
            sQuery.Append("VP.Auftragsnummer = RES.Auftragsnummer ")
            sQuery.Append("AND VP.Auftragsposition = RES.Auftragsposition ")
            sQuery.Append(") ")
            sQuery.Append("LEFT OUTER JOIN Adressenstamm AS Adressen ON Adressen.Kunden_Nr = VP.Kundennummer) ")
            sQuery.Append("LEFT OUTER JOIN Artikelstamm AS Artikel ON Artikel.Artikelnummer = VP.Artikelnummer) ")
            sQuery.Append("LEFT OUTER JOIN Formularverfolgung AS FV ON VP.Auftragsnummer = FV.Nummer ")
            sQuery.Append("LEFT OUTER JOIN ")
            sQuery.Append("(	pl_AuftragsStatus AS pAS ")
            sQuery.Append("LEFT OUTER JOIN ")
            sQuery.Append("pl_Status AS PS ")
            sQuery.Append("ON ")
            sQuery.Append("PS.ID = pAS.StatusID ")
            sQuery.Append(") ")
            sQuery.Append("ON ")
            sQuery.Append("pAS.Auftragsnummer = VP.Auftragsnummer And pAS.Auftragsposition = VP.Auftragsposition ")
            sQuery.Append("WHERE ")


            'AuftragsWHERE
            If INIRead(Application.StartupPath & "\" & My.Application.Info.ProductName & ".ini", "Versandmodus", "USER_" & LoginData.ID.ToString(), False) = False Then
                nbiVersandmodus.Caption = "Versandmodus deaktiviert"
                ' Outside shipping mode only positions whose Erledigt and AB_Erledigt are not 1
                ' are shown; NULL counts as not done.
                sQuery.Append("(NOT VP.Erledigt = 1 OR VP.Erledigt IS NULL) AND (NOT VP.AB_Erledigt = 1 OR VP.AB_Erledigt IS NULL) ")
                ' Unless pFertigungAnzeigen is set, orders are limited to those with at least one
                ' reservation whose Bemerkungen1 is empty or NULL.
                If pFertigungAnzeigen = False Then
                    sQuery.Append("AND VP.Auftragsnummer IN")
                    sQuery.Append("(")
                    sQuery.Append("SELECT Auftragsnummer FROM Reservierungen WHERE Bemerkungen1 = '' OR Bemerkungen1 IS NULL")
                    sQuery.Append(")")
                End If
            Else
                nbiVersandmodus.Caption = "Versandmodus aktiviert"
                ' Shipping mode keeps positions marked done whose order has a delivery note
                ' flagged Lieferschein_Text5 = 1. That note must have Ersatz4 after the configured
                ' LIEFERSCHEINE_AB value and must not yet be scanned as VERSANDT in
                ' ScannerProduktion.
                sQuery.Append("( ISNULL(VP.Erledigt,0) = 1 OR ISNULL(VP.AB_Erledigt,0) = 1 ) ")

                sQuery.Append("AND VP.Auftragsnummer IN ( ")
                ' The order number is taken as the first ten characters of the delivery note
                ' number.
                sQuery.Append("SELECT DISTINCT LEFT(Nummer,10)  ")
                sQuery.Append("FROM Formular_Lieferschein  ")
                sQuery.Append("WHERE Nummer IN (SELECT Lieferschein FROM FormularVerfolgung WHERE Lieferschein_Text5 = 1) ")
                ' Ersatz4 is compared as text against the INI value (default "20140101"); single
                ' quotes in that value are doubled so it stays one SQL literal.
                sQuery.Append("AND Ersatz4 > '" & CStr(INIRead(Application.StartupPath & "\" & My.Application.Info.ProductName & ".ini", "Versandmodus", "LIEFERSCHEINE_AB", "20140101")).Replace("'", "''") & "' ")
                sQuery.Append("AND NOT Nummer IN ( ")
                sQuery.Append("SELECT DISTINCT Formular ")
                sQuery.Append("FROM ScannerProduktion  ")
                sQuery.Append("WHERE Aktion = 'VERSANDT')) ")
                sQuery.Append("AND VP.Auftragsnummer IN(SELECT Auftragsnummer FROM Reservierungen WHERE Bemerkungen1 = '' OR Bemerkungen1 IS NULL) ")
                ' With TLS_Ex set, positions already fully covered by pallet slips on shipped,
                ' flagged delivery notes are removed as well.
                If INIRead(Application.StartupPath & "\" & My.Application.Info.ProductName & ".ini", "Versandmodus", "TLS_Ex", False) = True Then
                    sQuery.Append(" AND NOT CONVERT(varchar(250),VP.Auftragsnummer) + '/' + CONVERT(varchar(250),VP.Auftragsposition ) IN ")
                    sQuery.Append(" ( ")
                    sQuery.Append("   SELECT CONVERT(varchar(250),Auftrag) + '/' + CONVERT(varchar(250),Position) ")
                    sQuery.Append("   FROM Palette ")
                    sQuery.Append("   WHERE Lieferschein IN ")
                    sQuery.Append("    (SELECT Nummer ")
                    sQuery.Append("     FROM Formular_Lieferschein ")
                    sQuery.Append("     WHERE Nummer IN ")
                    sQuery.Append("      ( ")
                    sQuery.Append("       SELECT Lieferschein ")
                    sQuery.Append("       FROM FormularVerfolgung ")
                    sQuery.Append("       WHERE Lieferschein_Text5 = 1 ")
                    sQuery.Append("      ) ")
                    sQuery.Append("     AND Ersatz4 > '" & CStr(INIRead(Application.StartupPath & "\" & My.Application.Info.ProductName & ".ini", "Versandmodus", "LIEFERSCHEINE_AB_1", "20140101")).Replace("'", "''") & "' ")
                    sQuery.Append("     AND Nummer IN ")
                    sQuery.Append("      ( ")
                    sQuery.Append("       SELECT DISTINCT Formular ")
                    sQuery.Append("       FROM ScannerProduktion ")
                    sQuery.Append("       WHERE Aktion = 'VERSANDT' ")
                    sQuery.Append("      ) ")
                    sQuery.Append("    ) ")
                    sQuery.Append("    AND Feld = 'Palettenscheinmenge' ")
                    ' Pallet contents are summed per delivery note, order and position. A position
                    ' drops out when its header reservation quantity minus that sum is at most 0:
                    ' quantity 10 with pallets of 4 and 6 gives 0 and is excluded, while 4 and 5
                    ' leaves 1 and the position stays.
                    sQuery.Append("   GROUP BY Lieferschein,Auftrag,Position ")
                    sQuery.Append("   HAVING ")
                    sQuery.Append("    ( ")
                    sQuery.Append("     ( ")
                    sQuery.Append("      SELECT RESP.Auftragsmenge ")
                    sQuery.Append("      FROM Reservierungen AS RESP ")
                    sQuery.Append("      WHERE RESP.Auftragsnummer = Palette.Auftrag ")
                    sQuery.Append("      AND RESP.Auftragsposition = Palette.Position ")
                    sQuery.Append("      AND RESP.Position = 0 ")
                    sQuery.Append("     ) - SUM(CONVERT(float,Inhalt)) ")
                    sQuery.Append("    ) <= 0 ")
                    sQuery.Append(" ) ")
                Else
                    ' When TLS_Ex is off it is written back as False, so the key is present in the
                    ' INI file afterwards.
                    INIWrite(Application.StartupPath & "\" & My.Application.Info.ProductName & ".ini", "Versandmodus", "TLS_Ex", False)
                End If
            End If

            'Group by
            sQuery.Append("GROUP BY ")
            sQuery.Append("PS.ID, ")
            sQuery.Append("VP.Auftragsnummer , ")
            sQuery.Append("VP.Auftragsposition, ")
            sQuery.Append("VP.Auftragsmenge , ")
            sQuery.Append("VP.Kundennummer , ")
            sQuery.Append("VP.WunschKW,  ")
            sQuery.Append("VP.LieferKW,  ")
            sQuery.Append("(VP.Auftragsmenge - VP.Ablieferung) , ")
            sQuery.Append("Adressen.Name1 , ")
            sQuery.Append("Adressen.Name2 , ")
            sQuery.Append("FV.Auftragsbestätigung_Betreff , ")
            sQuery.Append("VP.Artikelnummer , ")
            sQuery.Append("Artikel.Bezeichnung1 ,  ")
            sQuery.Append("Artikel.Bezeichnung2 ")

            sQuery.Append("ORDER BY ")
            ' Ordering by requested week, then order and position, fixes the row order in which
            ' dtSheme is filled.
            sQuery.Append("VP.WunschKW, VP.Auftragsnummer, VP.Auftragsposition")


            ' The six reads are chained with AndAlso, so the first failed read skips the remaining
            ' reads and the whole fill. dtSheme then keeps its previous rows, while the Finally
            ' block still rebuilds the grid.
            If DBSRead(dtPlantafel, sQuery.ToString, Nothing, False) AndAlso
                DBSRead(dtRohrleger, "SELECT Artikelnummer, FS_Bezeichnung FROM Fertigungsschritte_Neu", Nothing, False) AndAlso
                DBSRead(dtMontage,
                    "SELECT Auftragsnummer, Auftragsposition, FS_Nr,Auftragsmenge, fs_Anzahl AS ANZAHL, Ablieferung, FS_Bezeichnung, Artikelnummer FROM View_ProduktionFS ORDER BY Auftragsnummer, Auftragsposition, FS_Nr",
                    Nothing, False) AndAlso
                DBSRead(dtHydraulik,
                        "SELECT View_BestellungAuftrag.Auftragsnummer, View_BestellungAuftrag.Auftragsposition, View_BestellungAuftrag.Artikelnummer, View_BestellungAuftrag.Kundennummer, View_BestellungAuftrag.BestellungErledigt, View_BestellungAuftrag.Rückstand,Veredeln.Artikelnummer,Veredeln.Menge FROM View_BestellungAuftrag left outer join veredeln on veredeln.belegnummer = View_Bestellungauftrag.bestellnummer WHERE NOT AB_Erledigt = 1 OR AB_Erledigt IS NULL", Nothing, False) AndAlso
                        DBSRead(dtDauer,
                                "SELECT Auftragsnummer, Auftragsposition, Artikelnummer, Kundennummer, Bemerkung, Programmtyp FROM BemerkungenAuftrag WHERE Programmtyp LIKE 'Plantafel_%'",
                                 Nothing, False) AndAlso
                        DBSRead(dtStartzeiten,
                                "SELECT Auftragsnummer, Auftragsposition, Artikelnummer, Kundennummer, Bemerkung FROM BemerkungenAuftrag WHERE Programmtyp = 'Plantafel'",
                                 Nothing, False) Then
                ' An empty result also skips the fill and leaves the previous rows in dtSheme.
                If dtPlantafel IsNot Nothing AndAlso
                    dtPlantafel.Rows.Count > 0 Then

                    Zeitmessung("-> Rows", dtPlantafel.Rows.Count.ToString("N0"))

                    Zeitmessung("LoadData", "Ende")

                    drPlantafelZeile = Nothing
                    xAlleAuftrag = Nothing
                    xMontageZeile = Nothing
                    xHydraulikZeile = Nothing
                    dRueckstand = 0.0
                    listAbteilungen = New List(Of Integer)
                    MontageAn = False
                    HydraulikAn = False
                    RohrlegerAn = False
                    iRowsUmsatz = 0
                    ' alte Zeilen entfernen
                    dtSheme.Rows.Clear()
                    ProgressBarSet(LoadStates(1), 0, 1, dtPlantafel.Rows.Count)

                    Zeitmessung("AddDataRows", "Start")
                    For Each rPlantafelZeile As DataRow In dtPlantafel.Rows
                        iRowsUmsatz += 1
                        ' DoEvents keeps the form responsive during long loads, but it also lets
                        ' queued UI events run in the middle of the fill.
                        Application.DoEvents()
                        drPlantafelZeile = dtSheme.NewRow
                        drPlantafelZeile("Auftrag-Nr") = NINS(rPlantafelZeile("AuftragNummer"))
                        drPlantafelZeile("Auftragsposition") = NINI(rPlantafelZeile("AuftragPosition"))
                        ' Week values are expected as six characters, year then week: "202415"
                        ' becomes "2024.15". Any other length, including empty, gives an empty
                        ' string.
                        If NINS(rPlantafelZeile("WunschKW")).Length = 6 Then
                            drPlantafelZeile("WunschKW") = NINS(rPlantafelZeile("WunschKW")).Insert(4, ".")
                        Else
                            drPlantafelZeile("WunschKW") = ""
                        End If
                        If NINS(rPlantafelZeile("LieferKW")).Length = 6 Then
                            drPlantafelZeile("LieferKW") = NINS(rPlantafelZeile("LieferKW")).Insert(4, ".")
                        Else
                            drPlantafelZeile("LieferKW") = ""
                        End If

                        drPlantafelZeile("Kunde-Nr") = NINS(rPlantafelZeile("KundeNummer"))
                        drPlantafelZeile("Kunde-Name1") = NINS(rPlantafelZeile("KundeName1"))
                        drPlantafelZeile("Kunde-Name2") = NINS(rPlantafelZeile("KundeName2"))
                        drPlantafelZeile("Kunde-Auftragsnummer") = NINS(rPlantafelZeile("KundeAuftragsnummer"))
                        drPlantafelZeile("Artikel-Nr") = NINS(rPlantafelZeile("ArtikelNummer"))
                        drPlantafelZeile("Artikel-Bezeichnung1") = NINS(rPlantafelZeile("ArtikelBezeichnung1"))
                        drPlantafelZeile("Artikel-Bezeichnung2") = NINS(rPlantafelZeile("ArtikelBezeichnung2"))

                        drPlantafelZeile("Menge") = NIND(rPlantafelZeile("AuftragMenge"))
                        drPlantafelZeile("Restmenge") = NIND(rPlantafelZeile("Restmenge"))
                        drPlantafelZeile("Liefertermin") = NINT(rPlantafelZeile("Liefertermin"))

                        drPlantafelZeile("InternerStatus") = rPlantafelZeile("InternerStatus")
                        drPlantafelZeile("Palettenscheine") = rPlantafelZeile("Palettenscheine")
                        drPlantafelZeile("BemerkungWWS") = NINS(rPlantafelZeile("BemerkungWWS"))

                        ' Line breaks in the delivery address become spaces so the address fits
                        ' one grid line.
                        drPlantafelZeile("Lieferanschrift") = NINS(rPlantafelZeile("Lieferanschrift")).Replace(vbCrLf, " ")

                        Select Case NIND(rPlantafelZeile("HatExDoks"))
                            Case Is > 0

                                drPlantafelZeile("HatExDoks") = 2

                            Case Else

                                drPlantafelZeile("HatExDoks") = 1

                        End Select

                        drPlantafelZeile("HatTerminÄnderung") = NINI(rPlantafelZeile("HatTerminÄnderung"))

                        drPlantafelZeile("Geändert") = listChangedOrders.Contains(NINS(rPlantafelZeile("AuftragNummer")))

                        ' Production steps of this position are read here. Each step's
                        ' FS_Bezeichnung names a step column of dtSheme, and several steps can
                        ' share one column, so the value written depends on what earlier steps
                        ' left there.
                        xMontageZeile = dtMontage.Select("Auftragsnummer = " & Chr(39) & NINS(drPlantafelZeile("Auftrag-Nr")).Replace("'", "''") & Chr(39) & " AND Auftragsposition = " & NINI(drPlantafelZeile("Auftragsposition")))
                        For ipx = 0 To xMontageZeile.Length - 1
                            ' A step with Anzahl above 0 counts as complete when Anzahl is 999999
                            ' or reaches the ordered quantity; otherwise it counts as partly done.
                            If NIND(xMontageZeile(ipx)("Anzahl")) > 0 Then
                                If NIND(xMontageZeile(ipx)("Anzahl")) = 999999 OrElse
                                    NIND(xMontageZeile(ipx)("Anzahl")) >= NIND(xMontageZeile(ipx)("Auftragsmenge")) Then
                                    Try

                                        If NINS(xMontageZeile(ipx)("FS_Bezeichnung")).Trim.Length > 0 Then
                                            ' A complete step sets the column to 3 when it holds
                                            ' neither 1 nor 2 (e.g. 0 or 3). It sets 2 when an
                                            ' earlier step left 1 or 2, so complete and incomplete
                                            ' steps on one column end as 2.
                                            Select Case NIND(drPlantafelZeile(NINS(xMontageZeile(ipx)("FS_Bezeichnung")).Trim))
                                                Case 1
                                                    drPlantafelZeile(NINS(xMontageZeile(ipx)("FS_Bezeichnung")).Trim) = 2
                                                Case 2
                                                    drPlantafelZeile(NINS(xMontageZeile(ipx)("FS_Bezeichnung")).Trim) = 2
                                                Case 3
                                                    drPlantafelZeile(NINS(xMontageZeile(ipx)("FS_Bezeichnung")).Trim) = 3
                                                Case Else
                                                    drPlantafelZeile(NINS(xMontageZeile(ipx)("FS_Bezeichnung")).Trim) = 3
                                            End Select
                                        End If

                                    Catch ex As Exception

                                    End Try
                                Else
                                    Try
                                        ' A partly done step sets the column to 2 whatever it
                                        ' held. An FS_Bezeichnung with no matching column throws,
                                        ' and that step is silently skipped.
                                        drPlantafelZeile(NINS(xMontageZeile(ipx)("FS_Bezeichnung")).Trim) = 2
                                    Catch ex As Exception

                                    End Try
                                End If
                            Else
                                ' nicht erledigte FS überschreiben auch die letzte 2 ("den letzten schmutzigen Bytes ......")
                                Try
                                    If NINS(xMontageZeile(ipx)("FS_Bezeichnung")).Trim.Length > 0 Then
                                        ' A step with no quantity keeps 1 or 2, lowers 3 to 2 and
                                        ' sets anything else to 1. Two steps on one column
                                        ' starting at 0: complete then open gives 3 then 2; open
                                        ' then complete gives 1 then 2; two complete steps give 3.
                                        Select Case NIND(drPlantafelZeile(NINS(xMontageZeile(ipx)("FS_Bezeichnung")).Trim))
                                            Case 1
                                                drPlantafelZeile(NINS(xMontageZeile(ipx)("FS_Bezeichnung")).Trim) = 1
                                            Case 2
                                                drPlantafelZeile(NINS(xMontageZeile(ipx)("FS_Bezeichnung")).Trim) = 2
                                            Case 3
                                                drPlantafelZeile(NINS(xMontageZeile(ipx)("FS_Bezeichnung")).Trim) = 2
                                            Case Else
                                                drPlantafelZeile(NINS(xMontageZeile(ipx)("FS_Bezeichnung")).Trim) = 1
                                        End Select
                                    End If

                                Catch ex As Exception

                                End Try
                            End If
                        Next ipx

                        xMontageZeile = Nothing

                        ' Finds purchase rows with the same order, position, article and customer;
                        ' quotes are doubled so the values stay valid DataTable filter literals.
                        xHydraulikZeile = dtHydraulik.Select("Auftragsnummer = " & Chr(39) & NINS(drPlantafelZeile("Auftrag-Nr")).Replace("'", "''") & Chr(39) & " AND Auftragsposition = " & NINI(drPlantafelZeile("Auftragsposition")) & " AND Artikelnummer = '" & NINS(drPlantafelZeile("Artikel-Nr")).Replace("'", "''") & "' AND Kundennummer = '" & NINS(drPlantafelZeile("Kunde-Nr")).Replace("'", "''") & "'")
                        If xHydraulikZeile.Length > 0 Then
                            dRueckstand = 0
                            For Each x As DataRow In xHydraulikZeile
                                ' Each backlog value is converted with NINI before summing.
                                ' Rückstand becomes 1 when the sum is nonzero, 0 when it is zero,
                                ' and -1 when no purchase rows exist.
                                dRueckstand += NINI(x("Rückstand"))
                            Next x
                            If dRueckstand = 0 Then
                                drPlantafelZeile("Rückstand") = 0
                            Else
                                drPlantafelZeile("Rückstand") = 1
                            End If
                        Else
                            drPlantafelZeile("Rückstand") = -1
                        End If

                        xHydraulikZeile = Nothing

                        ' The list and the three flags are declared once for the whole method, so
                        ' they are reset for every position.
                        listAbteilungen.Clear()
                        MontageAn = False
                        HydraulikAn = False
                        RohrlegerAn = False

                        ' The department columns named in Abteilungsliste are read after the step
                        ' loop, so they see the step values just written.
                        For Each strAbteilung As String In Abteilungsliste
                            listAbteilungen.Add(NINI(drPlantafelZeile.Item(strAbteilung)))
                        Next
                        '3 Fälle möglich
                        '1. Determinieren ob bestellt (egal was) (2)
                        '2. Determinieren ob bestellt und Material Vollständig angeliefert (3)
                        '3. Determinieren ob teilweise Angeliefert (1)
                        'Idee: Gibt es eine 2 erfolgt entsprechende Setzung, ansonsten gibt es eine 1

                        If listAbteilungen.Contains(1) Then RohrlegerAn = True
                        If listAbteilungen.Contains(2) Then MontageAn = True
                        If listAbteilungen.Contains(3) Then HydraulikAn = True

                        ' Status is 0 when no department holds 1, 2 or 3. It is 1 when only 1s
                        ' occur and 3 when only 3s occur; any 2 or any mix gives 2. For example,
                        ' 3, 0, 3 gives 3, while 1, 3 gives 2.
                        If Not RohrlegerAn AndAlso Not MontageAn AndAlso Not HydraulikAn Then
                            drPlantafelZeile("Status") = 0
                        ElseIf RohrlegerAn AndAlso Not MontageAn AndAlso Not HydraulikAn Then
                            drPlantafelZeile("Status") = 1
                        ElseIf Not RohrlegerAn AndAlso Not MontageAn AndAlso HydraulikAn Then
                            drPlantafelZeile("Status") = 3
                        Else
                            drPlantafelZeile("Status") = 2
                        End If

                        ' All start-time rows are scanned for each position, and the last matching
                        ' row wins; the string comparisons are case-insensitive through Option
                        ' Compare Text.
                        For Each rZeileStartAlle As DataRow In dtStartzeiten.Rows
                            If NINS(drPlantafelZeile("Auftrag-Nr")) = NINS(rZeileStartAlle("Auftragsnummer")) AndAlso
                                NINI(drPlantafelZeile("Auftragsposition")) = NINI(rZeileStartAlle("Auftragsposition")) AndAlso
                                NINS(drPlantafelZeile("Artikel-Nr")) = NINS(rZeileStartAlle("Artikelnummer")) AndAlso
                                NINS(drPlantafelZeile("Kunde-Nr")) = NINS(rZeileStartAlle("Kundennummer")) Then
                                drPlantafelZeile("Bemerkung") = NINS(rZeileStartAlle("Bemerkung"))
                            End If
                        Next

                        ' The date type defaults to the INI value TERMINTYP/Standardwert (fallback
                        ' Allgemein). It is overwritten below when a Plantafel_TerminTyp remark
                        ' exists.
                        drPlantafelZeile("Bemerkung_TerminTyp") = INIRead(Application.StartupPath() & "\" & My.Application.Info.ProductName & ".ini", "TERMINTYP", "Standardwert", "Allgemein")

                        For Each rZeileDauerAlle As DataRow In dtDauer.Select(
                            "Auftragsnummer = " & Chr(39) & NINS(drPlantafelZeile("Auftrag-Nr")).Replace("'", "''") & Chr(39) & " AND Auftragsposition = " & NINI(drPlantafelZeile("Auftragsposition")) & " AND Artikelnummer = '" & NINS(drPlantafelZeile("Artikel-Nr")).Replace("'", "''") & "' AND Kundennummer = '" & NINS(drPlantafelZeile("Kunde-Nr")).Replace("'", "''") & "'")

                            ' Programmtyp is matched case-insensitively. Other types returned by
                            ' the query are ignored, and later rows of the same type overwrite
                            ' earlier ones.
                            Select Case rZeileDauerAlle("Programmtyp")
                                Case "Plantafel_Bem2"
                                    drPlantafelZeile("Bemerkung2") = NINS(rZeileDauerAlle("Bemerkung"))
                                Case "Plantafel_Bem3"
                                    drPlantafelZeile("Bemerkung3") = NINS(rZeileDauerAlle("Bemerkung"))
                                Case "Plantafel_TerminTyp"
                                    drPlantafelZeile("Bemerkung_TerminTyp") = NINS(rZeileDauerAlle("Bemerkung"))
                            End Select

                        Next
                        dtSheme.Rows.Add(drPlantafelZeile)

                        'Pflegen der Zeitspalten erfolgt in einem weiteren Schritt

                    Next
                    Zeitmessung("AddDataRows", "Ende")


                    Dim dtDauer_x As DataTable = Nothing
                    Dim dtStart_x As DataTable = Nothing
                    ' Leitstand hands back the two detail tables through its arguments, and both
                    ' are used right after, so both must be set.
                    Leitstand(dtDauer_x, dtStart_x)

                    Zeitmessung("CreateDataSet", "Start")
                    ' AcceptChanges marks every row unchanged, so the tables enter the DataSet
                    ' with no pending changes.
                    dtSheme.AcceptChanges()
                    dtDauer_x.AcceptChanges()
                    dtStart_x.AcceptChanges()

                    dtSheme.TableName = "Sheme"
                    dtDauer_x.TableName = "Dauer"
                    dtStart_x.TableName = "Start"

                    Dim ds As New DataSet
                    ' A copy of dtSheme goes into the DataSet, so the grid is bound to that copy
                    ' rather than to dtSheme itself; the two detail tables are added without
                    ' copying.
                    ds.Tables.Add(dtSheme.Copy)
                    ds.Tables.Add(dtDauer_x)
                    ds.Tables.Add(dtStart_x)

                    ' DataRelations über Auftrag-Nr und Auftragsposition erstellen
                    Dim pk(1) As DataColumn
                    Dim fk(1) As DataColumn
                    Dim relCustOrder As DataRelation

                    pk(0) = ds.Tables("Sheme").Columns("Auftrag-Nr")
                    pk(1) = ds.Tables("Sheme").Columns("Auftragsposition")
                    fk(0) = dtDauer_x.Columns("Auftrag-Nr")
                    fk(1) = dtDauer_x.Columns("Auftragsposition")

                    ' Both relations link Auftrag-Nr plus Auftragsposition of the board table to a
                    ' detail table. This constructor also creates constraints: a duplicate key
                    ' pair in the board table, or a detail row with no matching board row, raises
                    ' an exception that the outer Catch logs.
                    relCustOrder = New DataRelation("Dauer", pk, fk)
                    ds.Relations.Add(relCustOrder)

                    fk(0) = dtStart_x.Columns("Auftrag-Nr")
                    fk(1) = dtStart_x.Columns("Auftragsposition")

                    relCustOrder = New DataRelation("Start", pk, fk)
                    ds.Relations.Add(relCustOrder)

                    gcPlantafel.DataSource = ds.Tables("Sheme")
                    Zeitmessung("CreateDataSet", "Ende")
                    gvPlantafel.RefreshData()

                    ' Runs only after the new data source is bound, pairing with GetExpanded at
                    ' the start.
                    SetExpanded()


                    Try
                        Zeitmessung("SetDepartmentVisibility", "Start")
                        ' wenn alle Zeilen einen Wert = unbestellt(0) enthalten, soll die Spalte unsichtbar sein und umgekehrt
                        For Each s1 As String In Abteilungsliste
                            ' A department column is hidden unless some row currently in the view
                            ' has a value above 0; RowCount counts only the rows the view shows,
                            ' so filtered-out rows do not count.
                            If gvPlantafel.Columns.ColumnByFieldName(s1) IsNot Nothing Then
                                gvPlantafel.Columns(s1).Visible = False
                                For ixz As Integer = 0 To gvPlantafel.RowCount - 1
                                    If NINI(gvPlantafel.GetRowCellValue(ixz, s1)) > 0 Then
                                        gvPlantafel.Columns(s1).Visible = True
                                        Exit For
                                    End If
                                Next

                            End If
                        Next
                        Zeitmessung("SetDepartmentVisibility", "Ende")

                    Catch ex As Exception
                        WriteErrorLog(ex)
                    End Try

                    ' OnlineExport runs only after a successful fill.
                    OnlineExport()

                Else
                    Zeitmessung("LoadData", "Ende")
                End If
            Else
                Zeitmessung("LoadData", "Ende")
            End If

        Catch ex As Exception
            ' Any failure in the load ends here, and the Finally block still rebuilds and shows
            ' the grid.
            WriteErrorLog(ex, Nothing, True)

        Finally

            ' The filter is cleared and all columns are dropped before GetDataSheme recreates
            ' them, so the layout loaded next starts from a fresh column set.
            gvPlantafel.ActiveFilter.Clear()

            gvPlantafel.Columns.Clear() ' sonst bleiben ein spez feld und ein Layoutfeld übrig ?!
            GetDataSheme()

            ' The temporary layout saved at the start is preferred; the layout selected in
            ' ListBoxControl1 is used only when it cannot be loaded.
            Dim layoutLoaded As Boolean = LoadLayoutFromDB(gcPlantafel, LoginData.ID, My.Application.Info.ProductName, Name, "__tempLayout__")
            If Not layoutLoaded Then
                Zeitmessung("LoadLayoutTemp")

                ' ListBoxControl1 must have a selection here, or SelectedValue.ToString throws
                ' inside the Finally block.
                LoadLayoutFromDB(gcPlantafel, LoginData.ID, My.Application.Info.ProductName, Name, ListBoxControl1.SelectedValue.ToString)
            Else
                LoadLayoutList()
                ' reload is True only while the list selection is set to __tempLayout__, so code
                ' reading the flag sees it during that selection change alone.
                reload = True
                ListBoxControl1.SelectedItem = "__tempLayout__"
                reload = False
            End If

            lastRefresh = Now().TimeOfDay
            ' Handle 0 and out-of-range handles are never restored: a stored 50 with 40 rows
            ' leaves the focus as it is.
            If gvPlantafel.RowCount > LastFocused.row.User AndAlso LastFocused.row.User > 0 Then
                gvPlantafel.FocusedRowHandle = LastFocused.row.User
            End If

            ' And evaluates both sides, so a Gewicht column must exist even when pGewichtAnzeigen
            ' is False. When the event is not raised, the column is hidden.
            If pGewichtAnzeigen = True And gvPlantafel.Columns("Gewicht").Visible = True Then RaiseEvent eGewichtAnzeigen() Else gvPlantafel.Columns("Gewicht").Visible = False


            'Hinzufügen der zusätzlichen Spalten
            '####################################################################################################################

            Zeitmessung("AddAdditionalColumns", "Start")

            ' Each extra column is added only when the loaded layout did not already create it,
            ' and it starts hidden.
            If IsNothing(gvPlantafel.Columns("BemerkungWWS")) Then
                ColumnAdd(dtSheme, gvPlantafel, "BemerkungWWS", , , , GetType(String), repBemerkungWWS)
                gvPlantafel.Columns("BemerkungWWS").Visible = False
            End If

            If IsNothing(gvPlantafel.Columns("Lieferanschrift")) Then
                ColumnAdd(dtSheme, gvPlantafel, "Lieferanschrift", , , , GetType(String))
                gvPlantafel.Columns("Lieferanschrift").Visible = False
            End If

            If IsNothing(gvPlantafel.Columns("HatExDoks")) Then
                ColumnAdd(dtSheme, gvPlantafel, "Dok", , "HatExDoks", "HatExDoks", GetType(Integer), repExterneDok)
                gvPlantafel.Columns("HatExDoks").Visible = False
            End If

            If IsNothing(gvPlantafel.Columns("Geändert")) Then
                ColumnAdd(dtSheme, gvPlantafel, "AB geändert", False, "Geändert", "Geändert", GetType(Boolean))
                gvPlantafel.Columns("Geändert").Visible = False
            End If

            If IsNothing(gvPlantafel.Columns("HatTerminÄnderung")) Then
                ColumnAdd(dtSheme, gvPlantafel, "TP", False, "HatTerminÄnderung", "HatTerminÄnderung", GetType(Integer), repHatTerminÄnderung)
                gvPlantafel.Columns("HatTerminÄnderung").Visible = False
            End If


            If IsNothing(gvPlantafel.Columns("Bemerkung2")) Then
                ColumnAdd(dtSheme, gvPlantafel, "Bemerkung2", , , , GetType(String))
                gvPlantafel.Columns("Bemerkung2").Visible = False
            End If

            If IsNothing(gvPlantafel.Columns("Bemerkung3")) Then
                ColumnAdd(dtSheme, gvPlantafel, "Bemerkung3", , , , GetType(String))
                gvPlantafel.Columns("Bemerkung3").Visible = False
            End If

            If IsNothing(gvPlantafel.Columns("Bemerkung_TerminTyp")) Then
                ColumnAdd(dtSheme, gvPlantafel, "Termintyp", , "Bemerkung_TerminTyp", "Bemerkung_TerminTyp", GetType(String), repType)
                gvPlantafel.Columns("Bemerkung_TerminTyp").Visible = False
            End If

            ' A new clVariablerTermin is created on every refresh and supplies the repository item
            ' for date types.
            xTermine = New clVariablerTermin
            repType = xTermine.GetTypesAsRepItem

            ' alte StyleConditions entfernen
            gvPlantafel.FormatConditions.Clear()
            ' StyleConditions erzeugen
            CreateStyleConditions()

            ' Variable Termine binden und alle anderen Einstellungen vornehmen
            xTermine.TermineEinfügen(gvPlantafel, CType(gcPlantafel.DataSource, DataTable))

            Zeitmessung("AddAdditionalColumns", "Ende")
            '####################################################################################################################

            lblProgressBar.Text = "Letzte Aktualisierung: " & Now().ToString
            ' The timer restarts only here, after the grid has been fully rebuilt.
            Zeitmessung("RefreshTimer", "Start")
            timer.Enabled = True

            ' The grid is shown and layout resumed, reversing the hiding at the start.
            gcPlantafel.Visible = True
            gcPlantafel.ResumeLayout()

            Cursor = Cursors.Default

        End Try

    End Sub


End Class
