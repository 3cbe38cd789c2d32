' Builds the data behind the missing-parts tree. TreeviewAufbauen first loads sorted lookups: open
' purchase lines, open reservations, free stock, minimum stock, picking-location stock, internal
' production orders and their production steps. It then reads the customer-order reservations due
' between datVon and datBis. For each row it derives the parent row, picking status, gross and net
' shortage, production status and purchasing status. The lookups are only read during that row
' pass, except one copy of the picking stock, which the rows draw down in row order. The table is
' then bound to tlAuftrag as an ID/ParentID tree, and BerechneKommStatus runs on each top-level
' node that has children; FTKeyVergleich supplies the numeric order of order/position keys used in
' the net shortage. Option Compare Text makes every string = and StrComp in this file
' case-insensitive.
Option Compare Text

Imports BauSteuerung

Imports DevExpress.XtraBars.Alerter
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraGrid.Menu
Imports DevExpress.XtraBars
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Imports Rebex.IO
Imports DevExpress.UserSkins
Imports DevExpress.Skins
Imports DevExpress.LookAndFeel
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.Utils
Imports DevExpress.XtraTreeList.Nodes
Imports Universal4.Database
Imports Universal4.Functions

Partial Public Class frmFehlteilliste
  Inherits XtraForm

  ''' <summary>
  ''' Rebuilds dtTreeView from the database and binds it to tlAuftrag, showing progress in
  ''' BarStaticItem2. Every form-level lookup is cleared and refilled here, so repeated calls start
  ''' from empty lookups. The load blocks must run before the row pass, because that pass only reads
  ''' what they filled. Any exception is written to the error log instead of being raised, and the
  ''' tree is made visible again with the default cursor.
  ''' </summary>
  Private Sub TreeviewAufbauen()
    Try
      Dim sSQL As String = String.Empty
      Dim dt As DataTable = Nothing
      ' Picking-location stock per "article<Tab>Lagerort". Unlike slLagerverwaltung, this copy is
      ' drawn down row by row as reservations consume it, so earlier rows are served first.
      Dim slFehlteileMitKommLager As New SortedList(Of String, Double)

      Dim sOldKey As String = String.Empty
      Dim sKey As String = String.Empty
      Dim sOldArikelnummer As String = String.Empty
      Dim sFTKey As String = String.Empty
      Dim iLeitstandMenge As Integer = 0
      Dim dFehlteile As Double = 0
      Dim dLagermenge As Double = 0
      Dim bLieferterminKommLager As Boolean = False
      Dim sAN As String = String.Empty
      Dim sLagerort As String = String.Empty
      Dim lPos As Integer = 0
      ' First day of the selected range. The same variable is reused later as a scratch date for
      ' purchase due dates, reservation dates and each row's Liefertermin.
      Dim dtTermin As DateTime = NINT(datVon.EditValue).Date
      Dim liste_termin As New List(Of String)
      Dim sKW_Termine As String = String.Empty

      ' Collects each distinct DBKW value of the days from datVon through datBis, both as a list
      ' and as a quoted, comma-separated string. The start day is added before the loop, so on the
      ' first pass the Contains check skips it.
      liste_termin.Add(DBKW(dtTermin))
      sKW_Termine = "'" & DBKW(dtTermin) & "'"
      Do Until dtTermin > NINT(datBis.EditValue).Date
        If Not liste_termin.Contains(DBKW(dtTermin)) Then
          liste_termin.Add(DBKW(dtTermin))
          sKW_Termine += ",'" & DBKW(dtTermin) & "'"
        End If

        ' The loop ends once the date passes datBis, so datBis itself is still included; if datBis
        ' is before datVon, only the start day is collected.
        dtTermin = dtTermin.AddDays(1)
      Loop

      ' The tree is hidden and the wait cursor shown for the whole rebuild; the Finally block
      ' restores both, even after an error.
      Me.Cursor = Cursors.WaitCursor
      tlAuftrag.Visible = False
      ' All these lookups live at form level and are cleared first, so no values from a previous
      ' run leak in. The ContainsKey guards below therefore only drop duplicates within this run,
      ' and each keeps the first row seen.
      slKommLager.Clear()
      slLagerverwaltung.Clear()
      slFehlteileMitKommLager.Clear()
      slBestellungen.Clear()
      slReservierungen.Clear()
      slLeitstand.Clear()
      slFertigungsschritte.Clear()
      slPlanKW.Clear()
      slZukunft_Bestellungen.Clear()
      slZukunft_Reservierungen.Clear()
      slLagerbestand.Clear()
      slMindestbestand.Clear()

      BarStaticItem2.Caption = "Lade Zukunft Bestellungen..."
      BarStaticItem2.Refresh()
      ' Open purchase lines: Rückstand above zero, an article number set, no frame order, and at
      ' least one of BTermin and GTermin set. The left join repeats a line once for each linked
      ' Auftrag; an unlinked line appears once, with a null Auftragsnummer.
      sSQL = "SELECT B.BTermin,B.GTermin,B.Belegnummer AS Bestellung,B.Position AS Bestellposition,B.Artikelnummer,B.Bestellmenge,B.Rückstand,A.Auftragsnummer,A.Auftragsposition,A.Menge "
      sSQL += "FROM Bestellungen AS B "
      sSQL += vbTab & "LEFT JOIN BestellungAuftrag AS A ON A.Belegnummer=B.Belegnummer AND A.Belegposition=B.Position "
      sSQL += "WHERE B.Rückstand>0 "
      sSQL += vbTab & "AND NOT (B.GTermin IS NULL AND B.BTermin IS NULL) "
      sSQL += vbTab & "AND NOT IsNull(B.Artikelnummer,'')='' "
      sSQL += vbTab & "AND IsNull(B.RahmBest,0)=0 "
      sSQL += "ORDER BY B.BTermin,B.GTermin "
      DBSRead(dt, sSQL)
      For lZeile As Integer = 0 To dt.Rows.Count - 1
        ' The caption is refreshed only on rows 1, 101, 201 and so on, which keeps repaint cost
        ' low on large tables.
        If lZeile Mod 100 = 0 Then
          BarStaticItem2.Caption = "Lade Zukunft Bestellungen... (" & (lZeile + 1).ToString("N0") & "/" & dt.Rows.Count.ToString("N0") & ")"
          BarStaticItem2.Refresh()
        End If

        ' Groups the lines as article, then due date, then rows. The inner SortedList keeps the
        ' dates ascending whatever order the SQL returns. The shortage loops rely on this when
        ' they stop at the first date after a row's Liefertermin.
        If Not slZukunft_Bestellungen.ContainsKey(NINS(dt.Rows(lZeile)("Artikelnummer"))) Then
          slZukunft_Bestellungen.Add(NINS(dt.Rows(lZeile)("Artikelnummer")), New SortedList(Of Date, List(Of DataRow)))
        End If

        ' BTermin wins when it holds a date; otherwise GTermin is used. The WHERE clause makes
        ' sure GTermin is set whenever BTermin is null.
        If NINS(dt.Rows(lZeile)("BTermin")).Length > 0 _
            AndAlso IsDate(dt.Rows(lZeile)("BTermin")) Then
          dtTermin = NINT(dt.Rows(lZeile)("BTermin"))
        Else
          dtTermin = NINT(dt.Rows(lZeile)("GTermin"))
        End If

        If Not slZukunft_Bestellungen(NINS(dt.Rows(lZeile)("Artikelnummer"))).ContainsKey(dtTermin) Then
          slZukunft_Bestellungen(NINS(dt.Rows(lZeile)("Artikelnummer"))).Add(dtTermin, New List(Of DataRow))
        End If
        slZukunft_Bestellungen(NINS(dt.Rows(lZeile)("Artikelnummer")))(dtTermin).Add(dt.Rows(lZeile))
      Next

      BarStaticItem2.Caption = "Lade Zukunft Aufträge..."
      BarStaticItem2.Refresh()
      ' Reads all open reservations. Rückstand is Auftragsmenge minus the withdrawn quantity, and
      ' Lagerort comes from the order's picking location joined to Lagerverwaltung. OB counts
      ' later rows of the same Auftrag and position that lie before the next row at the same Ebene
      ' (32767 when there is none), have a positive quantity and name this article as their
      ' Oberbaugruppe. So OB > 0 means the reservation has child rows that list it as their
      ' assembly.
      sSQL = "SELECT R.best_Termin,R.gew_Termin,R.Liefertermin,R.Auftragsnummer,R.Auftragsposition,R.Position,R.Ebene,R.Artikelnummer,IsNull(R.Auftragsmenge,0)-IsNull(R.Menge_Warenentnahme,0) AS Rückstand,IsNull(R.Bemerkungen1,'') AS Intern,L.Lagerort "
      sSQL += vbTab & ",(SELECT COUNT(*) FROM Reservierungen AS S WHERE S.Auftragsnummer=R.Auftragsnummer AND S.Auftragsposition=R.Auftragsposition AND S.Position>R.Position AND S.Auftragsmenge>0 AND S.Oberbaugruppe=R.Artikelnummer AND S.Position<IsNull((SELECT Top 1 Position FROM Reservierungen AS E WHERE E.Auftragsnummer=R.Auftragsnummer AND E.Auftragsposition=R.Auftragsposition AND E.Position>R.Position AND E.Ebene=R.Ebene ORDER BY E.Position),32767)) AS OB "
      sSQL += "FROM Reservierungen AS R "
      sSQL += vbTab & "LEFT JOIN KommLager AS K ON K.Belegnummer=R.Auftragsnummer AND K.Position=R.Auftragsposition "
      sSQL += vbTab & "LEFT JOIN Lagerverwaltung AS L ON L.Lagerort=K.Lagerort AND L.Artikelnummer=R.Artikelnummer "
      sSQL += "WHERE IsNull(R.Erledigt,0)=0 "
      sSQL += "ORDER BY R.best_Termin,R.gew_Termin,R.Liefertermin,R.Auftragsnummer,R.Auftragsposition,R.Position,R.Ebene "
      DBSRead(dt, sSQL)
      For lZeile As Integer = 0 To dt.Rows.Count - 1
        If lZeile Mod 100 = 0 Then
          BarStaticItem2.Caption = "Lade Zukunft Aufträge... (" & (lZeile + 1).ToString("N0") & "/" & dt.Rows.Count.ToString("N0") & ")"
          BarStaticItem2.Refresh()
        End If

        ' Order key "Auftragsnummer/Auftragsposition/Position", for example "A100/2/5".
        ' FTKeyVergleich later orders such keys with numeric positions.
        sFTKey = NINS(dt.Rows(lZeile)("Auftragsnummer")) & "/" & NINI(dt.Rows(lZeile)("Auftragsposition")).ToString() & "/" & NINI(dt.Rows(lZeile)("Position")).ToString()
        dtTermin = NINT(dt.Rows(lZeile)("Liefertermin"))

        ' Builds article, then Liefertermin, then order key, then rows. For a new article its
        ' first date is added at once, so the next check finds it already present. Both paths end
        ' with the same nesting.
        If Not slZukunft_Reservierungen.ContainsKey(NINS(dt.Rows(lZeile)("Artikelnummer"))) Then
          slZukunft_Reservierungen.Add(NINS(dt.Rows(lZeile)("Artikelnummer")), New SortedList(Of Date, SortedList(Of String, List(Of DataRow))))
          slZukunft_Reservierungen(NINS(dt.Rows(lZeile)("Artikelnummer"))).Add(dtTermin, New SortedList(Of String, List(Of DataRow)))
        End If

        If Not slZukunft_Reservierungen(NINS(dt.Rows(lZeile)("Artikelnummer"))).ContainsKey(dtTermin) Then
          slZukunft_Reservierungen(NINS(dt.Rows(lZeile)("Artikelnummer"))).Add(dtTermin, New SortedList(Of String, List(Of DataRow)))
        End If

        If Not slZukunft_Reservierungen(NINS(dt.Rows(lZeile)("Artikelnummer")))(dtTermin).ContainsKey(sFTKey) Then
          slZukunft_Reservierungen(NINS(dt.Rows(lZeile)("Artikelnummer")))(dtTermin).Add(sFTKey, New List(Of DataRow))
        End If
        ' Several rows can share one order key, for example different Ebene values at the same
        ' Position; all of them are kept.
        slZukunft_Reservierungen(NINS(dt.Rows(lZeile)("Artikelnummer")))(dtTermin)(sFTKey).Add(dt.Rows(lZeile))
      Next

      BarStaticItem2.Caption = "Lade Lagerbestände..."
      BarStaticItem2.Refresh()
      ' Free stock per article: quantities on Lagertyp 1 locations that are not picking locations.
      ' The WHERE clause tests columns of L, so articles without such stock drop out of the result
      ' entirely. A missing article counts as zero stock in the shortage passes.
      sSQL = "SELECT A.Artikelnummer,SUM(IsNull(L.Menge,0)) AS Lagermenge "
      sSQL += "FROM Artikelstamm AS A "
      sSQL += vbTab & "LEFT JOIN Lagerverwaltung AS L ON L.Artikelnummer=A.Artikelnummer "
      sSQL += "WHERE IsNull(A.Geloescht,0)=0 "
      sSQL += vbTab & "AND IsNull(L.Lagertyp,0)=1 AND IsNull(L.Menge,0)>0 "
      sSQL += "  AND NOT L.Lagerort IN (SELECT DISTINCT Lagerort FROM KommLager) "
      sSQL += "GROUP BY A.Artikelnummer,A.Mindestbestand "
      DBSRead(dt, sSQL)
      For lZeile As Integer = 0 To dt.Rows.Count - 1
        If lZeile Mod 100 = 0 Then
          BarStaticItem2.Caption = "Lade Lagerbestände... (" & (lZeile + 1).ToString("N0") & "/" & dt.Rows.Count.ToString("N0") & ")"
          BarStaticItem2.Refresh()
        End If

        ' If an article number appears twice, only its first sum is kept.
        If Not slLagerbestand.ContainsKey(NINS(dt.Rows(lZeile)("Artikelnummer"))) Then
          slLagerbestand.Add(NINS(dt.Rows(lZeile)("Artikelnummer")), NIND(dt.Rows(lZeile)("Lagermenge")))
        End If
      Next

      BarStaticItem2.Caption = "Lade Mindestbestände..."
      BarStaticItem2.Refresh()
      ' Minimum stock, only for articles where it is positive. It is subtracted in the gross
      ' shortage but not in the net shortage.
      sSQL = "SELECT Artikelnummer,Mindestbestand FROM Artikelstamm WHERE IsNull(Mindestbestand,0)>0 "
      DBSRead(dt, sSQL)
      For lZeile As Integer = 0 To dt.Rows.Count - 1
        If lZeile Mod 100 = 0 Then
          BarStaticItem2.Caption = "Lade Mindestbestände... (" & (lZeile + 1).ToString("N0") & "/" & dt.Rows.Count.ToString("N0") & ")"
          BarStaticItem2.Refresh()
        End If

        If Not slMindestbestand.ContainsKey(NINS(dt.Rows(lZeile)("Artikelnummer"))) Then
          slMindestbestand.Add(NINS(dt.Rows(lZeile)("Artikelnummer")), NIND(dt.Rows(lZeile)("Mindestbestand")))
        End If
      Next

      BarStaticItem2.Caption = "Lade Kommissionierungslager..."
      BarStaticItem2.Refresh()
      ' Counts stock bookings per article and picking location. A row gets picking status 1 or 2
      ' only when its article has at least one booking at its order's picking location; otherwise
      ' the status is 0.
      sSQL = "SELECT Artikelnummer,Lagerort,COUNT(*) AS Buchungen FROM Lagerbuchungen_Protokoll WHERE Lagerort IN (SELECT DISTINCT Lagerort FROM KommLager) GROUP BY Artikelnummer,Lagerort"
      DBSRead(dt, sSQL)
      For lZeile As Integer = 0 To dt.Rows.Count - 1
        If NINI(dt.Rows(lZeile)("Buchungen"), 0) > 0 Then
          sKey = NINS(dt.Rows(lZeile)("Artikelnummer")) & vbTab & NINS(dt.Rows(lZeile)("Lagerort"))
          If Not slKommLager.ContainsKey(sKey) Then
            slKommLager.Add(sKey, NINI(dt.Rows(lZeile)("Buchungen"), 0))
          End If
        End If
      Next

      BarStaticItem2.Caption = "Lade Lagermengen..."
      BarStaticItem2.Refresh()
      ' Current stock per article at picking locations, keeping only positive sums, in two copies.
      ' slLagerverwaltung stays unchanged and feeds MengeKommlager and the reservation loops.
      ' slFehlteileMitKommLager is consumed by the rows.
      sSQL = "SELECT Artikelnummer,Lagerort,SUM(Menge) AS Menge FROM Lagerverwaltung WHERE Lagerort IN (SELECT DISTINCT Lagerort FROM KommLager) GROUP BY Artikelnummer,Lagerort"
      DBSRead(dt, sSQL)
      For lZeile As Integer = 0 To dt.Rows.Count - 1
        If NIND(dt.Rows(lZeile)("Menge"), 0.0) > 0 Then
          sKey = NINS(dt.Rows(lZeile)("Artikelnummer")) & vbTab & NINS(dt.Rows(lZeile)("Lagerort"))
          If Not slLagerverwaltung.ContainsKey(sKey) Then
            slLagerverwaltung.Add(sKey, NIND(dt.Rows(lZeile)("Menge"), 0.0))
          End If

          If Not slFehlteileMitKommLager.ContainsKey(sKey) Then
            slFehlteileMitKommLager.Add(sKey, NIND(dt.Rows(lZeile)("Menge"), 0.0))
          End If
        End If
      Next

      BarStaticItem2.Caption = "Lade Reservierungen..."
      BarStaticItem2.Refresh()
      ' Number of open internal production orders per article. It is compared later with
      ' slLeitstand to set Fertigungsstatus.
      sSQL = "SELECT Artikelnummer,COUNT(*) AS Anzahl FROM Reservierungen WHERE Bemerkungen1='Interner Fertigungsauftrag' AND (Erledigt=0 OR Erledigt IS NULL) GROUP BY Artikelnummer"
      DBSRead(dt, sSQL)
      For lZeile As Integer = 0 To dt.Rows.Count - 1
        sKey = NINS(dt.Rows(lZeile)("Artikelnummer"))
        If Not slReservierungen.ContainsKey(sKey) Then
          slReservierungen.Add(sKey, NINI(dt.Rows(lZeile)("Anzahl"), 0))
        End If
      Next

      BarStaticItem2.Caption = "Lade Leitstand..."
      BarStaticItem2.Refresh()
      ' Counts, per article, the open internal production orders that have an open Leitstand entry
      ' with a week set, and takes the earliest such week. Because of the join, each matching
      ' Leitstand row adds one to the count.
      sSQL = "SELECT R.Artikelnummer,COUNT(*) AS Anzahl, MIN(L.Kalenderwoche) AS PlanKW FROM Reservierungen AS R LEFT JOIN Leitstand AS L ON L.Auftragsnummer=R.Auftragsnummer AND L.Auftragsposition=R.Auftragsposition AND L.Position=R.Position WHERE R.Bemerkungen1='Interner Fertigungsauftrag' AND (R.Erledigt=0 OR R.Erledigt IS NULL) AND NOT (L.Kalenderwoche IS NULL OR L.Kalenderwoche='') AND (L.erledigt IS NULL OR L.erledigt=0) GROUP BY R.Artikelnummer"
      DBSRead(dt, sSQL)
      For lZeile As Integer = 0 To dt.Rows.Count - 1
        sKey = NINS(dt.Rows(lZeile)("Artikelnummer"))
        If Not slLeitstand.ContainsKey(sKey) Then
          slLeitstand.Add(sKey, NINI(dt.Rows(lZeile)("Anzahl"), 0))
        End If

        If Not slPlanKW.ContainsKey(sKey) Then
          ' Weeks longer than four characters are split after the year, so "202415" becomes
          ' "2024/15". Shorter values are stored unchanged.
          If NINS(dt.Rows(lZeile)("PlanKW")).Length > 4 Then
            slPlanKW.Add(sKey, NINS(dt.Rows(lZeile)("PlanKW")).Substring(0, 4) & "/" & NINS(dt.Rows(lZeile)("PlanKW")).Substring(4))
          Else
            slPlanKW.Add(sKey, NINS(dt.Rows(lZeile)("PlanKW")))
          End If
        End If
      Next

      BarStaticItem2.Caption = "Lade Bestellungen zu Aufträgen..."
      BarStaticItem2.Refresh()
      ' Purchase link per Auftrag, position and article, keyed
      ' "Auftragsnummer/Auftragsposition<Tab>Artikelnummer". Only the first link per key is kept,
      ' so its Erledigt flag and dates decide Bestellstatus. Unlike the open-line list above,
      ' finished purchases are included here.
      sSQL = "SELECT BA.Belegnummer,BA.Belegposition,BA.Auftragsnummer,BA.Auftragsposition,B.Artikelnummer,IsNull(B.GTerminKW,'') AS GTerminKW,B.GTermin,IsNull(B.BTerminKW,'') AS BTerminKW,B.BTermin,IsNull(B.BestellungErledigt,0) AS Erledigt FROM BestellungAuftrag AS BA LEFT JOIN Bestellungen AS B ON B.Belegnummer=BA.Belegnummer AND B.Position=BA.Belegposition"
      DBSRead(dt, sSQL)
      For lZeile As Integer = 0 To dt.Rows.Count - 1
        sKey = NINS(dt.Rows(lZeile)("Auftragsnummer")) & "/" & NINI(dt.Rows(lZeile)("Auftragsposition")).ToString() & vbTab & NINS(dt.Rows(lZeile)("Artikelnummer"))

        If Not slBestellungen.ContainsKey(sKey) Then
          slBestellungen.Add(sKey, dt.Rows(lZeile))
        End If
      Next

      ' Liste mit allen Fertigungsschritten aller Serienartikel und den zugehörigen Liefertermins bilden
      Dim slFS_Alle_SA As New SortedList(Of String, SortedList(Of Date, SortedList(Of String, Fertigungsstatus)))
      ' Counter for the progress caption of the step fold below.
      Dim iNextUpdate As Integer = 0
      Dim drFS As DataRow() = Nothing
      Dim lFS As Integer = -1

      BarStaticItem2.Caption = "Lade Fertigungsschritte..."
      BarStaticItem2.Refresh()
      ' Top-level (Position 0) open internal production orders, one row per production step (FS_Nr
      ' > 0) of the article. Each row carries the backlog count and Leitstand week that
      ' Status_Fertigungsschritt works from.
      sSQL = "SELECT R.Auftragsnummer,R.Auftragsposition,R.Position,R.Ebene,R.Artikelnummer,R.Liefertermin "
      sSQL += vbTab & ",F.FS_Nr,F.FS_Bezeichnung "
      sSQL += vbTab & ",R.Auftragsmenge,R.Ablieferung "
      sSQL += vbTab & ",IsNull(B.Anzahl,0) AS Anzahl "
      sSQL += vbTab & ",L.Kalenderwoche "
      sSQL += "FROM Reservierungen AS R "
      sSQL += vbTab & "LEFT JOIN Fertigungsschritte_Neu AS F ON F.Artikelnummer=R.Artikelnummer "
      sSQL += vbTab & "LEFT JOIN Backlog_Fertigungsschritte AS B ON B.Auftragsnummer=R.Auftragsnummer AND B.Auftragsposition=R.Auftragsposition AND B.Hier_Pos=R.Position AND B.FS_Nr=F.FS_Nr "
      sSQL += "  LEFT JOIN Leitstand AS L ON L.Auftragsnummer=R.Auftragsnummer AND L.Auftragsposition=R.Auftragsposition AND L.Position=R.Position AND L.FS_Nr=F.FS_Nr "
      sSQL += "WHERE R.Bemerkungen1='Interner Fertigungsauftrag' "
      sSQL += vbTab & "AND IsNull(R.Erledigt,0)=0 "
      sSQL += vbTab & "AND R.Position=0 "
      sSQL += vbTab & "AND IsNull(F.FS_Nr,0)>0 "
      sSQL += "ORDER BY R.Artikelnummer,R.Liefertermin,R.Auftragsnummer,R.Auftragsposition,R.Position,R.Ebene,F.FS_Nr "
      DBSRead(dt, sSQL)

      For lZeile As Integer = 0 To dt.Rows.Count - 1
        ' The steps of each order are folded into one Fertigungsstatus, stored under article, then
        ' Liefertermin date, then "Auftrag/Position/Position" key. The time of day is dropped from
        ' the date key.
        sKey = NINS(dt.Rows(lZeile)("Auftragsnummer")) & "/" & NINI(dt.Rows(lZeile)("Auftragsposition")).ToString() & "/" & NINI(dt.Rows(lZeile)("Position")).ToString()
        If Not slFS_Alle_SA.ContainsKey(NINS(dt.Rows(lZeile)("Artikelnummer"))) Then
          slFS_Alle_SA.Add(NINS(dt.Rows(lZeile)("Artikelnummer")), New SortedList(Of Date, SortedList(Of String, Fertigungsstatus)))
        End If
        If Not slFS_Alle_SA(NINS(dt.Rows(lZeile)("Artikelnummer"))).ContainsKey(NINT(dt.Rows(lZeile)("Liefertermin")).Date) Then
          slFS_Alle_SA(NINS(dt.Rows(lZeile)("Artikelnummer"))).Add(NINT(dt.Rows(lZeile)("Liefertermin")).Date, New SortedList(Of String, Fertigungsstatus))
        End If
        If Not slFS_Alle_SA(NINS(dt.Rows(lZeile)("Artikelnummer")))(NINT(dt.Rows(lZeile)("Liefertermin")).Date).ContainsKey(sKey) Then
          ' The first step of an order maps directly: Ungeplant gives Nichts_geplant, Geplant
          ' gives Alles_geplant, Begonnen gives Alles_begonnen and Fertig gives Alles_fertig. A
          ' status outside these four adds no entry, so the order's next step is treated as its
          ' first.
          Select Case Status_Fertigungsschritt(dt.Rows(lZeile))
            Case FS_Status.Ungeplant
              slFS_Alle_SA(NINS(dt.Rows(lZeile)("Artikelnummer")))(NINT(dt.Rows(lZeile)("Liefertermin")).Date).Add(sKey, Fertigungsstatus.Nichts_geplant)
            Case FS_Status.Geplant
              slFS_Alle_SA(NINS(dt.Rows(lZeile)("Artikelnummer")))(NINT(dt.Rows(lZeile)("Liefertermin")).Date).Add(sKey, Fertigungsstatus.Alles_geplant)
            Case FS_Status.Begonnen
              slFS_Alle_SA(NINS(dt.Rows(lZeile)("Artikelnummer")))(NINT(dt.Rows(lZeile)("Liefertermin")).Date).Add(sKey, Fertigungsstatus.Alles_begonnen)
            Case FS_Status.Fertig
              slFS_Alle_SA(NINS(dt.Rows(lZeile)("Artikelnummer")))(NINT(dt.Rows(lZeile)("Liefertermin")).Date).Add(sKey, Fertigungsstatus.Alles_fertig)
          End Select
        Else
          ' Each later step merges with the stored value. An "Alles_" value survives only if the
          ' step has the same status, and Nichts_geplant survives only if the step is Ungeplant.
          ' Otherwise the result is the "Einiges_" value of the furthest status seen, with fertig
          ' over begonnen over geplant. Example: steps Geplant, Geplant, Begonnen give
          ' Alles_geplant, then Alles_geplant, then Einiges_begonnen.
          Select Case slFS_Alle_SA(NINS(dt.Rows(lZeile)("Artikelnummer")))(NINT(dt.Rows(lZeile)("Liefertermin")).Date)(sKey)
            Case Fertigungsstatus.Nichts_geplant
              Select Case Status_Fertigungsschritt(dt.Rows(lZeile))
                Case FS_Status.Ungeplant
                  slFS_Alle_SA(NINS(dt.Rows(lZeile)("Artikelnummer")))(NINT(dt.Rows(lZeile)("Liefertermin")).Date)(sKey) = Fertigungsstatus.Nichts_geplant
                Case FS_Status.Geplant
                  slFS_Alle_SA(NINS(dt.Rows(lZeile)("Artikelnummer")))(NINT(dt.Rows(lZeile)("Liefertermin")).Date)(sKey) = Fertigungsstatus.Einiges_geplant
                Case FS_Status.Begonnen
                  slFS_Alle_SA(NINS(dt.Rows(lZeile)("Artikelnummer")))(NINT(dt.Rows(lZeile)("Liefertermin")).Date)(sKey) = Fertigungsstatus.Einiges_begonnen
                Case FS_Status.Fertig
                  slFS_Alle_SA(NINS(dt.Rows(lZeile)("Artikelnummer")))(NINT(dt.Rows(lZeile)("Liefertermin")).Date)(sKey) = Fertigungsstatus.Einiges_fertig
              End Select
            Case Fertigungsstatus.Einiges_geplant
              Select Case Status_Fertigungsschritt(dt.Rows(lZeile))
                Case FS_Status.Ungeplant
                  slFS_Alle_SA(NINS(dt.Rows(lZeile)("Artikelnummer")))(NINT(dt.Rows(lZeile)("Liefertermin")).Date)(sKey) = Fertigungsstatus.Einiges_geplant
                Case FS_Status.Geplant
                  slFS_Alle_SA(NINS(dt.Rows(lZeile)("Artikelnummer")))(NINT(dt.Rows(lZeile)("Liefertermin")).Date)(sKey) = Fertigungsstatus.Einiges_geplant
                Case FS_Status.Begonnen
                  slFS_Alle_SA(NINS(dt.Rows(lZeile)("Artikelnummer")))(NINT(dt.Rows(lZeile)("Liefertermin")).Date)(sKey) = Fertigungsstatus.Einiges_begonnen
                Case FS_Status.Fertig
                  slFS_Alle_SA(NINS(dt.Rows(lZeile)("Artikelnummer")))(NINT(dt.Rows(lZeile)("Liefertermin")).Date)(sKey) = Fertigungsstatus.Einiges_fertig
              End Select
            Case Fertigungsstatus.Alles_geplant
              Select Case Status_Fertigungsschritt(dt.Rows(lZeile))
                Case FS_Status.Ungeplant
                  slFS_Alle_SA(NINS(dt.Rows(lZeile)("Artikelnummer")))(NINT(dt.Rows(lZeile)("Liefertermin")).Date)(sKey) = Fertigungsstatus.Einiges_geplant
                Case FS_Status.Geplant
                  slFS_Alle_SA(NINS(dt.Rows(lZeile)("Artikelnummer")))(NINT(dt.Rows(lZeile)("Liefertermin")).Date)(sKey) = Fertigungsstatus.Alles_geplant
                Case FS_Status.Begonnen
                  slFS_Alle_SA(NINS(dt.Rows(lZeile)("Artikelnummer")))(NINT(dt.Rows(lZeile)("Liefertermin")).Date)(sKey) = Fertigungsstatus.Einiges_begonnen
                Case FS_Status.Fertig
                  slFS_Alle_SA(NINS(dt.Rows(lZeile)("Artikelnummer")))(NINT(dt.Rows(lZeile)("Liefertermin")).Date)(sKey) = Fertigungsstatus.Einiges_fertig
              End Select
            Case Fertigungsstatus.Einiges_begonnen
              Select Case Status_Fertigungsschritt(dt.Rows(lZeile))
                Case FS_Status.Ungeplant
                  slFS_Alle_SA(NINS(dt.Rows(lZeile)("Artikelnummer")))(NINT(dt.Rows(lZeile)("Liefertermin")).Date)(sKey) = Fertigungsstatus.Einiges_begonnen
                Case FS_Status.Geplant
                  slFS_Alle_SA(NINS(dt.Rows(lZeile)("Artikelnummer")))(NINT(dt.Rows(lZeile)("Liefertermin")).Date)(sKey) = Fertigungsstatus.Einiges_begonnen
                Case FS_Status.Begonnen
                  slFS_Alle_SA(NINS(dt.Rows(lZeile)("Artikelnummer")))(NINT(dt.Rows(lZeile)("Liefertermin")).Date)(sKey) = Fertigungsstatus.Einiges_begonnen
                Case FS_Status.Fertig
                  slFS_Alle_SA(NINS(dt.Rows(lZeile)("Artikelnummer")))(NINT(dt.Rows(lZeile)("Liefertermin")).Date)(sKey) = Fertigungsstatus.Einiges_fertig
              End Select
            Case Fertigungsstatus.Alles_begonnen
              Select Case Status_Fertigungsschritt(dt.Rows(lZeile))
                Case FS_Status.Ungeplant
                  slFS_Alle_SA(NINS(dt.Rows(lZeile)("Artikelnummer")))(NINT(dt.Rows(lZeile)("Liefertermin")).Date)(sKey) = Fertigungsstatus.Einiges_begonnen
                Case FS_Status.Geplant
                  slFS_Alle_SA(NINS(dt.Rows(lZeile)("Artikelnummer")))(NINT(dt.Rows(lZeile)("Liefertermin")).Date)(sKey) = Fertigungsstatus.Einiges_begonnen
                Case FS_Status.Begonnen
                  slFS_Alle_SA(NINS(dt.Rows(lZeile)("Artikelnummer")))(NINT(dt.Rows(lZeile)("Liefertermin")).Date)(sKey) = Fertigungsstatus.Alles_begonnen
                Case FS_Status.Fertig
                  slFS_Alle_SA(NINS(dt.Rows(lZeile)("Artikelnummer")))(NINT(dt.Rows(lZeile)("Liefertermin")).Date)(sKey) = Fertigungsstatus.Einiges_fertig
              End Select
            ' Einiges_fertig absorbs every further step, because some step is already finished and
            ' not all are.
            Case Fertigungsstatus.Einiges_fertig
              Select Case Status_Fertigungsschritt(dt.Rows(lZeile))
                Case FS_Status.Ungeplant
                  slFS_Alle_SA(NINS(dt.Rows(lZeile)("Artikelnummer")))(NINT(dt.Rows(lZeile)("Liefertermin")).Date)(sKey) = Fertigungsstatus.Einiges_fertig
                Case FS_Status.Geplant
                  slFS_Alle_SA(NINS(dt.Rows(lZeile)("Artikelnummer")))(NINT(dt.Rows(lZeile)("Liefertermin")).Date)(sKey) = Fertigungsstatus.Einiges_fertig
                Case FS_Status.Begonnen
                  slFS_Alle_SA(NINS(dt.Rows(lZeile)("Artikelnummer")))(NINT(dt.Rows(lZeile)("Liefertermin")).Date)(sKey) = Fertigungsstatus.Einiges_fertig
                Case FS_Status.Fertig
                  slFS_Alle_SA(NINS(dt.Rows(lZeile)("Artikelnummer")))(NINT(dt.Rows(lZeile)("Liefertermin")).Date)(sKey) = Fertigungsstatus.Einiges_fertig
              End Select
            ' Alles_fertig survives only while every step is Fertig; one step with any other
            ' status turns it into Einiges_fertig.
            Case Fertigungsstatus.Alles_fertig
              Select Case Status_Fertigungsschritt(dt.Rows(lZeile))
                Case FS_Status.Ungeplant
                  slFS_Alle_SA(NINS(dt.Rows(lZeile)("Artikelnummer")))(NINT(dt.Rows(lZeile)("Liefertermin")).Date)(sKey) = Fertigungsstatus.Einiges_fertig
                Case FS_Status.Geplant
                  slFS_Alle_SA(NINS(dt.Rows(lZeile)("Artikelnummer")))(NINT(dt.Rows(lZeile)("Liefertermin")).Date)(sKey) = Fertigungsstatus.Einiges_fertig
                Case FS_Status.Begonnen
                  slFS_Alle_SA(NINS(dt.Rows(lZeile)("Artikelnummer")))(NINT(dt.Rows(lZeile)("Liefertermin")).Date)(sKey) = Fertigungsstatus.Einiges_fertig
                Case FS_Status.Fertig
                  slFS_Alle_SA(NINS(dt.Rows(lZeile)("Artikelnummer")))(NINT(dt.Rows(lZeile)("Liefertermin")).Date)(sKey) = Fertigungsstatus.Alles_fertig
              End Select
          End Select
        End If
      Next

      iNextUpdate = 0
      ' Second fold: all orders of one article and date are merged into slFertigungsschritte with
      ' the same rule. The value starts at Keine_Aufträge, which simply takes the first order's
      ' status.
      For Each sAN In slFS_Alle_SA.Keys
        iNextUpdate += 1
        If iNextUpdate Mod 100 = 0 Then
          BarStaticItem2.Caption = "Berechne Fertigungsschritte (" & iNextUpdate.ToString("N0") & "/" & slFS_Alle_SA.Count.ToString("N0") & ")"
          BarStaticItem2.Refresh()
        End If
        If Not slFertigungsschritte.ContainsKey(sAN) Then
          slFertigungsschritte.Add(sAN, New SortedList(Of Date, Fertigungsstatus))
        End If

        For Each dtTermin In slFS_Alle_SA(sAN).Keys
          If Not slFertigungsschritte(sAN).ContainsKey(dtTermin) Then
            slFertigungsschritte(sAN).Add(dtTermin, Fertigungsstatus.Keine_Aufträge)
          End If
          ' Order keys are visited in SortedList order, but the merge rule gives the same result
          ' in any order, so the visiting order does not change the outcome.
          For Each sKey In slFS_Alle_SA(sAN)(dtTermin).Keys
            ' Je nach Status von Fertigungsschritt
            Select Case slFertigungsschritte(sAN)(dtTermin)
              Case Fertigungsstatus.Keine_Aufträge
                Select Case slFS_Alle_SA(sAN)(dtTermin)(sKey)
                  Case Fertigungsstatus.Nichts_geplant
                    slFertigungsschritte(sAN)(dtTermin) = Fertigungsstatus.Nichts_geplant
                  Case Fertigungsstatus.Einiges_geplant
                    slFertigungsschritte(sAN)(dtTermin) = Fertigungsstatus.Einiges_geplant
                  Case Fertigungsstatus.Alles_geplant
                    slFertigungsschritte(sAN)(dtTermin) = Fertigungsstatus.Alles_geplant
                  Case Fertigungsstatus.Einiges_begonnen
                    slFertigungsschritte(sAN)(dtTermin) = Fertigungsstatus.Einiges_begonnen
                  Case Fertigungsstatus.Alles_begonnen
                    slFertigungsschritte(sAN)(dtTermin) = Fertigungsstatus.Alles_begonnen
                  Case Fertigungsstatus.Einiges_fertig
                    slFertigungsschritte(sAN)(dtTermin) = Fertigungsstatus.Einiges_fertig
                  Case Fertigungsstatus.Alles_fertig
                    slFertigungsschritte(sAN)(dtTermin) = Fertigungsstatus.Alles_fertig
                End Select
              ' Example: orders with Nichts_geplant and Alles_geplant on one date give
              ' Einiges_geplant; two orders with Alles_fertig stay Alles_fertig.
              Case Fertigungsstatus.Nichts_geplant
                Select Case slFS_Alle_SA(sAN)(dtTermin)(sKey)
                  Case Fertigungsstatus.Nichts_geplant
                    slFertigungsschritte(sAN)(dtTermin) = Fertigungsstatus.Nichts_geplant
                  Case Fertigungsstatus.Einiges_geplant
                    slFertigungsschritte(sAN)(dtTermin) = Fertigungsstatus.Einiges_geplant
                  Case Fertigungsstatus.Alles_geplant
                    slFertigungsschritte(sAN)(dtTermin) = Fertigungsstatus.Einiges_geplant
                  Case Fertigungsstatus.Einiges_begonnen
                    slFertigungsschritte(sAN)(dtTermin) = Fertigungsstatus.Einiges_begonnen
                  Case Fertigungsstatus.Alles_begonnen
                    slFertigungsschritte(sAN)(dtTermin) = Fertigungsstatus.Einiges_begonnen
                  Case Fertigungsstatus.Einiges_fertig
                    slFertigungsschritte(sAN)(dtTermin) = Fertigungsstatus.Einiges_fertig
                  Case Fertigungsstatus.Alles_fertig
                    slFertigungsschritte(sAN)(dtTermin) = Fertigungsstatus.Einiges_fertig
                End Select
              Case Fertigungsstatus.Einiges_geplant
                Select Case slFS_Alle_SA(sAN)(dtTermin)(sKey)
                  Case Fertigungsstatus.Nichts_geplant
                    slFertigungsschritte(sAN)(dtTermin) = Fertigungsstatus.Einiges_geplant
                  Case Fertigungsstatus.Einiges_geplant
                    slFertigungsschritte(sAN)(dtTermin) = Fertigungsstatus.Einiges_geplant
                  Case Fertigungsstatus.Alles_geplant
                    slFertigungsschritte(sAN)(dtTermin) = Fertigungsstatus.Einiges_geplant
                  Case Fertigungsstatus.Einiges_begonnen
                    slFertigungsschritte(sAN)(dtTermin) = Fertigungsstatus.Einiges_begonnen
                  Case Fertigungsstatus.Alles_begonnen
                    slFertigungsschritte(sAN)(dtTermin) = Fertigungsstatus.Einiges_begonnen
                  Case Fertigungsstatus.Einiges_fertig
                    slFertigungsschritte(sAN)(dtTermin) = Fertigungsstatus.Einiges_fertig
                  Case Fertigungsstatus.Alles_fertig
                    slFertigungsschritte(sAN)(dtTermin) = Fertigungsstatus.Einiges_fertig
                End Select
              Case Fertigungsstatus.Alles_geplant
                Select Case slFS_Alle_SA(sAN)(dtTermin)(sKey)
                  Case Fertigungsstatus.Nichts_geplant
                    slFertigungsschritte(sAN)(dtTermin) = Fertigungsstatus.Einiges_geplant
                  Case Fertigungsstatus.Einiges_geplant
                    slFertigungsschritte(sAN)(dtTermin) = Fertigungsstatus.Einiges_geplant
                  Case Fertigungsstatus.Alles_geplant
                    slFertigungsschritte(sAN)(dtTermin) = Fertigungsstatus.Alles_geplant
                  Case Fertigungsstatus.Einiges_begonnen
                    slFertigungsschritte(sAN)(dtTermin) = Fertigungsstatus.Einiges_begonnen
                  Case Fertigungsstatus.Alles_begonnen
                    slFertigungsschritte(sAN)(dtTermin) = Fertigungsstatus.Einiges_begonnen
                  Case Fertigungsstatus.Einiges_fertig
                    slFertigungsschritte(sAN)(dtTermin) = Fertigungsstatus.Einiges_fertig
                  Case Fertigungsstatus.Alles_fertig
                    slFertigungsschritte(sAN)(dtTermin) = Fertigungsstatus.Einiges_fertig
                End Select
              Case Fertigungsstatus.Einiges_begonnen
                Select Case slFS_Alle_SA(sAN)(dtTermin)(sKey)
                  Case Fertigungsstatus.Nichts_geplant
                    slFertigungsschritte(sAN)(dtTermin) = Fertigungsstatus.Einiges_begonnen
                  Case Fertigungsstatus.Einiges_geplant
                    slFertigungsschritte(sAN)(dtTermin) = Fertigungsstatus.Einiges_begonnen
                  Case Fertigungsstatus.Alles_geplant
                    slFertigungsschritte(sAN)(dtTermin) = Fertigungsstatus.Einiges_begonnen
                  Case Fertigungsstatus.Einiges_begonnen
                    slFertigungsschritte(sAN)(dtTermin) = Fertigungsstatus.Einiges_begonnen
                  Case Fertigungsstatus.Alles_begonnen
                    slFertigungsschritte(sAN)(dtTermin) = Fertigungsstatus.Einiges_begonnen
                  Case Fertigungsstatus.Einiges_fertig
                    slFertigungsschritte(sAN)(dtTermin) = Fertigungsstatus.Einiges_fertig
                  Case Fertigungsstatus.Alles_fertig
                    slFertigungsschritte(sAN)(dtTermin) = Fertigungsstatus.Einiges_fertig
                End Select
              Case Fertigungsstatus.Alles_begonnen
                Select Case slFS_Alle_SA(sAN)(dtTermin)(sKey)
                  Case Fertigungsstatus.Nichts_geplant
                    slFertigungsschritte(sAN)(dtTermin) = Fertigungsstatus.Einiges_begonnen
                  Case Fertigungsstatus.Einiges_geplant
                    slFertigungsschritte(sAN)(dtTermin) = Fertigungsstatus.Einiges_begonnen
                  Case Fertigungsstatus.Alles_geplant
                    slFertigungsschritte(sAN)(dtTermin) = Fertigungsstatus.Einiges_begonnen
                  Case Fertigungsstatus.Einiges_begonnen
                    slFertigungsschritte(sAN)(dtTermin) = Fertigungsstatus.Einiges_begonnen
                  Case Fertigungsstatus.Alles_begonnen
                    slFertigungsschritte(sAN)(dtTermin) = Fertigungsstatus.Alles_begonnen
                  Case Fertigungsstatus.Einiges_fertig
                    slFertigungsschritte(sAN)(dtTermin) = Fertigungsstatus.Einiges_fertig
                  Case Fertigungsstatus.Alles_fertig
                    slFertigungsschritte(sAN)(dtTermin) = Fertigungsstatus.Einiges_fertig
                End Select
              ' Once any order is partly or fully finished and the orders do not all agree, the
              ' date stays at Einiges_fertig.
              Case Fertigungsstatus.Einiges_fertig
                Select Case slFS_Alle_SA(sAN)(dtTermin)(sKey)
                  Case Fertigungsstatus.Nichts_geplant
                    slFertigungsschritte(sAN)(dtTermin) = Fertigungsstatus.Einiges_fertig
                  Case Fertigungsstatus.Einiges_geplant
                    slFertigungsschritte(sAN)(dtTermin) = Fertigungsstatus.Einiges_fertig
                  Case Fertigungsstatus.Alles_geplant
                    slFertigungsschritte(sAN)(dtTermin) = Fertigungsstatus.Einiges_fertig
                  Case Fertigungsstatus.Einiges_begonnen
                    slFertigungsschritte(sAN)(dtTermin) = Fertigungsstatus.Einiges_fertig
                  Case Fertigungsstatus.Alles_begonnen
                    slFertigungsschritte(sAN)(dtTermin) = Fertigungsstatus.Einiges_fertig
                  Case Fertigungsstatus.Einiges_fertig
                    slFertigungsschritte(sAN)(dtTermin) = Fertigungsstatus.Einiges_fertig
                  Case Fertigungsstatus.Alles_fertig
                    slFertigungsschritte(sAN)(dtTermin) = Fertigungsstatus.Einiges_fertig
                End Select
              Case Fertigungsstatus.Alles_fertig
                Select Case slFS_Alle_SA(sAN)(dtTermin)(sKey)
                  Case Fertigungsstatus.Nichts_geplant
                    slFertigungsschritte(sAN)(dtTermin) = Fertigungsstatus.Einiges_fertig
                  Case Fertigungsstatus.Einiges_geplant
                    slFertigungsschritte(sAN)(dtTermin) = Fertigungsstatus.Einiges_fertig
                  Case Fertigungsstatus.Alles_geplant
                    slFertigungsschritte(sAN)(dtTermin) = Fertigungsstatus.Einiges_fertig
                  Case Fertigungsstatus.Einiges_begonnen
                    slFertigungsschritte(sAN)(dtTermin) = Fertigungsstatus.Einiges_fertig
                  Case Fertigungsstatus.Alles_begonnen
                    slFertigungsschritte(sAN)(dtTermin) = Fertigungsstatus.Einiges_fertig
                  Case Fertigungsstatus.Einiges_fertig
                    slFertigungsschritte(sAN)(dtTermin) = Fertigungsstatus.Einiges_fertig
                  Case Fertigungsstatus.Alles_fertig
                    slFertigungsschritte(sAN)(dtTermin) = Fertigungsstatus.Alles_fertig
                End Select
            End Select
          Next
        Next
      Next

      ' Lets the window handle pending messages before the long row pass starts.
      System.Windows.Forms.Application.DoEvents()

      ' Unbinds the tree, so it does not display the old table while dtTreeView is being replaced.
      tlAuftrag.DataSource = Nothing

      ' TreeviewListe mit allen Aufträgen und Unteraufträgen aufbauen und füllen
      dtTreeView = New DataTable
      ' Reads the customer-order reservations (not internal production) due between datVon and
      ' datBis. AND binds tighter than OR, so a row passes when it is open, or when it is done and
      ' at Ebene 1. ID is "Auftrag/Position/Position/Ebene". The ORDER BY keeps each order's rows
      ' in hierarchy order, which the parent search relies on. KommLager supplies the order's
      ' picking Lagerort, and Produktionsplan supplies the WunschKW/LieferKW overrides.
      sSQL = "SELECT "
      sSQL &= "  Reservierungen.Auftragsnummer,Reservierungen.Auftragsposition,Reservierungen.Position,Reservierungen.Ebene, "
      sSQL &= "  Reservierungen.Auftragsnummer+'/'+CONVERT(VARCHAR(MAX),Reservierungen.Auftragsposition)+'/'+CONVERT(VARCHAR(MAX),Reservierungen.Position)+'/'+CONVERT(VARCHAR(MAX),Reservierungen.Ebene) AS ID, "
      sSQL &= "  Reservierungen.Artikelnummer, Reservierungen.Art, Reservierungen.Bezeichnung1,"
      sSQL &= "  Reservierungen.Bezeichnung2, Reservierungen.Bezeichnung3, KommLager.Lagerort, "
      sSQL &= "  Reservierungen.gew_Termin, Reservierungen.best_Termin, Reservierungen.Liefertermin, "
      sSQL &= "  Reservierungen.Kommission, Reservierungen.Kundennummer, Reservierungen.Kundenname, "
      sSQL &= "  Reservierungen.Auftragsmenge, Reservierungen.Ablieferung, IsNull(Reservierungen.Auftragsmenge,0)-IsNull(Reservierungen.Menge_Warenentnahme,0) AS Rückstand, "
      sSQL &= "  IsNull(Reservierungen.Menge_Warenentnahme,0) AS Entnahme, IsNull(Reservierungen.Erledigt,0) AS Erledigt, "
      sSQL &= "  IsNull(Artikelstamm.KeinLager,0) AS KeinLager, "
      sSQL &= "  Produktionsplan.WunschKW,Produktionsplan.LieferKW "
      sSQL &= "FROM"
      sSQL &= "  Reservierungen "
      sSQL &= "  LEFT OUTER JOIN KommLager ON Reservierungen.Auftragsnummer = KommLager.Belegnummer AND Reservierungen.Auftragsposition = KommLager.Position "
      sSQL &= "  LEFT OUTER JOIN Artikelstamm ON Artikelstamm.Artikelnummer=Reservierungen.Artikelnummer "
      sSQL &= vbTab & "LEFT OUTER JOIN Produktionsplan ON Produktionsplan.Auftragsnummer=Reservierungen.Auftragsnummer AND Produktionsplan.Auftragsposition=Reservierungen.Auftragsposition "
      sSQL &= "WHERE "
      sSQL &= "  ( "
      sSQL &= "    (Reservierungen.Liefertermin >= " & DBSDate(NINT(datVon.EditValue)) & " AND Reservierungen.Liefertermin <= " & DBSDate(NINT(datBis.EditValue)) & ") "
      sSQL &= "  ) "
      sSQL &= "  AND NOT Reservierungen.Bemerkungen1='Interner Fertigungsauftrag' "
      sSQL &= " AND (IsNull(Reservierungen.Erledigt,0)=0 OR (IsNull(Reservierungen.Erledigt,0)=1) AND Reservierungen.Ebene=1) "
      sSQL &= "ORDER BY "
      sSQL &= "  Reservierungen.Auftragsnummer, Reservierungen.Auftragsposition, Reservierungen.Position, Reservierungen.Ebene"

      BarStaticItem2.Caption = "Lade Aufträge..."
      BarStaticItem2.Refresh()
      DBSRead(dtTreeView, sSQL)

      ' Computed columns filled by the row pass. Kennzeichen and OB get defaults on every row.
      ' PlanKW, Liefertermin_Best and ParentID stay DBNull when no branch sets them.
      dtTreeView.Columns.Add("ParentID")
      dtTreeView.Columns.Add("KommStatus", GetType(Integer))
      dtTreeView.Columns.Add("Kennzeichen", GetType(Integer))
      dtTreeView.Columns.Add("Bestellstatus", GetType(Integer))
      dtTreeView.Columns.Add("Liefertermin_Best", GetType(DateTime))
      dtTreeView.Columns.Add("Fertigungsstatus", GetType(Integer))
      dtTreeView.Columns.Add("Liefertermin_Fert", GetType(DateTime))
      dtTreeView.Columns.Add("Fertigungsschritte", GetType(Integer))
      dtTreeView.Columns.Add("PlanKW")
      dtTreeView.Columns.Add("Fehlteile", GetType(Double))
      dtTreeView.Columns.Add("Auftragsdatum", GetType(Date))
      dtTreeView.Columns.Add("FehlteilKommLager", GetType(Boolean))
      dtTreeView.Columns.Add("NettoFehlteile", GetType(Double))
      dtTreeView.Columns.Add("MengeKommlager", GetType(Double))
      dtTreeView.Columns.Add("OB", GetType(Boolean))

      If dtTreeView Is Nothing Then Exit Sub

      ' hier die Hierarchiebäume aufbauen
      For lZeile As Integer = 0 To dtTreeView.Rows.Count - 1
        If lZeile Mod 100 = 0 Then
          BarStaticItem2.Caption = "Erstelle Hierarchiebäume (" & (lZeile + 1).ToString("N0") & "/" & dtTreeView.Rows.Count.ToString("N0") & ")"
          BarStaticItem2.Refresh()
        End If

        ' Ebene 1 rows are roots with an empty ParentID. A deeper row takes the nearest earlier
        ' row with a smaller Ebene: for rows at Ebene 1, 2, 3, 2, the fourth row's parent is the
        ' first. If no such row is found, ParentID stays DBNull.
        If NINI(dtTreeView.Rows(lZeile)("Ebene")) = 1 Then
          dtTreeView.Rows(lZeile)("ParentID") = String.Empty
        Else
          For lParent As Integer = lZeile To 0 Step -1
            If NINI(dtTreeView.Rows(lParent)("Ebene")) < NINI(dtTreeView.Rows(lZeile)("Ebene")) Then
              dtTreeView.Rows(lZeile)("ParentID") = dtTreeView.Rows(lParent)("ID")
              Exit For
            End If
          Next
        End If

        ' Kennzeichen defaults to -1 and is changed only in the picking branch below; OB can be
        ' set to True in the gross shortage pass.
        dtTreeView.Rows(lZeile)("Kennzeichen") = -1
        dtTreeView.Rows(lZeile)("OB") = False

        ' Reset for each row; it becomes True only when this row's shortage was taken from picking
        ' stock.
        bLieferterminKommLager = False

        ' KommStatus is -1 when the order has no picking location. It is 2 for articles not kept
        ' in stock or with zero Auftragsmenge, and for those rows Rückstand is also forced to 0.
        ' Otherwise bookings and quantities below decide between 0, 1 and 2.
        If NINS(dtTreeView.Rows(lZeile)("Lagerort")).Trim.Length > 0 Then
          If NINI(dtTreeView.Rows(lZeile)("KeinLager"), 0) = 1 _
            OrElse NIND(dtTreeView.Rows(lZeile)("Auftragsmenge"), 0) = 0 Then
            dtTreeView.Rows(lZeile)("KommStatus") = 2
            dtTreeView.Rows(lZeile)("Kennzeichen") = 2
            dtTreeView.Rows(lZeile)("Rückstand") = 0
          Else
            ' Aufträge mit Kommissionierlagerort: Kommstatus 1 oder 2
            sKey = NINS(dtTreeView.Rows(lZeile)("Artikelnummer")) & vbTab & NINS(dtTreeView.Rows(lZeile)("Lagerort"))
            ' Only articles ever booked at this picking location get status 1 or 2. Others get 0
            ' and fall through to the stock-based shortage below.
            If slKommLager.ContainsKey(sKey) Then
              ' Kommstatus = vollständig kommissioniert, wenn: entnahme>=auftragsmenge oder fehlteile>=rückstand
              If NIND(dtTreeView.Rows(lZeile)("Entnahme")) >= NIND(dtTreeView.Rows(lZeile)("Auftragsmenge")) _
                  OrElse (slFehlteileMitKommLager.ContainsKey(sKey) AndAlso slFehlteileMitKommLager(sKey) >= NIND(dtTreeView.Rows(lZeile)("Rückstand"))) Then
                ' A row counts as fully picked when the whole quantity has been withdrawn, or when
                ' the remaining picking stock still covers its Rückstand.
                dtTreeView.Rows(lZeile)("KommStatus") = 2
                dtTreeView.Rows(lZeile)("Kennzeichen") = 2
              Else
                dtTreeView.Rows(lZeile)("KommStatus") = 1
                dtTreeView.Rows(lZeile)("Kennzeichen") = 1
              End If

              ' Draws this row's Rückstand from the remaining picking stock in row order, so
              ' earlier orders are served first. Example: stock 10 and Rückstand 4 give Fehlteile
              ' 0 and leave 6; a later Rückstand of 8 then gives Fehlteile 2 and leaves 0. The key
              ' stays at 0 once it is used up, so later rows still take this branch, with
              ' Fehlteile equal to their Rückstand.
              If slFehlteileMitKommLager.ContainsKey(sKey) Then
                If NIND(dtTreeView.Rows(lZeile)("Rückstand")) > slFehlteileMitKommLager(sKey) Then
                  dtTreeView.Rows(lZeile)("Fehlteile") = NIND(dtTreeView.Rows(lZeile)("Rückstand")) - slFehlteileMitKommLager(sKey)
                  dtTreeView.Rows(lZeile)("NettoFehlteile") = NIND(dtTreeView.Rows(lZeile)("Rückstand")) - slFehlteileMitKommLager(sKey)
                Else
                  dtTreeView.Rows(lZeile)("Fehlteile") = 0
                  dtTreeView.Rows(lZeile)("NettoFehlteile") = 0
                End If
                If NIND(dtTreeView.Rows(lZeile)("Rückstand")) >= slFehlteileMitKommLager(sKey) Then
                  slFehlteileMitKommLager(sKey) = 0
                Else
                  slFehlteileMitKommLager(sKey) = slFehlteileMitKommLager(sKey) - NIND(dtTreeView.Rows(lZeile)("Rückstand"))
                End If
                dtTreeView.Rows(lZeile)("FehlteilKommLager") = True
                ' Tells both stock-based calculations below to skip this row, since its shortage
                ' already comes from picking stock.
                bLieferterminKommLager = True
              End If
            Else
              dtTreeView.Rows(lZeile)("KommStatus") = 0
            End If
          End If
        Else
          dtTreeView.Rows(lZeile)("KommStatus") = -1
        End If

        sFTKey = NINS(dtTreeView.Rows(lZeile)("Auftragsnummer")) & "/" & NINI(dtTreeView.Rows(lZeile)("Auftragsposition")).ToString() & "/" & NINI(dtTreeView.Rows(lZeile)("Position")).ToString()
        sKey = NINS(dtTreeView.Rows(lZeile)("Artikelnummer"))
        ' The row's Liefertermin is the cut-off for which future supply and demand count against
        ' it.
        dtTermin = NINT(dtTreeView.Rows(lZeile)("Liefertermin"))

        ' PlanKW eintragen
        If NINS(dtTreeView.Rows(lZeile)("WunschKW")).Length > 4 Then
          ' Production-plan weeks override the reservation's gew_Termin and best_Termin when they
          ' are longer than four characters; both are reformatted further down.
          dtTreeView.Rows(lZeile)("gew_Termin") = NINS(dtTreeView.Rows(lZeile)("WunschKW"))
        End If
        If NINS(dtTreeView.Rows(lZeile)("LieferKW")).Length > 4 Then
          dtTreeView.Rows(lZeile)("best_Termin") = NINS(dtTreeView.Rows(lZeile)("LieferKW"))
        End If

        ' Auftragsdatum repeats the Liefertermin as a typed Date column.
        dtTreeView.Rows(lZeile)("Auftragsdatum") = dtTermin

        ' Fehlteile ermitteln
        If Not bLieferterminKommLager Then
          ' Gross shortage. It starts at minus Rückstand (0 for KeinLager articles), adds free
          ' stock and subtracts minimum stock. It then counts supply and demand due on or before
          ' the Liefertermin, and after that open purchase lines. Whatever stays negative is the
          ' shortage.
          sKey = NINS(dtTreeView.Rows(lZeile)("Artikelnummer"))
          dtTreeView.Rows(lZeile)("FehlteilKommLager") = False

          If NINI(dtTreeView.Rows(lZeile)("KeinLager"), 0) = 1 Then       ' Beistellteil
            dFehlteile = 0
          Else                                                            ' kein Beistellteil
            ' Bestand zuziehen
            dFehlteile = -NIND(dtTreeView.Rows(lZeile)("Rückstand"))

          End If

          ' Example: Rückstand 10, free stock 3 and Mindestbestand 2 give -9. An earlier internal
          ' order with Rückstand 4 gives -5. Another order's top-level reservation of 6 with no
          ' picking stock gives -11. A purchase line of 8 gives -3, so Fehlteile is 3.
          If dFehlteile < 0 Then
            ' Lagerbestand zuziehen
            If slLagerbestand.ContainsKey(sKey) Then
              dFehlteile += slLagerbestand(sKey)
            End If

            ' Mindestbestand abziehen
            If slMindestbestand.ContainsKey(sKey) Then
              dFehlteile -= slMindestbestand(sKey)
            End If

            ' Zuerst alle Fertigungsaufträge abarbeiten, die termingleich oder schneller sind
            If slZukunft_Reservierungen.ContainsKey(sKey) Then
              ' The dates ascend, so the loop stops at the first date after this row's
              ' Liefertermin. Reservations on the same date still count, including those ordered
              ' after this row.
              For Each dtZukTermin In slZukunft_Reservierungen(sKey).Keys
                If dtZukTermin > dtTermin Then
                  ' Fertigungsaufträge sind zu langsam
                  Exit For
                End If

                For Each sZukKey In slZukunft_Reservierungen(sKey)(dtZukTermin).Keys
                  For Each drRes As DataRow In slZukunft_Reservierungen(sKey)(dtZukTermin)(sZukKey)
                    ' Reservations of the same Auftrag and position are ignored. Open internal
                    ' production at Position 0 adds its Rückstand as supply. Other orders'
                    ' top-level rows, and their sub-rows without children (OB = 0), subtract their
                    ' Rückstand but add back their stock at their own picking location. A sub-row
                    ' that has children only sets this row's OB flag.
                    If NINS(dtTreeView.Rows(lZeile)("Auftragsnummer")) = NINS(drRes("Auftragsnummer")) AndAlso NINI(dtTreeView.Rows(lZeile)("Auftragsposition")) = NINI(drRes("Auftragsposition")) Then
                      ' eigener Auftrag
                    ElseIf NINS(drRes("Intern")) = "Interner Fertigungsauftrag" AndAlso NINI(drRes("Position")) = 0 Then
                      ' Ergänzung für Serienartikel
                      dFehlteile += NIND(drRes("Rückstand"))
                    ElseIf NINI(drRes("Position")) = 0 Then
                      ' von anderem Auftrag reservierte Oberbaugruppen
                      dFehlteile -= NIND(drRes("Rückstand"))
                      If slLagerverwaltung.ContainsKey(NINS(drRes("Artikelnummer")) & vbTab & NINS(drRes("Lagerort"))) Then
                        dFehlteile += slLagerverwaltung(NINS(drRes("Artikelnummer")) & vbTab & NINS(drRes("Lagerort")))
                      End If
                    ElseIf NINI(drRes("OB")) = 0 Then
                      ' von anderem Auftrag reservierte Unterbaugruppen
                      dFehlteile -= NIND(drRes("Rückstand"))
                      If slLagerverwaltung.ContainsKey(NINS(drRes("Artikelnummer")) & vbTab & NINS(drRes("Lagerort"))) Then
                        dFehlteile += slLagerverwaltung(NINS(drRes("Artikelnummer")) & vbTab & NINS(drRes("Lagerort")))
                      End If
                    Else
                      ' OB is set only in this gross pass; the net pass leaves it unchanged.
                      dtTreeView.Rows(lZeile)("OB") = True
                    End If
                  Next
                Next
              Next
            End If

            ' Supply already covers the demand, so purchase lines are not consulted.
            If dFehlteile >= 0 Then
              ' alle Fertigungsteile sind schneller als der Liefertermin
              dtTreeView.Rows(lZeile)("Fehlteile") = 0
            Else
              ' Dann alle Bestellungen abarbeiten, die termingleich oder schneller sind
              If slZukunft_Bestellungen.ContainsKey(sKey) Then
                ' Open purchase lines due on or before the Liefertermin add their Rückstand when
                ' they are linked to no Auftrag, or to this Auftrag and position. Lines linked to
                ' other orders are left for those orders.
                For Each dtZukTermin In slZukunft_Bestellungen(sKey).Keys
                  If dtZukTermin > dtTermin Then
                    ' Bestellungen sind zu langsam
                    Exit For
                  End If

                  For Each drBest As DataRow In slZukunft_Bestellungen(sKey)(dtZukTermin)
                    If NINS(drBest("Auftragsnummer")).Length = 0 _
                        OrElse (NINS(dtTreeView.Rows(lZeile)("Auftragsnummer")) = NINS(drBest("Auftragsnummer")) _
                        AndAlso NINI(dtTreeView.Rows(lZeile)("Auftragsposition")) = NINI(drBest("Auftragsposition"))) Then
                      dFehlteile += NIND(drBest("Rückstand"))
                      ' Exit For leaves only the current date's lines. Later dates can still add,
                      ' which keeps the value non-negative.
                      If dFehlteile >= 0 Then
                        Exit For
                      End If
                    End If
                  Next
                Next
              End If
            End If

            ' A remaining negative balance is stored as a positive shortage, for example -3
            ' becomes Fehlteile 3.
            If dFehlteile >= 0 Then
              dtTreeView.Rows(lZeile)("Fehlteile") = 0
            Else
              ' Fehlteile auf Lager eintragen
              dtTreeView.Rows(lZeile)("Fehlteile") = -dFehlteile
            End If
          Else
            dtTreeView.Rows(lZeile)("Fehlteile") = 0
          End If
        End If

        ' Netto-Fehlteile feststellen (d.h. keine -OB und noch nicht entnommen)
        sKey = NINS(dtTreeView.Rows(lZeile)("Artikelnummer")) & vbTab & NINS(dtTreeView.Rows(lZeile)("Lagerort"))
        ' MengeKommlager reads the unconsumed picking stock, so every row of an article at the
        ' same location shows the full quantity.
        If slLagerverwaltung.ContainsKey(sKey) Then
          dtTreeView.Rows(lZeile)("MengeKommlager") = slLagerverwaltung(sKey)
        Else
          dtTreeView.Rows(lZeile)("MengeKommlager") = 0
        End If

        ' Net shortage works like the gross one with these differences. This row's picking stock
        ' counts, minimum stock does not, and incoming internal production and purchase lines are
        ' ignored. On the same date, only reservations sorted before this row compete with it. The
        ' result is capped to the range from 0 to Rückstand.
        If Not bLieferterminKommLager Then
          sKey = NINS(dtTreeView.Rows(lZeile)("Artikelnummer"))
          sFTKey = NINS(dtTreeView.Rows(lZeile)("Auftragsnummer")) & "/" & NINI(dtTreeView.Rows(lZeile)("Auftragsposition")).ToString() & "/" & NINI(dtTreeView.Rows(lZeile)("Position")).ToString()

          If NINI(dtTreeView.Rows(lZeile)("KeinLager"), 0) = 1 Then       ' Beistellteil
            ' Articles not kept in stock have no net shortage.
            dFehlteile = 0
          Else                                                            ' kein Beistellteil
            ' Bestand zuziehen
            dFehlteile = -NIND(dtTreeView.Rows(lZeile)("Rückstand"))

            ' Kommlagermenge zuziehen
            dFehlteile += NIND(dtTreeView.Rows(lZeile)("MengeKommlager"))
          End If

          ' Example: Rückstand 5, picking stock 0 and free stock 2 give -3. Another order's
          ' earlier reservation of 4 gives -7. That exceeds the Rückstand, so NettoFehlteile is 5.
          If dFehlteile < 0 Then
            ' Lagerbestand zuziehen
            If slLagerbestand.ContainsKey(sKey) Then
              dFehlteile += slLagerbestand(sKey)
            End If

            ' Zuerst alle Fertigungsaufträge abarbeiten, die termingleich oder schneller sind
            If slZukunft_Reservierungen.ContainsKey(sKey) Then
              For Each dtZukTermin In slZukunft_Reservierungen(sKey).Keys
                If dtZukTermin > dtTermin Then
                  ' Fertigungsaufträge sind zu langsam
                  Exit For
                End If

                For Each sZukKey In slZukunft_Reservierungen(sKey)(dtZukTermin).Keys
                  ' On the row's own date, only keys that FTKeyVergleich places before this row
                  ' count. Continue is needed instead of Exit because the SortedList orders keys
                  ' as text, where "A/10/0" comes before "A/2/0", while FTKeyVergleich compares
                  ' the positions as numbers.
                  If dtZukTermin = dtTermin AndAlso FTKeyVergleich(sZukKey, sFTKey) >= 0 Then    ' liegt auf oder hinter Position
                    Continue For
                  End If

                  For Each drRes As DataRow In slZukunft_Reservierungen(sKey)(dtZukTermin)(sZukKey)
                    If NINS(dtTreeView.Rows(lZeile)("Auftragsnummer")) = NINS(drRes("Auftragsnummer")) AndAlso NINI(dtTreeView.Rows(lZeile)("Auftragsposition")) = NINI(drRes("Auftragsposition")) Then
                      ' eigener Auftrag
                    ElseIf NINS(drRes("Intern")) = "Interner Fertigungsauftrag" AndAlso NINI(drRes("Position")) = 0 Then
                      ' Ergänzung für Serienartikel
                    ElseIf NINI(drRes("Position")) = 0 Then
                      ' von anderem Auftrag reservierte Oberbaugruppen
                      dFehlteile -= NIND(drRes("Rückstand"))
                      If slLagerverwaltung.ContainsKey(NINS(drRes("Artikelnummer")) & vbTab & NINS(drRes("Lagerort"))) Then
                        dFehlteile += slLagerverwaltung(NINS(drRes("Artikelnummer")) & vbTab & NINS(drRes("Lagerort")))
                      End If
                    ElseIf NINI(drRes("OB")) = 0 Then
                      ' von anderem Auftrag reservierte Unterbaugruppen
                      dFehlteile -= NIND(drRes("Rückstand"))
                      If slLagerverwaltung.ContainsKey(NINS(drRes("Artikelnummer")) & vbTab & NINS(drRes("Lagerort"))) Then
                        dFehlteile += slLagerverwaltung(NINS(drRes("Artikelnummer")) & vbTab & NINS(drRes("Lagerort")))
                      End If
                    Else
                      ' Unterbaugruppe
                    End If
                  Next
                Next
              Next
            End If

            If dFehlteile >= 0 Then
              dtTreeView.Rows(lZeile)("NettoFehlteile") = 0
            Else
              ' The shortage can never exceed what the row itself still needs.
              If Math.Abs(dFehlteile) > NIND(dtTreeView.Rows(lZeile)("Rückstand")) Then
                dtTreeView.Rows(lZeile)("NettoFehlteile") = NIND(dtTreeView.Rows(lZeile)("Rückstand"))
              Else
                dtTreeView.Rows(lZeile)("NettoFehlteile") = Math.Abs(dFehlteile)
              End If
            End If
          Else
            dtTreeView.Rows(lZeile)("NettoFehlteile") = 0
          End If
        End If


        ' Termine als YYYYKW auf YYYY/KW umwandeln
        If NINS(dtTreeView.Rows(lZeile)("best_Termin")).Length > 4 Then
          ' Turns "YYYYKW" text into "YYYY/KW", so "202415" becomes "2024/15"; values of four
          ' characters or fewer stay unchanged.
          dtTreeView.Rows(lZeile)("best_Termin") = NINS(dtTreeView.Rows(lZeile)("best_Termin")).Substring(0, 4) & "/" & NINS(dtTreeView.Rows(lZeile)("best_Termin")).Substring(4)
        End If
        If NINS(dtTreeView.Rows(lZeile)("gew_Termin")).Length > 4 Then
          dtTreeView.Rows(lZeile)("gew_Termin") = NINS(dtTreeView.Rows(lZeile)("gew_Termin")).Substring(0, 4) & "/" & NINS(dtTreeView.Rows(lZeile)("gew_Termin")).Substring(4)
        End If

        ' Fertigungsstatus eintragen
        If NINS(dtTreeView.Rows(lZeile)("Art")) = "Einkaufsartikel" Then
          ' Fertigungsstatus is -1 for Einkaufsartikel, and 99 when the key in sKey has no open
          ' internal production order. Otherwise it is 2 when there are at least as many planned
          ' Leitstand entries as open orders, 1 when there are fewer, and 0 when there are none.
          dtTreeView.Rows(lZeile)("Fertigungsstatus") = -1
        ElseIf slReservierungen.ContainsKey(sKey) Then
          If slLeitstand.ContainsKey(sKey) AndAlso slLeitstand(sKey) > 0 Then
            If slLeitstand(sKey) >= slReservierungen(sKey) Then
              dtTreeView.Rows(lZeile)("Fertigungsstatus") = 2
            Else
              dtTreeView.Rows(lZeile)("Fertigungsstatus") = 1
            End If

            ' PlanKW eintragen, wenn vorhanden
            If slPlanKW.ContainsKey(sKey) Then
              ' PlanKW is only filled for articles that have planned Leitstand entries.
              dtTreeView.Rows(lZeile)("PlanKW") = slPlanKW(sKey)
            End If
          Else
            dtTreeView.Rows(lZeile)("Fertigungsstatus") = 0
          End If
        Else
          dtTreeView.Rows(lZeile)("Fertigungsstatus") = 99
        End If

        ' Fertigungsschritte eintragen
        If slFertigungsschritte.ContainsKey(NINS(dtTreeView.Rows(lZeile)("Artikelnummer"))) Then
          ' Uses the status for the exact Liefertermin when there is one. Otherwise it walks the
          ' ascending dates: each earlier date overwrites the cell, so the latest earlier date
          ' wins. At the first later date, that date's status is taken only if the cell then holds
          ' 99, and the walk stops. Articles without production steps get Unbekannt.
          If slFertigungsschritte(NINS(dtTreeView.Rows(lZeile)("Artikelnummer"))).ContainsKey(NINT(dtTreeView.Rows(lZeile)("Liefertermin"))) _
            Then
            dtTreeView.Rows(lZeile)("Fertigungsschritte") = slFertigungsschritte(NINS(dtTreeView.Rows(lZeile)("Artikelnummer")))(NINT(dtTreeView.Rows(lZeile)("Liefertermin")))
          Else
            dtTreeView.Rows(lZeile)("Fertigungsschritte") = Fertigungsstatus.Keine_Aufträge
            For Each dtSchritt As Date In slFertigungsschritte(NINS(dtTreeView.Rows(lZeile)("Artikelnummer"))).Keys
              If dtSchritt < NINT(dtTreeView.Rows(lZeile)("Liefertermin")) Then
                dtTreeView.Rows(lZeile)("Fertigungsschritte") = slFertigungsschritte(NINS(dtTreeView.Rows(lZeile)("Artikelnummer")))(dtSchritt)
              ElseIf dtSchritt > NINT(dtTreeView.Rows(lZeile)("Liefertermin")) Then
                If NINI(dtTreeView.Rows(lZeile)("Fertigungsschritte")) = 99 Then
                  dtTreeView.Rows(lZeile)("Fertigungsschritte") = slFertigungsschritte(NINS(dtTreeView.Rows(lZeile)("Artikelnummer")))(dtSchritt)
                End If
                Exit For
              End If
            Next
          End If
        Else
          dtTreeView.Rows(lZeile)("Fertigungsschritte") = Fertigungsstatus.Unbekannt
        End If

        ' Einkaufsstatus eintragen
        sKey = NINS(dtTreeView.Rows(lZeile)("Auftragsnummer")) & "/" & NINI(dtTreeView.Rows(lZeile)("Auftragsposition")).ToString() & vbTab & NINS(dtTreeView.Rows(lZeile)("Artikelnummer"))
        ' Bestellstatus is 1 when the order's own purchase link is open and 2 when it is done.
        ' Liefertermin_Best takes BTermin, or GTermin if BTermin is not a date, whenever one holds
        ' a date.
        If slBestellungen.ContainsKey(sKey) Then
          With slBestellungen(sKey)
            If NINI(.Item("Erledigt"), 0) = 0 Then
              dtTreeView.Rows(lZeile)("Bestellstatus") = 1
            Else
              dtTreeView.Rows(lZeile)("Bestellstatus") = 2
            End If

            ' Liefertermin eintragen (B-Termin besser als G-Termin)
            If NINS(.Item("BTermin")).Trim.Length > 0 _
                AndAlso IsDate(.Item("BTermin")) Then
              dtTreeView.Rows(lZeile)("Liefertermin_Best") = NINT(.Item("BTermin"))
            ElseIf NINS(.Item("GTermin")).Trim.Length > 0 _
                AndAlso IsDate(.Item("GTermin")) Then
              dtTreeView.Rows(lZeile)("Liefertermin_Best") = NINT(.Item("GTermin"))
            End If
          End With
        Else
          ' Keine Bestellung zum Auftrag aber dafür eine zum Artikel? dann setze den Status auf bestellt (orange)
          sKey = NINS(dtTreeView.Rows(lZeile)("Artikelnummer"))
          ' Without a link, any open purchase line for the article gives status 1 with its
          ' earliest due date, since Keys(0) of the ascending SortedList is the smallest. With no
          ' open line the status is 0.
          If slZukunft_Bestellungen.ContainsKey(sKey) Then
            dtTreeView.Rows(lZeile)("Bestellstatus") = 1
            dtTreeView.Rows(lZeile)("Liefertermin_Best") = slZukunft_Bestellungen(sKey).Keys(0)
          Else
            dtTreeView.Rows(lZeile)("Bestellstatus") = 0
          End If
        End If

        ' Handles pending window messages after each row, so the progress caption repaints and the
        ' form stays responsive during the rebuild.
        Application.DoEvents()
      Next

      ' The tree builds its hierarchy by matching each row's ParentID against the ID column.
      tlAuftrag.DataSource = dtTreeView
      tlAuftrag.ParentFieldName = "ParentID"
      tlAuftrag.KeyFieldName = "ID"

      ' Only nodes without a parent that also have children are passed to BerechneKommStatus, but
      ' the caption counts every top-level node.
      For Each tlnRoot As DevExpress.XtraTreeList.Nodes.TreeListNode In tlAuftrag.Nodes
        lPos += 1
        BarStaticItem2.Caption = "Berechne Status Kommissionierung (" & lPos.ToString("N0") & "/" & tlAuftrag.Nodes.Count.ToString("N0") & ")"
        BarStaticItem2.Refresh()

        If tlnRoot.ParentNode Is Nothing And tlnRoot.HasChildren Then
          BerechneKommStatus(tlnRoot)
          Application.DoEvents()
        End If
      Next

      ' The caption is cleared only on success; after an error it keeps the last progress text.
      BarStaticItem2.Caption = String.Empty
      BarStaticItem2.Refresh()

    Catch ex As Exception
      ' Errors are logged, not raised; the Finally block still shows the tree and resets the
      ' cursor.
      Universal4.FileIO.WriteErrorLog(ex)
    Finally
      tlAuftrag.Visible = True
      Me.Cursor = Cursors.Default
    End Try
  End Sub

  ''' <summary>
  ''' Compares two Auftragsnummer/Auftragsposition/Position keys, the order number as text and
  ''' both positions as numbers.
  ''' </summary>
  Private Shared Function FTKeyVergleich(ByVal sKey1 As String, ByVal sKey2 As String) As Integer
    ' Both keys need at least three "/"-separated parts, and the last two must convert with CInt;
    ' otherwise an exception is raised.
    Dim a1 As String() = sKey1.Split("/"c)
    Dim a2 As String() = sKey2.Split("/"c)
    ' Everything before the last two parts is joined back and compared as text, ignoring case. An
    ' order number that itself contains "/" therefore still compares as one value.
    Dim iVgl As Integer = StrComp(String.Join("/", a1, 0, a1.Length - 2), String.Join("/", a2, 0, a2.Length - 2), CompareMethod.Text)
    If iVgl <> 0 Then Return iVgl
    ' Positions compare as integers, so "A/2/0" sorts before "A/10/0", the reverse of plain text
    ' order.
    iVgl = CInt(a1(a1.Length - 2)).CompareTo(CInt(a2(a2.Length - 2)))
    If iVgl <> 0 Then Return iVgl
    ' Position is the last tie-breaker: "A/2/0" against "A/2/5" gives a negative result, and equal
    ' keys give 0.
    Return CInt(a1(a1.Length - 1)).CompareTo(CInt(a2(a2.Length - 1)))
  End Function

End Class
