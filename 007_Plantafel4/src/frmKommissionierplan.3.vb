Imports BAU_Layout4.clsReadBAUObj
Imports BAU_Layout4.clsRessource
Imports Universal4.FileFilters
Imports Universal4.Formulars
Imports Universal4.GridViews
Imports Universal4.TreeListViews
Imports Universal4.Logfiles
Imports Universal4
Imports EVVOVIA
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Nodes
Imports Universal4.Drucken
Imports Universal4.Enumerations
Imports BAU_Layout4
Imports BAU_VB4
Imports ValdaTro
Imports PelveNo
Imports Universal4.BarcodeGeneration
Imports ValbeRix
Imports Universal4.FTP

Partial Public Class frmKommissionierplan
    Inherits DevExpress.XtraEditors.XtraForm

#Region "Kommissionierlager"

    ''' <summary>
    ''' Liefert eine Liste aller kommissionierten Materialien und Bauteile
    ''' </summary>
    ''' <param name="Kommissionslager"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function getKommissionierteMengen(ByVal Kommissionslager As String) As DataTable

        'Bestand holen
        Try

            Dim dtDaten As New DataTable()
            Dim SQL_auslagern As String = String.Empty

            ' Sums all quantities per article, place and batch in the given picking store. Single
            ' quotes are doubled to keep the value inside the SQL literal.
            SQL_auslagern = "SELECT Artikelnummer," &
                            "Lagerort," &
                            "Chargennummer, " &
                            "SUM(Menge) AS KommMenge " &
                            "  FROM Lagerverwaltung " &
                            " WHERE Lagerort = '" & Replace(Kommissionslager, "'", "''") & "' " &
                            " GROUP BY Artikelnummer, Lagerort, Chargennummer "

            Database.DBSRead(dtDaten, SQL_auslagern, Nothing, False, True)
            Return dtDaten

        Catch ex As Exception
            ' Errors are logged and Nothing is returned, so callers must check for Nothing before
            ' using the table.
            FileIO.WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
            Return Nothing
        Finally
            ' Runs on success and on error alike.
            Meldungen_ausgeben(New StackFrame().GetMethod().Name)
        End Try

    End Function

#End Region

