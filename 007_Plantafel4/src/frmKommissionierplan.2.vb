' A form that builds and shows a picking plan for one order position. The constructor derives the
' plan number from order number and position and reads the plan version. Kommissionsplan_erstellen
' finds or creates the picking storage location for the order position and makes sure every
' reserved article has a stock record there. It then loads the order parts list and the bookings
' and binds them to the grid as a parent/child pair in one DataSet. Each method files its errors
' and notices under its own name in two sorted lists, and Meldungen_ausgeben shows and clears them
' when that method ends.
Imports Universal4
Imports ValdaTro
Imports EVVOVIA
Imports System.Data.SqlClient
Imports DevExpress.XtraSpreadsheet.Model
Imports DevExpress.XtraTreeList.Nodes
Imports DevExpress.XtraEditors.Repository

Partial Public Class frmKommissionierplan
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' These start as empty instances, so the getters return an object even before
    ''' Kommissionsplan_erstellen has run. Kommissionsplan_erstellen replaces all three on every
    ''' call.
    ''' </summary>
    Private pBuchungen As New DataTable
    Private pAuftragsstückliste As New DataTable
    Private pKommissionsplan As New DataSet

    ''' <summary>
    ''' The setter also writes the value into the text box, so the displayed order number and the
    ''' stored one stay the same. Because of this, the setter can only be used after
    ''' InitializeComponent has created the text box.
    ''' </summary>
    Public Property _Auftragsnummer As String
        Get
            Return pAuftragsnummer
        End Get
        Set(value As String)
            txtAuftragsnummer.Text = value
            pAuftragsnummer = value
        End Set
    End Property
    ''' <summary>
    ''' Same pattern as _Auftragsnummer: the integer is shown in its text box through ToString.
    ''' </summary>
    Public Property _Auftragsposition As Integer
        Get
            Return pAuftragsposition
        End Get
        Set(value As Integer)
            txtAuftragsposition.Text = value.ToString
            pAuftragsposition = value
        End Set
    End Property
    Public Property _Kommissionsplan_Nr As String
        Get
            Return pKommissionsplan_Nr
        End Get
        Set(value As String)
            txtKommissionsplan_Nr.Text = value
            pKommissionsplan_Nr = value
        End Set
    End Property
    Public Property _Kommissionsplan_Version As Integer
        Get
            Return pKommissionsplan_Version
        End Get
        Set(value As Integer)
            txtKommissionsplan_Version.Text = value.ToString
            pKommissionsplan_Version = value
        End Set
    End Property
    ''' <summary>
    ''' The three table properties have plain setters with no display side effect. The grid shows
    ''' copies made in Kommissionsplan_erstellen, not these objects.
    ''' </summary>
    Public Property _Buchungen As DataTable
        Get
            Return pBuchungen
        End Get
        Set(value As DataTable)
            pBuchungen = value
        End Set
    End Property
    Public Property _Auftragsstückliste As DataTable
        Get
            Return pAuftragsstückliste
        End Get
        Set(value As DataTable)
            pAuftragsstückliste = value
        End Set
    End Property
    Public Property _Kommissionsplan As DataSet
        Get
            Return pKommissionsplan
        End Get
        Set(value As DataSet)
            pKommissionsplan = value
        End Set
    End Property

    ''' <summary>
    ''' Keys are method names taken from the current stack frame, so each method collects and shows
    ''' only its own messages. Keys are never removed; resetMeldungen only empties their lists.
    ''' </summary>
    Private lsFehlermeldungen As New SortedList(Of String, List(Of String))
    Private lsMeldungen As New SortedList(Of String, List(Of String))

    Public Sub New(Auftragsnummer As String, Auftragsposition As Integer)

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        _Auftragsnummer = Auftragsnummer
        ' Order matters here. Kommissionsplan_Nr_ermitteln reads the order number and position
        ' just set. For example, order "A100" and position 3 give plan number "A100p3".
        _Auftragsposition = Auftragsposition
        _Kommissionsplan_Nr = Kommissionsplan_Nr_ermitteln(_Auftragsnummer, _Auftragsposition)
        _Kommissionsplan_Version = Kommissionsplan_Version_ermitteln()
    End Sub

    ''' <summary>
    ''' A name that has no entry yet is left alone, so no empty key is created. An existing entry
    ''' gets a fresh list instead of being cleared in place.
    ''' </summary>
    Private Sub resetMeldungen(Funktionsname As String)
        Try

            If lsFehlermeldungen.ContainsKey(Funktionsname) Then
                lsFehlermeldungen(Funktionsname) = New List(Of String)
            End If
            If lsMeldungen.ContainsKey(Funktionsname) Then
                lsMeldungen(Funktionsname) = New List(Of String)
            End If
        Catch ex As Exception
            WriteErrorLog(ex)
        End Try
    End Sub
    ''' <summary>
    ''' The list for a method name is created on first use. Later messages under the same name are
    ''' appended in call order.
    ''' </summary>
    Private Sub Meldung_eintragen(Funktionsname As String, Meldungstext As String)
        Try
            If Not lsMeldungen.ContainsKey(Funktionsname) Then
                lsMeldungen.Add(Funktionsname, New List(Of String))
            End If
            lsMeldungen(Funktionsname).Add(Meldungstext)
        Catch ex As Exception
            WriteErrorLog(ex)
        End Try
    End Sub
    Private Sub Fehlermeldung_eintragen(Funktionsname As String, Fehlermeldungstext As String)
        Try
            If Not lsFehlermeldungen.ContainsKey(Funktionsname) Then
                lsFehlermeldungen.Add(Funktionsname, New List(Of String))
            End If
            lsFehlermeldungen(Funktionsname).Add(Fehlermeldungstext)
        Catch ex As Exception
            WriteErrorLog(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Shows all notices, then all errors, of one method, each group in its own message box. It
    ''' then empties both lists, so a message is never shown twice.
    ''' </summary>
    Private Sub Meldungen_ausgeben(Funktionsname As String)
        Try
            Dim Meldungen As String = String.Empty
            Dim Fehlermeldungen As String = String.Empty

            If lsMeldungen.ContainsKey(Funktionsname) Then
                For Each s As String In lsMeldungen(Funktionsname)
                    Meldungen &= s & vbNewLine
                Next
                ' Each line was followed by a newline, so trimming removes only the last one. For
                ' example, "a" and "b" become "a" + newline + "b".
                Meldungen = Meldungen.TrimEnd(vbCr, vbLf)
            End If
            If lsFehlermeldungen.ContainsKey(Funktionsname) Then
                For Each s As String In lsFehlermeldungen(Funktionsname)
                    Fehlermeldungen &= s & vbNewLine
                Next
                Fehlermeldungen = Fehlermeldungen.TrimEnd(vbCr, vbLf)
            End If

            ' The box appears only if there is visible text. If no message was filed, or all
            ' messages were blank, nothing is shown.
            If Meldungen.Trim.Length > 0 Then
                MessageBox.Show(Meldungen, "Meldungen", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            If Fehlermeldungen.Trim.Length > 0 Then
                MessageBox.Show(Fehlermeldungen, "Fehlermeldungen", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
            resetMeldungen(Funktionsname)

        Catch ex As Exception
            WriteErrorLog(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds the whole plan from the database and rebinds the grid. Working tables and the
    ''' DataSet are recreated on each call, and the version is read again. A storage location is
    ''' needed before any plan data is loaded. Without one, empty tables are bound and an error is
    ''' shown.
    ''' </summary>
    Private Sub Kommissionsplan_erstellen()
        Try
            Dim Lagerort As String = String.Empty

            Dim tblKommierteMengen As New DataTable
            Dim tblLagerbestand As New DataTable
            _Auftragsstückliste = New DataTable
            _Buchungen = New DataTable
            _Kommissionsplan = New DataSet
            Dim KommissionslagerHinterlegt As Boolean = False

            ' The lookup result decides the branch. Nothing means an error or more than one
            ' location. An empty string means no location yet, so one is created. Any other value
            ' is an existing location, for which the article records are checked again.
            Lagerort = Kommissionslager_ermitteln(_Auftragsnummer, _Auftragsposition)
            _Kommissionsplan_Version = Kommissionsplan_Version_ermitteln()
            If Lagerort IsNot Nothing Then
                If Lagerort.Trim.Length > 0 Then

                    ' Kommissionsplan existiert bereits -> Daten es existierenden Kommissionsplan übernehmen
                    If Artikel_Kommissionslager_hinterlegen(_Auftragsnummer, _Auftragsposition, Lagerort) Then
                        KommissionslagerHinterlegt = True
                    Else
                        KommissionslagerHinterlegt = False
                        Fehlermeldung_eintragen(New StackFrame().GetMethod().Name, "Das Kommissionslager konnte nicht bei allen Artikeln hinterlegt werden.")
                    End If
                Else

                    'Kommissionsplan ist neu
                    Lagerort = Kommissionslager_erstellen(_Auftragsnummer, _Auftragsposition)
                    ' The create method returns the new location name only on full success and
                    ' Nothing otherwise, so only a non-blank result counts as set up.
                    If Lagerort IsNot Nothing Then
                        If Lagerort.Trim.Length > 0 Then
                            KommissionslagerHinterlegt = True
                        Else
                            KommissionslagerHinterlegt = False
                        End If
                    Else
                        KommissionslagerHinterlegt = False
                    End If
                End If
            Else
                ' KommissionslagerHinterlegt stays False here, so the generic "not available"
                ' error below is added as well. Both messages appear together in one box.
                Fehlermeldung_eintragen(New StackFrame().GetMethod().Name, "Fehler bei der Ermittlung des Kommissionslagers")
            End If

            ' Plan data is loaded only when a location exists, because the picked quantities are
            ' read per location and the bookings are created for it.
            If KommissionslagerHinterlegt Then

                'Kommissionierte Mengen ermitteln
                tblKommierteMengen = getKommissionierteMengen(Lagerort)

                'Mengen am Kommissionslager ermitteln
                _Auftragsstückliste = getAuftragsstückliste(_Auftragsnummer, _Auftragsposition)
                ' The parts list receives the picked quantities before stock is read.
                ' Auftragsstückliste_Status_setzen runs only after both
                ' Auftragsstückliste_bearbeiten and gebuchte_Kommissionierpläne_verarbeiten have
                ' been called.
                Auftragsstückliste_bearbeiten(_Auftragsstückliste, tblKommierteMengen)

                tblLagerbestand = getLagerbestand_Auftragsartikel(_Auftragsnummer, _Auftragsposition)
                gebuchte_Kommissionierpläne_verarbeiten(_Kommissionsplan_Nr, tblLagerbestand)

                Auftragsstückliste_Status_setzen(_Auftragsstückliste)
                Buchungen_erstellen(_Auftragsstückliste, tblLagerbestand, _Kommissionsplan_Nr, Lagerort)
            Else
                Fehlermeldung_eintragen(New StackFrame().GetMethod().Name, "Kommissionslager ist nicht vorhanden oder konnte nicht erstellt werden")
            End If

            ' Tables are always added, even after a failure, so the grid receives an empty parts
            ' list instead of no source at all.
            With _Kommissionsplan
                _Auftragsstückliste.TableName = "Auftragsstückliste"
                ' Copies are added because a DataTable can belong to only one DataSet. This also
                ' keeps the property tables apart from the tables that are bound.
                .Tables.Add(_Auftragsstückliste.Copy)

                _Buchungen.TableName = "Buchungen"
                .Tables.Add(_Buchungen.Copy)

                ' The relation links each booking to its parts-list row through PGID = GID. It is
                ' skipped on failure, because the freshly created empty tables have no such
                ' columns.
                If KommissionslagerHinterlegt Then
                    .Relations.Add(New DataRelation("Fehlteilbuchungen", .Tables("Auftragsstückliste").Columns("GID"), .Tables("Buchungen").Columns("PGID")))
                End If
                gcKommissionsplan.DataSource = _Kommissionsplan.Tables("Auftragsstückliste")
            End With
        Catch ex As Exception
            WriteErrorLog(ex, , True)
        Finally
            ' Runs in Finally, so the messages from this method are shown even when an exception
            ' ended the build early.
            Meldungen_ausgeben(New StackFrame().GetMethod().Name)
        End Try
    End Sub

    ''' <summary>
    ''' Ermittelt die Kommissionierplannummer zum angegebenen Auftrag und Auftragsposition
    ''' </summary>
    ''' <returns>Nummer des Kommissionsplans</returns>
    Private Function Kommissionsplan_Nr_ermitteln(Auftragsnummer As String, Auftragsposition As String) As String
        Try
            Dim Kommissionsplan_Nr As String = String.Empty
            ' The plan number is the order number, a lower-case "p" and the position, with no
            ' padding. For example, "A100" and "3" give "A100p3".
            Kommissionsplan_Nr = Auftragsnummer & "p" & Auftragsposition
            Return Kommissionsplan_Nr
        Catch ex As Exception
            WriteErrorLog(ex, , True)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Ermittelt welches Kommissionslager dem Auftrag / Kommissionierplan zugeordnet ist
    ''' </summary>
    ''' <returns>Name des Kommissionslagers</returns>
    Private Function Kommissionslager_ermitteln(Auftragsnummer As String, Auftragsposition As Integer) As String
        Try
            Dim Kommissionslager As String = String.Empty
            Dim strAbfrage As String = String.Empty
            Dim tblKommisionslager As New DataTable

            ' Single quotes in the order number are doubled so the value stays inside its SQL
            ' string literal. The position is inserted as a number.
            strAbfrage = "SELECT * " &
                        "  FROM KommLager " &
                        " WHERE Belegnummer = '" & Replace(Auftragsnummer, "'", "''") & "' " &
                        "   AND Position = " & Auftragsposition
            Call DBSRead(tblKommisionslager, strAbfrage)
            ' There are three outcomes. Exactly one row gives its Lagerort. No row gives an empty
            ' string, which the caller takes as "create one". More than one row gives Nothing plus
            ' an error.
            If tblKommisionslager IsNot Nothing AndAlso tblKommisionslager.Rows.Count > 0 Then
                If tblKommisionslager.Rows.Count = 1 Then
                    Kommissionslager = NINS(tblKommisionslager.Rows(0).Item("Lagerort"))
                ElseIf tblKommisionslager.Rows.Count > 1 Then
                    'Es ist mehr als ein Kommmissionslager hinterlegt.Dies ist bei der Arbeit mit dem Kommissionierplan nicht zulässig.
                    Kommissionslager = Nothing
                    Fehlermeldung_eintragen(New StackFrame().GetMethod().Name, "Es ist mehr als ein Kommissionslager hinterlegt." &
                                            "Dies ist bei der Arbeit mit dem Kommissionierplan nicht zulässig.")
                End If
            Else
                ' Es ist zu diesem Auftrag kein Kommmissionslager hinterlegt.
                Kommissionslager = ""
            End If
            Return Kommissionslager
        Catch ex As Exception
            WriteErrorLog(ex, , True)
            Return Nothing
        Finally
            Meldungen_ausgeben(New StackFrame().GetMethod().Name)
        End Try
    End Function
    ''' <summary>
    ''' Erstellter ein neues Kommissionslager, wenn zu dem Auftrag kein Kommmissionslager hinterlegt ist.
    ''' </summary>
    ''' <returns>Name des Kommissionslagers</returns>
    Private Function Kommissionslager_erstellen(Auftragsnummer As String, Auftragsposition As String) As String
        Try
            Dim Kommissionslager As String = String.Empty
            Dim strAbfrage As String = String.Empty
            Dim tblKommisionslager As New DataTable
            Dim KommissionNr As String = String.Empty
            Dim Lagerort As String = String.Empty
            Dim DBFields As DBFields
            Dim LagerortErstellt As Boolean = False
            Dim KommlagerZeitraumEingetragen As Boolean = False
            Dim KommissionslagerHinterlegt As Boolean = False

            ' DISTINCT collapses repeated reservation rows. If the reservations still carry
            ' several commission numbers, only the first row returned is used.
            strAbfrage = "SELECT DISTINCT Kommission " &
                        "  FROM Reservierungen  " &
                        " WHERE Auftragsnummer = '" & Replace(Auftragsnummer, "'", "''") & "'  " &
                        "   AND Auftragsposition = " & Auftragsposition & " "
            Call DBSRead(tblKommisionslager, strAbfrage)
            If tblKommisionslager IsNot Nothing AndAlso tblKommisionslager.Rows.Count > 0 Then
                KommissionNr = NINS(tblKommisionslager.Rows(0).Item("Kommission"))
                If KommissionNr.Trim.Length > 0 Then
                    ' The location name is built from the commission number and the position. For
                    ' example, commission "K55" at position 3 gives "KommLager-K55-3".
                    Lagerort = "KommLager-" & KommissionNr & "-" & _Auftragsposition.ToString

                    'Prüfen ob das Kommissionslager schon angelegt ist
                    strAbfrage = "SELECT * " &
                        "  FROM Lagerorte " &
                        " WHERE Lagerort = '" & Replace(Lagerort, "'", "''") & "' "
                    Call DBSRead(tblKommisionslager, strAbfrage)
                    ' An existing location with this name is reused, not inserted again, so
                    ' repeated calls do not create duplicate locations.
                    If tblKommisionslager IsNot Nothing AndAlso tblKommisionslager.Rows.Count > 0 Then
                        LagerortErstellt = True
                    Else
                        'Kommissionslager anlegen
                        DBFields = New DBFields From {
                            {"Lagerort", Lagerort, DBFieldArray.DatenTyp.String},
                            {"Maximale_Kapazitaet", 0, DBFieldArray.DatenTyp.Zahl},
                            {"Lagertyp", 1, DBFieldArray.DatenTyp.Zahl},
                            {"VeredelungJN", 0, DBFieldArray.DatenTyp.Zahl}}
                        ' A new location is created with capacity 0, Lagertyp 1 and VeredelungJN
                        ' 0.
                        strAbfrage = DBFields.CreateQuery(DBFields.QueryType.Insert, DBSConnectionType, "Lagerorte")
                        If DBSExecute(strAbfrage) > 0 Then
                            LagerortErstellt = True
                        Else
                            Fehlermeldung_eintragen(New StackFrame().GetMethod().Name, "Das Anlegen des Kommissionslagers ist fehlgeschlagen")
                            LagerortErstellt = False
                        End If
                    End If
                    ' Three records tie the location to the order: a Kommlager row, a
                    ' KommlagerZeitraum row dated now with direction "ZU", and the "Ja" marker on
                    ' the reservations. A failed insert only adds a message; the later steps still
                    ' run.
                    If LagerortErstellt Then
                        'Lagerort dem auftrag in Kommlager hinzufügen
                        DBFields = New DBFields From {
                            {"Position", Auftragsposition, DBFieldArray.DatenTyp.Zahl},
                            {"Lagerort", Lagerort, DBFieldArray.DatenTyp.String},
                            {"Belegnummer", Auftragsnummer, DBFieldArray.DatenTyp.String}}

                        strAbfrage = DBFields.CreateQuery(DBFields.QueryType.Insert, DBSConnectionType, "Kommlager")
                        If DBSExecute(strAbfrage) > 0 Then
                            KommlagerZeitraumEingetragen = True
                        Else
                            Fehlermeldung_eintragen(New StackFrame().GetMethod().Name, "Das Hinterlegen des Kommissionslagers beim Auftrag ist fehlgeschlagen")
                            KommlagerZeitraumEingetragen = False
                        End If

                        'Lagerort als Kommmissionslager hinterlegen (KommlagerZeitraum)
                        DBFields = New DBFields From {
                            {"Position", Auftragsposition, DBFieldArray.DatenTyp.Zahl},
                            {"Lagerort", Lagerort, DBFieldArray.DatenTyp.String},
                            {"Belegnummer", Auftragsnummer, DBFieldArray.DatenTyp.String},
                            {"Datum", Now, DBFieldArray.DatenTyp.Datum},
                            {"ZuAb", "ZU", DBFieldArray.DatenTyp.String}}

                        ' The outcome of this insert sets KommlagerZeitraumEingetragen, which then
                        ' decides whether articles are added to the location.
                        strAbfrage = DBFields.CreateQuery(DBFields.QueryType.Insert, DBSConnectionType, "KommlagerZeitraum")
                        If DBSExecute(strAbfrage) > 0 Then
                            KommlagerZeitraumEingetragen = True
                        Else
                            Fehlermeldung_eintragen(New StackFrame().GetMethod().Name, "Das Eintragen des Kommissionslagers" &
                                                    " in KommlagerZeitraum ist fehlgeschlagen")
                            KommlagerZeitraumEingetragen = False
                        End If

                        'Setzen Kommissionierungslager Ja
                        DBFields = New DBFields From {
                                        {"Kommissionierungslag", "Ja", DBFieldArray.DatenTyp.String}}
                        ' The update covers every reservation row of the order position. A failure
                        ' here only adds a message and does not change the return value.
                        strAbfrage = DBFields.CreateQuery(DBFields.QueryType.Update, DBSConnectionType, "Reservierungen",
                                                      "Auftragsnummer = '" & Replace(_Auftragsnummer, "'", "''") & "' AND Auftragsposition = " & _Auftragsposition & " ")

                        If DBSExecute(strAbfrage) > 0 Then
                        Else
                            Fehlermeldung_eintragen(New StackFrame().GetMethod().Name, "Das setzen des Kommissionierungskennzeichen ist fehlgeschlagen")
                        End If

                        'Artikel dem Kommissionslager hinzufügen, sofern in der Lagerverwaltung noch nicht vorhanden
                        If KommlagerZeitraumEingetragen Then
                            ' The location name is returned only if every article could be
                            ' recorded. Otherwise the result is Nothing, and the caller treats the
                            ' location as not set up.
                            If Artikel_Kommissionslager_hinterlegen(Auftragsnummer, Auftragsposition, Lagerort) Then
                                KommissionslagerHinterlegt = True
                                Kommissionslager = Lagerort
                            Else
                                Fehlermeldung_eintragen(New StackFrame().GetMethod().Name, "Das Hinterlegen des Kommissionslagers ist bei einem oder mehreren Artikeln" &
                                                        " fehlgelschlagen.")
                                KommissionslagerHinterlegt = False
                                Kommissionslager = Nothing
                            End If
                        Else
                            Fehlermeldung_eintragen(New StackFrame().GetMethod().Name, "Kommissionslager konnte nicht beim Auftrag hinterlegt werden.")
                            Kommissionslager = Nothing
                        End If
                    Else
                        Fehlermeldung_eintragen(New StackFrame().GetMethod().Name, "Kommissionslager konnte nicht als Lagerort angelegt werden.")
                        Kommissionslager = Nothing
                    End If
                Else
                    Fehlermeldung_eintragen(New StackFrame().GetMethod().Name, "Der Auftrag hat keine Kommissionsnummer.")
                    Kommissionslager = Nothing
                End If
            Else
                ' Es ist keine Kommissionsnumer hinterlegt.
                Fehlermeldung_eintragen(New StackFrame().GetMethod().Name, "Der Auftrag hat keine Kommissionsnummer.")
                Kommissionslager = Nothing
            End If
            ' Returns the location name only on full success and Nothing on every failure path,
            ' including exceptions. The caller relies on this.
            Return Kommissionslager
        Catch ex As Exception
            WriteErrorLog(ex, , True)
            Return Nothing
        Finally
            Meldungen_ausgeben(New StackFrame().GetMethod().Name)
        End Try
    End Function
    ''' <summary>
    ''' Auch wenn das Kommissionslager schon vorhanden ist, muss geprüft werden, ob alle Artikel aus der Reservierung
    ''' in der Lagerverwaltung aufgenommen sind. Hier könnte ein einfacher Vergleich beim Einbau von neuen Artikeln
    ''' fehlschlagen, wenn der Artikel schon in der Lagerverwaltung vorhanden ist.
    ''' </summary>
    ''' <returns>Erfolg (True) oder Fehlschlag (False)</returns>
    Private Function Artikel_Kommissionslager_hinterlegen(Auftragsnummer As String,
                                                          Auftragsposition As String,
                                                          Kommissionslager As String) As Boolean
        Try
            Dim Erfolg As Boolean = True
            Dim strAbfrage As String = String.Empty
            Dim tblLagerverwaltung As New DataTable
            Dim tblKommisionslager As New DataTable

            ' Success starts as True and is cleared by any failing article. One missing or failed
            ' record is enough to make the result False.
            strAbfrage = "SELECT DISTINCT Artikelnummer " &
                        "  FROM Reservierungen " &
                        " WHERE Auftragsnummer = '" & Replace(Auftragsnummer, "'", "''") & "' " &
                        "   AND Auftragsposition = " & Auftragsposition & " "
            Call DBSRead(tblKommisionslager, strAbfrage)

            ' An order position with no reservations counts as a failure, so a picking location is
            ' never used for an empty order.
            If tblKommisionslager IsNot Nothing AndAlso tblKommisionslager.Rows.Count > 0 Then
                For Each rowKommlager As DataRow In tblKommisionslager.Rows
                    Dim DBFields As DBFields
                    Try
                        strAbfrage = "SELECT * " &
                            "  FROM Lagerverwaltung " &
                            " WHERE Artikelnummer = '" & Replace(NINS(rowKommlager("Artikelnummer")), "'", "''") & "' " &
                            "   AND Lagerort = '" & Replace(Kommissionslager, "'", "''") & "' "
                        Call DBSRead(tblLagerverwaltung, strAbfrage)
                        If tblLagerverwaltung IsNot Nothing Then
                            ' Only articles that have no record at this location are inserted.
                            ' Existing records and their quantities stay as they are, so the
                            ' method can run again on an existing location.
                            If tblLagerverwaltung.Rows.Count = 0 Then
                                'Artikel in Lagerverwaltung eintragen
                                DBFields = New DBFields From {
                                        {"Artikelnummer", NINS(rowKommlager("Artikelnummer")), DBFieldArray.DatenTyp.String},
                                        {"Lagerort", Kommissionslager, DBFieldArray.DatenTyp.String},
                                        {"Menge", 0, DBFieldArray.DatenTyp.Dezimal},
                                        {"Chargennummer", "keine", DBFieldArray.DatenTyp.String},
                                        {"gedruckt", 0, DBFieldArray.DatenTyp.Zahl},
                                        {"Lagertyp", 1, DBFieldArray.DatenTyp.Zahl}}
                                ' New records start with quantity 0, batch "keine", gedruckt 0 and
                                ' Lagertyp 1.
                                strAbfrage = DBFields.CreateQuery(DBFields.QueryType.Insert, DBSConnectionType, "Lagerverwaltung")
                                If DBSExecute(strAbfrage) > 0 Then
                                Else
                                    Fehlermeldung_eintragen(New StackFrame().GetMethod().Name, "Kommissionslager konnte bei Artikel " &
                                                            NINS(rowKommlager("Artikelnummer")) & " nicht hinterlegt werden.")
                                    Erfolg = False
                                End If
                            Else
                                'Artikel in Lagerverwaltung schon vorhanden
                            End If
                        Else
                            Fehlermeldung_eintragen(New StackFrame().GetMethod().Name, "Fehler beim Zugriff auf die Lagerverwaltung")
                            Erfolg = False
                            ' If the lookup table is missing, the remaining articles are not
                            ' processed, because the stock table is treated as unreachable.
                            Exit For
                        End If
                    Catch ex As Exception
                        ' An exception for one article is logged with its query and marks the
                        ' result failed. The loop then continues with the next article.
                        WriteErrorLog(ex, strAbfrage, True)
                        Erfolg = False
                    End Try
                Next
            Else
                Fehlermeldung_eintragen(New StackFrame().GetMethod().Name, "Auftrag hat keine Artikel")
                Erfolg = False
            End If
            ' For example, with articles X and Y, where X already has a record and Y's insert
            ' fails, the result is False and one message names Y.
            Return Erfolg
        Catch ex As Exception
            WriteErrorLog(ex)
            Return False
        Finally
            Meldungen_ausgeben(New StackFrame().GetMethod().Name)
        End Try
    End Function

End Class
