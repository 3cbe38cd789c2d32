' 001 ValdaTro, the program's door to the database (P1-01 … P1-16), against the SQL Server stand-in.
' The tests begin behind the licence check: they connect with SP_Connect as Sub Main does with start
' parameters and then use the shared connection.
Imports System.Data.SqlClient
Imports System.IO
Imports DevExpress.XtraGrid.Columns
Imports Universal4.Database
Imports ValdaTro

''' <summary>
''' Exercises the database layer through its public calls, with most tests first running Anmelden to
''' seed one fixed employee and firm and to open the shared connection through SP_Connect before
''' anything else is called. Modal forms raised by the code under test are answered by MitDialogen.
''' It polls for the newest visible modal form on a timer, applies scripted steps in order, and
''' cancels and records any form beyond them. Tests build their own scratch tables with DROP and
''' CREATE. They then compare generated SQL text, return values and row contents read back through
''' TestDb. Temporary files and folders, the thread culture, the dialog folder and the AutoConnect
''' setting are put back in Finally blocks.
''' </summary>
Public Class ValdaTroTests

#Region "Anmeldung und Dialoge"
    ''' <summary>
    ''' Fixed employee ID for every test; P1_03 also passes it as text when clearing and counting
    ''' the ModuleGestartet rows.
    ''' </summary>
    Private Const BenutzerID As Integer = 9101
    ''' <summary>
    ''' Firm number kept as text; the login tests expect it back as FirmID, and P1_01 picks the firm
    ''' entry whose text starts with this number followed by " - ".
    ''' </summary>
    Private Const FirmenNr As String = "901"

    ''' <summary>Test user and firm, then the shared connection as after SP_Connect in Sub Main.</summary>
    Private Shared Function Anmelden() As UserLogin.StructureUserLogin
        ' The login dialog compares Mitarbeiter.Passwort; db/schema.sql is asked to carry it.
        If CInt(TestDb.Scalar("SELECT COUNT(*) FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'Mitarbeiter' AND COLUMN_NAME = 'Passwort'")) = 0 Then
            ' Runs only when INFORMATION_SCHEMA reports the column missing, so the ALTER happens
            ' at most once per database.
            TestDb.Exec("ALTER TABLE Mitarbeiter ADD Passwort nvarchar(50) NULL")
        End If
        ' Delete-then-insert makes the seed repeatable: a row left by an earlier run would
        ' otherwise collide on the same ID.
        TestDb.Exec("DELETE FROM Mitarbeiter WHERE ID = @p0", BenutzerID)
        TestDb.Exec("INSERT INTO Mitarbeiter (ID, Name, Passwort) VALUES (@p0, @p1, @p2)", BenutzerID, "Anna Muster", "geheim")
        ' Same delete-then-insert pattern for the firm, keyed on its number.
        TestDb.Exec("DELETE FROM Firmenstamm WHERE Nummer = @p0", FirmenNr)
        TestDb.Exec("INSERT INTO Firmenstamm (Nummer, Name) VALUES (@p0, @p1)", FirmenNr, "Muster Bau GmbH")
        ' No dialog may come up here (e.g. the .NET Framework check): it would be cancelled and listed.
        Dim Fenster As New List(Of String)
        ' No steps are given, so any form SP_Connect shows is cancelled and its type name lands in
        ' Fenster; the assert below then fails naming that form instead of hanging the run.
        Dim Login = MitDialogen(Function() DatabaseConnection.SP_Connect(TestDb.Server, TestDb.Database, TestDb.User, TestDb.Password, BenutzerID, FirmenNr), Fenster)
        Assert.Empty(Fenster)
        Return Login
    End Function

    ''' <summary>
    ''' Runs Aufruf while a WinForms timer answers each modal form that comes up, one step per form
    ''' (in order). Forms beyond the steps are closed with Cancel and listed in Fenster as well.
    ''' </summary>
    Private Shared Function MitDialogen(Of T)(Aufruf As Func(Of T), Fenster As List(Of String), ParamArray Schritte() As Action(Of Form)) As T
        ' Steps are used front to back, one per modal form picked up; when the queue is empty the
        ' fallback cancels the form.
        Dim Offen As New Queue(Of Action(Of Form))(Schritte)
        ' Set on the tick that picks a form and cleared inside the queued callback, so a tick
        ' arriving before the step runs cannot pick the same form a second time.
        Dim Geplant As Boolean = False
        ' Holds forms whose step is still running; a step that clicks a button can open a nested
        ' modal form, and skipping the outer one lets the next ticks find the nested form.
        Dim InArbeit As New HashSet(Of Form)
        ' A WinForms timer ticks on the message loop, which keeps pumping while Aufruf waits
        ' inside a modal form; End Using stops the polling once Aufruf returns.
        Using Uhr As New Timer With {.Interval = 200}
            AddHandler Uhr.Tick, Sub()
                                     If Geplant Then Return
                                     ' The last visible modal form in Application.OpenForms is the
                                     ' most recently opened one, i.e. the form currently blocking
                                     ' input.
                                     Dim f = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(x) x.Visible AndAlso x.Modal)
                                     If f Is Nothing OrElse InArbeit.Contains(f) Then Return
                                     Geplant = True
                                     ' Names are recorded when a form is picked, so Fenster keeps
                                     ' the order of handling; a rejected password followed by a
                                     ' retry gives UserLoginFrom, DialogForm, UserLoginFrom.
                                     Fenster.Add(f.GetType.Name)
                                     Dim Schritt As Action(Of Form) = If(Offen.Count > 0, Offen.Dequeue, Sub(x) x.DialogResult = DialogResult.Cancel)
                                     ' BeginInvoke moves the step out of the Tick handler onto the
                                     ' form's own message queue, so the form can close or open
                                     ' further forms freely.
                                     f.BeginInvoke(Sub()
                                                       Geplant = False
                                                       InArbeit.Add(f)
                                                       Try
                                                           Schritt(f)
                                                       Finally
                                                           ' Removed in Finally so a step that throws does not
                                                           ' leave the form ignored by later ticks.
                                                           InArbeit.Remove(f)
                                                       End Try
                                                   End Sub)
                                 End Sub
            Uhr.Start()
            ' Aufruf runs synchronously on this thread; the timer answers its forms while it is
            ' blocked.
            Return Aufruf()
        End Using
    End Function

    ''' <summary>
    ''' Searches all nested controls; Single throws unless exactly one control has this name, so a
    ''' renamed or duplicated control fails at once.
    ''' </summary>
    Private Shared Function Feld(f As Form, Name As String) As Control
        Return f.Controls.Find(Name, True).Single
    End Function

    Private Shared Sub Klick(f As Form, Name As String)
        ' PerformClick raises the button's Click event as a user click would, so the form's own OK
        ' handling and validation run.
        DirectCast(Feld(f, Name), Button).PerformClick()
    End Sub

    <Fact>
    Public Sub P1_02_SP_Connect_liest_Name_und_Firma_falsches_Passwort_kein_OK()
        Dim Login = Anmelden()
        Assert.Equal(DialogResult.OK, Login.DialogResult)
        ' The three strings are compared as one array: position 0 is the employee name, 1 the firm
        ' name, 2 the firm number.
        Assert.Equal({"Anna Muster", "Muster Bau GmbH", FirmenNr}, {Login.Name, Login.Firm, Login.FirmID})
        Assert.Equal(BenutzerID, Login.ID)

        ' A wrong database password: the "Keine Verbindung" message is shown and the result is not OK.
        Dim Fenster As New List(Of String)
        Login = MitDialogen(Function() DatabaseConnection.SP_Connect(TestDb.Server, TestDb.Database, TestDb.User, "falsch", BenutzerID, FirmenNr), Fenster,
                            Sub(f) f.DialogResult = DialogResult.OK)
        ' Only "not OK" is required here, so any other result of the failed connect passes.
        Assert.NotEqual(DialogResult.OK, Login.DialogResult)
        Assert.Single(Fenster)
    End Sub

    <Fact>
    Public Sub P1_01_Anmeldedialog_meldet_Mitarbeiter_an_und_lehnt_falsches_Passwort_ab()
        Anmelden()
        Dim Fenster As New List(Of String)
        ' Fills the login form and submits it; if FindString finds no matching firm it returns -1,
        ' which leaves the firm box without a selection.
        Dim Eingeben = Sub(f As Form, Passwort As String)
                           Dim Firma = DirectCast(Feld(f, "cbFirma"), ComboBox)
                           Firma.SelectedIndex = Firma.FindString(FirmenNr & " - ")
                           Feld(f, "cbBenutzer").Text = "Anna Muster"
                           Feld(f, "txtPasswort").Text = Passwort
                           Klick(f, "btnOK")
                       End Sub
        ' One step per form: wrong password, OK on the message that follows, then the right
        ' password on the login form that stayed open.
        Dim Login = MitDialogen(Function() UserLogin.Show(DB, False), Fenster,
                                Sub(f) Eingeben(f, "falsch"),
                                Sub(f) f.DialogResult = DialogResult.OK,
                                Sub(f) Eingeben(f, "geheim"))
        ' The wrong password brought a message and the login dialog stayed for the second try.
        Assert.Equal({"UserLoginFrom", "DialogForm", "UserLoginFrom"}, Fenster)
        Assert.Equal(DialogResult.OK, Login.DialogResult)
        Assert.Equal(BenutzerID, Login.ID)
        Assert.Equal({"Anna Muster", "Muster Bau GmbH", FirmenNr}, {Login.Name, Login.Firm, Login.FirmID})
    End Sub

    <Fact>
    Public Sub P1_01_Verbindungsdialog_speichert_und_liest_Einstellungen()
        Dim Fenster As New List(Of String)
        ' Steps: submit with an empty database name to get the refusal message, confirm that
        ' message, then enter the full settings with AutoConnect on and submit again.
        Dim Ergebnis = MitDialogen(Function() DatabaseConnection.Show("Verbindung", False), Fenster,
                                   Sub(f)
                                       Feld(f, "cbServer").Text = TestDb.Server
                                       Feld(f, "txtDatenbank").Text = ""
                                       Klick(f, "btnOK")
                                   End Sub,
                                   Sub(f) f.DialogResult = DialogResult.OK,
                                   Sub(f)
                                       Feld(f, "txtDatenbank").Text = TestDb.Database
                                       Feld(f, "txtBenutzer").Text = TestDb.User
                                       Feld(f, "txtPasswort").Text = TestDb.Password
                                       DirectCast(Feld(f, "ckAutoConnect"), CheckBox).Checked = True
                                       Klick(f, "btnOK")
                                   End Sub)
        ' The empty database was refused with a message, the dialog stayed open.
        Assert.Equal({"DatabaseConnectionForm", "DialogForm", "DatabaseConnectionForm"}, Fenster)
        Assert.Equal(DialogResult.OK, Ergebnis.DialogResult)

        ' Reads back what the accepted dialog stored, so this checks the save and the load of the
        ' settings together.
        Dim Gelesen = DatabaseConnection.GetSettings()
        Assert.Equal(EnumConnectionType.SQLSERVER, Gelesen.Type)
        Assert.Equal({TestDb.Server, TestDb.Database, TestDb.User, TestDb.Password}, {Gelesen.Address, Gelesen.Database, Gelesen.User, Gelesen.Password})

        ' With AutoConnect the dialog of the connect flow (type hidden) returns the stored settings unasked.
        Fenster.Clear()
        Try
            ' Fenster must stay empty: with AutoConnect set and the type hidden, any form that did
            ' appear would be cancelled and listed.
            Ergebnis = MitDialogen(Function() DatabaseConnection.Show(, True), Fenster)
            Assert.Empty(Fenster)
            Assert.Equal(DialogResult.OK, Ergebnis.DialogResult)
            Assert.Equal(TestDb.Database, Ergebnis.Database)
        Finally
            ' In Finally so AutoConnect is switched off for later tests even when an assert above
            ' fails.
            Universal4.FileIO.INISWrite("Connection", "AutoConnect", False)
        End Try
    End Sub
#End Region

#Region "SQL"
    <Fact>
    Public Sub P1_09_DBFields_Abfragen_fuer_SQL_Server()
        Anmelden()
        TestDb.Exec("DROP TABLE IF EXISTS TestDBFields")
        TestDb.Exec("CREATE TABLE TestDBFields (Name nvarchar(5) NULL, Menge int NULL, Preis float NULL, Datum datetime NULL)")

        ' Built as frmKommissionierplan does: collection initializer, typed and untyped Add.
        Dim Felder As New DBFields From {{"Name", "O'Brien", DBFieldArray.DatenTyp.String}, {"Menge", 3, DBFieldArray.DatenTyp.Zahl}}
        Felder.Add("Preis", 2.5)
        Felder.Add("Datum", New Date(2024, 5, 6, 13, 45, 7))
        ' Cut to the column length read from INFORMATION_SCHEMA (nvarchar(5)).
        Dim SQL = Felder.CreateQuery(DBFields.QueryType.INSERT, DBSConnectionType, "TestDBFields", , , True)
        Assert.Equal("INSERT INTO TestDBFields (Name, Menge, Preis, Datum) VALUES ('O''Bri', 3, 2.5, '20240506 13:45:07')", SQL)
        ' DBSExecute returns the number of affected rows, here the one inserted row.
        Assert.Equal(1, DBSExecute(SQL))

        Felder = New DBFields From {{"Menge", 4, DBFieldArray.DatenTyp.Zahl}}
        ' The condition text is appended after WHERE exactly as passed.
        SQL = Felder.CreateQuery(DBFields.QueryType.UPDATE, DBSConnectionType, "TestDBFields", "Name = 'O''Bri'")
        Assert.Equal("UPDATE TestDBFields SET Menge=4 WHERE Name = 'O''Bri'", SQL)
        Assert.Equal(1, DBSExecute(SQL))

        Felder = New DBFields From {{"Name", "O'Bri", DBFieldArray.DatenTyp.Text}, {"Menge", 4, DBFieldArray.DatenTyp.ZahlINT}}
        SQL = Felder.CreateQuery(DBFields.QueryType.DELETE, DBSConnectionType, "TestDBFields")
        ' With no condition given, the DELETE builds its WHERE from the fields joined by AND; the
        ' expected text includes two spaces before AND, so the exact comparison depends on them.
        Assert.Equal("DELETE FROM TestDBFields WHERE Name='O''Bri'  AND Menge=4", SQL)
        Assert.Equal(1, DBSExecute(SQL))
        Assert.Equal(0, CInt(TestDb.Scalar("SELECT COUNT(*) FROM TestDBFields")))

        ' An empty date is left out of an UPDATE and stands for NULL in a DELETE's condition.
        TestDb.Exec("INSERT INTO TestDBFields (Name, Menge, Datum) VALUES ('A', 1, '2024-05-06'), ('A', 1, NULL)")
        Felder = New DBFields From {{"Menge", 2, DBFieldArray.DatenTyp.ZahlINT}, {"Datum", Nothing, DBFieldArray.DatenTyp.Datum}}
        ' Both 'A' rows match, so 2 rows are updated; the empty Datum is left out of SET, so each
        ' row keeps its own date.
        Assert.Equal(2, DBSExecute(Felder.CreateQuery(DBFields.QueryType.UPDATE, DBSConnectionType, "TestDBFields", "Name = 'A'")))
        Felder = New DBFields From {{"Name", "A", DBFieldArray.DatenTyp.Text}, {"Datum", Nothing, DBFieldArray.DatenTyp.Datum}}
        ' Here the empty Datum becomes an IS NULL-style condition, so only the row without a date
        ' is deleted and 1 is returned.
        Assert.Equal(1, DBSExecute(Felder.CreateQuery(DBFields.QueryType.DELETE, DBSConnectionType, "TestDBFields")))
        ' The remaining row is the dated one, updated above to Menge 2.
        Assert.Equal(1, CInt(TestDb.Scalar("SELECT COUNT(*) FROM TestDBFields WHERE Menge = 2")))
    End Sub

    <Fact>
    Public Sub P1_10_P1_12_ExecuteSQL_und_ExecuteSelect()
        Anmelden()
        TestDb.Exec("DROP TABLE IF EXISTS TestExecute")
        TestDb.Exec("CREATE TABLE TestExecute (ID int NOT NULL, Name nvarchar(50) NULL)")
        ' Parameters go in an ArrayList of SqlParameter objects, matched to the statement by their
        ' @ names.
        Dim Parameter As New ArrayList From {New SqlParameter("@ID", 5), New SqlParameter("@Name", "Fünf")}
        Dim Fehler As String = ""
        ' Success is asserted as -1 here and failure as 0 further down.
        Assert.Equal(-1, Execute.ExecuteSQL(DB, "INSERT INTO TestExecute (ID, Name) VALUES (@ID, @Name)", Parameter, False, True, Nothing, Fehler))
        Assert.Equal("", Fehler)
        ' RealWhereList renders the same parameters as literal SQL: the number bare, the string
        ' quoted, joined by AND.
        Assert.Equal("WHERE ID=5 AND Name='Fünf'", Execute.Parameter(Parameter).RealWhereList)

        Dim dt As DataTable = Nothing
        ' dt starts as Nothing and is read afterwards, so ExecuteSelect fills it through its first
        ' argument.
        Assert.True(ExecuteSelect.ExecuteSelect(dt, "SELECT ID, Name FROM TestExecute", True))
        Assert.Equal(1, dt.Rows.Count)
        ' Both values go through CStr so the int column and the string column compare as text in
        ' one array.
        Assert.Equal({"5", "Fünf"}, {CStr(dt.Rows(0)("ID")), CStr(dt.Rows(0)("Name"))})

        ' A failing statement gives 0 (False) and the error text.
        Assert.Equal(0, Execute.ExecuteSQL(DB, "INSERT INTO TestExecuteFehlt (ID) VALUES (1)", Nothing, False, True, Nothing, Fehler))
        ' Fehler was "" after the successful call, so a non-empty value here shows this failing
        ' call set it.
        Assert.NotEqual("", Fehler)
    End Sub

    <Fact>
    Public Sub P1_13_Letzte_ID_einer_Zeile_aus_einer_anderen_Verbindung()
        Anmelden()
        TestDb.Exec("DROP TABLE IF EXISTS TestIdentitaet")
        TestDb.Exec("CREATE TABLE TestIdentitaet (ID int IDENTITY(1,1) NOT NULL PRIMARY KEY, Name nvarchar(50) NULL)")
        ' Inserted over TestDb's connection, not the shared one; with seed 1 the second row gets
        ' ID 2, which GetLastInsertedID_SQLScalar must find from the table name alone.
        TestDb.Exec("INSERT INTO TestIdentitaet (Name) VALUES ('a'), ('b')")
        Assert.Equal(2, ExecuteSelect.GetLastInsertedID_SQLScalar("TestIdentitaet"))
    End Sub

    <Fact>
    Public Sub P1_14_InsertDT_und_InsertDR_schreiben_jede_Zeile_unter_de_DE()
        Anmelden()
        TestDb.Exec("DROP TABLE IF EXISTS TestInsert")
        TestDb.Exec("CREATE TABLE TestInsert (ID int NULL, Name nvarchar(50) NULL, Menge float NULL)")
        Dim dt As New DataTable
        dt.Columns.Add("ID", GetType(Integer))
        dt.Columns.Add("Name", GetType(String))
        dt.Columns.Add("Menge", GetType(Double))
        dt.Rows.Add(1, "O'Neil", 12.5)
        dt.Rows.Add(2, DBNull.Value, DBNull.Value)
        ' Zeile comes from NewRow but is never added to dt, so InsertDT writes two rows and
        ' InsertDR writes the third.
        Dim Zeile = dt.NewRow
        Zeile.ItemArray = {3, "Säge", 3.25}
        ' Users run under de-DE, where 12.5 reads "12,5".
        Dim Kultur = Threading.Thread.CurrentThread.CurrentCulture
        ' Under de-DE a double turned into text carries a comma; the sum 12.5 + 3.25 = 15.75
        ' checked below holds only if both values reached the database intact.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        Dim Fehler As String = "", Zeilen As Integer, EineZeile As Integer
        Try
            Insert.InsertDT(dt, "TestInsert", Fehler, Zeilen)
            Insert.InsertDR(Zeile, "TestInsert", Fehler, EineZeile)
        Finally
            ' Restored in Finally so a failing insert does not leave the test thread in de-DE.
            Threading.Thread.CurrentThread.CurrentCulture = Kultur
        End Try
        Assert.Equal("", Fehler)
        Assert.Equal(2, Zeilen)
        Assert.Equal(1, EineZeile)
        Assert.Equal("O'Neil", TestDb.Scalar("SELECT Name FROM TestInsert WHERE ID = 1"))
        ' Row 2 was added with DBNull, which must arrive as NULL and not as text.
        Assert.Equal(DBNull.Value, TestDb.Scalar("SELECT Name FROM TestInsert WHERE ID = 2"))
        Assert.Equal(15.75, CDbl(TestDb.Scalar("SELECT SUM(Menge) FROM TestInsert")))
    End Sub

    <Fact>
    Public Sub P1_15_Transaktion_mit_Fehler_schreibt_nichts()
        Anmelden()
        TestDb.Exec("DROP TABLE IF EXISTS TestTransaktion")
        TestDb.Exec("CREATE TABLE TestTransaktion (ID int NOT NULL)")
        Dim Fehler As Exception = Nothing
        ' The first statement is valid and the second names a missing table; the count of 0 below
        ' shows the first insert was rolled back as well.
        Assert.False(Transaction.ExecuteSqlTransaction(New List(Of String) From {"INSERT INTO TestTransaktion (ID) VALUES (1)", "INSERT INTO TestTransaktionFehlt (ID) VALUES (2)"}, Fehler))
        Assert.NotNull(Fehler)
        Assert.Equal(0, CInt(TestDb.Scalar("SELECT COUNT(*) FROM TestTransaktion")))

        ' Overload without the exception argument; both valid inserts commit, giving 2 rows.
        Assert.True(Transaction.ExecuteSqlTransaction(New List(Of String) From {"INSERT INTO TestTransaktion (ID) VALUES (1)", "INSERT INTO TestTransaktion (ID) VALUES (2)"}))
        Assert.Equal(2, CInt(TestDb.Scalar("SELECT COUNT(*) FROM TestTransaktion")))
    End Sub
#End Region

#Region "Sperre, Dateien, Tabellen, Sicherung"
    <Fact>
    Public Sub P1_03_Anwendungssperre()
        Dim Login = Anmelden()
        ' Clears lock rows from earlier runs so the first ApplicationLocked call starts unlocked.
        TestDb.Exec("DELETE FROM ModuleGestartet WHERE BenutzerID = @p0", CStr(BenutzerID))
        Dim Datum As Date
        ' Datum is filled through the argument; after locking it must be today's date.
        Assert.False(License.ApplicationLocked(Login, Datum))
        Assert.True(License.ApplicationLock(Login))
        Assert.True(License.ApplicationLocked(Login, Datum))
        Assert.Equal(Today, Datum)

        ' Locked already: the user is asked; No keeps the old lock, Yes takes it over.
        Dim Fenster As New List(Of String)
        ' Each of the two calls finds the existing lock and shows one question: No makes it return
        ' False, Yes makes it return True, so Fenster ends with two entries.
        Assert.False(MitDialogen(Function() License.ApplicationLock(Login), Fenster, Sub(f) f.DialogResult = DialogResult.No))
        Assert.True(MitDialogen(Function() License.ApplicationLock(Login), Fenster, Sub(f) f.DialogResult = DialogResult.Yes))
        Assert.Equal(2, Fenster.Count)
        ' Still one row after the takeover, so Yes replaced the lock instead of adding a second.
        Assert.Equal(1, CInt(TestDb.Scalar("SELECT COUNT(*) FROM ModuleGestartet WHERE BenutzerID = @p0", CStr(BenutzerID))))

        Assert.True(License.ApplicationUnlock(Login))
        Assert.False(License.ApplicationLocked(Login, Datum))
        ' A second unlock returns False once the lock is gone.
        Assert.False(License.ApplicationUnlock(Login))
    End Sub

    <Fact>
    Public Sub P1_07_Datei_hochladen_pruefen_herunterladen()
        Anmelden()
        TestDb.Exec("DROP TABLE IF EXISTS TestDateien")
        TestDb.Exec("CREATE TABLE TestDateien (ID int IDENTITY(1,1) NOT NULL PRIMARY KEY, FileName nvarchar(255) NULL, ContentType nvarchar(100) NULL, Daten varbinary(max) NULL, Checksumme char(32) NULL)")
        ' A new GUID per run keeps the folder unique, so runs cannot share files.
        Dim Ordner = Path.Combine(Path.GetTempPath, "ValdaTroTest_" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(Ordner)
        Dim Dialogordner As String = Nothing
        Try
            Dim Quelle = Path.Combine(Ordner, "quelle.bin")
            ' 3000 bytes cycling through 0 to 250; Mod 251 keeps each value within Byte.
            Dim Inhalt = Enumerable.Range(0, 3000).Select(Function(i) CByte(i Mod 251)).ToArray
            File.WriteAllBytes(Quelle, Inhalt)
            Dim Speicher As New DBFile("TestDateien", "ID", "FileName", "ContentType", "Daten", "Checksumme")

            Dim ID As Integer, MD5 As String = ""
            Assert.True(Speicher.UploadFile(Quelle, "application/octet-stream", ID, MD5))
            Assert.True(ID > 0)
            ' The stored checksum must equal the MD5 of the content as 32 upper-case hex digits,
            ' matching the char(32) column.
            Assert.Equal(String.Concat(Security.Cryptography.MD5.Create.ComputeHash(Inhalt).Select(Function(b) b.ToString("X2"))), MD5)

            Dim Treffer = Speicher.CheckChecksum(Quelle)
            ' Single requires exactly one stored file to match the local file's checksum.
            Assert.Equal(ID, Treffer.Single.ID)
            Assert.Equal("quelle.bin", Treffer.Single.FileName)

            ' The save dialog opens in the test's own folder and is answered with a file name there.
            Dialogordner = OffenerDialog.DateidialogOrdner(Ordner)
            Dim Ziel = Path.Combine(Ordner, "ziel.bin"), Gespeichert As String = Nothing, Fenster As New List(Of String)
            Assert.True(MitDialogen(Function() Speicher.DownloadFile(ID, Gespeichert), Fenster, Sub(f) DateidialogAntworten(f, Ziel)))
            Assert.Equal(Ziel, Gespeichert)
            Assert.Equal(Inhalt, File.ReadAllBytes(Ziel))
        Finally
            ' Dialogordner is still Nothing when a failure came before the swap, and then there is
            ' nothing to restore.
            If Dialogordner IsNot Nothing Then OffenerDialog.DateidialogOrdner(Dialogordner)
            Directory.Delete(Ordner, True)
        End Try
    End Sub

    ''' <summary>Types the file name into Mono's save dialog and presses its accept button.</summary>
    Private Shared Sub DateidialogAntworten(f As Form, Datei As String)
        ' The file name box is taken as the first combo box with an editable drop-down anywhere in
        ' the dialog; First throws if there is none.
        Dim Name = Alle(f).OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown)
        Name.Text = Datei
        DirectCast(f.AcceptButton, Button).PerformClick()
    End Sub

    Private Shared Function Alle(c As Control) As IEnumerable(Of Control)
        ' Recursive walk returning each control before its children, depth-first.
        Return c.Controls.Cast(Of Control).SelectMany(Function(x) {x}.Concat(Alle(x)))
    End Function

    <Fact>
    Public Sub P1_08_Tabelle_anlegen_und_erweitern()
        Anmelden()
        TestDb.Exec("DROP TABLE IF EXISTS TestTabelle")
        ' The reads below expect Name to default to "neu" and an index named ix_Nummer; Felder is
        ' reused for the second DBTable.
        Dim Felder = {New DBTableField("ID", DBTableField.FieldType.sInt, 0, False, True, Nothing, New DBTableField.IdentityField(1, 1)),
                      New DBTableField("Name", DBTableField.FieldType.sVarchar, 50, True, False, "neu"),
                      New DBTableField("Nummer", DBTableField.FieldType.sInt, 0, True, False, Nothing, Nothing, True)}
        Dim Tabelle As New DBTable("TestTabelle")
        For Each f In Felder : Tabelle.AddField(f) : Next
        Assert.StartsWith("CREATE TABLE TestTabelle (", Tabelle.CreateTableInDatabase(DB, True))
        ' Only Nummer is given, so ID comes from the identity (1) and Name from its default.
        TestDb.Exec("INSERT INTO TestTabelle (Nummer) VALUES (7)")
        Assert.Equal("neu", TestDb.Scalar("SELECT Name FROM TestTabelle WHERE ID = 1"))
        Assert.Equal(1, CInt(TestDb.Scalar("SELECT COUNT(*) FROM information_schema.STATISTICS WHERE TABLE_SCHEMA = DATABASE() AND TABLE_NAME = 'TestTabelle' AND INDEX_NAME = 'ix_Nummer'")))

        ' Again with one more field: only the missing column is added; then nothing is left to add.
        Tabelle = New DBTable("TestTabelle")
        For Each f In Felder : Tabelle.AddField(f) : Next
        Tabelle.AddField(New DBTableField("Menge", DBTableField.FieldType.sFloat, 0, True, False, 0))
        ' Only Menge appears in the ALTER, since the other three columns already exist in the
        ' table.
        Assert.Equal("ALTER TABLE TestTabelle ADD " & vbNewLine & "Menge float DEFAULT(0) ", Tabelle.CreateTableInDatabase(DB, True))
        Assert.Equal(0.0, CDbl(TestDb.Scalar("SELECT Menge FROM TestTabelle WHERE ID = 1")))
        ' A third run against an unchanged definition has nothing to add and returns an empty
        ' string.
        Assert.Equal("", Tabelle.CreateTableInDatabase(DB, True))

        ' A long field becomes a bigint column.
        Tabelle.AddField(New DBTableField("Anzahl", DBTableField.FieldType.sLong, 0, True, False, Nothing))
        Tabelle.CreateTableInDatabase(DB, True)
        Assert.Equal("bigint", CStr(TestDb.Scalar("SELECT DATA_TYPE FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'TestTabelle' AND COLUMN_NAME = 'Anzahl'")))
    End Sub

    <Fact>
    Public Sub P1_16_Sicherung_schreibt_Datei_und_Log_wird_abgeschnitten()
        Anmelden()
        ' The overload with a connection first, while the shared connection of the others is not yet set.
        Dim Verbindung As IDbConnection = New SqlConnection(TestDb.ConnectionString)
        Dim LogFehler As String = ""
        Assert.True(Tools.LogAbschneidenDB(Verbindung, TestDb.Database, LogFehler), LogFehler)
        Verbindung.Close()
        Assert.True(Tools.LogAbschneidenDB(TestDb.Database))
        ' The name given is the database shrunk: one that does not exist is not the default's log.
        Assert.False(Tools.LogAbschneidenDB(TestDb.Database & "_fehlt"))
        Dim Datei = Path.Combine(Path.GetTempPath, "ValdaTroTest_" & Guid.NewGuid.ToString("N") & ".bak")
        Try
            Dim Fehler As String = ""
            ' Fehler is the assert message, so a failed backup shows the error text.
            Assert.True(Tools.Backup(TestDb.Database, Datei, Fehler), Fehler)
            Assert.True(New FileInfo(Datei).Length > 0)
        Finally
            File.Delete(Datei)
        End Try
    End Sub