#Region "Auftragsstückliste"

    ''' <summary>
    ''' Liefert eine Liste aller Bauteile, welche Produktionsrelevant sind.
    ''' </summary>
    ''' <param name="Auftragsnummer"></param>
    ''' <param name="Auftragsposition"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function getAuftragsstückliste(ByVal Auftragsnummer As String, ByVal Auftragsposition As String) As DataTable

        Try

            Dim dtDaten As New DataTable()
            Dim SQL_auslagern As String = String.Empty

            ' GID and PGID start empty and are filled by Auftragsstückliste_bearbeiten and the
            ' hierarchy. Status starts at -1 until Auftragsstückliste_Status_setzen runs.
            ' BenötigteMenge is the order quantity minus what was already withdrawn, e.g. 10
            ' ordered and 4 withdrawn gives 6. Rows with Auftragsmenge 0 or less are left out. Val
            ' turns a non-numeric position into 0.
            SQL_auslagern = "SELECT '' AS [GID], '' AS PGID, Res.Auftragsnummer, Res.Auftragsposition, " &
                            "       Res.Artikelnummer, Res.Bezeichnung1, Res.Bezeichnung2, " &
                            "       Res.Bezeichnung3, Res.Art, ArtSt.KeinLager, " &
                            "       ArtSt.Zeichnungsnummer, ArtSt.Artikeleinheit, " &
                            "       Res.Auftragsmenge, Res.Ablieferung, Res.Menge_Warenentnahme, " &
                            "       Res.Position, Res.Ebene, Res.Oberbaugruppe, " &
                            "       CONVERT(bit,0) AS Drucken, " &
                            "       CONVERT(bit,0) AS Kommissionieren, " &
                            "       CONVERT(bit,0) AS isKANBAN, " &
                            "       CONVERT(bit,0) AS isOberbaugruppe, " &
                            "       (Res.Auftragsmenge - Menge_Warenentnahme) AS BenötigteMenge, " &
                            "       -1 AS [Status], " &
                            "       CONVERT(bit,IsNull(ArtSt1.KeineKommissionierung,0)) AS keineKommissionierung " &
                            "  FROM Reservierungen AS Res" &
                            " LEFT OUTER JOIN Artikelstamm AS ArtSt " &
                            "    ON Res.Artikelnummer = ArtSt.Artikelnummer" &
                            " LEFT OUTER JOIN Artikelstamm1 AS ArtSt1 " &
                            "    ON Res.Artikelnummer = ArtSt1.Artikelnummer " &
                            " WHERE Res.Auftragsnummer = '" & Replace(Auftragsnummer, "'", "''") & "' " &
                            "   AND Res.Auftragsposition = " & Val(Auftragsposition) & " " &
                            "   AND Res.Auftragsmenge > 0 " &
                            " ORDER BY Res.Position "

            Database.DBSRead(dtDaten, SQL_auslagern, Nothing, False, True)
            Return dtDaten

        Catch ex As Exception
            FileIO.WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
            Return Nothing
        Finally
            Meldungen_ausgeben(New StackFrame().GetMethod().Name)
        End Try

    End Function

    ''' <summary>
    ''' Bereinigt die Liste um bereits Kommissionierte Bauteile
    ''' </summary>
    ''' <param name="Auftragsstückliste"></param>
    ''' <param name="BereitsKommissioniert"></param>
    ''' <remarks></remarks>
    Private Sub Auftragsstückliste_bearbeiten(ByRef Auftragsstückliste As DataTable, ByRef BereitsKommissioniert As DataTable)

        Dim RowMatch() As DataRow

        Try

            '1. Wir laufen alle Auftragszeilen ab.
            For Each itmAuftragsposition As DataRow In Auftragsstückliste.Rows

                '1.2. Zunächst müssen wir schauen, ob eventuell schon Bauteile  kommissioniert wurden
                RowMatch = BereitsKommissioniert.Select("Artikelnummer = '" & NINS(itmAuftragsposition("Artikelnummer"), "", "") & "'")

                ' Picked quantities are matched on Artikelnummer only, across all places and
                ' batches. KommMenge is reduced in place so the same picked quantity is not
                ' credited to a second order line with that article. Example: needed 10 and picked
                ' 4 gives needed 6. Needed 3 and picked 5 gives needed 0 and leaves 2 for the next
                ' line.
                For Each itmKommTeil As DataRow In RowMatch

                    Dim SwitchBereichDef1 As Boolean = True
                    ' Select Case True runs the first Case whose comparison is True. Comparisons
                    ' use NIND, so a null quantity counts as 0.
                    Select Case SwitchBereichDef1

                        Case NIND(itmAuftragsposition("BenötigteMenge"), 0, 0) = NIND(itmKommTeil("KommMenge"), 0, 0)
                            'Alles Ok wurde als Kommissioniert anerkannt
                            '...also auf Null setzen, weil vollständig kommissioniert
                            itmAuftragsposition("BenötigteMenge") = 0
                            itmKommTeil("KommMenge") = 0

                        Case NIND(itmAuftragsposition("BenötigteMenge"), 0, 0) > NIND(itmKommTeil("KommMenge"), 0, 0)
                            'Mehr Benötigt als kommissioniert => Der Rest muss weiter kommissioniert werden
                            itmAuftragsposition("BenötigteMenge") -= itmKommTeil("KommMenge")
                            itmKommTeil("KommMenge") = 0

                        Case NIND(itmAuftragsposition("BenötigteMenge"), 0, 0) < NIND(itmKommTeil("KommMenge"), 0, 0)
                            'Mehr kommissioniert, als benötigt werden => Sollte aber, weil es als Kommissioniert gekennzeichnet wurde auch so bleiben.
                            itmKommTeil("KommMenge") -= itmAuftragsposition("BenötigteMenge")
                            itmAuftragsposition("BenötigteMenge") = 0

                    End Select


                Next

                ''Dann müssen wir noch prüfen, ob dafür Dinge kommissioniert werden müssen.
                RowMatch = Auftragsstückliste.Select("Oberbaugruppe = '" & NINS(itmAuftragsposition("Artikelnummer"), "", "") & "' " &
                                                     " AND Position > " & NINI(itmAuftragsposition("Position"), 0, 0) & " " &
                                                     " AND Ebene > " & NINI(itmAuftragsposition("Ebene"), 0, 0) & " ", "Position ASC")

                ' A row counts as Oberbaugruppe when any later row at any deeper Ebene names its
                ' article as Oberbaugruppe.
                If RowMatch.Length > 0 Then
                    itmAuftragsposition("isOberbaugruppe") = True
                Else
                    itmAuftragsposition("isOberbaugruppe") = False
                End If


                ''Dann kann es noch sein, dass es sich um ein KANBAN-Material handelt. Auch dieses hat kein Lager
                If NINI(itmAuftragsposition("KeinLager"), 0, 0) = 1 Then
                    ' KeinLager = 1 marks KANBAN material. A null counts as 0 and so as not
                    ' KANBAN.
                    itmAuftragsposition("isKANBAN") = True
                Else
                    itmAuftragsposition("isKANBAN") = False
                End If

                ''Wir kommissionieren, wenn es keinen Bestand gibt, bei der Komponente oder bei der Oberbaugruppe

                If NINB(itmAuftragsposition("isOberbaugruppe"), False) _
                    Or NINB(itmAuftragsposition("isKANBAN"), False) _
                    Or NINB(itmAuftragsposition("keineKommissionierung"), False) _
                    Or NIND(itmAuftragsposition("BenötigteMenge"), 0, 0) <= 0 Then

                    '..nix machen, weil:
                    ' Eine Kommissionierung bei Oberbauguppen immer Blödsinn..
                    ' KANBAN wird im Lager immer verbaut nicht kommissioniert.
                    ' Teile, welche keine Kommissionierung benötigen, brauchen auch keine.
                    itmAuftragsposition("Kommissionieren") = False
                Else
                    ' Picking is needed only for a part that is no assembly, no KANBAN, not
                    ' excluded by KeineKommissionierung, and still has BenötigteMenge above 0.
                    itmAuftragsposition("Kommissionieren") = True
                End If

                'GUID vergeben als eindeutiger Index
                itmAuftragsposition("GID") = Guid.NewGuid.ToString

            Next

            ' Runs only after the loop above has given every row a GID, because the hierarchy
            ' copies a parent's GID into its children's PGID. Called any earlier, PGID would stay
            ' empty.
            Hierarchie_erstellen(Auftragsstückliste)


        Catch ex As Exception
            FileIO.WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
        Finally
            Meldungen_ausgeben(New StackFrame().GetMethod().Name)
        End Try

    End Sub

    ''' <summary>
    ''' Es soll eine Hierarchie erstellt werden, bei denen die Kommissinierung der darunterliegenden Teile welche zu einen größeren Unterteil gehören zusammen gehört.
    ''' </summary>
    ''' <param name="Auftragsstückliste"></param>
    ''' <remarks></remarks>
    Private Sub Hierarchie_erstellen(ByRef Auftragsstückliste As DataTable)
        'Variablen
        Dim RowMatchItems As DataRow()

        Try

            ' Every row is visited as a possible parent, including rows that are themselves
            ' children, so the PGID of deeper rows is written again on each visit.
            For Each itmSt As DataRow In Auftragsstückliste.Rows
                'Für alle Baugruppen
                'Jetzt müssen wir die darunterliegende Hierarchie Ebene ermitteln für die Baugruppe

                'Schauen wir mal, ob eine eine kleinere Baugruppe hat, wo das Kind auch reinpasst.
                RowMatchItems = Auftragsstückliste.Select("Oberbaugruppe = '" & NINS(itmSt("Artikelnummer"), "", "") & "' " &
                                                          " AND Position > " & NINI(itmSt("Position"), 0, 0) & " " &
                                                          " AND Ebene = " & NINI(itmSt("Ebene"), 0, 0) + 1 & " ", "Position ASC")

                ' Only direct children count here: Ebene exactly one deeper and a Position after
                ' the parent. Children are matched by the parent's article number, not by GID.
                If RowMatchItems.Length > 0 Then


                    'Und solange darunterliegende Baugruppen mit Kindern haben... die dann ermitteln, wenn es passiert
                    Unterartikel_ermittlen(RowMatchItems, Auftragsstückliste, NINS(itmSt("GID"), "", ""))

                End If

            Next


        Catch ex As Exception
            FileIO.WriteErrorLog(ex, Nothing, False, "ERROR.LOG", False)
        Finally
            Meldungen_ausgeben(New StackFrame().GetMethod().Name)
        End Try

    End Sub

    ''' <summary>
    ''' Gives every row in ArtikelListe the PGID PGUID, after first descending into that row's own
    ''' children with the row's GID.
    ''' </summary>
    Private Sub Unterartikel_ermittlen(ByRef ArtikelListe() As DataRow, ByRef Auftragsstückliste As DataTable, ByVal PGUID As String)

        Try

            Dim RowMatchItems As DataRow()

            'Für alle Baugruppen
            'Jetzt müssen wir die darunterliegende Hierarchie Ebene ermitteln für die Baugruppe
            For Each itmSt As DataRow In ArtikelListe

                'Schauen wir mal, ob eine eine kleinere Baugruppe hat, wo das Kind auch reinpasst.
                RowMatchItems = Auftragsstückliste.Select("Oberbaugruppe = '" & NINS(itmSt("Artikelnummer"), "", "") & "' " & _
                                                          " AND Position > " & NINI(itmSt("Position"), 0, 0) & " " & _
                                                          " AND Ebene = " & NINI(itmSt("Ebene"), 0, 0) + 1 & " ", "Position ASC")

                ' The recursion ends because each call looks exactly one Ebene deeper and needs a
                ' later Position. A level with no matching rows stops it.
                If RowMatchItems.Length > 0 Then
                    'Und solange darunterliegende Baugruppen mit Kindern haben... die dann ermitteln, wenn es passiert
                    Unterartikel_ermittlen(RowMatchItems, Auftragsstückliste, NINS(itmSt("GID"), "", ""))

                End If

                'Und noch das PGID ermitteln
                itmSt("PGID") = PGUID

            Next


        Catch ex As Exception
            FileIO.WriteErrorLog(ex, Nothing, False, "ERROR.LOG", False)
        Finally
            Meldungen_ausgeben(New StackFrame().GetMethod().Name)
        End Try

    End Sub

    ''' <summary>
    ''' Setzt die Buchungshinweise
    ''' </summary>
    ''' <param name="Auftragsstückliste"></param>
    ''' <remarks></remarks>
    Private Sub Auftragsstückliste_Status_setzen(ByRef Auftragsstückliste As DataTable)

        Try

            '1. Wir laufen alle Auftragszeilen ab.
            For Each itmAuftragsposition As DataRow In Auftragsstückliste.Rows

                ' A failing row is logged and the loop goes on with the next row.
                Try

                    Dim SwitchBereichDef1 As Boolean = True
                    Select Case SwitchBereichDef1

                        ' The cases are tested top to bottom and the first true one wins. A KANBAN
                        ' part is therefore never marked Oberbaugruppe even if it has children,
                        ' and reordering the cases changes Status for such rows.
                        Case NINB(itmAuftragsposition("isKANBAN"), False)
                            itmAuftragsposition("Status") = enArtikelstatus.Kanban
                            itmAuftragsposition("Drucken") = True
                            itmAuftragsposition("Kommissionieren") = False

                        Case NINB(itmAuftragsposition("keineKommissionierung"), False)
                            itmAuftragsposition("Status") = enArtikelstatus.Artikel
                            itmAuftragsposition("Drucken") = True
                            itmAuftragsposition("Kommissionieren") = False

                        Case NINB(itmAuftragsposition("isOberbaugruppe"), False)
                            itmAuftragsposition("Status") = enArtikelstatus.Oberbaugruppe
                            itmAuftragsposition("Drucken") = True
                            itmAuftragsposition("Kommissionieren") = False

                        Case Else
                            itmAuftragsposition("Status") = enArtikelstatus.Artikel
                            itmAuftragsposition("Drucken") = True
                            ' This branch sets Kommissionieren to True even when BenötigteMenge is
                            ' already 0, overriding the result of Auftragsstückliste_bearbeiten.
                            ' Fully picked lines are then skipped in Buchungen_erstellen only by
                            ' its BenötigteMenge > 0 check.
                            itmAuftragsposition("Kommissionieren") = True

                    End Select

                Catch ex As Exception
                    FileIO.WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
                End Try

            Next

        Catch ex As Exception
            FileIO.WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
        Finally
            Meldungen_ausgeben(New StackFrame().GetMethod().Name)
        End Try

    End Sub

#End Region

#Region "Berechnungen durchführen"

    ''' <summary>
    ''' Liefert eine Liste aller Lagerverwaltungszeilen, wo noch genügend Bauteile oder Fertigartikel aufm Lager liegen, welche noch nicht  kommissioniert wurden.
    ''' </summary>
    ''' <param name="Auftragsnummer"></param>
    ''' <param name="Auftragsposition"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function getLagerbestand_Auftragsartikel(ByVal Auftragsnummer As String, ByVal Auftragsposition As Integer) As DataTable

        'Bestand holen
        Try

            Dim dtDaten As New DataTable()
            Dim SQL_auslagern As String = String.Empty

            ' Only places of Lagertyp 1 with a positive quantity are offered. Places listed in
            ' KommLager are left out, so stock already sitting in a picking store is not offered
            ' again as a source.
            SQL_auslagern = "SELECT LV.Artikelnummer, ArtSt.Bezeichnung1, ArtSt.Bezeichnung2, ArtSt.Bezeichnung3, " & _
                            "       LV.Lagerort, LV.Chargennummer, LV.Menge, " & _
                            "       CONVERT(bit,IsNull(ArtSt1.KeineKommissionierung,0)) AS keineKommissionierung " & _
                            "  FROM Lagerverwaltung AS LV" & _
                            " LEFT OUTER JOIN Artikelstamm AS ArtSt " & _
                            "    ON LV.Artikelnummer = ArtSt.Artikelnummer" & _
                            " LEFT OUTER JOIN Artikelstamm1 AS ArtSt1 " & _
                            "    ON LV.Artikelnummer = ArtSt1.Artikelnummer " & _
                            " WHERE LV.Artikelnummer IN (SELECT Res.Artikelnummer " & _
                            "                              FROM Reservierungen AS Res " & _
                            "                             WHERE Res.Auftragsnummer = '" & Replace(Auftragsnummer, "'", "''") & "' " & _
                            "                               AND Res.Auftragsposition = " & Auftragsposition & " " & _
                            "                                AND Res.Auftragsmenge > 0) " & _
                            "   AND LV.Lagertyp = 1 " & _
                            "   AND NOT LV.Lagerort IN (SELECT Lagerort FROM KommLager) " & _
                            "   AND LV.Menge > 0 " & _
                            " ORDER BY LV.Artikelnummer ASC, LV.Lagerort ASC, LV.Menge ASC "

            Database.DBSRead(dtDaten, SQL_auslagern, Nothing, False, True)

            Return dtDaten

        Catch ex As Exception
            FileIO.WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
            Return Nothing
        Finally
            Meldungen_ausgeben(New StackFrame().GetMethod().Name)
        End Try

    End Function

    ''' <summary>
    ''' Bereinigt die Bestandsliste um bereits gebuchte Kommissionierpläne
    ''' </summary>
    ''' <param name="Kommissionsplan_Nr">Wird nicht mit überbeitet</param>
    ''' <param name="Lagerbestand">Hier die Liste des Lagerbestandes</param>
    ''' <remarks></remarks>
    Private Sub gebuchte_Kommissionierpläne_verarbeiten(ByVal Kommissionsplan_Nr As String, ByRef Lagerbestand As DataTable)

        Dim SQL_Buchungen As String
        Dim Buchungen_Tabelle As DataTable
        Dim RowMatch() As DataRow

        Try

            SQL_Buchungen = String.Empty
            Buchungen_Tabelle = New DataTable

            ' The inner query takes the highest KP_Version per Auftragsnummer and Artikelnummer,
            ' so only lines of the newest plan version count as open. Buchungsstatus 3 and -1 are
            ' left out. The plan given in Kommissionsplan_Nr is also left out, so re-planning it
            ' does not hold back stock against its own earlier bookings.
            SQL_Buchungen = "SELECT SKMax.Auftragsnummer,SKMax.KP_Version, SKMax.Artikelnummer, " &
                            "       von_Lager AS Lagerort, Chargennummer, " &
                            "       (zu_buchende_Menge - gebuchte_Menge) AS NochOffen " &
                            "  FROM (SELECT MAX(Auftragsnummer) AS Auftragsnummer, " &
                            "               MAX(KP_Version) AS KP_Version, " &
                            "               Artikelnummer " &
                            "          FROM Scanner_Kommplan " &
                            "         GROUP BY Auftragsnummer,Artikelnummer) AS SKMax" &
                            " LEFT OUTER JOIN Scanner_Kommplan AS SK " &
                            "    ON SKMax.Auftragsnummer = sk.Auftragsnummer " &
                            "       AND SKMax.KP_Version = SK.KP_Version " &
                            "       AND SKMax.Artikelnummer = SK.Artikelnummer " &
                            " WHERE NOT Buchungsstatus = 3 " &
                            "   AND NOT Buchungsstatus = -1 " &
                            "   AND NOT SKMax.Auftragsnummer = '" & Replace(Kommissionsplan_Nr, "'", "''") & "' " &
                            " ORDER BY SKMax.Artikelnummer, Lagerort "

            Database.DBSRead(Buchungen_Tabelle, SQL_Buchungen, Nothing, False, True)

            For Each itmLagerbestand As DataRow In Lagerbestand.Rows

                ' A failure on one stock row is logged and does not stop the remaining rows.
                Try
                    ''Holen wir uns alle offenen, gebuchten Scannerkommisionierzeilen zu dem entsprechenden Artikel von diesen Lagerort
                    RowMatch = Buchungen_Tabelle.Select("Artikelnummer = '" & Database.NINS(itmLagerbestand("Artikelnummer"), "", "") & "' " &
                                                        " AND Lagerort = '" & Database.NINS(itmLagerbestand("Lagerort"), "", "") & "' " &
                                                        " AND Chargennummer = '" & Database.NINS(itmLagerbestand("Chargennummer"), "", "") & "' ")


                    ' NochOffen is reduced in place, so an open quantity larger than one stock row
                    ' carries over to the next stock row with the same article, place and batch.
                    ' Example: Menge 8 with NochOffen 3 gives Menge 5. Menge 2 with NochOffen 5
                    ' gives Menge 0 and leaves 3 open.
                    For Each itmSB As DataRow In RowMatch

                        Try

                            ''Und dann entsprechend von diesen anstehnden buchungen unserere verfügbare Menge abziehen
                            Dim SwitchBereichDef1 As Boolean = True
                            Select Case SwitchBereichDef1

                                ' Comparisons use NIND, so a null quantity counts as 0. Equal
                                ' values use up both the stock row and the open booking.
                                Case Database.NIND(itmLagerbestand("Menge"), 0, 0) = Database.NIND(itmSB("NochOffen"), 0, 0)
                                    ''Es sind noch dokumente offen und das von Stücklagerbuchungen für alle von uns gefundenen Bestände mit diesem Lagerort
                                    ''Das bedeutet, das der Bestand am Lagerort begrenzt ist und alle Mengen verbraucht sind
                                    itmLagerbestand("Menge") = 0
                                    itmSB("NochOffen") = 0

                                Case Database.NIND(itmLagerbestand("Menge"), 0, 0) > Database.NIND(itmSB("NochOffen"), 0, 0)
                                    ''Es ist noch Bestand übrig, welcher neu verplant werden könnte
                                    itmLagerbestand("Menge") -= itmSB("NochOffen")
                                    itmSB("NochOffen") = 0

                                Case Database.NIND(itmLagerbestand("Menge"), 0, 0) < Database.NIND(itmSB("NochOffen"), 0, 0)
                                    ''Es sind Menge größer als der Bedarf. Der Rest sollte aber nochmal eingeplant werden, ob evtl. der Rest verfügbar
                                    itmSB("NochOffen") -= itmLagerbestand("Menge")
                                    itmLagerbestand("Menge") = 0

                            End Select

                        Catch ex As Exception
                            FileIO.WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
                        End Try

                    Next


                Catch ex As Exception
                    FileIO.WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
                End Try

            Next


        Catch ex As Exception
            FileIO.WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
        Finally
            Meldungen_ausgeben(New StackFrame().GetMethod().Name)
        End Try


    End Sub

