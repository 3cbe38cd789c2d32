Option Compare Text

Imports BAU_VB4
Imports EVVOVIA.SharedProperties
Imports Universal4


Partial Public Class frmDetail


   ''' <summary>
   ''' Loads every table for one order line (_Auftragsnummer/_Auftragsposition), derives quantities
   ''' and statuses, relates the tables in dsPlantafel and binds the header table to the grid. Any
   ''' exception, including an order line with no position-0 row, is logged and leaves the grid
   ''' unbound.
   ''' </summary>
   Private Sub ladeDaten()

      Try
         ' A fresh DataSet is built on every call, so the tables and relations added at the end
         ' cannot clash with those of an earlier load; Tables.Add and Relations.Add throw when a
         ' name already exists in the same DataSet.
         dsPlantafel = New DataSet
         ' Each table field is replaced rather than cleared. A failed load therefore leaves these
         ' fields pointing at new, partly filled tables, while the grid keeps the source it had
         ' before.
         dtPlantafel = New DataTable
         dtVerkaufsProdukt = New DataTable
         dtBestellungen = New DataTable
         dtAufträge = New DataTable
         dtFertigungsschritte = New DataTable
         dtLager = New DataTable
         dtReservierungen = New DataTable
         dtKommissioniert = New DataTable

         ' Every query below starts by assigning " SELECT" to strSQL, so no text carries over from
         ' one query to the next.
         Dim strSQL As String = String.Empty
         ' One key is shared by the "Fehlteile" pseudo row and every component row; relation
         ' "Fehlteile" uses it to hang all components under that row only.
         Dim MeinGUID As Guid = Guid.NewGuid()

         ''   Daten Plantafel
         strSQL = " SELECT"
         strSQL &= " R.Auftragsnummer,R.Auftragsposition,R.Kommission,R.Kundennummer,R.Kundenname,P.WunschKW,P.LieferKW,R.Liefertermin"
         strSQL &= " FROM"
         ' The LEFT OUTER JOIN keeps the reservation row even when no Produktionsplan row exists;
         ' WunschKW and LieferKW are then null.
         strSQL &= " Reservierungen AS R LEFT OUTER JOIN Produktionsplan AS P"
         strSQL &= " ON R.Auftragsnummer = P.Auftragsnummer"
         strSQL &= " AND R.Auftragsposition = P.AuftragsPosition"
         strSQL &= " WHERE"
         ' Position 0 is the order line's own row. Components have positions above 0 and are
         ' loaded separately into dtReservierungen.
         strSQL &= " R.Position = 0"
         ' Single quotes in the order number are doubled, so the number stays one SQL string
         ' literal. The position is appended without quotes.
         strSQL &= " AND R.Auftragsnummer = '" & Replace(_Auftragsnummer, "'", "''") & "'"
         strSQL &= " AND R.Auftragsposition = " & _Auftragsposition

         DBSRead(dtPlantafel, strSQL, Nothing, False, True)
         With dtPlantafel
            ' These table names become the names under which dsPlantafel holds the tables.
            ' DataTable.Copy keeps them, so the copies made near the end carry the same names.
            .TableName = "Plantafel"
         End With

         ''   Daten Verkaufsprodukt
         strSQL = " SELECT"
         ' MyKey is selected as an empty string, which makes it a text column. dtReservierungen
         ' builds its MyKey the same way, and a DataRelation needs parent and child key columns of
         ' the same type.
         strSQL &= " R.Auftragsnummer,R.Auftragsposition,R.Position,R.Artikelnummer,'' AS MyKey,"
         strSQL &= " R.Bezeichnung1,R.Bezeichnung2,R.Bezeichnung3,R.Bezeichnung4,A.Bezeichnung_Englisch,A.Bezeichnung_Französisch,"
         strSQL &= " R.Art,A.Artikelgruppe,A.Artikeleinheit,R.Zeichnungsnummer,A.Durchlaufteil,"
         ' These five zero columns are FLOAT placeholders that the loops below overwrite from
         ' slMengen and slKomm. A row without a matching key keeps its 0s.
         strSQL &= " CAST(0 AS FLOAT) AS A_Menge,CAST(0 AS FLOAT) AS Produziert,CAST(0 AS FLOAT) AS Verbraucht,CAST(0 AS FLOAT) AS Kommissioniert, CAST(0 AS FLOAT) AS Benötigt"
         strSQL &= " FROM"
         ' The INNER JOIN drops the row when its article is missing from Artikelstamm. That alone
         ' can leave the table empty and make Rows(0) below fail.
         strSQL &= " Reservierungen AS R INNER JOIN Artikelstamm AS A"
         strSQL &= " ON R.Artikelnummer = A.Artikelnummer"
         strSQL &= " WHERE"
         strSQL &= " R.Position = 0"
         strSQL &= " AND R.Auftragsnummer = '" & Replace(_Auftragsnummer, "'", "''") & "'"
         strSQL &= " AND R.Auftragsposition = " & _Auftragsposition

         DBSRead(dtVerkaufsProdukt, strSQL, Nothing, False, True)
         With dtVerkaufsProdukt
            .TableName = "Verkaufsprodukt"
            ' Status and Fertigungsstatus are not part of the query. They start as null and are
            ' set only by the loops further down.
            .Columns.Add("Status", GetType(Int32))
            .Columns.Add("Fertigungsstatus", GetType(Int32))
            ' Rows(0) throws when the order line has no position-0 row; the Catch then logs and
            ' nothing is bound. The product row gets its own GUID, so no component matches it
            ' through MyKey.
            .Rows(0).Item("MyKey") = Guid.NewGuid()
            Dim neueZeile As DataRow
            ' The extra row is created from the table's own schema. Every column not set here
            ' stays null, including the quantity placeholders.
            neueZeile = .NewRow
            neueZeile.Item("Auftragsnummer") = .Rows(0).Item("Auftragsnummer")
            neueZeile.Item("Auftragsposition") = .Rows(0).Item("Auftragsposition")
            ' Position -1 sets this row apart from the real positions, which are 0 for the product
            ' and above 0 for components. Its article text is what the Select near the end uses to
            ' find it again.
            neueZeile.Item("Position") = -1
            neueZeile.Item("Artikelnummer") = "Fehlteile"
            neueZeile.Item("MyKey") = MeinGUID
            .Rows.Add(neueZeile)
         End With

         ''   Daten Bestellungen
         strSQL = " SELECT"
         strSQL &= " B.Belegnummer,B.Belegdatum,B.Nummer AS Lieferantennummer,B.Lieferant,B.Position,B.Artikelnummer,"
         strSQL &= " B.Bestelltext1,B.Bestelltext2,B.Bestelltext3,B.Bestelltext4,B.Bestellmenge,B.Rückstand,"
         strSQL &= " B.GTermin,B.GTerminKW,B.BTermin,B.BTerminKW,B.BestätigteMenge"
         strSQL &= " FROM"
         strSQL &= " Bestellungen AS B"
         strSQL &= " WHERE"
         ' This loads all open purchase orders, not only this order's. They are matched per
         ' article later through Select and the relations.
         strSQL &= " B.Rückstand > 0"
         ' Only purchase orders with open backlog (Rückstand above 0) that are not flagged as done
         ' are loaded; a null flag counts as not done.
         strSQL &= " AND (B.BestellungErledigt = 0 OR B.BestellungErledigt IS NULL)"

         DBSRead(dtBestellungen, strSQL, Nothing, False, True)
         With dtBestellungen
            .TableName = "Bestellungen"
         End With

         ''   Daten Aufträge (interne Fertigungsaufträge)
         strSQL = " SELECT"
         strSQL &= " R.Auftragsnummer,R.Auftragsposition,R.Position,R.Artikelnummer,R.Auftragsmenge,"
         strSQL &= " R.Bezeichnung1,R.Bezeichnung2,R.Bezeichnung3,R.Bezeichnung4,A.Bezeichnung_Englisch,A.Bezeichnung_Französisch,A.Durchlaufteil,"
         strSQL &= " R.Art,A.Artikelgruppe,A.Artikeleinheit,R.Zeichnungsnummer,R.Bemerkungen1,R.Bemerkungen2,R.Bemerkungen3,"
         ' The week value is split into its first four characters, a dot, and its last two
         ' characters, e.g. "ABCDEF" becomes "ABCD.EF". A null gives blanks around the dot.
         strSQL &= " (SELECT (LEFT(ISNULL(LieferKW,'    '),4) + '.' + RIGHT(ISNULL(LieferKW,'  '),2)) FROM Produktionsplan AS P WHERE P.Auftragsnummer = R.Auftragsnummer AND P.Auftragsposition = R.Auftragsposition) AS Liefertermin,"
         strSQL &= " (SELECT (LEFT(ISNULL(WunschKW,'    '),4) + '.' + RIGHT(ISNULL(WunschKW,'  '),2)) FROM Produktionsplan AS P WHERE P.Auftragsnummer = R.Auftragsnummer AND P.Auftragsposition = R.Auftragsposition) AS Wunschtermin"
         strSQL &= " FROM"
         strSQL &= " Reservierungen AS R INNER JOIN Artikelstamm AS A"
         strSQL &= " ON R.Artikelnummer = A.Artikelnummer"
         strSQL &= " WHERE"
         ' This loads the open internal production orders of all orders, position 0 only.
         strSQL &= " R.Ablieferung < R.Auftragsmenge"
         strSQL &= " AND R.Position = 0"
         ' Rows count as internal production orders solely because of this remark text.
         strSQL &= " AND R.Bemerkungen1 = 'Interner Fertigungsauftrag'"
         strSQL &= " AND (R.Erledigt = 0 OR R.Erledigt IS NULL)"

         DBSRead(dtAufträge, strSQL, Nothing, False, True)
         With dtAufträge
            .TableName = "Aufträge"
         End With

         ''   Daten Fertigungsschritte
         strSQL = " SELECT"
         strSQL &= " R.Auftragsnummer,R.Auftragsposition,R.Position,R.Artikelnummer,R.Auftragsmenge,"
         strSQL &= " FS.FS_Nr,FS.FS_Bezeichnung,FS.FS_Definition,"
         ' A step without a backlog entry gets count 0 from ISNULL and so ends with status 1 in
         ' the loop below.
         strSQL &= " ISNULL(BFS.Anzahl,0) AS _Anzahl"
         strSQL &= " FROM"
         ' Each reservation row is paired with every step defined for its article, so one
         ' component row yields one step row per FS_Nr.
         strSQL &= " (Reservierungen AS R INNER JOIN Fertigungsschritte_Neu AS FS"
         strSQL &= " ON R.Artikelnummer = FS.Artikelnummer) LEFT OUTER JOIN Backlog_Fertigungsschritte AS BFS"
         strSQL &= " ON R.Auftragsnummer = BFS.Auftragsnummer"
         strSQL &= " AND R.Auftragsposition = BFS.Auftragsposition"
         ' The backlog is matched per component through Hier_Pos against the reservation's
         ' Position. Counts for one component therefore do not spill onto another component with
         ' the same article.
         strSQL &= " AND R.Position = BFS.Hier_Pos"
         strSQL &= " AND FS.FS_Nr = BFS.FS_Nr"
         strSQL &= " WHERE"
         ' The parentheses group the open-order condition, so the OR below adds the current order
         ' line as a whole alternative instead of binding to only part of the condition.
         strSQL &= " (R.Ablieferung < R.Auftragsmenge"
         strSQL &= " AND (R.Erledigt = 0 OR R.Erledigt IS NULL))"
         ' Steps of the current order line are kept even when it is delivered or done, so its own
         ' rows always get their step data.
         strSQL &= " OR (R.Auftragsnummer = '" & Replace(_Auftragsnummer, "'", "''") & "' AND R.Auftragsposition = " & _Auftragsposition & ")"

         DBSRead(dtFertigungsschritte, strSQL, Nothing, False, True)
         With dtFertigungsschritte
            .TableName = "Fertigungsschritte"
            .Columns.Add("Status", GetType(Int32))
            ' Status is set here, before any Select below reads it. The roll-ups further down rely
            ' on every step row already holding 1, 2 or 3.
            For Each drNew As DataRow In dtFertigungsschritte.Rows
               ' Select Case True takes the first case that holds, so the "999999" check has to
               ' come before the numeric comparisons.
               Select Case True
                  ' A count of "999999" is treated as finished: the count becomes the order
                  ' quantity and the step gets status 3.
                  Case NINS(drNew.Item("_Anzahl"), "", "") = "999999"
                     drNew.Item("_Anzahl") = NIND(drNew.Item("Auftragsmenge"), 0, 0)
                     drNew.Item("Status") = 3
                  ' A step gets 3 when the counted amount reaches the order quantity, 2 when it is
                  ' partly done, and 1 when nothing is counted. Example: quantity 10 and count 4
                  ' give 2.
                  Case NIND(drNew.Item("_Anzahl"), 0, 0) >= NIND(drNew.Item("Auftragsmenge"), 0, 0)
                     drNew.Item("Status") = 3
                  Case NIND(drNew.Item("_Anzahl"), 0, 0) > 0
                     drNew.Item("Status") = 2
                  ' Negative counts also land here and give status 1.
                  Case NIND(drNew.Item("_Anzahl"), 0, 0) <= 0
                     drNew.Item("Status") = 1
               End Select
               ' "XXX" in the stored text is turned into a line break.
               drNew.Item("FS_Definition") = NINS(drNew.Item("FS_Definition"), "", "").Replace("XXX", vbNewLine).Trim
            Next
         End With

         ''   Daten Lager (gemein)
         strSQL = " SELECT"
         strSQL &= " L.Artikelnummer,L.Lagerort,L.Chargennummer,L.Menge,L.Lagertyp,L.Bemerkung"
         strSQL &= " FROM"
         strSQL &= " Lagerverwaltung AS L"
         strSQL &= " WHERE"
         ' Rows with negative quantities are kept as well, and the stock sum further down adds
         ' them in.
         strSQL &= " L.Menge <> 0"

         DBSRead(dtLager, strSQL, Nothing, False, True)
         With dtLager
            .TableName = "Lager"
         End With

         '' Daten Reservierungen
         strSQL = " SELECT"
         strSQL &= " '' AS MyKey,R.Auftragsnummer,R.Auftragsposition,R.Position,R.Ebene,R.Artikelnummer,"
         strSQL &= " R.Artikelnummer,R.Bezeichnung1,R.Bezeichnung2,R.Bezeichnung3,R.Bezeichnung4,A.Bezeichnung_Englisch,A.Bezeichnung_Französisch,"
         strSQL &= " R.Art,A.Artikelgruppe,A.Artikeleinheit,R.Zeichnungsnummer,A.Durchlaufteil,"
         strSQL &= " CAST(0 AS FLOAT) AS A_Menge,CAST(0 AS FLOAT) AS Produziert,CAST(0 AS FLOAT) AS Verbraucht,CAST(0 AS FLOAT) AS Kommissioniert, CAST(0 AS FLOAT) AS Benötigt"
         strSQL &= " FROM"
         strSQL &= " Reservierungen AS R INNER JOIN Artikelstamm AS A"
         strSQL &= " ON R.Artikelnummer = A.Artikelnummer"
         strSQL &= " WHERE"
         ' Only components are read here; the order line's position-0 row is in dtVerkaufsProdukt.
         strSQL &= " R.Position > 0"
         strSQL &= " AND R.Auftragsnummer = '" & Replace(_Auftragsnummer, "'", "''") & "'"
         strSQL &= " AND R.Auftragsposition = " & _Auftragsposition
         ' These settings decide whether zero-quantity components and articles flagged KeinLager
         ' are shown.
         If Not _Setting_AuftragsmengeNullAnzeigen Then
            strSQL &= " AND R.Auftragsmenge <> 0"
         End If
         If Not _Setting_KanbanAnzeigen Then
            strSQL &= " AND (A.KeinLager <> 1 OR A.KeinLager IS NULL)"
         End If
         ' The sort order matters. The component loop below hands out the picked pool position by
         ' position, so lower positions are served first.
         strSQL &= " ORDER BY R.Position"

         DBSRead(dtReservierungen, strSQL, Nothing, False, True)
         With dtReservierungen
            .TableName = "Reservierungen"
            ' The added columns start as null. Auftr_Position is set to 0 just below, and the rest
            ' are set in the component loop.
            .Columns.Add("Auftr_Position", GetType(Int32))
            .Columns.Add("Status", GetType(Int32))
            .Columns.Add("Fertigungsstatus", GetType(Int32))
            ' The three flags hold 1 or 0, and SummeLagerbestand holds the article's total stock.
            ' All four are set for every component row, whether or not it found quantities in
            ' slMengen.
            .Columns.Add("HatBestellungen", GetType(Int32))
            .Columns.Add("HatProduktionsaufträge", GetType(Int32))
            .Columns.Add("HatLagerbestand", GetType(Int32))
            .Columns.Add("SummeLagerbestand", GetType(Decimal))
            ' Maximum starts at 1 and rises to the deepest Ebene found among the components.
            repEbene.Maximum = 1
            For Each drNew As DataRow In .Rows
               drNew.Item("MyKey") = MeinGUID
               ' Every component gets Auftr_Position 0, and the Aufträge query only returns
               ' Position 0. The later matches against dtAufträge and the "Produktionsauftrag"
               ' relation therefore effectively compare the article number alone.
               drNew.Item("Auftr_Position") = 0
               If repEbene.Maximum <= NINI(drNew.Item("Ebene"), 0, 0) Then
                  repEbene.Maximum = NINI(drNew.Item("Ebene"), 0, 0)
               End If
            Next
         End With

         '' Daten Kommissioniert
         strSQL = " SELECT"
         strSQL &= " Reservierungen.Position,"
         strSQL &= " Reservierungen.Artikelnummer,"
         ' Sums are taken per group, so several reservation rows with the same position and
         ' article add up to one row of quantities.
         strSQL &= " SUM(Reservierungen.Auftragsmenge) AS benötigt,"
         strSQL &= " SUM(Reservierungen.Ablieferung) AS produziert,"
         strSQL &= " SUM(Reservierungen.Menge_Warenentnahme) AS verbraucht,"
         ' This is stock already lying on this order's picking locations (KommLager) for the
         ' article, and null when there is none. The value is per article, so it repeats for every
         ' position with that article.
         strSQL &= " (SELECT SUM(Menge) FROM Lagerverwaltung WHERE Lagerverwaltung.Lagerort IN("
         strSQL &= " SELECT KommLager.Lagerort"
         strSQL &= " FROM KommLager"
         ' Picking locations are tied to an order through KommLager's Belegnummer and Position.
         ' Here they are matched to the reservation row's order number and order position.
         strSQL &= " WHERE KommLager.Belegnummer = Reservierungen.Auftragsnummer"
         strSQL &= " AND KommLager.Position = Reservierungen.Auftragsposition"
         strSQL &= " ) AND Lagerverwaltung.Artikelnummer = Reservierungen.Artikelnummer"
         strSQL &= " ) AS bereits_kommissioniert"
         strSQL &= " FROM"
         strSQL &= " Reservierungen"
         strSQL &= " WHERE"
         strSQL &= " Auftragsnummer = '" & Replace(_Auftragsnummer, "'", "''") & "'"
         strSQL &= " AND Auftragsposition = " & _Auftragsposition
         ' Auftragsnummer and Auftragsposition are grouped as well because the correlated subquery
         ' refers to them, and SQL only allows grouped columns there.
         strSQL &= " GROUP BY Reservierungen.Artikelnummer,Reservierungen.Auftragsnummer,Reservierungen.Auftragsposition,Reservierungen.Position"

         DBSRead(dtKommissioniert, strSQL, Nothing, False, True)
         With dtKommissioniert
            ' Both lists are emptied first, so keys from an earlier load cannot supply quantities
            ' to this one.
            slMengen.Clear()
            slKomm.Clear()
            For Each dr As DataRow In .Rows
               Dim stM As New stMengen
               stM.Auftragsmenge = NIND(dr.Item("benötigt"), 0, 0)
               stM.Produziert = NIND(dr.Item("produziert"), 0, 0)
               stM.Verbraucht = NIND(dr.Item("verbraucht"), 0, 0)
               stM.Kommissioniert = NIND(dr.Item("bereits_kommissioniert"), 0, 0)
               ' The key is "Position/Artikelnummer", e.g. "3/A100"; for a duplicate key the first
               ' row is kept.
               If Not slMengen.ContainsKey(NINI(dr.Item("Position"), 0, 0).ToString & "/" & NINS(dr.Item("Artikelnummer"), "", "")) Then
                  slMengen.Add(NINI(dr.Item("Position"), 0, 0).ToString & "/" & NINS(dr.Item("Artikelnummer"), "", ""), stM)
               End If
               ' slKomm holds one picked-quantity pool per article, taken from the first row with
               ' that article. The component loop below hands it out across positions.
               If Not slKomm.ContainsKey(NINS(dr.Item("Artikelnummer"), "", "")) Then
                  slKomm.Add(NINS(dr.Item("Artikelnummer"), "", ""), stM)
               End If
            Next
         End With

         ' This loop covers the product row and the "Fehlteile" row. It runs before the component
         ' loop, so the product row reads the article's whole picked pool before any component
         ' draws on it, and the product row never reduces the pool itself.
         For Each drNew As DataRow In dtVerkaufsProdukt.Rows
            ' Articles flagged Durchlaufteil are shown with Art "Bauteil", replacing the value
            ' read from Reservierungen.
            If NINI(drNew.Item("Durchlaufteil"), 0, 0) = 1 Then
               drNew.Item("Art") = "Bauteil"
            End If
            ' A row needs both its "Position/Artikelnummer" key in slMengen and its article in
            ' slKomm. Otherwise its quantities keep their loaded values, Status stays null, and
            ' only Fertigungsstatus is set below. For the "Fehlteile" row the key is
            ' "-1/Fehlteile", and its quantities stay null unless that key exists.
            If slMengen.ContainsKey(NINI(drNew.Item("Position"), 0, 0).ToString & "/" & NINS(drNew.Item("Artikelnummer"), "", "")) AndAlso
               slKomm.ContainsKey(NINS(drNew.Item("Artikelnummer"), "", "")) Then
               ' Order quantity, produced and consumed come from this position's own key.
               ' Produziert is only shown and takes no part in the status ratio.
               drNew.Item("A_Menge") = slMengen(NINI(drNew.Item("Position"), 0, 0).ToString & "/" & NINS(drNew.Item("Artikelnummer"), "", "")).Auftragsmenge
               drNew.Item("Produziert") = slMengen(NINI(drNew.Item("Position"), 0, 0).ToString & "/" & NINS(drNew.Item("Artikelnummer"), "", "")).Produziert
               drNew.Item("Verbraucht") = slMengen(NINI(drNew.Item("Position"), 0, 0).ToString & "/" & NINS(drNew.Item("Artikelnummer"), "", "")).Verbraucht
               ' The picked amount comes from the article's pool, not from the position. Every
               ' position-0 row of an article therefore sees the same pool value.
               drNew.Item("Kommissioniert") = slKomm(NINS(drNew.Item("Artikelnummer"), "", "")).Kommissioniert
               ' Still needed = order quantity − (consumed + picked), floored at 0. Example: 10 −
               ' (4 + 3) = 3.
               drNew.Item("Benötigt") = slMengen(NINI(drNew.Item("Position"), 0, 0).ToString & "/" & NINS(drNew.Item("Artikelnummer"), "", "")).Auftragsmenge -
                                    (slMengen(NINI(drNew.Item("Position"), 0, 0).ToString & "/" & NINS(drNew.Item("Artikelnummer"), "", "")).Verbraucht +
                                     slKomm(NINS(drNew.Item("Artikelnummer"), "", "")).Kommissioniert)
               If drNew.Item("Benötigt") < 0 Then drNew.Item("Benötigt") = 0



               ' The ratio is consumed plus picked, divided by the order quantity. With A_Menge 0
               ' the division gives Infinity (status 11). When the sum is 0 as well it gives NaN,
               ' which matches no case and keeps the 0 set just below.
               Dim dbl As Double = (drNew.Item("Verbraucht") + drNew.Item("Kommissioniert")) / drNew.Item("A_Menge")

               drNew.Item("Status") = 0
               ' Each tenth maps to one status step: 0.7 gives 7, exactly 1 gives 10, above 1
               ' gives 11, and any value above 0 but below 0.2 gives 1.
               Select Case True
                  Case (dbl > 1)
                     drNew.Item("Status") = 11

                  Case (dbl = 1)
                     drNew.Item("Status") = 10

                  Case (dbl >= 0.9)
                     drNew.Item("Status") = 9

                  Case (dbl >= 0.8)
                     drNew.Item("Status") = 8

                  Case (dbl >= 0.7)
                     drNew.Item("Status") = 7

                  Case (dbl >= 0.6)
                     drNew.Item("Status") = 6

                  Case (dbl >= 0.5)
                     drNew.Item("Status") = 5

                  Case (dbl >= 0.4)
                     drNew.Item("Status") = 4

                  Case (dbl >= 0.3)
                     drNew.Item("Status") = 3

                  Case (dbl >= 0.2)
                     drNew.Item("Status") = 2

                  Case (dbl >= 0.1)
                     drNew.Item("Status") = 1

                  Case (dbl > 0)
                     drNew.Item("Status") = 1

                  Case (dbl <= 0)
                     drNew.Item("Status") = 0

               End Select
            End If
            Dim arrFertigungsschritte As DataRow()
            ' Steps are looked up by order number, order position, position and article together,
            ' the same four columns the "Fertigungsdaten" relation uses later.
            arrFertigungsschritte = dtFertigungsschritte.Select("Auftragsnummer='" & NINS(drNew.Item("Auftragsnummer"), "", "") & "' AND Auftragsposition=" & NINI(drNew.Item("Auftragsposition"), 0, 0) & " AND Position=" & NIND(drNew.Item("Position"), 0, 0) & " AND Artikelnummer='" & NINS(drNew.Item("Artikelnummer"), "", "") & "'")
            ' Step statuses are combined into one. The first step's status is taken, a mix of 1
            ' and 3 yields 2, and status 2 is final and blocks further changes. Steps with status
            ' 0 change nothing. Example: steps 3, 3, 1 give 3, 3, then 2. With no steps the value
            ' stays 0.
            drNew.Item("Fertigungsstatus") = 0
            For Each drF As DataRow In arrFertigungsschritte
               If NINI(drNew.Item("Fertigungsstatus"), 0, 0) <> 2 Then
                  Select Case NINI(drNew.Item("Fertigungsstatus"), 0, 0)
                     Case 3
                        Select Case NINI(drF.Item("Status"), 0, 0)
                           Case 0
                           Case 1
                              drNew.Item("Fertigungsstatus") = 2
                           Case 2
                              drNew.Item("Fertigungsstatus") = NINI(drF.Item("Status"), 0, 0)
                           Case 3
                              drNew.Item("Fertigungsstatus") = NINI(drF.Item("Status"), 0, 0)
                        End Select
                     Case 1
                        Select Case NINI(drF.Item("Status"), 0, 0)
                           Case 0
                           Case 1
                              drNew.Item("Fertigungsstatus") = NINI(drF.Item("Status"), 0, 0)
                           Case 2
                              drNew.Item("Fertigungsstatus") = NINI(drF.Item("Status"), 0, 0)
                           Case 3
                              drNew.Item("Fertigungsstatus") = 2
                        End Select
                     Case Else
                        drNew.Item("Fertigungsstatus") = NINI(drF.Item("Status"), 0, 0)
                  End Select
               End If
            Next
         Next

         '' Bauteile
         Dim intFertigungsstatusBauteil As Integer = 0

         ' This loop repeats the quantity and status work of the product loop for each component.
         ' It also draws down the picked pool, sets the production status, and fills the
         ' purchase-order, production-order and stock flags.
         For Each drNew As DataRow In dtReservierungen.Rows
            If NINI(drNew.Item("Durchlaufteil"), 0, 0) = 1 Then
               drNew.Item("Art") = "Bauteil"
            End If
            If slMengen.ContainsKey(NINI(drNew.Item("Position"), 0, 0).ToString & "/" & NINS(drNew.Item("Artikelnummer"), "", "")) AndAlso
               slKomm.ContainsKey(NINS(drNew.Item("Artikelnummer"), "", "")) Then
               drNew.Item("A_Menge") = slMengen(NINI(drNew.Item("Position"), 0, 0).ToString & "/" & NINS(drNew.Item("Artikelnummer"), "", "")).Auftragsmenge
               drNew.Item("Produziert") = slMengen(NINI(drNew.Item("Position"), 0, 0).ToString & "/" & NINS(drNew.Item("Artikelnummer"), "", "")).Produziert
               drNew.Item("Verbraucht") = slMengen(NINI(drNew.Item("Position"), 0, 0).ToString & "/" & NINS(drNew.Item("Artikelnummer"), "", "")).Verbraucht
               drNew.Item("Benötigt") = slMengen(NINI(drNew.Item("Position"), 0, 0).ToString & "/" & NINS(drNew.Item("Artikelnummer"), "", "")).Auftragsmenge -
                  (slMengen(NINI(drNew.Item("Position"), 0, 0).ToString & "/" & NINS(drNew.Item("Artikelnummer"), "", "")).Verbraucht +
                   slKomm(NINS(drNew.Item("Artikelnummer"), "", "")).Kommissioniert)
               If drNew.Item("Benötigt") < 0 Then drNew.Item("Benötigt") = 0
               ' This is the share of the article's picked pool that this row takes, capped by
               ' what it still needs. Example: quantity 10, consumed 4, pool 9 gives needed 0 and
               ' picked 6, and leaves 3 in the pool. With a pool of 2 it gives needed 4 and picked
               ' 2. When consumption exceeds the quantity the result is negative, and the next
               ' line then enlarges the pool by that amount.
               drNew.Item("Kommissioniert") = drNew.Item("A_Menge") - drNew.Item("Benötigt") - drNew.Item("Verbraucht")
               slKomm(NINS(drNew.Item("Artikelnummer"), "", "")).Kommissioniert -= drNew.Item("Kommissioniert")
               ' A pool that would drop below 0 is held at 0, so later rows of the same article
               ' see no picked stock.
               If slKomm(NINS(drNew.Item("Artikelnummer"), "", "")).Kommissioniert < 0 Then slKomm(NINS(drNew.Item("Artikelnummer"), "", "")).Kommissioniert = 0

               ' The ratio uses this row's share of the pool, not the whole pool as on the product
               ' row. With A_Menge 0 it becomes Infinity or NaN, just as there.
               Dim dbl As Double = (drNew.Item("Verbraucht") + drNew.Item("Kommissioniert")) / drNew.Item("A_Menge")

               drNew.Item("Status") = 0
               Select Case True
                  Case (dbl > 1)
                     drNew.Item("Status") = 11

                  Case (dbl = 1)
                     drNew.Item("Status") = 10

                  Case (dbl >= 0.9)
                     drNew.Item("Status") = 9

                  Case (dbl >= 0.8)
                     drNew.Item("Status") = 8

                  Case (dbl >= 0.7)
                     drNew.Item("Status") = 7

                  Case (dbl >= 0.6)
                     drNew.Item("Status") = 6

                  Case (dbl >= 0.5)
                     drNew.Item("Status") = 5

                  Case (dbl >= 0.4)
                     drNew.Item("Status") = 4

                  Case (dbl >= 0.3)
                     drNew.Item("Status") = 3

                  Case (dbl >= 0.2)
                     drNew.Item("Status") = 2

                  Case (dbl >= 0.1)
                     drNew.Item("Status") = 1

                  Case (dbl > 0)
                     drNew.Item("Status") = 1

                  Case (dbl <= 0)
                     drNew.Item("Status") = 0

               End Select
            End If
            ' With this setting the status comes from the steps of matching internal production
            ' orders instead of the component's own steps.
            If _Setting_BasiswertProduktion Then
               Dim arrAufträge() As DataRow
               ' Every open internal production order for this article is visited, and the steps
               ' of all of them feed one status for the component.
               arrAufträge = dtAufträge.Select("Position=" & NINI(drNew.Item("Auftr_Position"), 0, 0) & "AND Artikelnummer='" & NINS(drNew.Item("Artikelnummer"), "", "") & "'")
               drNew.Item("Fertigungsstatus") = 0
               For Each drAuftrag As DataRow In arrAufträge
                  Dim arrFertigungsschritte As DataRow()
                  ' These steps belong to other order lines. They were loaded only while that
                  ' reservation row is still open, so a delivered or done internal order
                  ' contributes no steps.
                  arrFertigungsschritte = dtFertigungsschritte.Select("Auftragsnummer='" & NINS(drAuftrag.Item("Auftragsnummer"), "", "") & "' AND Auftragsposition=" & NINI(drAuftrag.Item("Auftragsposition"), 0, 0) & " AND Position=" & NIND(drAuftrag.Item("Position"), 0, 0) & " AND Artikelnummer='" & NINS(drAuftrag.Item("Artikelnummer"), "", "") & "'")
                  For Each drF As DataRow In arrFertigungsschritte
                     '' Bauteil
                     If NINI(drNew.Item("Fertigungsstatus"), 0, 0) <> 2 Then
                        Select Case NINI(drNew.Item("Fertigungsstatus"), 0, 0)
                           Case 3
                              Select Case NINI(drF.Item("Status"), 0, 0)
                                 Case 0
                                 Case 1
                                    drNew.Item("Fertigungsstatus") = 2
                                 Case 2
                                    drNew.Item("Fertigungsstatus") = NINI(drF.Item("Status"), 0, 0)
                                 Case 3
                                    drNew.Item("Fertigungsstatus") = NINI(drF.Item("Status"), 0, 0)
                              End Select
                           Case 1
                              Select Case NINI(drF.Item("Status"), 0, 0)
                                 Case 0
                                 Case 1
                                    drNew.Item("Fertigungsstatus") = NINI(drF.Item("Status"), 0, 0)
                                 Case 2
                                    drNew.Item("Fertigungsstatus") = NINI(drF.Item("Status"), 0, 0)
                                 Case 3
                                    drNew.Item("Fertigungsstatus") = 2
                              End Select
                           Case Else
                              drNew.Item("Fertigungsstatus") = NINI(drF.Item("Status"), 0, 0)
                        End Select
                     End If
                     '' Verkaufsprodukt
                     If intFertigungsstatusBauteil <> 2 Then
                        Select Case intFertigungsstatusBauteil
                           Case 3
                              Select Case NINI(drNew.Item("Fertigungsstatus"), 0, 0)
                                 Case 0
                                 Case 1
                                    intFertigungsstatusBauteil = 2
                                 Case 2
                                    intFertigungsstatusBauteil = NINI(drNew.Item("Fertigungsstatus"), 0, 0)
                                 Case 3
                                    intFertigungsstatusBauteil = NINI(drNew.Item("Fertigungsstatus"), 0, 0)
                              End Select
                           Case 1
                              Select Case NINI(drNew.Item("Fertigungsstatus"), 0, 0)
                                 Case 0
                                 Case 1
                                    intFertigungsstatusBauteil = NINI(drNew.Item("Fertigungsstatus"), 0, 0)
                                 Case 2
                                    intFertigungsstatusBauteil = NINI(drNew.Item("Fertigungsstatus"), 0, 0)
                                 Case 3
                                    intFertigungsstatusBauteil = 2
                              End Select
                           Case Else
                              intFertigungsstatusBauteil = NINI(drNew.Item("Fertigungsstatus"), 0, 0)
                        End Select
                     End If
                  Next
               Next
            Else
               ' Without the setting, the component's own steps are used, found by the same
               ' four-part key as for the product row.
               Dim arrFertigungsschritte As DataRow()
               arrFertigungsschritte = dtFertigungsschritte.Select("Auftragsnummer='" & NINS(drNew.Item("Auftragsnummer"), "", "") & "' AND Auftragsposition=" & NINI(drNew.Item("Auftragsposition"), 0, 0) & " AND Position=" & NIND(drNew.Item("Position"), 0, 0) & " AND Artikelnummer='" & NINS(drNew.Item("Artikelnummer"), "", "") & "'")
               drNew.Item("Fertigungsstatus") = 0
               For Each drF As DataRow In arrFertigungsschritte
                  If NINI(drNew.Item("Fertigungsstatus"), 0, 0) <> 2 Then
                     Select Case NINI(drNew.Item("Fertigungsstatus"), 0, 0)
                        Case 3
                           Select Case NINI(drF.Item("Status"), 0, 0)
                              Case 0
                              Case 1
                                 drNew.Item("Fertigungsstatus") = 2
                              Case 2
                                 drNew.Item("Fertigungsstatus") = NINI(drF.Item("Status"), 0, 0)
                              Case 3
                                 drNew.Item("Fertigungsstatus") = NINI(drF.Item("Status"), 0, 0)
                           End Select
                        Case 1
                           Select Case NINI(drF.Item("Status"), 0, 0)
                              Case 0
                              Case 1
                                 drNew.Item("Fertigungsstatus") = NINI(drF.Item("Status"), 0, 0)
                              Case 2
                                 drNew.Item("Fertigungsstatus") = NINI(drF.Item("Status"), 0, 0)
                              Case 3
                                 drNew.Item("Fertigungsstatus") = 2
                           End Select
                        Case Else
                           drNew.Item("Fertigungsstatus") = NINI(drF.Item("Status"), 0, 0)
                     End Select
                  End If
                  ' This is the same roll-up as in the other branch, again applied once per step.
                  If intFertigungsstatusBauteil <> 2 Then
                     Select Case intFertigungsstatusBauteil
                        Case 3
                           Select Case NINI(drNew.Item("Fertigungsstatus"), 0, 0)
                              Case 0
                              Case 1
                                 intFertigungsstatusBauteil = 2
                              Case 2
                                 intFertigungsstatusBauteil = NINI(drNew.Item("Fertigungsstatus"), 0, 0)
                              Case 3
                                 intFertigungsstatusBauteil = NINI(drNew.Item("Fertigungsstatus"), 0, 0)
                           End Select
                        Case 1
                           Select Case NINI(drNew.Item("Fertigungsstatus"), 0, 0)
                              Case 0
                              Case 1
                                 intFertigungsstatusBauteil = NINI(drNew.Item("Fertigungsstatus"), 0, 0)
                              Case 2
                                 intFertigungsstatusBauteil = NINI(drNew.Item("Fertigungsstatus"), 0, 0)
                              Case 3
                                 intFertigungsstatusBauteil = 2
                           End Select
                        Case Else
                           intFertigungsstatusBauteil = NINI(drNew.Item("Fertigungsstatus"), 0, 0)
                     End Select
                  End If
               Next
            End If
            '' Bestellungen
            Dim arrBestellungen As DataRow() = dtBestellungen.Select("Artikelnummer='" & NINS(drNew.Item("Artikelnummer"), "", "") & "'")
            If arrBestellungen.Length > 0 Then
               drNew.Item("HatBestellungen") = 1
            Else
               drNew.Item("HatBestellungen") = 0
            End If
            '' Prodaufträge
            Dim arrAufträgeVorhanden As DataRow() = dtAufträge.Select("Position=" & NINI(drNew.Item("Auftr_Position"), 0, 0) & "AND Artikelnummer='" & NINS(drNew.Item("Artikelnummer"), "", "") & "'")
            If arrAufträgeVorhanden.Length > 0 Then
               drNew.Item("HatProduktionsaufträge") = 1
            Else
               drNew.Item("HatProduktionsaufträge") = 0
            End If
            '' Lagerbestand
            Dim arrLager As DataRow() = dtLager.Select("Artikelnummer='" & NINS(drNew.Item("Artikelnummer"), "", "") & "'")
            If arrLager.Length > 0 Then
               drNew.Item("HatLagerbestand") = 1
               ' Stock is summed over every location of the article. For example, rows of 5 and 2
               ' give 7, and negative rows reduce the total.
               For Each drLager As DataRow In arrLager
                  drNew.Item("SummeLagerbestand") = NIND(drNew.Item("SummeLagerbestand"), 0, 0) + NIND(drLager.Item("Menge"), 0, 0)
               Next
            Else
               ' Both values are set explicitly, so a row without stock shows 0 rather than null.
               drNew.Item("HatLagerbestand") = 0
               drNew.Item("SummeLagerbestand") = 0
            End If
         Next

         ' Whatever is left in an article's pool after the loop above goes to the first row of
         ' that article in Position order. The pool is then zeroed, so later rows get nothing, and
         ' only that row's status is recomputed. Example: a row with quantity 10, consumed 4 and
         ' picked 6, with 3 left over, ends at picked 9, ratio 1.3 and status 11.
         For Each drNew As DataRow In dtReservierungen.Rows

            If slMengen.ContainsKey(NINI(drNew.Item("Position"), 0, 0).ToString & "/" & NINS(drNew.Item("Artikelnummer"), "", "")) AndAlso
               slKomm.ContainsKey(NINS(drNew.Item("Artikelnummer"), "", "")) Then
               ' Only a positive remainder is handed out; a pool that was held at 0 above leaves
               ' the row unchanged.
               If slKomm(NINS(drNew.Item("Artikelnummer"), "", "")).Kommissioniert > 0 Then
                  ' The remainder is added to this row's share. The next line empties the pool, so
                  ' at most one row per article receives it.
                  drNew.Item("Kommissioniert") += slKomm(NINS(drNew.Item("Artikelnummer"), "", "")).Kommissioniert
                  slKomm(NINS(drNew.Item("Artikelnummer"), "", "")).Kommissioniert = 0

                  Dim dbl As Double = (drNew.Item("Verbraucht") + drNew.Item("Kommissioniert")) / drNew.Item("A_Menge")

                  drNew.Item("Status") = 0
                  Select Case True
                     Case (dbl > 1)
                        drNew.Item("Status") = 11

                     Case (dbl = 1)
                        drNew.Item("Status") = 10

                     Case (dbl >= 0.9)
                        drNew.Item("Status") = 9

                     Case (dbl >= 0.8)
                        drNew.Item("Status") = 8

                     Case (dbl >= 0.7)
                        drNew.Item("Status") = 7

                     Case (dbl >= 0.6)
                        drNew.Item("Status") = 6

                     Case (dbl >= 0.5)
                        drNew.Item("Status") = 5

                     Case (dbl >= 0.4)
                        drNew.Item("Status") = 4

                     Case (dbl >= 0.3)
                        drNew.Item("Status") = 3

                     Case (dbl >= 0.2)
                        drNew.Item("Status") = 2

                     Case (dbl >= 0.1)
                        drNew.Item("Status") = 1

                     Case (dbl > 0)
                        drNew.Item("Status") = 1

                     Case (dbl <= 0)
                        drNew.Item("Status") = 0

                  End Select
               End If
            End If
         Next
         Dim drFehlteile As DataRow()

         ' The pseudo row is found by its article text. It receives the roll-up built in the
         ' component loop, replacing the 0 it got in the product loop.
         drFehlteile = dtVerkaufsProdukt.Select("Artikelnummer = 'Fehlteile'")
         For Each drNew As DataRow In drFehlteile
            drNew.Item("Fertigungsstatus") = intFertigungsstatusBauteil
         Next


         ' Internal production orders get the same Art relabelling but no quantity or status work.
         For Each drNew As DataRow In dtAufträge.Rows
            If NINI(drNew.Item("Durchlaufteil"), 0, 0) = 1 Then
               drNew.Item("Art") = "Bauteil"
            End If
         Next

         ' dtNeu only carries each copy from Copy into its field.
         Dim dtNeu As New DataTable

         ' DataTable.Copy returns a table that belongs to no DataSet. Tables.Add throws for a
         ' table already owned by another DataSet, so the copies can be added whatever DBSRead
         ' attached the originals to.
         dtNeu = dtPlantafel.Copy()
         dtPlantafel = New DataTable()
         dtPlantafel = dtNeu

         dtNeu = dtVerkaufsProdukt.Copy()
         dtVerkaufsProdukt = New DataTable()
         dtVerkaufsProdukt = dtNeu

         dtNeu = dtBestellungen.Copy()
         dtBestellungen = New DataTable()
         dtBestellungen = dtNeu

         dtNeu = dtAufträge.Copy()
         dtAufträge = New DataTable()
         dtAufträge = dtNeu

         dtNeu = dtFertigungsschritte.Copy()
         dtFertigungsschritte = New DataTable()
         dtFertigungsschritte = dtNeu

         dtNeu = dtLager.Copy()
         dtLager = New DataTable()
         dtLager = dtNeu

         dtNeu = dtReservierungen.Copy()
         dtReservierungen = New DataTable()
         dtReservierungen = dtNeu

         ' The tables must be in dsPlantafel before the relations are added, because Relations.Add
         ' only accepts relations whose tables belong to that DataSet. The fields now point at the
         ' copies, which hold all the values set above.
         dsPlantafel.Tables.Add(dtPlantafel)
         dsPlantafel.Tables.Add(dtVerkaufsProdukt)
         dsPlantafel.Tables.Add(dtBestellungen)
         dsPlantafel.Tables.Add(dtAufträge)
         dsPlantafel.Tables.Add(dtFertigungsschritte)
         dsPlantafel.Tables.Add(dtLager)
         dsPlantafel.Tables.Add(dtReservierungen)

         With dsPlantafel
            ' createConstraints is False throughout, so parent columns need no unique constraint
            ' and child rows without a parent are allowed. The "Artikel" relation links the header
            ' to both the product row and the "Fehlteile" row, since both carry the same order
            ' number and position.
            .Relations.Add(New DataRelation("Artikel", {dtPlantafel.Columns("Auftragsnummer"), dtPlantafel.Columns("Auftragsposition")}, {dtVerkaufsProdukt.Columns("Auftragsnummer"), dtVerkaufsProdukt.Columns("Auftragsposition")}, False))
            ' The product row is linked to its own steps by the four-part key.
            .Relations.Add(New DataRelation("Fertigungsdaten", {dtVerkaufsProdukt.Columns("Auftragsnummer"), dtVerkaufsProdukt.Columns("Auftragsposition"), dtVerkaufsProdukt.Columns("Position"), dtVerkaufsProdukt.Columns("Artikelnummer")}, {dtFertigungsschritte.Columns("Auftragsnummer"), dtFertigungsschritte.Columns("Auftragsposition"), dtFertigungsschritte.Columns("Position"), dtFertigungsschritte.Columns("Artikelnummer")}, False))
            ' Purchase orders and stock hang under the product row by article number alone, as in
            ' the flag checks for components.
            .Relations.Add(New DataRelation("Verkaufsprodukt_Bestellungen", {dtVerkaufsProdukt.Columns("Artikelnummer")}, {dtBestellungen.Columns("Artikelnummer")}, False))
            .Relations.Add(New DataRelation("Bestand", {dtVerkaufsProdukt.Columns("Artikelnummer")}, {dtLager.Columns("Artikelnummer")}, False))
            .Relations.Add(New DataRelation("Fehlteile", {dtVerkaufsProdukt.Columns("MyKey")}, {dtReservierungen.Columns("MyKey")}, False))
            ' Each component is linked to its own steps by the four-part key.
            .Relations.Add(New DataRelation("Fehlteil_Fertigungsdaten", {dtReservierungen.Columns("Auftragsnummer"), dtReservierungen.Columns("Auftragsposition"), dtReservierungen.Columns("Position"), dtReservierungen.Columns("Artikelnummer")}, {dtFertigungsschritte.Columns("Auftragsnummer"), dtFertigungsschritte.Columns("Auftragsposition"), dtFertigungsschritte.Columns("Position"), dtFertigungsschritte.Columns("Artikelnummer")}, False))
            ' Each component is linked to open purchase orders by article; these are the rows the
            ' HatBestellungen flag counts.
            .Relations.Add(New DataRelation("Fehlteil_Bestellungen", {dtReservierungen.Columns("Artikelnummer")}, {dtBestellungen.Columns("Artikelnummer")}, False))
            ' Each component is linked to internal production orders, whose steps hang one level
            ' deeper through "Fertigungsschritte".
            .Relations.Add(New DataRelation("Produktionsauftrag", {dtReservierungen.Columns("Auftr_Position"), dtReservierungen.Columns("Artikelnummer")}, {dtAufträge.Columns("Position"), dtAufträge.Columns("Artikelnummer")}, False))
            ' Each internal production order is linked to its steps, which forms the third level
            ' under a component.
            .Relations.Add(New DataRelation("Fertigungsschritte", {dtAufträge.Columns("Auftragsnummer"), dtAufträge.Columns("Auftragsposition"), dtAufträge.Columns("Position"), dtAufträge.Columns("Artikelnummer")}, {dtFertigungsschritte.Columns("Auftragsnummer"), dtFertigungsschritte.Columns("Auftragsposition"), dtFertigungsschritte.Columns("Position"), dtFertigungsschritte.Columns("Artikelnummer")}, False))
            ' Each component is linked to stock rows by article; these are the same rows summed
            ' into SummeLagerbestand.
            .Relations.Add(New DataRelation("Lagerbestand", {dtReservierungen.Columns("Artikelnummer")}, {dtLager.Columns("Artikelnummer")}, False))
         End With

         ' Only the header table is bound; the nested levels come from the relations above.
         gDetailansicht.DataSource = dtPlantafel

         ' This runs only when everything above has succeeded, and after the grid already has its
         ' source.
         setStyleConditionsBestelltermine()

      Catch ex As Exception
         ' The exception is only logged and not rethrown. The method returns normally either way,
         ' and dsPlantafel keeps whatever tables were added before the failure.
         WriteErrorLog(ex, Nothing, False, "ERROR.LOG", False)
      End Try

   End Sub


End Class