#End Region

#Region "Layouts"
    <Fact>
    Public Sub P1_05_Layouts_als_Dateien()
        ' Needs no database: the layout calls only read and write files.
        Dim Grid As New DevExpress.XtraGrid.GridControl
        Dim View As New DevExpress.XtraGrid.Views.Grid.GridView With {.GridControl = Grid}
        Grid.MainView = View
        Dim Spalte As New GridColumn With {.Name = "colName", .FieldName = "Name", .Visible = True, .Width = 120}
        View.Columns.Add(Spalte)
        Dim Ordner = "ValdaTroTest_" & Guid.NewGuid.ToString("N")
        Try
            Assert.True(ValdaTro.GridView.SaveLayout(View, "", "Breit", Ordner))
            ' A name beginning with "!" is saved, but GetLayoutList leaves it out, so the list
            ' holds only Breit.
            Assert.True(ValdaTro.GridView.SaveLayout(View, "", "!Versteckt", Ordner))
            Assert.Equal({"Breit"}, ValdaTro.GridView.GetLayoutList(View, Ordner))

            Spalte.Width = 40
            ' Loading the saved layout must bring the width back from 40 to 120.
            Assert.True(ValdaTro.GridView.LoadLayout(View, "Breit", Ordner))
            Assert.Equal(120, Spalte.Width)

            Assert.True(ValdaTro.GridView.DeleteLayout(View, "Breit", Ordner))
            Assert.Empty(ValdaTro.GridView.GetLayoutList(View, Ordner))
            ' After deletion the layout file is gone, so loading it returns False.
            Assert.False(ValdaTro.GridView.LoadLayout(View, "Breit", Ordner))
        Finally
            ' Layouts are written under StartupPath\Layout\ plus the folder name, so the whole
            ' test folder is removed there.
            Directory.Delete(Application.StartupPath & "\Layout\" & Ordner, True)
        End Try
    End Sub
#End Region

End Class