#End Region

#Region "Kommissionierung buchen"

    ''' <summary>
    ''' ByRef lets this replace the caller's table, so any bookings held before are discarded. The
    ''' column names KP_Version, zu_buchende_Menge, gebuchte_Menge and Buchungsstatus match the
    ''' Scanner_Kommplan columns read in gebuchte_Kommissionierpläne_verarbeiten.
    ''' </summary>
    Private Sub Buchungstabelle_initialisiere(ByRef dtBuchungstabelle As DataTable)
        Try
            dtBuchungstabelle = New DataTable

            With dtBuchungstabelle
                .Columns.Add("PGID", GetType(String))
                .Columns.Add("Auftragsnummer", GetType(String))
                .Columns.Add("KP_Version", GetType(Integer))
                .Columns.Add("Artikelnummer", GetType(String))
                .Columns.Add("von_Lager", GetType(String))
                .Columns.Add("nach_Lager", GetType(String))
                .Columns.Add("Chargennummer", GetType(String))
                .Columns.Add("zu_buchende_Menge", GetType(Double))
                .Columns.Add("gebuchte_Menge", GetType(Double))
                .Columns.Add("Auftragsmenge", GetType(Double))
                .Columns.Add("Buchungsstatus", GetType(Short))
                .Columns.Add("Artikeleinheit", GetType(String))
                .Columns.Add("Zeichnungsnummer", GetType(String))
            End With

        Catch ex As Exception
            FileIO.WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
        Finally
            Meldungen_ausgeben(New StackFrame().GetMethod().Name)
        End Try
    End Sub

    ''' <summary>
    ''' Hier wird ermittelt, was an Materialien kommissioniert werden soll und von welchen Lagerort und erstellt dafür Buchungen
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Buchungen_erstellen(ByRef Auftragsstückliste As DataTable, ByRef Lagerbestand As DataTable, ByVal Kommissionierplan_Nummer As String, ByVal Kommissionslagerort As String)


        'Variablen
        Dim SQL_Buchung As String
        Dim _BuchungsHistorie As DataTable
        Dim RowMatch() As DataRow


        Try

            SQL_Buchung = String.Empty
            _BuchungsHistorie = New DataTable

            'Buchungstabelle initialisieren
            Buchungstabelle_initialisiere(_Buchungen)


            'Dann wollen wir für jede Stückliste gucken, in welchen Lagerort noch genügend Bestand vorhanden ist, welcher für die Menge reicht.
            For Each itmStück As DataRow In Auftragsstückliste.Rows

                'Nur Teile, die kommissioniert werden sollen
                If NINB(itmStück("Kommissionieren"), False) Then

                    'Schauen wir mal, wo das Bauteil liegt
                    RowMatch = Lagerbestand.Select("Artikelnummer = '" & NINS(itmStück("Artikelnummer"), "", "") & "'", "Menge ASC")

                    ' RowMatch is sorted by Menge ascending, so the smallest places are emptied
                    ' first. Example: a need of 7 with places holding 3 and 10 books 3, then 4,
                    ' leaving 6 in the second place.
                    For Each itmLagerverwaltung As DataRow In RowMatch

                        If NIND(itmLagerverwaltung("Menge"), 0, 0) > 0 AndAlso NIND(itmStück("BenötigteMenge"), 0, 0) > 0 Then

                            Dim SwitchBereichDef1 As Boolean = True
                            Select Case SwitchBereichDef1

                                ' Equal quantities fall into this case and book the whole content
                                ' of the place.
                                Case NIND(itmStück("BenötigteMenge"), 0, 0) >= NIND(itmLagerverwaltung("Menge"), 0, 0)
                                    'Es sind mehr benötigt, als Bestand im Lager ist.
                                    If Lagerbuchung_hinzufügen(itmStück, itmLagerverwaltung, Kommissionierplan_Nummer, Kommissionslagerort, NIND(itmLagerverwaltung("Menge"), 0, 0)) Then
                                        ' Need and stock are reduced only when the booking was
                                        ' added. On failure an error is recorded and the next
                                        ' place is tried with the need unchanged.
                                        itmStück("BenötigteMenge") -= NIND(itmLagerverwaltung("Menge"), 0, 0)
                                        itmLagerverwaltung("Menge") = 0
                                    Else
                                        Fehlermeldung_eintragen(New StackFrame().GetMethod().Name, "Buchung konnte nicht hinzugefügt werden.")
                                    End If

                                Case NIND(itmStück("BenötigteMenge"), 0, 0) < NIND(itmLagerverwaltung("Menge"), 0, 0)
                                    'Es ist mehr im Lagerort vorhanden, als benötigt wird
                                    If Lagerbuchung_hinzufügen(itmStück, itmLagerverwaltung, Kommissionierplan_Nummer, Kommissionslagerort, NIND(itmStück("BenötigteMenge"), 0, 0)) Then
                                        ' Lagerbestand is changed in place, so stock allocated
                                        ' here is no longer offered to later order lines of the
                                        ' same article.
                                        itmLagerverwaltung("Menge") -= NIND(itmStück("BenötigteMenge"), 0, 0)
                                        itmStück("BenötigteMenge") = 0
                                    Else
                                        Fehlermeldung_eintragen(New StackFrame().GetMethod().Name, "Buchung konnte nicht hinzugefügt werden.")
                                    End If

                                Case Else
                                    'Ist wohl nichts passendes da
                            End Select

                        End If

                        'Benötigte Menge prüfen, ob wir noch was brauchen
                        If NIND(itmStück("BenötigteMenge"), 0, 0) <= 0 Then
                            ' Stops searching places as soon as the line is covered. A line still
                            ' above 0 after the last place stays partly covered.
                            Exit For
                        End If

                    Next

                End If


            Next


        Catch ex As Exception
            FileIO.WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
        Finally
            Meldungen_ausgeben(New StackFrame().GetMethod().Name)
        End Try

    End Sub

#End Region

End Class
