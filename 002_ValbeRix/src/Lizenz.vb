' Checks and records module licences and per-user module logins in the Lizenz_Module and
' Module_Mitarbeiter tables, where each Lizenz_Module row is keyed by FeldPID. Feld1 holds an
' encrypted full licence and Feld2 an encrypted trial. User_Anmelden decodes these fields,
' enforces the licensed user count and inserts a login row, and User_Abmelden deletes that row
' again. An imported licence file is decrypted and split into dash-separated codes, which
' CheckLizenzCode validates before SaveLizenzNew or ExtendTrial writes the row. The customer
' number used throughout is read from a Firma.lic file in the folder stored in Firmenstamm, and
' every query goes through Universal4.Database, so the connection from DBSConnect has to exist
' first.
Imports System.Data.OleDb
Imports System.IO
Imports DevExpress.XtraEditors
Imports Universal4

Public Class Lizenz

    Private ModuleDT As DataTable
    ''' <summary>
    ''' Path of the decrypted temporary copy of an imported licence file. Both import functions set
    ''' it under the application's startup folder, reread it for multi-code files and delete it in
    ''' their Finally block.
    ''' </summary>
    Private Shared TempFile As String = ""

    ''' <summary>
    ''' Outcome of the two import functions. When they end through an exception or without reaching
    ''' a Return, the caller receives the default 0, which is neither member.
    ''' </summary>
    Public Enum LizResult
        ModulWurdeLizenziert = 1
        ModulWurdeNichtLizenziert = 2
    End Enum

    ''' <summary>
    ''' Result of User_Anmelden. NochEinmalVersuchen is returned whenever the frmNoLizenz dialog
    ''' closes with OK, so the caller is expected to run the login again. Any other dialog result,
    ''' and any exception, maps to Abbruch.
    ''' </summary>
    Public Enum ErgebnisAnmeldung
        Erfolgreich = 1
        NochEinmalVersuchen = 2
        Abbruch = 3
    End Enum

    ''' <summary>
    ''' Verbindung zur SQL Datenbank aufbauen. Muss vor Lizenzfunktionen aufgerufen werden.
    ''' </summary>
    ''' <param name="Server">SQL Server zu dem die Verbindung hergestellt werden soll</param>
    ''' <param name="Database">SQL Datenbank zu der die Verbindung hergestellt werden soll</param>
    ''' <param name="User">Benutzer für die Datenbankverbindung</param>
    ''' <param name="Password">Kennwort für die Datenbankverbindung </param>
    Public Shared Sub DBSConnect(ByVal Server As String, ByVal Database As String, ByVal User As String,
                                 ByVal Password As String)

        'Initialisieren und cs zusammenbauen
        Universal4.Database.DBSConnect(Server, Database, User, Password, Universal4.Database.EnumConnectionType.SQL, False)

    End Sub

    ''' <summary>
    ''' Numeric module IDs, stored as FeldPID in Lizenz_Module and as PID in Module_Mitarbeiter, and
    ''' carried as the two-digit seventh group of a licence code. Saving a full licence and
    ''' extending a trial are only done for IDs above 19. IDs 39 and 41 to 43 have no member here
    ''' but still get display names in GetProgrammNameWithPID.
    ''' </summary>
    Public Enum ProgrammType
        Warenwirtschaftssystem = 1
        Finanzbuchhaltung = 2
        Kostenrechnung = 3
        Anlagenrechnung = 4

        CRMModul = 20
        Reklamationsmodul = 21
        UPSModul = 22
        DPDModul = 23
        ATLASSchnittstelle = 24
        Preisentwicklung = 25
        Service = 26
        Lieferantenbewertung = 27
        Stücklistenkalkulation = 28
        Stücklistenmanager = 29
        GroberLeitstand = 30
        Maschinendaten = 31
        Produktionsplan = 32
        VorMitundNachkalkulation = 33
        Materialleitstand = 34
        FeinerLeitstand = 35
        Schichtkalender = 36
        Werkzeugverwaltung = 37
        Angebotskalulation = 38
        Plantafel = 40
        Rechteverwaltung = 44
        Reparaturen = 45
        DHLLogistik = 46
        Kostenkontrolle = 47
        AuftragsverwaltungBDE = 48
        BAUCADImport = 49
        Lieferantenerklärung = 50
        Auftragsverwaltung = 51
        WWSSprachen = 52
        EShopServer = 53
        ContainerPlanung = 54
        ContainerPlanungService = 55
        Fertigungsschritte = 56
        Materialgruppen = 59
        Reportgenerator = 60
        Teilzahlungen = 61
        Umsatzstatistik = 62
        Arbeitspapiere = 64
        Auftragsstatus = 65
        LeitstandPlantafel = 66
        LagerbestandZukunft = 68
        Dashboard = 69
        Auftragsbereinigung = 70
        VDA_Zebra = 72
        Beistellliste = 73
        Frachtkosten = 75
        ErweiterteArtikeldaten = 76
        Starterpanel = 77
        EDIExchange = 78
    End Enum

    ''' <summary>
    ''' Anmeldung eines Benutzers im Modul
    ''' </summary>
    ''' <param name="MitarbeiterID">An- oder Abmeldung eines Anwenders</param>
    ''' <param name="Programm">Programmname: WWS, FiBu, AnR, KoR, etc.</param>
    ''' <returns>Erfolgreich, Abbruch oder NochmalVersuchen als Integerwert</returns>
    Public Shared Function User_Anmelden(MitarbeiterID As Integer, Programm As ProgrammType) As ErgebnisAnmeldung
        ' Every failure opens frmNoLizenz: no row or empty fields, an invalid full licence, a
        ' trial for another program, an expired trial, or a full user limit. An existing login row
        ' for the same employee and program offers to keep the lock and return success. Otherwise
        ' the active logins are compared with the licensed count before LogInUser records the new
        ' login. Feld1 takes precedence, and Feld2 is only read when Feld1 is empty.
        Try
            Dim User As Integer = 0
            Dim TestData As DataTable = Nothing

            ' The enum is concatenated as its numeric value, so the query selects the row for this
            ' module ID. SaveLizenzNew and ExtendTrial each empty the other field when they write
            ' one, so normally only one of Feld1 and Feld2 is filled.
            Database.DBSRead(TestData, "SELECT Feld1, Feld2 FROM Lizenz_Module Where FeldPID = " & CStr(Programm), Nothing, False, True)

            ' A missing licence row is treated the same way as a row whose two fields are both
            ' empty.
            If TestData.Rows.Count <= 0 Then
                Dim Frm As New frmNoLizenz(MitarbeiterID, Programm, frmNoLizenz.eModus.OhneLizenz)
                If Frm.ShowDialog = DialogResult.OK Then
                    Return ErgebnisAnmeldung.NochEinmalVersuchen
                Else
                    Return ErgebnisAnmeldung.Abbruch
                End If
            End If


            Dim sLic As String
            Dim sLicTest As String

            sLic = TestData.Rows(0)("Feld1").ToString
            sLicTest = TestData.Rows(0)("Feld2").ToString

            'Keine Lizenzdaten vorhanden -> Anzahl 0
            If sLic.Length <= 0 And sLicTest.Length <= 0 Then
                'frmNoLizenz anzeigen
                Dim Frm As New frmNoLizenz(MitarbeiterID, Programm, frmNoLizenz.eModus.OhneLizenz)
                If Frm.ShowDialog = DialogResult.OK Then
                    Return ErgebnisAnmeldung.NochEinmalVersuchen
                Else
                    Return ErgebnisAnmeldung.Abbruch
                End If
            End If

            'Modul wurde lizenziert (Anzahl User wird lizenziert)
            If sLic.Length > 0 Then

                ' LizCodeValid fills User with the licensed user count only when the decoded code
                ' names this program and the customer number from Firma.lic. On failure User stays
                ' 0.
                If Not LizCodeValid(sLic, Programm, User) Then
                    Dim Frm As New frmNoLizenz(MitarbeiterID, Programm, frmNoLizenz.eModus.OhneLizenz)
                    If Frm.ShowDialog = DialogResult.OK Then
                        Return ErgebnisAnmeldung.NochEinmalVersuchen
                    Else
                        Return ErgebnisAnmeldung.Abbruch
                    End If
                End If

                'Prüfung ob sich der User bereits im Modul angemeldet hat
                Dim tmpDT_IsLoggedIn As DataTable = Nothing
                ' A row for this employee and program means an earlier login was not released.
                ' Answering Yes returns success straight away and reuses that row, so the user
                ' limit is not checked and no second row is inserted.
                Database.DBSRead(tmpDT_IsLoggedIn, "SELECT Ersatz2 FROM Module_Mitarbeiter Where MitarbeiterID = " & MitarbeiterID & " AND PID = " & Programm, Nothing, False, True)
                If tmpDT_IsLoggedIn.Rows.Count > 0 Then
                    Dim dlgRes As DialogResult = DevExpress.XtraEditors.XtraMessageBox.Show("Sie sind bereits im Modul angemeldet." & vbNewLine & vbNewLine & "Möchten Sie die Sperre aufheben? " & vbNewLine & vbNewLine & "Hinweis: Sie sollten nie mit dem selben Benutzer gleichzeitig angemeldet sein, da dies sonst zu Programmstörungen und Fehlern führt.", "Sperre aufheben", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
                    If dlgRes = DialogResult.Yes Then
                        Return ErgebnisAnmeldung.Erfolgreich
                    Else
                        Return ErgebnisAnmeldung.Abbruch
                    End If
                End If
                'Hier kommt man nur her, wenn die Prüfungsroutine zurückgegeben hat, dass User im Modul noch nicht angemeldet ist...
                'MAX USER Kontrolle...


                If LizenzFunctions.GetAmountLoggedInUsers(Programm) >= CInt(User) Then
                    ' Reached when the active logins (rows with Ersatz2 = 1) already equal or
                    ' exceed the licensed count. With User = 3 and three rows the login is
                    ' refused; with two rows it proceeds and becomes the third.
                    Dim Frm As New frmNoLizenz(MitarbeiterID, Programm, frmNoLizenz.eModus.MaximaleUserÜberschritten)
                    If Frm.ShowDialog = DialogResult.OK Then
                        Return ErgebnisAnmeldung.NochEinmalVersuchen
                    Else
                        Return ErgebnisAnmeldung.Abbruch
                    End If
                End If

                ' LogInUser inserts the Ersatz2 = 1 row that GetAmountLoggedInUsers counts for
                ' later logins. A failed insert ends in Abbruch rather than in a login without a
                ' lock row.
                If LogInUser(MitarbeiterID, Programm) Then
                    Return ErgebnisAnmeldung.Erfolgreich
                Else
                    Return ErgebnisAnmeldung.Abbruch
                End If
            Else
                ' Anzahl aus Testlizenz auslesen
                'Code enthält User#Datum1#Datum2
                Dim aLic() As String = BAU_LCrypto4.Crypto.KeyDecode(sLicTest, "CRYPTO_KEY_PLACEHOLDER").Split("|"c)
                'Prüfung TESTLIC-Code auf richtiges PROG: 1234Teewurst1234#User#Datum(dd.mm.yyyy)
                If CDbl(aLic(0)) = CType(Programm, Integer) Then

                    'Prüfung ob Testzeitraum abgelaufen ist (!)
                    If Now.Date < Database.NINT(aLic(2), Nothing, Database.EnumTimeType.Standard).Date Then

                        ' The decoded trial text is split into program ID, user count and expiry,
                        ' in the order ExtendTrial encodes them. The trial is usable only while
                        ' today is strictly before the expiry date, so the remaining days shown
                        ' are at least 1. On the expiry day itself the expired branch runs.
                        Dim Duration As TimeSpan = Database.NINT(aLic(2), Nothing, Database.EnumTimeType.Standard).Date - Now.Date
                        DevExpress.XtraEditors.XtraMessageBox.Show("Der Testzeitraum für dieses Modul beträgt noch " & Duration.Days.ToString & " Tage.")

                        'Prüfung ob sich der User bereits im Modul angemeldet hat
                        Dim tmpDT_IsLoggedIn As DataTable = Nothing
                        ' This is the same existing-login check as for a full licence. The trial's
                        ' user count is only read afterwards, when a new login row is needed.
                        Database.DBSRead(tmpDT_IsLoggedIn, "SELECT Ersatz2 FROM Module_Mitarbeiter Where MitarbeiterID = " & MitarbeiterID & " AND PID = " & Programm, Nothing, False, True)
                        If tmpDT_IsLoggedIn.Rows.Count > 0 Then
                            Dim dlgRes As DialogResult = DevExpress.XtraEditors.XtraMessageBox.Show("Sie sind bereits im Modul angemeldet." & vbNewLine & vbNewLine & "Möchten Sie die Sperre aufheben? " & vbNewLine & vbNewLine & "Hinweis: Sie sollten nie mit dem selben Benutzer gleichzeitig angemeldet sein, da dies sonst zu Programmstörungen und Fehlern führt.", "Sperre aufheben", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
                            If dlgRes = DialogResult.Yes Then
                                Return ErgebnisAnmeldung.Erfolgreich
                            Else
                                Return ErgebnisAnmeldung.Abbruch
                            End If
                        End If
                        'Hier kommt man nur her, wenn die Prüfungsroutine zurückgegeben hat, dass User im Modul noch nicht angemeldet ist...
                        'MAX USER Kontrolle...
                        User = CInt(aLic(1))
                        ' The user limit comes from the second trial field, which CheckLizenzCode
                        ' passed to ExtendTrial from the licence code's last group.
                        If LizenzFunctions.GetAmountLoggedInUsers(Programm) >= CInt(User) Then
                            Dim Frm As New frmNoLizenz(MitarbeiterID, Programm, frmNoLizenz.eModus.MaximaleUserÜberschritten)
                            If Frm.ShowDialog = DialogResult.OK Then
                                Return ErgebnisAnmeldung.NochEinmalVersuchen
                            Else
                                Return ErgebnisAnmeldung.Abbruch
                            End If
                        End If

                        If LogInUser(MitarbeiterID, Programm) Then
                            Return ErgebnisAnmeldung.Erfolgreich
                        Else
                            Return ErgebnisAnmeldung.Abbruch
                        End If

                    Else
                        'Testzeitraum abgelaufen
                        Dim Frm As New frmNoLizenz(MitarbeiterID, Programm, frmNoLizenz.eModus.TestzeitraumAbgelaufen)
                        ' For an expired trial, frmNoLizenz opens in TestzeitraumAbgelaufen mode,
                        ' and OK again asks the caller to retry the login.
                        If Frm.ShowDialog = DialogResult.OK Then
                            Return ErgebnisAnmeldung.NochEinmalVersuchen
                        Else
                            Return ErgebnisAnmeldung.Abbruch
                        End If
                    End If

                Else
                    'TestPRogramm-ID stimmt nicht mit aktuellem Programm überein

                    Dim Frm As New frmNoLizenz(MitarbeiterID, Programm, frmNoLizenz.eModus.OhneLizenz)
                    ' A trial whose first field names another module ID is handled exactly like a
                    ' missing licence.
                    If Frm.ShowDialog = DialogResult.OK Then
                        Return ErgebnisAnmeldung.NochEinmalVersuchen
                    Else
                        Return ErgebnisAnmeldung.Abbruch
                    End If
                End If
            End If
        Catch ex As Exception
            ' Any exception is logged to ERROR.LOG and ends in Abbruch, including a decode or
            ' conversion failure on a malformed Feld1 or Feld2.
            Universal4.FileIO.WriteErrorLog(ex, Nothing, False, "ERROR.LOG", False)
            Return ErgebnisAnmeldung.Abbruch
        End Try
    End Function

    ''' <summary>
    ''' Code wird auf Gültigkeit Bezogen auf Kundennummer und Programm geprüft. Im Sichtbaren Sinne auch auf Ablaufdatum
    ''' </summary>
    ''' <param name="sCode">Chiffrierter Lizenzcode bei normalen Lizenzen </param>
    ''' <param name="sProgramm">Programmcode für das Modul, welches geprüft wird </param>
    ''' <param name="MaxUser">Gibt Anzahl zurück </param>
    ''' <returns>True wenn OK</returns>
    Private Shared Function LizCodeValid(ByVal sCode As String, ByVal sProgramm As ProgrammType, ByRef MaxUser As Integer) As Boolean
        ' The decoded full licence has the form 'Kundennummer|ProgrammID|AnzahlUser', which is the
        ' format SaveLizenzNew encodes.
        Try
            Dim aLic() As String = BAU_LCrypto4.Crypto.KeyDecode(sCode, "CRYPTO_KEY_PLACEHOLDER").Split("|"c)

            ' Fewer than two parts means the text did not decode into that format. A two-part text
            ' passes here, but reading the missing third part then throws and lands in the Catch.
            If aLic.Length <= 1 Then Return False
            Dim Firmennummer As String = ""
            Dim Firmenname As String = ""
            ' The expected customer number comes from Firma.lic. If that file cannot be read, the
            ' number stays empty and the comparison below fails.
            LizenzFunctions.GetKDNummerFromFirmaLic(Firmennummer, Firmenname)

            ' The program ID is compared numerically after CDbl, while the customer number is
            ' compared as exact text.
            If CDbl(aLic(1)) <> CType(sProgramm, Integer) Or Firmennummer <> aLic(0) Then
                Return False
            Else
                MaxUser = CInt(aLic(2))
                Return True
            End If
        Catch ex As Exception
            ' After logging, control reaches End Function and the method returns Boolean's default
            ' False, leaving MaxUser unchanged.
            Universal4.FileIO.WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
        End Try


    End Function

    ''' <summary>
    ''' Inserts the login lock row for one employee and module. Ersatz2 = 1 marks it as a counted
    ''' login, and any database error is logged and returns False.
    ''' </summary>
    Private Shared Function LogInUser(MitarbeiterID As Integer, ProgrammID As Integer) As Boolean
        Try
            Dim Params As New ArrayList
            Params.Clear()
            Database.DBSParameterAdd(Params, 1, "Ersatz2", OleDbType.Integer, 0, False)
            Database.DBSParameterAdd(Params, MitarbeiterID, "MitarbeiterID", OleDbType.Integer, 0, False)
            Database.DBSParameterAdd(Params, ProgrammID, "PID", OleDbType.Integer, 0, False)
            ' The column list and the value list are both derived from Params, so adding a column
            ' means one more DBSParameterAdd call above.
            Database.DBSExecute("INSERT INTO Module_Mitarbeiter (" & Database.DBParameter(Params, False, -1, -1).ParameterList & ") VALUES (" & Database.DBParameter(Params, False, -1, -1).ValueList & ")", Params, False, True, Nothing)
            Return True
        Catch ex As Exception
            Universal4.FileIO.WriteErrorLog(ex, Nothing, False, "ERROR.LOG", False)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Benutzer aus Datenbanktabelle "Module_Mitarbeiter" entfernen. Verbindung zu SQL Datenbank muss bereits offen sein.
    ''' </summary>
    ''' <param name="MitarbeiterID">Name, welchen der Anwender vergeben hat. Muss in jedem Aufruf der Anmeldung und Abmeldung übergeben werden</param>
    ''' <param name="Programm">Eindeutiger Name des Programms für welches ein Benutzer abgemeldet werden soll.</param>
    ''' <returns>
    ''' <para>True = Erfolgreich abgemeldet</para>
    ''' <para>False = Fehler beim Abmelden</para>
    ''' </returns>
    Public Shared Function User_Abmelden(MitarbeiterID As Integer, Programm As ProgrammType) As Boolean
        ' Deletes every login row of this employee for the module, whatever its Ersatz2 value.
        ' This also clears a lock that was kept by answering Yes in User_Anmelden.
        Try
            Database.DBSExecute("Delete FROM Module_Mitarbeiter Where MitarbeiterID = " & MitarbeiterID & " AND PID = " & Programm, Nothing, False, True, Nothing)
            Return True
        Catch ex As Exception
            Universal4.FileIO.WriteErrorLog(ex, Nothing, False, "ERROR.LOG", False)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Abfrage, ob Benutzer angemeldet ist
    ''' </summary>
    ''' <param name="UserID">Name, welchen der Anwender vergeben hat.</param>
    ''' <param name="ProgID">Name des Programms in dem geprüft werden soll</param>
    ''' <returns>
    ''' <para>True = Benutzer ist angemeldet</para>
    ''' <para>False = Benutzer ist nicht angemeldet</para>
    ''' </returns>
    ''' <remarks>Diese Funktion wurde um doppelte Logins zu verhindern bzw. zu signalisieren eingeführt.</remarks>
    Public Shared Function AmILoggedIn(ByVal UserID As Integer, ByVal ProgID As ProgrammType) As Boolean
        Try
            Dim Logged As Boolean = True
            Dim UserDT As New DataTable
            ' Unlike GetAmountLoggedInUsers, any row for the employee and module counts here,
            ' regardless of Ersatz2.
            Database.DBSRead(UserDT, "SELECT MitarbeiterID FROM Module_Mitarbeiter WHERE MitarbeiterID = " & UserID & " AND PID = " & CType(ProgID, Integer), Nothing, False, True)

            If UserDT.Rows.Count > 0 Then
                Logged = True
            Else
                Logged = False
            End If

            UserDT.Clear()
            UserDT.Rows.Clear()
            UserDT.Columns.Clear()
            UserDT = Nothing

            Return Logged
        Catch ex As Exception
            'Im Fehlerfall auf JA = True setzen, damit kein Verlust von Änderungsdaten entsteht
            Return True
        End Try
    End Function

    ''' <summary>
    ''' Information welche Anwender im Programm angemeldet sind
    ''' </summary>
    ''' <param name="sProgrammID">Eindeutiger Name des Programms für welches die Anzeige der Anmeldungen erfolgen soll.</param>
    Public Shared Sub ShowLoggedInUsers(ByVal UserID As Integer, sProgrammID As ProgrammType)
        Try
            ' The overview of logged-in users is only shown when FirmenstammRechte grants access
            ' to the company master data.
            If FirmenstammRechte(UserID) Then
                Dim frm As New frmModulLizenzen(sProgrammID)
                frm.ShowDialog()
            Else
                DevExpress.XtraEditors.XtraMessageBox.Show("Sie besitzen nicht ausreichend Rechte um auf den Firmenstamm zuzugreifen.")
            End If
        Catch ex As Exception
            Universal4.FileIO.WriteErrorLog(ex, Nothing, False, "ERROR.LOG", False)
        End Try
    End Sub

    ''' <summary>
    ''' Anzeige aller installierten Module, welche im Lizenzmodul erfasst wurden
    ''' </summary>
    Public Shared Sub ShowAllLizenzes(ByVal UserID As Integer)
        Try

            ' The list of all module licences uses the same rights gate as ShowLoggedInUsers.
            If FirmenstammRechte(UserID) Then
                Dim Frm As New frmAllModulLizenzes
                Frm.ShowDialog()
            Else
                DevExpress.XtraEditors.XtraMessageBox.Show("Sie besitzen nicht ausreichend Rechte um auf den Firmenstamm zuzugreifen.")
            End If

        Catch ex As Exception
            Universal4.FileIO.WriteErrorLog(ex, Nothing, False, "ERROR.LOG", False)
        End Try
    End Sub

    ''' <summary>
    ''' Reads a licence file like ImportLizenzFile but only validates its codes with TestOnly =
    ''' True, so nothing is written to Lizenz_Module. The outcome is reported as text through
    ''' InfoString instead of dialogs. For multi-code files the customer number and name to compare
    ''' against are supplied by the caller.
    ''' </summary>
    Public Shared Function ImportLizenzFileInfo(ByRef InfoString As String, ByVal StartedProgrammID As ProgrammType, ByVal sfirmennummer As String, ByVal sfirmenname As String) As LizResult
        Try

            Dim File As String = ""
            Dim CoDecode As String = ""

            Dim resultdr As DataRow = Nothing
            Dim LizenzResultdt As DataTable = Nothing

            Dim FAelleZeilen() As String
            Dim FZeilen() As String
            Dim Code As String = ""
            Dim Result As String = ""
            Dim ResultText As String = ""
            Dim tmpProgrammID As Integer = -1
            Dim tmpCountMax As Integer = 0
            Dim tmpProgrammBez As String = ""
            Dim TrueCounter = 0

            Dim OFD As OpenFileDialog = Nothing
            OFD = New OpenFileDialog
            OFD.Filter = "Lizenzdateien (*.liz) |*.liz"

            ' Cancelling the file dialog ends the import with ModulWurdeNichtLizenziert and an
            ' explanatory InfoString, before any file is read.
            If OFD.ShowDialog = DialogResult.OK Then
                File = OFD.FileName
                ' String.EndsWith here compares case-sensitively, so a file whose extension is
                ' written in upper case is rejected.
                If Not File.EndsWith(".liz") Then
                    InfoString = "Keine gültige Lizenzdatei."
                    Return LizResult.ModulWurdeNichtLizenziert
                End If
            Else
                InfoString = "Einlesen der Lizenzdatei abgebrochen."
                Return LizResult.ModulWurdeNichtLizenziert
            End If

            '18.11.2021 EDI
            CoDecode = BAU_LCrypto4.Crypto.FileDecode(File, "CRYPTO_KEY_PLACEHOLDER")


            ' A decrypted file that splits into one element is treated as a single bare code.
            ' Anything longer is expected to contain 'Code = ' lines.
            FAelleZeilen = CoDecode.Split(vbCrLf)

            ' The decrypted text is written to ltmp.tmp in the startup folder so the multi-code
            ' branch can reread it through FileIO.FileRead. The Finally block below deletes it
            ' again.
            TempFile = Application.StartupPath & "\ltmp.tmp"
            Dim sw As New StreamWriter(TempFile)
            sw.Write(CoDecode)
            sw.Close()

            If FAelleZeilen.Length = 1 Then
                'nur 1 Lizenz vorhanden
                Code = FAelleZeilen(0)
                tmpCountMax = 0

                tmpProgrammID = -1
                tmpProgrammBez = ""
                Result = ""
                ResultText = ""

                ' For a single code, empty customer data is passed instead of the caller's values.
                ' TestOnly = True keeps CheckLizenzCode from saving or extending anything.
                If CheckLizenzCode(Code, "", "", tmpProgrammID, tmpProgrammBez, tmpCountMax, ResultText, StartedProgrammID, True) Then
                    InfoString = "Lizenzcode OK"
                    If ResultText.Length > 0 Then InfoString &= ", weitere Info: " & ResultText
                    Return LizResult.ModulWurdeLizenziert
                Else
                    InfoString = "Lizenzcode nicht OK"
                    If ResultText.Length > 0 Then InfoString &= ", weitere Info: " & ResultText
                    Return LizResult.ModulWurdeNichtLizenziert
                End If
            Else

                '20190103 Mehrere Lizenzen vorhanden
                LizenzResultdt = New DataTable
                LizenzResultdt.Columns.Add("Code")
                resultdr = Nothing

                ' The multi-code branch parses the temporary copy rather than FAelleZeilen, and
                ' both hold the same decrypted text.
                FZeilen = Universal4.FileIO.FileRead(TempFile, 0, Universal4.FileIO.TextEncodings.Standard, True).Split(vbCrLf)
                If FZeilen.Length <= 0 Then
                    InfoString = "Es befinden sich keine gültigen Lizenzcodes in der Lizenzdatei."
                    Return LizResult.ModulWurdeNichtLizenziert
                End If

                For i As Integer = 0 To FZeilen.Length - 1
                    ' Each line containing 'Code = ' yields one code of 41 characters: the 34
                    ' group characters of the 6-6-6-4-4-3-2-3 layout plus seven dashes. Extraction
                    ' starts 8 characters into the line, one past the seven-character marker, so
                    ' the marker is expected after one leading character. A shorter line throws
                    ' and ends the import in the Catch.
                    If FZeilen(i).IndexOf("Code = ") <> -1 Then
                        resultdr = LizenzResultdt.NewRow
                        resultdr("Code") = FZeilen(i).Substring(8, 41)
                        LizenzResultdt.Rows.Add(resultdr)
                    End If
                Next


                If LizenzResultdt.Rows.Count <= 0 Then
                    InfoString = "Es befinden sich keine gültigen Lizenzcodes in der Lizenzdatei."
                    Return LizResult.ModulWurdeNichtLizenziert
                End If

                Code = String.Empty
                Result = ""
                tmpProgrammID = -1
                tmpProgrammBez = ""
                tmpCountMax = 0
                InfoString = "Folgende Module werden mit dieser Lizenzdatei lizenziert:" & vbNewLine

                For i As Integer = 0 To LizenzResultdt.Rows.Count - 1

                    ' In a 41-character code the two-digit program group starts at index 35
                    ' (6+1+6+1+6+1+4+1+4+1+3+1), so Substring(35, 2) reads the module ID. Codes
                    ' for IDs up to 19 are skipped and do not appear in InfoString.
                    Code = Database.NINS(LizenzResultdt.Rows(i)("Code"), "", "")
                    '20181105
                    'Keine lizenzniummer von alten modulen ins ergebnis!
                    If Database.NINI(Code.Substring(35, 2), 0, 0) > 19 Then 'Programmcode ist größer 19 und somit ein .Net Modul
                        ' Unlike the single-code case, the caller's customer number and name are
                        ' compared here. The temporary values are reset after each code, so a
                        ' description or user count never carries over to the next code.
                        CheckLizenzCode(Code, sfirmennummer, sfirmenname, tmpProgrammID, tmpProgrammBez, tmpCountMax, Result, StartedProgrammID, True)

                        If Result = "Lizenzierung erfolgreich" Then
                            InfoString &= tmpProgrammBez & " (" & tmpCountMax & " Benutzer)" & vbNewLine
                            TrueCounter += 1
                        Else
                            InfoString &= tmpProgrammBez & " (FEHLER)" & vbNewLine
                        End If

                    End If

                    Code = String.Empty
                    Result = ""
                    tmpProgrammID = -1
                    tmpProgrammBez = ""
                    tmpCountMax = 0

                Next

                ' The return value depends only on TrueCounter across all codes, not on whether
                ' the started program was among them.
                If TrueCounter > 0 Then
                    Return LizResult.ModulWurdeLizenziert
                Else
                    Return LizResult.ModulWurdeNichtLizenziert
                End If

            End If


        Catch ex As Exception

            ' An exception is logged, and the method then reaches End Function and returns
            ' LizResult's default 0, with InfoString left as built so far.
            Universal4.FileIO.WriteErrorLog(ex, Nothing, False, "ERROR.LOG", False)
        Finally
            ' Runs on every exit path, including the early returns, and removes the temporary
            ' decrypted copy if it exists.
            If File.Exists(TempFile) Then File.Delete(TempFile)
        End Try


    End Function

    ''' <summary>
    ''' Imports a licence file and stores each accepted code. A single-line file is checked and
    ''' saved without a customer number. In a multi-code file each .Net module code is checked
    ''' against the customer number and name from Firma.lic, and the results are listed in
    ''' frmResultList. For multi-code files the return value only reports whether the started
    ''' program itself was licensed.
    ''' </summary>
    Public Shared Function ImportLizenzFile(ByVal StartedProgrammID As ProgrammType) As LizResult
        Try

            Dim File As String = ""

            Dim resultdr As DataRow = Nothing
            Dim LizenzResultdt As DataTable = Nothing
            Dim CoDecode As String = ""

            Dim OFD As OpenFileDialog = Nothing
            OFD = New OpenFileDialog
            OFD.Filter = "Lizenzdateien (*.liz) |*.liz"

            Dim Code As String = String.Empty

            If OFD.ShowDialog = DialogResult.OK Then
                File = OFD.FileName
                If Not File.EndsWith(".liz") Then Return LizResult.ModulWurdeNichtLizenziert
            Else
                Return LizResult.ModulWurdeNichtLizenziert
            End If

            '18.11.2021 EDI
            CoDecode = BAU_LCrypto4.Crypto.FileDecode(File, "CRYPTO_KEY_PLACEHOLDER")


            Dim FAelleZeilen() As String = CoDecode.Split(vbCrLf)

            TempFile = Application.StartupPath & "\ltmp.tmp"
            Dim sw As New StreamWriter(TempFile)
            sw.Write(CoDecode)
            sw.Close()


            ' For a single line, the whole decrypted text is the code. No overview or message is
            ' shown, so a failure is visible only in the return value.
            If FAelleZeilen.Length = 1 Then
                'nur 1 Lizenz vorhanden
                Dim Code1 As String = FAelleZeilen(0)
                Dim tmpCountMax As Integer = 0
                Dim tmpProgrammID As Integer = -1
                Dim tmpProgrammBez As String = ""
                Dim ResultText As String = ""

                ' Without TestOnly, CheckLizenzCode writes the licence or trial, and its True
                ' result already means the code belongs to StartedProgrammID.
                If CheckLizenzCode(Code1, "", "", tmpProgrammID, tmpProgrammBez, tmpCountMax, ResultText, StartedProgrammID) Then
                    Return LizResult.ModulWurdeLizenziert
                Else
                    Return LizResult.ModulWurdeNichtLizenziert
                End If

            Else

                Dim Kundenname_File As String = ""
                Dim Kundennummer_File As String = ""
                ' The Boolean result is ignored. If Firma.lic cannot be read, both strings stay
                ' empty and every normal code fails its customer-number comparison in
                ' CheckLizenzCode.
                LizenzFunctions.GetKDNummerFromFirmaLic(Kundennummer_File, Kundenname_File)

                LizenzResultdt = New DataTable
                LizenzResultdt.Columns.Add("Code")
                resultdr = Nothing
                Dim FZeilen() As String = Universal4.FileIO.FileRead(TempFile, 0, Universal4.FileIO.TextEncodings.Standard, True).Split(vbCrLf)
                If FZeilen.Length <= 0 Then
                    XtraMessageBox.Show("Es befinden sich keine gültigen Lizenzcodes in der Lizenzdatei", "Ungültige Lizenzen", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return LizResult.ModulWurdeNichtLizenziert
                End If

                For i As Integer = 0 To FZeilen.Length - 1
                    If FZeilen(i).IndexOf("Code = ") <> -1 Then
                        resultdr = LizenzResultdt.NewRow
                        resultdr("Code") = FZeilen(i).Substring(8, 41)
                        LizenzResultdt.Rows.Add(resultdr)
                    End If
                Next


                If LizenzResultdt.Rows.Count <= 0 Then
                    XtraMessageBox.Show("Es befinden sich keine gültigen Lizenzcodes in der Lizenzdatei", "Ungültige Lizenzen", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return LizResult.ModulWurdeNichtLizenziert
                End If


                ' Holds one row per checked .Net module code for frmResultList. IsError is 0 or 1
                ' depending on the result text.
                Dim ResultDT As New DataTable
                With ResultDT.Columns
                    .Add("ProgrammID", GetType(Integer))
                    .Add("ProgrammBezeichnung")
                    .Add("AnzahlUser")
                    .Add("Ergebnis")
                    .Add("IsError", GetType(Integer))
                End With
                ResultDT.TableName = "LizenzResult"


                Code = String.Empty
                Dim ResultText As String = ""
                Dim ResultCheckLic As Boolean = False
                Dim True4Selected As Boolean = False
                Dim tmpProgrammID As Integer = -1
                Dim tmpProgrammBez As String = ""
                Dim tmpCountMax As Integer = 0

                For i As Integer = 0 To LizenzResultdt.Rows.Count - 1

                    Code = Database.NINS(LizenzResultdt.Rows(i)("Code"), "", "")
                    '20181105
                    'Keine lizenzniummer von alten modulen ins ergebnis!
                    If Database.NINI(Code.Substring(35, 2), 0, 0) > 19 Then 'Programmcode ist größer 19 und somit ein .Net Modul
                        ' Each code is saved independently, so one import can license several
                        ' modules even if some of the codes fail.
                        ResultCheckLic = CheckLizenzCode(Code, Kundennummer_File, Kundenname_File, tmpProgrammID, tmpProgrammBez, tmpCountMax, ResultText, StartedProgrammID)

                        ' True4Selected keeps the result of the code whose program ID matches the
                        ' started program. If several codes name that program the last one wins,
                        ' and codes for other modules leave it untouched.
                        If tmpProgrammID = CType(StartedProgrammID, Integer) Then True4Selected = ResultCheckLic

                        Dim dr As DataRow
                        dr = ResultDT.NewRow
                        dr("ProgrammID") = tmpProgrammID
                        dr("ProgrammBezeichnung") = tmpProgrammBez
                        dr("AnzahlUser") = tmpCountMax
                        dr("Ergebnis") = ResultText
                        If ResultText = "Lizenzierung erfolgreich" Then
                            dr("IsError") = 0
                        Else
                            dr("IsError") = 1
                        End If

                        ResultDT.Rows.Add(dr)
                    End If

                    Code = String.Empty
                    ResultText = ""
                    tmpProgrammID = -1
                    tmpProgrammBez = ""
                    tmpCountMax = 0
                Next


                ' When every code was skipped because its program ID is 19 or lower, ResultDT
                ' stays empty, no overview opens and the method returns the default 0.
                If ResultDT.Rows.Count > 0 Then
                    XtraMessageBox.Show("Die Lizenzdatei wurde eingelesen. Sie erhalten nun eine Übersicht der lizenzierten Module.", "")
                    Dim tmpFrm As New frmResultList(ResultDT)
                    tmpFrm.ShowDialog()
                    If True4Selected Then
                        Return LizResult.ModulWurdeLizenziert
                    Else
                        Return LizResult.ModulWurdeNichtLizenziert
                    End If
                End If


            End If


        Catch ex As Exception

            Universal4.FileIO.WriteErrorLog(ex, Nothing, False, "ERROR.LOG", False)
        Finally
            If File.Exists(TempFile) Then File.Delete(TempFile)
        End Try

    End Function

    ''' <summary>
    ''' Validates one dash-separated licence code and, unless TestOnly is set, stores it. The groups
    ''' are three six-character groups (the first encoding the customer number), the start and end
    ''' of the activation window, a version group, the two-digit program ID and the user count. A
    ''' first group equal to the literal 'JIHGFE' selects trial mode, which skips the length and
    ''' customer checks and extends a trial instead of saving a full licence. The ByRef outputs are
    ''' filled once the code has been split, even if a later check fails.
    ''' </summary>
    Private Shared Function CheckLizenzCode(ByVal Code As String, ByVal sKundennummer As String, ByVal sKundenname As String, ByRef ProgrammID As Integer, ByRef Programmbezeichnung As String, ByRef AnzahlUser As Integer, ByRef Resulttext As String, ByVal StartedProgrammID As ProgrammType, Optional TestOnly As Boolean = False) As Boolean
        Try
            'Prüfungen

            Dim PrüfModeNormal As Boolean = True
            Dim KundenNr As String = sKundennummer
            Dim Kundenname As String = sKundenname


            Dim Key1 As String = ""
            Dim Key2 As String = ""
            Dim Key3 As String = ""
            Dim Key4 As String = ""
            Dim Key5 As String = ""
            Dim Key6 As String = ""
            Dim Key7 As String = ""
            Dim Key8 As String = ""
            Dim Key4Prog As String = ""
            Dim CheckData As String = ""
            Dim LizenzVersID As String = ""
            Dim Ergebnis As String = ""

            'Codestruktur-> XXXXXX-XXXXXX-XXXXXX-XXXX-XXXX-XXX-XX-XXX
            'Länge: 6,6,6,4,4,3,2,3

            Dim aLizenz() As String = Code.Split("-")

            'Wenn ungültige Länge des Codes, dann sofort raus aus der Prüfroutine
            If aLizenz.Length <> 8 Then
                ' Any group count other than eight is rejected with the same text as a wrong group
                ' length.
                Resulttext = "Der Code besitzt die falsche Länge"
                Return False
            End If

            'Authorisierte Codedaten sichern
            Key1 = aLizenz(0)
            Key2 = aLizenz(1)
            Key3 = aLizenz(2)
            Key4 = aLizenz(3)
            Key5 = aLizenz(4)
            Key6 = aLizenz(5)
            Key7 = aLizenz(6)
            Key8 = aLizenz(7)
            'Test auf Trial-Code (Extended)
            If Key1 = "JIHGFE" Then PrüfModeNormal = False

            'Wenn keine Trial Prüfung, dann Längen checken
            If PrüfModeNormal Then
                'Längen checken
                If Not CheckLänge(Key1, Key2, Key3, Key4, Key5, Key6, Key7, Key8) Then
                    ' CheckLänge requires the trimmed groups to have lengths 6, 6, 6, 4, 4, 3, 2
                    ' and 3. Trial codes skip this test, so their groups are only checked by the
                    ' later conversions.
                    Resulttext = "Der Code besitzt die falsche Länge"
                    Return False
                End If
            End If

            Key4Prog = Key7
            ' The program group is read as plain digits and is not passed through Wandeln, unlike
            ' the customer number, the dates and the user count.
            ProgrammID = Database.NINI(Key4Prog, 0, 0)

            ' Wandeln turns the letters A to J into the digits 0 to 9, so a user-count group 'ACF'
            ' becomes '025', which Database.NINI then turns into the count.
            AnzahlUser = Database.NINI(Wandeln(Key8), 0, 0)

            'Lizenz Bezeichnung auslesen
            Programmbezeichnung = LizenzFunctions.GetProgrammNameWithPID(ProgrammID)

            'Prüfungen nach Array Befüllung
            'Kundennummer checken
            'Lizdatum checken
            'Version checken
            'Speichern
            'Wenn Prüfmodus Normal
            If PrüfModeNormal Then

                ' The first group must decode to exactly the customer number string. For example,
                ' 'BCDEFG' matches only '123456', including any leading zeros.
                If KundenNr <> Wandeln(Key1) Then
                    Resulttext = "Die Kundennummer in der Datenbank und im Lizenzcode stimmen nicht überein. Das WWS muss zuerst lizenziert werden!"
                    Return False
                End If

                'LizDate checken
                CheckData = CheckLizDatum(Key4, Key5)
                ' The activation window is checked before the version, so an expired code is
                ' reported as expired even when its version group is also invalid.
                If CheckData.Length > 0 Then
                    Resulttext = CheckData
                    Return False
                End If

                'Version checken
                LizenzVersID = GetLizVersion(Key6)
                ' GetLizVersion maps the version group to '0', '1' or '2'. The value '-99' marks a
                ' group that is non-numeric or outside its ranges.
                If LizenzVersID = "-99" Then
                    Resulttext = "Der Code ist nicht gültig"
                    Return False
                End If

                ' With TestOnly set the save is skipped, and the empty Ergebnis is then treated as
                ' success.
                If Not TestOnly Then
                    'Lizenz speichern
                    Ergebnis = SaveLizenzNew(Key4Prog, KundenNr, Kundenname, Database.NINI(LizenzVersID, 0, 0), AnzahlUser)
                Else
                    'Nur Prüfen, kein Speichern
                    Ergebnis = ""
                End If
                If Ergebnis.Length = 0 Then
                    Resulttext = "Das Modul '" & Programmbezeichnung & "' wurde erfolgreich lizenziert."
                    ' The code was stored, but True is returned only when its program ID equals
                    ' the started program. Saving a code for another module still yields False,
                    ' with the success text in Resulttext.
                    If CInt(StartedProgrammID) = CDbl(Key4Prog) Then
                        Return True
                    Else
                        Return False
                    End If


                Else
                    Resulttext = Ergebnis
                    Return False
                End If
            Else
                'PRÜFMODE Trial

                Dim TestData As New DataTable

                '20181116 test ob programm schon lizenziert
                'trial ausführen und dann lizenziert ist ein problem!
                Database.DBSRead(TestData, "SELECT Feld1 FROM Lizenz_Module WHERE FeldPID = " & Database.NINI(Key4Prog, 0, 0), Nothing, False, True)

                ' A trial code for a module that already has a full licence in Feld1 needs
                ' confirmation, because ExtendTrial empties Feld1 and so replaces that licence
                ' with the trial.
                If TestData.Rows.Count > 0 AndAlso TestData.Rows(0)("Feld1").ToString.Length > 0 Then

                    If Not TestOnly Then
                        Dim msgres As DialogResult = XtraMessageBox.Show("Die Lizenzdatei ist für die Erweiterung des Testzeitraums für das Modul: " & vbNewLine & vbNewLine &
                                                                         "'" & LizenzFunctions.GetProgrammNameWithPID(CInt(Key4Prog)) & "'" & vbNewLine & vbNewLine &
                                                                         "Dieses Modul ist jedoch schon lizenziert. " &
                                                                         "Möchten Sie trotzdem den Testzeitraum aktivieren und erweitern?", "Achtung!", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation)

                        If msgres <> DialogResult.Yes Then
                            Resulttext = "Lizenzierung (Demo-Erweiterung) wurde abgebrochen, Programm bereits lizenziert."
                            Return False
                        End If
                    Else
                        'Nur Prüfen, kein Speichern
                        Resulttext = "Lizenzierung für Demo-Erweiterung obwohl Programm bereits lizenziert."
                        ' In test-only mode no dialog is shown, and the code is simply reported as
                        ' not acceptable.
                        Return False
                    End If
                End If


                'LizDate checken
                CheckData = CheckLizDatum(Key4, Key5)
                ' The trial code also has to be inside its activation window. This check runs
                ' after the existing-licence prompt, so a user may confirm the prompt and still
                ' get a date error.
                If CheckData.Length > 0 Then
                    Resulttext = CheckData
                    Return False
                End If

                '20181106
                If Database.NINI(Key4Prog, 0, 0) <= 19 Then
                    ' Trial extensions are only accepted for module IDs above 19.
                    Resulttext = "Dieser Code ist nicht für .Net Module"
                    Return False
                End If

                ' ExtendTrial receives the user count from the code's last group rather than using
                ' its default of 2, and its success text is written straight into Resulttext.
                If Not TestOnly Then
                    'Lizenz speichern
                    If ExtendTrial(Key4Prog, Resulttext, AnzahlUser) Then
                        If CDbl(Key4Prog) = CType(StartedProgrammID, Integer) Then
                            Return True
                        Else
                            Return False
                        End If
                    End If

                    Return False

                Else
                    ' In a test-only trial check nothing is written, and the result only states
                    ' whether the code targets the started program.
                    If CDbl(Key4Prog) = CType(StartedProgrammID, Integer) Then
                        Return True
                    Else
                        Return False
                    End If
                End If

            End If

        Catch ex As Exception
            ' Any exception, such as a conversion failure on a malformed group, ends as False,
            ' with the full exception text as Resulttext.
            Resulttext = ex.ToString
            Return False

        End Try


    End Function


    ''' <summary>
    ''' Checks that the stored full licence decodes into at least three parts whose customer number
    ''' and program ID match the given values; the user count is not checked. Trials in Feld2 are
    ''' not considered, so a module running on a trial reports False.
    ''' </summary>
    Public Shared Function IsProgramLicenced(KdNr As String, Programm As ProgrammType) As Boolean
        'Func wird zB im Programmstart verwendet...
        Try

            Dim sl As DataTable = Nothing

            ' An empty customer number or a negative module ID returns False before any query
            ' runs.
            If KdNr.Length < 1 Then Return False
            If CType(Programm, Integer) < 0 Then Return False

            Database.DBSRead(sl, "SELECT * FROM Lizenz_Module WHERE FeldPID = " & Database.NINI(Programm, 0, 0), Nothing, False, True)
            If sl.Rows.Count < 1 Then Return False
            If Len(Database.NINS(sl.Rows(0)("Feld1"), "", "")) = 0 Then Return False

            Dim sTest() As String = BAU_LCrypto4.Crypto.KeyDecode(Database.NINS(sl.Rows(0)("Feld1"), "", ""), "CRYPTO_KEY_PLACEHOLDER").Split("|"c)
            ' The decoded text must match the 'Kundennummer|ProgrammID|AnzahlUser' layout written
            ' by SaveLizenzNew. Fewer parts mean the stored value could not be read in that
            ' layout.
            If sTest.Length < 3 Then Return False

            'Gleicht Kundennr überein?
            If Trim(KdNr) <> Trim(Database.NINS(Replace(sTest(0), "|", ""), "", "")) Then Return False
            ' Customer numbers are compared after trimming both sides, and program IDs
            ' numerically. Any exception during decoding or comparing yields False.
            If Database.NINI(Programm, 0, 0) <> Database.NINI(Trim(Replace(sTest(1), "|", "")), 0, 0) Then Return False

            Return True


        Catch ex As Exception
            Return False
        End Try

    End Function


    ''' <summary>
    ''' Writes a full licence for module IDs above 19 by storing the encoded text
    ''' 'Kundennummer|ProgrammID|AnzahlUser' in Feld1 and clearing any trial in Feld2. It returns an
    ''' empty string on success and an error message otherwise, and CheckLizenzCode relies on
    ''' exactly that through Ergebnis.Length.
    ''' </summary>
    Private Shared Function SaveLizenzNew(ByVal sProgrammID As String, ByVal sKundennummer As String, ByVal sKundenname As String, ByVal sVersionsID As Integer, sAnzahlUser As Integer) As String

        Try
            Dim CodeEncoded As String

            'Kundennummer
            'ProgrammID
            'Anzahl User
            If CDbl(sProgrammID) > 19 Then
                'Folgendes gilt für .Net Programme
                'Läuft seit 11/2018 und gilt ausschließlich für LizenzID > 19
                '20180102 Eingriff!
                CodeEncoded = BAU_LCrypto4.Crypto.KeyEncode(sKundennummer & "|" & sProgrammID & "|" & sAnzahlUser.ToString, "CRYPTO_KEY_PLACEHOLDER")

                'Hier muss ein Update vorhandener LWS Module passieren
                'Das LWS Modul ist mit Sicherheit schon in der Tabelle entnahmen, weil es immer Installiert ist
                'Am einfachsten ist es, wenn man einfach alle eintragungen in der Tabelle erst mal löscht...
                'Entnahmen wird für die Cloud benötigt. Automatisches Löschen der nicht kostenpflichtigen Programme beim Login.

                Dim LizData As DataTable = Nothing
                'Falls vorhanden -> altes löschen, neues hinzufügen, sonst gleich hinzufügen
                Database.DBSRead(LizData, "SELECT * FROM Lizenz_Module WHERE FeldPID = " & sProgrammID, Nothing, False, True)

                If LizData.Rows.Count > 0 Then
                    'Existiert bereits -> Update
                    Dim UpdParams As New ArrayList
                    UpdParams.Clear()
                    Database.DBSParameterAdd(UpdParams, CodeEncoded, "Feld1", OleDbType.VarChar, 255, False)
                    Database.DBSParameterAdd(UpdParams, "", "Feld2", OleDbType.VarChar, 255, False)
                    ' Only Feld1 and Feld2 are set on the existing row. Feld4 keeps the customer
                    ' number from the original insert.
                    Database.DBSExecute("UPDATE Lizenz_Module " & Database.DBParameter(UpdParams, False, -1, -1).SetList & " WHERE [FeldPID] = " & sProgrammID, UpdParams, False, True, Nothing)
                    Return ""
                End If

                'nicht vorhanden -> insert
                Dim paramLizMod As New ArrayList
                paramLizMod.Clear()
                Database.DBSParameterAdd(paramLizMod, CodeEncoded, "Feld1", OleDbType.VarChar, 255, False)
                Database.DBSParameterAdd(paramLizMod, "", "Feld2", OleDbType.VarChar, 255, False)
                ' Only a newly inserted row records the customer number in Feld4.
                Database.DBSParameterAdd(paramLizMod, sKundennummer, "Feld4", OleDbType.VarChar, 255, False)    '20181030 Kundennummer eintragen
                Database.DBSParameterAdd(paramLizMod, sProgrammID, "FeldPID", OleDbType.Integer, 0, False)
                Database.DBSExecute("INSERT INTO Lizenz_Module (" & Database.DBParameter(paramLizMod, False, -1, -1).ParameterList & ") VALUES (" & Database.DBParameter(paramLizMod, False, -1, -1).ValueList & ")", paramLizMod, False, True, Nothing)
                Return ""

            Else
                'Nur aus Kompatibilitätsgründen! Wird es nicht mehr geben
            End If

            ' Module IDs up to 19 reach this line and are reported as a write error without
            ' touching the database.
            Return "Fehler beim Schreiben der Lizenz in die Datenbank"

        Catch ex As Exception
            Return "Fehler beim Schreiben der Lizenz in die Datenbank"
        End Try


    End Function

    ''' <summary>
    ''' Writes or replaces a trial for the module. Feld2 receives the encoded
    ''' 'ProgrammID|UserAnzahl|expiry' text, and Feld1 is emptied, which removes any full licence.
    ''' User_Anmelden later splits this text in the same order.
    ''' </summary>
    Private Shared Function ExtendTrial(ByVal sProgrammID As String, ByRef Resultext As String, Optional ByVal UserAnzahl As Integer = 2) As Boolean

        Try
            'Lizenz speichern
            Dim LizData As DataTable = Nothing

            'Falls vorhanden -> altes löschen, neues hinzufügen, sonst gleich hinzufügen
            Database.DBSRead(LizData, "SELECT * FROM Lizenz_Module WHERE FeldPID = " & Database.NINI(sProgrammID, 0, 0), Nothing, False, True)

            '20181102 eCrypt
            Dim CodeEncoded As String = BAU_LCrypto4.Crypto.KeyEncode(sProgrammID & "|" & UserAnzahl.ToString & "|" & Now.AddMonths(1).ToString, "CRYPTO_KEY_PLACEHOLDER")
            ' The expiry is one month from now, formatted including the time with the current
            ' culture, and User_Anmelden reads it back as aLic(2). AddMonths clamps to the last
            ' day of the target month when that month is shorter.
            If LizData.Rows.Count > 0 Then
                'Existiert bereits -> Update
                Dim UpdParams As New ArrayList
                UpdParams.Clear()
                ' Feld1 is emptied in the same write so that User_Anmelden, which prefers Feld1,
                ' actually uses the new trial.
                Database.DBSParameterAdd(UpdParams, "", "Feld1", OleDbType.VarChar, 255, False)
                Database.DBSParameterAdd(UpdParams, CodeEncoded, "Feld2", OleDbType.VarChar, 255, False)
                Database.DBSExecute("UPDATE Lizenz_Module " & Database.DBParameter(UpdParams, False, -1, -1).SetList & " WHERE [FeldPID] = " & Database.NINI(sProgrammID, 0, 0), UpdParams, False, True, Nothing)
            Else
                'nicht vorhanden -> insert
                Dim paramLizMod As New ArrayList
                paramLizMod.Clear()
                Database.DBSParameterAdd(paramLizMod, "", "Feld1", OleDbType.VarChar, 255, False)
                Database.DBSParameterAdd(paramLizMod, CodeEncoded, "Feld2", OleDbType.VarChar, 255, False)
                Database.DBSParameterAdd(paramLizMod, Database.NINI(sProgrammID, 0, 0), "FeldPID", OleDbType.Integer, 0, False)
                Database.DBSExecute("INSERT INTO Lizenz_Module (" & Database.DBParameter(paramLizMod, False, -1, -1).ParameterList & ") VALUES (" & Database.DBParameter(paramLizMod, False, -1, -1).ValueList & ")", paramLizMod, False, True, Nothing)
            End If
            ' The success text is set only after the write completed without an exception. A
            ' failed write gives the generic error text instead.
            Resultext = "Der Testzeitraum für das Modul: '" & LizenzFunctions.GetProgrammNameWithPID(CInt(sProgrammID)) & "' wurde erfolgreich verlängert"
            Return True
        Catch ex As Exception
            Resultext = "Fehler beim Schreiben der Lizenz in die Datenbank"
            Return False
        End Try

    End Function


    ''' <summary>
    ''' Decides whether a user may open the licence views. With NeueBerechtigungen = 1, access is
    ''' refused only when one of the user's groups carries a refused permission whose key equals
    ''' 'Firmenstamm'. Otherwise the old scheme reads the user's WWS memo in Mitarbeiter and asks
    ''' Finden for the 'Firmenstamm' right.
    ''' </summary>
    Private Shared Function FirmenstammRechte(UserID As Integer) As Boolean
        Try
            '------------------------------------------------------------------------------------ START PERMISSION SYSTEM OVERLAY FUNKTIONALITÄT ------------------------------------

            'Einstellung aus der Datenbank auslsen
            Dim dtData As New DataTable

            Dim NeueRechte As Boolean = False
            ' Only the first settings row is read. A missing row or any value other than 1 selects
            ' the old rights scheme.
            Database.DBSRead(dtData, "SELECT NeueBerechtigungen FROM EinstellungenAllgemein", Nothing, False, True)

            If dtData.Rows.Count > 0 Then
                If Database.NINI(dtData.Rows(0)("NeueBerechtigungen"), 0, 0) = 1 Then
                    NeueRechte = True
                End If
            End If

            If NeueRechte Then
                'Neue rechteverwaltung

                Dim dtPermissions As New DataTable

                ' If DBSRead returns False the user is let in, and a user with no refused
                ' permissions at all is also let in.
                If Database.DBSRead(dtPermissions, "SELECT GroupPermissions.PermissionKey FROM GroupPermissions LEFT OUTER JOIN Groups ON GroupPermissions.GroupID=Groups.ID " &
                                                    "WHERE GroupPermissions.Refused = 1 AND GROUPID IN (SELECT GroupID FROM UsersInGroup WHERE UserID=" & UserID & ")", Nothing, False, True) Then


                    'Ausgabe:
                    If dtPermissions.Rows.Count > 0 Then
                        'Rechte vorhanden
                        Dim RightFound As Boolean = True
                        ' For the 'Gesamtzugriffe' area BuildPermString returns the right
                        ' unchanged, so the key searched for is just 'Firmenstamm'.
                        Dim PartialString As String = BuildPermString("Firmenstamm", "Gesamtzugriffe")
                        For i As Integer = 0 To dtPermissions.Rows.Count - 1
                            ' Keys are compared as exact strings. The first match ends the search
                            ' with access denied.
                            If PartialString = Database.NINS(dtPermissions.Rows(i)("PermissionKey"), "", "") Then
                                'Verboten
                                RightFound = False
                                Exit For
                            End If
                        Next

                        Return RightFound
                    Else
                        'Anmelden
                        Return True
                    End If
                Else
                    'Anmelden
                    Return True
                End If

            Else

                'Alte rechteverwaltung
                'Rechte grundsätzlich überprüfen
                'Benötigt Tabellen sind:
                ' Mitarbeiter
                ' ID        von wem?      Java per userlist.getsearchid
                ' WWS       memofeld mit Rechte

                Dim Rechtedt As New DataTable
                'SQL Select Anpassung auf eventuelle Zwischenmandanten
                Database.DBSRead(Rechtedt, "SELECT WWS FROM Mitarbeiter WHERE ID = " & UserID, Nothing, False, True)

                ' A missing Mitarbeiter row for the ID grants access. A row with an empty WWS memo
                ' skips the inner If, and the function then returns the default False.
                If Rechtedt.Rows.Count > 0 Then
                    If Rechtedt.Rows(0)("WWS").ToString.Length > 0 Then
                        Return Finden("Firmenstamm", Rechtedt.Rows(0)("WWS").ToString)
                    End If
                Else
                    Return True
                End If


            End If

            '------------------------------------------------------------------------------------ ENDE PERMISSION SYSTEM OVERLAY FUNKTIONALITÄT -------------------------------------

        Catch ex As Exception
            Universal4.FileIO.WriteErrorLog(ex, Nothing, False, "ERROR.LOG", False)
            ' Any error denies access.
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Funktion prüft, ob in einem übergebenen Memofeld ein Recht gesetzt ist. (1)=Ja das Recht ist gesetzt, (0) = Nein das Recht ist nicht gesetzt
    ''' </summary>
    ''' <param name="Berechtigung">Zu suchendes Recht Als STRING</param>
    ''' <param name="Memofeld">Memofeld mit den Rechten "Recht"=Vbcrlf+chr(9)+(0/1)+Vbcrlf+chr(9) als STRING</param>
    ''' <returns>True=Recht gesetzt, False=Recht nicht vorhanden oder nicht gesetzt</returns>
    Private Shared Function Finden(ByRef Berechtigung As String, ByRef Memofeld As String) As Boolean
        ' The memo alternates right names and values on separate lines. A right counts as granted
        ' only when the line after its name reads 'JA', compared case-insensitively after
        ' trimming.
        Try

            'Berechtigung und/oder Memofeld kann Nichts enthalten --> Kein Recht
            If Database.NINS(Berechtigung, "", "") = "" OrElse Database.NINS(Memofeld, "", "") = "" Then Return False

            'Wandlung des Memofeldes in ein Array um die ja/nein Einträge abzuführen
            Dim strTEMP() As String
            ' Removing CR before splitting on LF handles memos with both CRLF and LF line ends.
            strTEMP = Memofeld.Replace(vbCr, "").Split(vbLf)

            'Schleife über alle Rechte hinweg, solange bis Recht gefunden wird
            Dim i As Integer
            '20220523 Bug fix bei -2
            For i = 0 To strTEMP.Length - 3 Step 2
                'Wenn das aktuelle Recht mit dem Gesuchten Recht übereinstimmt dann weitere Prüfung, ob das Recht gesetzt ist
                If strTEMP(i).Trim.ToUpper = Berechtigung.Trim.ToUpper Then
                    ' The surrounding loop visits even indexes up to Length - 3, so a name/value
                    ' pair is examined only when at least one more line follows its value. For the
                    ' lines 'Firmenstamm', 'JA', '' (a memo ending in a line break), i runs only
                    ' over 0 and the right is found.
                    If strTEMP(i + 1).Trim.ToUpper = "JA" Then
                        'Wenn Einstellung "JA" dann True, ansonsten False(bei "NEIN")
                        Return True
                    Else
                        Return False
                    End If
                End If
            Next
            'Wenn das Recht nicht vorhanden ist, dann auch "False" als Ergebnis
            Return False
        Catch ex As Exception
            Universal4.FileIO.WriteErrorLog(ex, Nothing, False, "ERROR.LOG", False)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Translates an action and an area into the permission key text stored in GroupPermissions.
    ''' For example, ('anlegen', 'Artikel') gives 'Artikel anlegen' and ('löschen', 'Projekte')
    ''' gives 'Projekte Löschen'. Any area or action without a case returns the action text
    ''' unchanged.
    ''' </summary>
    Private Shared Function BuildPermString(ByVal GesuchtesRecht As String, ByVal Bereich As String) As String

        Try
            Select Case Bereich
                Case "Adressenstamm"
                    Select Case GesuchtesRecht
                        Case "anlegen"
                            Return "Adresse anlegen"
                        Case "löschen"
                            Return "Adresse löschen"
                        Case "bearbeiten"
                            Return "Adresse bearbeiten"
                        Case "suchen"
                            Return "Adresse suchen"
                        Case "drucken"
                            Return "Adresse drucken"
                        Case Else
                            Return GesuchtesRecht
                    End Select

                Case "Artikel"
                    Select Case GesuchtesRecht
                        Case "anlegen"
                            Return "Artikel anlegen"
                        Case "löschen"
                            Return "Artikel löschen"
                        Case "bearbeiten"
                            Return "Artikel bearbeiten"
                        Case "suchen"
                            Return "Artikel suchen"
                        Case "drucken"
                            Return "Artikel drucken"
                        Case Else
                            Return GesuchtesRecht
                    End Select

                Case "Formulare"
                    Select Case GesuchtesRecht
                        Case "anlegen"
                            Return "Formulare anlegen"
                        Case "löschen"
                            Return "Formulare löschen"
                        Case "bearbeiten"
                            Return "Formulare bearbeiten"
                        Case "suchen"
                            Return "Formulare suchen"
                        Case "drucken"
                            Return "Formulare drucken"
                        Case "kopieren"
                            Return "Formulare kopieren"
                        Case Else
                            Return GesuchtesRecht
                    End Select

                Case "Benutzerstamm"
                    Return GesuchtesRecht

                Case "Auswertungen"
                    Return GesuchtesRecht

                Case "Gesamtzugriffe"
                    Return GesuchtesRecht

                Case "gesamtzugriffe_1"
                    Return GesuchtesRecht

                Case "Artikelstamm_1"
                    Return GesuchtesRecht

                Case "Standardeinstellungen"
                    Return GesuchtesRecht

                Case "Produktion"
                    Return GesuchtesRecht

                Case "Projekte"
                    Select Case GesuchtesRecht
                        Case "anlegen"
                            Return "Projekte Neu"
                        Case "löschen"
                            Return "Projekte Löschen"
                        Case "bearbeiten"
                            Return "Projekte Bearbeiten"
                        Case Else
                            Return GesuchtesRecht
                    End Select

                Case Else
                    Return GesuchtesRecht
            End Select
        Catch ex As Exception
            Universal4.FileIO.WriteErrorLog(ex, Nothing, False, "ERROR.LOG", False)
            Return GesuchtesRecht
        End Try
    End Function

    ''' <summary>
    ''' Returns an empty string when today lies inside the activation window encoded by two
    ''' four-character groups, and an error text otherwise. In each group the first two characters
    ''' give the day and the last two the month, both decoded by Wandeln, and the year is taken from
    ''' today. A character outside A to J decodes to 'X' and fails parsing as 'Ungültiger Code'.
    ''' </summary>
    Private Shared Function CheckLizDatum(ByVal sKey4 As String, ByVal sKey5 As String) As String
        Try
            Dim y As Date
            Dim time1 As Date
            Dim time2 As Date
            '######################################################################################################################
            'Test auf Tag und Monat
            'TAG/MONAT - 1. Teil
            If Date.TryParse(Wandeln(sKey4.Substring(0, 2)) & "." & Wandeln(sKey4.Substring(sKey4.Length - 2, 2)) & "." & Today.Year.ToString, y) = True Then
                ' The start date was test-parsed first and this line test-parses the end date,
                ' both with the current year. Date.TryParse follows the current culture, so the
                ' dot-separated text is read correctly only when the culture puts the day before
                ' the month.
                If Date.TryParse(Wandeln(sKey5.Substring(0, 2)) & "." & Wandeln(sKey5.Substring(sKey5.Length - 2, 2)) & "." & Today.Year.ToString, y) = True Then

                    ' A window from December into January spans the year end. Checked in January,
                    ' the start is placed in the previous year; checked in any other month, the
                    ' end moves to the next year. So day 15 of month 12 to day 10 of month 01,
                    ' checked on 5 January, runs from 15 December of last year to 10 January and
                    ' is valid.
                    If Wandeln(sKey4.Substring(sKey4.Length - 2, 2)) = "12" AndAlso Wandeln(sKey5.Substring(sKey5.Length - 2, 2)) = "01" Then
                        If Today.Month = 1 Then
                            time1 = Date.Parse(Wandeln(sKey4.Substring(0, 2)) & "." & Wandeln(sKey4.Substring(sKey4.Length - 2, 2)) & "." & Database.NINS(Today.Year - 1, "", ""))
                            time2 = Date.Parse(Wandeln(sKey5.Substring(0, 2)) & "." & Wandeln(sKey5.Substring(sKey5.Length - 2, 2)) & "." & Today.Year.ToString)

                        Else
                            time1 = Date.Parse(Wandeln(sKey4.Substring(0, 2)) & "." & Wandeln(sKey4.Substring(sKey4.Length - 2, 2)) & "." & Today.Year.ToString)
                            time2 = Date.Parse(Wandeln(sKey5.Substring(0, 2)) & "." & Wandeln(sKey5.Substring(sKey5.Length - 2, 2)) & "." & Database.NINS(Today.Year + 1, "", ""))
                        End If
                    Else
                        time1 = Date.Parse(Wandeln(sKey4.Substring(0, 2)) & "." & Wandeln(sKey4.Substring(sKey4.Length - 2, 2)) & "." & Today.Year.ToString)
                        time2 = Date.Parse(Wandeln(sKey5.Substring(0, 2)) & "." & Wandeln(sKey5.Substring(sKey5.Length - 2, 2)) & "." & Today.Year.ToString)
                    End If

                    ' Both ends of the window are inclusive, so the code is accepted on the start
                    ' day and on the end day itself.
                    If Today() < time1 OrElse Today() > time2 Then
                        ' Today is not between time1 and time2
                        Return "Der Aktivierungszeitraum für diesen Code ist abgelaufen"
                    Else
                        ' Today is between time1 and time2
                        Return ""
                    End If

                Else
                    Return "Ungültiger Code"
                End If
            Else
                Return "Ungültiger Code"
            End If
        Catch ex As Exception
            Universal4.FileIO.WriteErrorLog(ex, Nothing, False, "ERROR.LOG", False)
            ' Any exception, for example a group shorter than two characters, is logged and
            ' reported as an invalid code.
            Return "Ungültiger Code"
        End Try
    End Function

    ''' <summary>
    ''' Checks the trimmed lengths of all eight groups against the 6-6-6-4-4-3-2-3 layout. For
    ''' example, 'ABCDEF' passes as a first group, but 'ABCDE' fails the whole code.
    ''' </summary>
    Private Shared Function CheckLänge(ByVal sKey1 As String, ByVal sKey2 As String, ByVal sKey3 As String, ByVal sKey4 As String, ByVal sKey5 As String, ByVal sKey6 As String, ByVal sKey7 As String, ByVal sKey8 As String) As Boolean
        Try
            If sKey1.Trim.Length = 6 AndAlso sKey2.Trim.Length = 6 AndAlso sKey3.Trim.Length = 6 AndAlso sKey4.Trim.Length = 4 AndAlso
                    sKey5.Trim.Length = 4 AndAlso sKey6.Trim.Length = 3 AndAlso sKey7.Trim.Length = 2 AndAlso sKey8.Trim.Length = 3 Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            Universal4.FileIO.WriteErrorLog(ex, Nothing, False, "ERROR.LOG", False)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Matches characters of the customer name against letters carried in the second and third
    ''' groups. In each group, the last two characters give a 1-based name position whose character
    ''' must equal the group's fourth character. Characters two and three give a position whose
    ''' character must equal the group's first character, compared upper-cased. For Key2 'M03K05'
    ''' the name's 5th character must be 'K' and its 3rd 'M'. A position of 0, or one past the
    ''' name's end, gives 'Ungültiger Code'.
    ''' </summary>
    Private Shared Function CheckKundenname(ByVal sKundenname As String, ByVal sKey2 As String, ByVal sKey3 As String) As String
        Try
            Dim tmpValue As Integer

            'Test Kundennamen
            tmpValue = Database.NINI(sKey2.Substring(sKey2.Length - 2, 2), 0, 0)
            If tmpValue = 0 Then Return "Ungültiger Code"

            If Not sKundenname.ToUpper.Chars(tmpValue - 1) = sKey2.ToUpper.Chars(3) Then Return "Der Kundenname in der Datenbank und im Lizenzcode stimmen nicht überein." & vbNewLine & "Das WWS muss zuerst lizenziert werden."

            tmpValue = Database.NINI(sKey2.Substring(1, 2), 0, 0)
            If tmpValue = 0 Then Return "Ungültiger Code"
            If Not sKundenname.ToUpper.Chars(tmpValue - 1) = sKey2.ToUpper.Chars(0) Then Return "Der Kundenname in der Datenbank und im Lizenzcode stimmen nicht überein." & vbNewLine & "Das WWS muss zuerst lizenziert werden."

            tmpValue = Database.NINI(sKey3.Substring(sKey3.Length - 2, 2), 0, 0)
            If tmpValue = 0 Then Return "Ungültiger Code"
            If Not sKundenname.ToUpper.Chars(tmpValue - 1) = sKey3.ToUpper.Chars(3) Then Return "Der Kundenname in der Datenbank und im Lizenzcode stimmen nicht überein." & vbNewLine & "Das WWS muss zuerst lizenziert werden."

            tmpValue = Database.NINI(sKey3.Substring(1, 2), 0, 0)
            If tmpValue = 0 Then Return "Ungültiger Code"
            If Not sKundenname.ToUpper.Chars(tmpValue - 1) = sKey3.ToUpper.Chars(0) Then Return "Der Kundenname in der Datenbank und im Lizenzcode stimmen nicht überein." & vbNewLine & "Das WWS muss zuerst lizenziert werden."

            Return ""
        Catch ex As Exception
            Return "Ungültiger Code"
        End Try
    End Function

    ''' <summary>
    ''' Maps the three-digit version group to a version ID text: 100 to 200 gives '0', 300 to 400
    ''' gives '2', and 401 to 500 gives '1'. The ranges are tested in order, so 400 matches the
    ''' second branch and yields '2'. Values such as 250 or 501, or a non-numeric group, give '-99'.
    ''' </summary>
    Private Shared Function GetLizVersion(ByVal sKey6 As String) As String
        Try
            '20181030 wird im code nur mehr als 6 + + + + +=int
            If IsNumeric(sKey6) Then
                If Database.NINI(sKey6, 0, 0) >= 100 AndAlso Database.NINI(sKey6, 0, 0) <= 200 Then
                    Return "0"
                ElseIf Database.NINI(sKey6, 0, 0) >= 300 AndAlso Database.NINI(sKey6, 0, 0) <= 400 Then
                    Return "2"
                ElseIf Database.NINI(sKey6, 0, 0) >= 400 AndAlso Database.NINI(sKey6, 0, 0) <= 500 Then
                    Return "1"
                End If
            End If
            Return "-99"
        Catch ex As Exception
            Return "-99"
        End Try
    End Function

    ''' <summary>
    ''' Turns each letter A to J, in either case, into the digit 0 to 9, and any other character
    ''' into 'X', keeping the length. For example, 'BcJ' becomes '129' and 'B7' becomes '1X'.
    ''' Callers compare or parse the result, so an 'X' can never match a customer number and makes a
    ''' date part unparsable.
    ''' </summary>
    Private Shared Function Wandeln(ByVal Value As String) As String

        Try

            'Durchlaufen des Strings und wandeln der Buchstaben zu Zahlen laut Keytable
            Dim sZahlwert As String = ""
            'Die Position des Kundennamens entschlüsseln
            For i As Integer = 0 To Value.Length - 1
                Select Case CStr(Value.Chars(i)).ToUpper
                    Case "A"
                        sZahlwert &= "0"
                    Case "B"
                        sZahlwert &= "1"
                    Case "C"
                        sZahlwert &= "2"
                    Case "D"
                        sZahlwert &= "3"
                    Case "E"
                        sZahlwert &= "4"
                    Case "F"
                        sZahlwert &= "5"
                    Case "G"
                        sZahlwert &= "6"
                    Case "H"
                        sZahlwert &= "7"
                    Case "I"
                        sZahlwert &= "8"
                    Case "J"
                        sZahlwert &= "9"
                    Case Else
                        sZahlwert &= "X"
                End Select
            Next
            Return sZahlwert
        Catch ex As Exception
            Universal4.FileIO.WriteErrorLog(ex, Nothing, False, "ERROR.LOG", False)
            Return ""
        End Try

    End Function


    ''' <summary>
    ''' Opens frmWWSLizenzierung with an optional licence file path. Exceptions are swallowed
    ''' without logging.
    ''' </summary>
    Public Shared Sub WWSLizenzierung(Optional LizenzDateiPfad As String = "")
        Try

            Dim Frm As New frmWWSLizenzierung(LizenzDateiPfad)
            Frm.ShowDialog()

        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Lookups shared by Lizenz: display names by module ID, the number of active logins per
    ''' module, and the customer number and name from Firma.lic.
    ''' </summary>
    Public Class LizenzFunctions
        ''' <summary>
        ''' Mit der PID kann eine Programmnamen bzw. prg-Datei abgerufen werden
        ''' </summary>
        ''' <param name="ID">PID des Programms um die Bezeichnung abzurufen</param>
        ''' <returns>Bezeichnung als String</returns>
        ''' <history>20181206</history>
        Public Shared Function GetProgrammNameWithPID(ByVal ID As Integer) As String
            ' Maps a module ID to its display name. IDs 39 and 41 to 43 are named here without
            ' enum members. An ID without a case, such as ProgrammType.Dashboard (69), returns an
            ' empty string, which then shows up as a blank description in import results.
            Try
                Select Case ID
                    Case ProgrammType.Warenwirtschaftssystem
                        Return "Warenwirtschaftssystem"
                    Case ProgrammType.Finanzbuchhaltung
                        Return "Finanzbuchhaltung"
                    Case ProgrammType.Kostenrechnung
                        Return "Kostenrechnung"
                    Case ProgrammType.Anlagenrechnung
                        Return "Anlagenrechnung"
                    Case ProgrammType.CRMModul
                        Return "CRM-Modul"
                    Case ProgrammType.Reklamationsmodul
                        Return "Reklamationsmodul"
                    Case ProgrammType.UPSModul
                        Return "UPS Modul"
                    Case ProgrammType.DPDModul
                        Return "DPD Modul"
                    Case ProgrammType.ATLASSchnittstelle
                        Return "ATLAS Schnittstelle"
                    Case ProgrammType.Preisentwicklung
                        Return "Preisentwicklung"
                    Case ProgrammType.Service
                        Return "Servicemodul"
                    Case ProgrammType.Lieferantenbewertung
                        Return "Lieferantenbewertung"
                    Case ProgrammType.Stücklistenkalkulation
                        Return "Stücklistenkalkulation"
                    Case ProgrammType.Stücklistenmanager
                        Return "Stücklistenmanager"
                    Case ProgrammType.GroberLeitstand
                        Return "Grober Leitstand"
                    Case ProgrammType.Maschinendaten
                        Return "Maschinendaten"
                    Case ProgrammType.Produktionsplan
                        Return "Produktionsplan"
                    Case ProgrammType.VorMitundNachkalkulation
                        Return "Vor-, Mit- und Nachkalkulation"
                    Case ProgrammType.Materialleitstand
                        Return "Materialleitstand"
                    Case ProgrammType.FeinerLeitstand
                        Return "Feiner Leitstand"
                    Case ProgrammType.Schichtkalender
                        Return "Schichtkalender"
                    Case ProgrammType.Werkzeugverwaltung
                        Return "Werkzeugverwaltung"
                    Case ProgrammType.Angebotskalulation
                        Return "Angebotskalulation"
                    Case 39
                        Return "Kontingentverwaltung"
                    Case ProgrammType.Plantafel
                        Return "Plantafel"
                    Case 41
                        Return "Projektplanung"
                    Case 42
                        Return "Plantafel Leistand"
                    Case 43
                        Return "AUTOMOTIVE"
                    Case ProgrammType.Rechteverwaltung
                        Return "Rechteverwaltung"
                    Case ProgrammType.Reparaturen
                        Return "Reparaturen"
                    Case ProgrammType.DHLLogistik
                        Return "DHLLogistik"
                    Case ProgrammType.Kostenkontrolle
                        Return "Kostenkontrolle"
                    Case ProgrammType.AuftragsverwaltungBDE
                        Return "AuftragsverwaltungBDE"
                    Case ProgrammType.BAUCADImport
                        Return "CAD-Import"
                    Case ProgrammType.Lieferantenerklärung
                        Return "Lieferantenerklärung"
                    Case ProgrammType.Auftragsverwaltung
                        Return "Auftragsverwaltung"
                    Case ProgrammType.WWSSprachen
                        Return "WWSSprachen"
                    Case ProgrammType.EShopServer
                        Return "EShop Server"
                    Case ProgrammType.ContainerPlanung
                        Return "ContainerPlanung"
                    Case ProgrammType.ContainerPlanungService
                        Return "ContainerPlanungService"
                    Case ProgrammType.Fertigungsschritte
                        Return "Fertigungsschritte"
                    Case ProgrammType.Materialgruppen
                        Return "Materialgruppen"
                    Case ProgrammType.Reportgenerator
                        Return "Reportgenerator"
                    Case ProgrammType.Teilzahlungen
                        Return "Teilzahlungen"
                    Case ProgrammType.Umsatzstatistik
                        Return "Umsatzstatistik"
                    Case ProgrammType.Arbeitspapiere
                        Return "Arbeitspapiere"
                    Case ProgrammType.Auftragsstatus
                        Return "Auftragsstatus"
                    Case ProgrammType.LeitstandPlantafel
                        Return "LeitstandPlantafel"
                    Case ProgrammType.LagerbestandZukunft
                        Return "LagerbestandZukunft"
                    Case ProgrammType.EDIExchange
                        Return "EDIExchange"
                    Case Else
                        Return ""
                End Select
            Catch ex As Exception
                Return ""
            End Try
        End Function

        ''' <summary>
        ''' Funktion welche die Anmeldungen im Modul zurückgibt
        ''' </summary>
        ''' <param name="ProgrammID">Liefert die Anzahl der angemeldeten Benutzer im entsprechenden Programm zurück.</param>
        ''' <returns>Anzahl der angemeldten Benutzer</returns>
        Public Shared Function GetAmountLoggedInUsers(ByVal ProgrammID As Integer) As Integer
            ' Counts login rows with Ersatz2 = 1 for the module; rows with any other Ersatz2 value
            ' are not counted. A database error is logged and yields 0, which lets the user-limit
            ' check in User_Anmelden pass.
            Try
                '20181106 Ersatz2=1 muss abgefragt werden, da Dashboard als Modul eingetragen wird
                Dim dt As DataTable = Nothing
                Database.DBSRead(dt, "SELECT * FROM Module_Mitarbeiter WHERE PID = " & ProgrammID & " AND Ersatz2 = 1", Nothing, False, True)
                If dt.Rows.Count > 0 Then Return dt.Rows.Count

                Return 0
            Catch ex As Exception
                Universal4.FileIO.WriteErrorLog(ex, Nothing, False, "ERROR.LOG", False)
                Return 0
            End Try
        End Function

        ''' <summary>
        ''' Liest aus der Datei Firma.lic die KundenNummer und Name aus
        ''' </summary>
        ''' <returns>False im Fehlerfall oder KundenName bzw. KundenNummer nicht erfasst</returns>
        Public Shared Function GetKDNummerFromFirmaLic(ByRef KDNummer As String, ByRef KDName As String) As Boolean
            ' Reads the company folder from the first Firmenstamm row and parses Firma.lic there.
            ' The first line is the customer name and the second the customer number, each
            ' stripped of CR, LF and tab characters. Returns False and leaves both ByRef values
            ' untouched when the folder or file is missing, the file has only one line, or reading
            ' fails.
            Try
                Dim dt As New DataTable
                Dim Pfad As String = ""

                Database.DBSRead(dt, "SELECT Pfad FROM Firmenstamm", Nothing, False, True)
                If dt.Rows.Count > 0 Then
                    Pfad = dt.Rows(0)("Pfad").ToString
                End If


                If System.IO.Directory.Exists(Pfad) Then
                    ' The file name is appended directly to the path, so Pfad must end with a path
                    ' separator for the file to be found in that folder.
                    If Not System.IO.File.Exists(Pfad & "Firma.lic") Then
                        Return False
                    Else
                        Dim str As StreamReader = New StreamReader(Pfad & "Firma.lic")
                        Dim tmpContent As String = str.ReadToEnd
                        str.Close()

                        ' Splitting on LF alone still handles CRLF files, because the CR is
                        ' removed from each value afterwards.
                        Dim ContArray() As String = tmpContent.Split(vbLf)

                        'Kundenname und Kundennummer Array
                        If ContArray.Length > 1 Then
                            KDNummer = ContArray(1).Replace(vbCr, "").Replace(vbLf, "").Replace(vbTab, "")
                            KDName = ContArray(0).Replace(vbCr, "").Replace(vbLf, "").Replace(vbTab, "")

                            Return True
                        Else
                            Return False
                        End If
                    End If
                Else
                    Return False
                End If
            Catch ex As Exception
                Return False
            End Try

        End Function

    End Class

End Class
