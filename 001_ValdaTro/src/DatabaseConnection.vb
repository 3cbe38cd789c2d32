''' <summary>
''' Establishes the application's database connection from stored settings and a settings dialog,
''' then optionally runs a user login, a schema currency check and an application lock. Most entry
''' points follow the same path: read saved settings through GetSettings, fall back to the full
''' dialog when the stored type is NONE, and show the dialog again with the type control hidden.
''' They then connect either through the shared Universal4 connection or into a caller-supplied
''' IDbConnection. Any failed step or exception yields Nothing, a default structure whose
''' DialogResult is None, so callers test DialogResult for OK. The SQL Server integrated-security
''' flag is re-read from the Connection/WinAuth setting at each use, and SQLDate and SQLDateTime
''' format dates as quoted literals for hand-built SQL.
''' </summary>
Public Class DatabaseConnection
    ''' <summary>
    ''' Daten einer datenbankverbindung
    ''' </summary>
    Structure StructureConnectionSettings
        ''' <summary>
        ''' Database kind that was chosen. NONE marks missing settings, and the connect methods
        ''' overwrite this field with the type the connect call reports, so NONE afterwards also
        ''' marks a failed attempt.
        ''' </summary>
        Dim Type As Universal4.Database.EnumConnectionType
        ''' <summary>
        ''' Host handed as the server argument to every server-based connect call below.
        ''' </summary>
        Dim Address As String
        Dim Server As String
        ''' <summary>
        ''' Database name on a server; for ACCESS it is the only value passed to the file-based
        ''' connect call.
        ''' </summary>
        Dim Database As String
        Dim User As String
        Dim Password As String
        ''' <summary>
        ''' OK only when the dialog was confirmed; every Nothing returned by the methods here
        ''' carries None, which is how cancellation and failure are told apart from success.
        ''' </summary>
        Dim DialogResult As System.Windows.Forms.DialogResult
    End Structure

    ''' <summary>
    ''' Delegates to the dialog form's shared server list, so no form instance is created.
    ''' </summary>
    Public Shared Function CollectServerSQL() As List(Of String)
        Return DatabaseConnectionForm.ServerList()
    End Function
    ''' <summary>Show the Connecion Dialog</summary>
    ''' <param name="Caption">Caption for the dialog</param>
    ''' <param name="HideDatabaseType">Hide control for database Type</param>
    Public Shared Function Show(Optional ByVal Caption As String = Nothing, Optional ByVal HideDatabaseType As Boolean = False) As StructureConnectionSettings
        ' A fresh form is created per call and its Show returns the entered settings, with the
        ' third argument always False; the form is closed only after the structure has been copied
        ' into retval.
        Try
            Dim DBF As New DatabaseConnectionForm
            Dim retval As StructureConnectionSettings = DBF.Show(Caption, HideDatabaseType, False)
            DBF.Close()
            Return retval
        Catch ex As Exception
            ' Any exception, including one from creating the form, becomes Nothing, so callers see
            ' DialogResult None and treat it like a cancel.
            Return Nothing
        End Try
    End Function
    ''' <summary>Get Settings from Registry and connect to DB if possible</summary>
    Public Shared Function GetSettings() As StructureConnectionSettings
        ' The settings come from the form's shared DatabaseGetSettings; the instance is only
        ' created and closed around that call, and an exception gives Nothing.
        Try
            Dim DBF As New DatabaseConnectionForm
            Dim retval As StructureConnectionSettings = DatabaseConnectionForm.DatabaseGetSettings
            DBF.Close()
            Return retval
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
    ''' <summary>Connect to Database</summary>
    ''' <param name="SkipIS2008">Skip the IS2008 check</param>
    ''' <remarks>DB should be assigned to Universal4.Database.DB</remarks>
    Public Shared Function ConnectDB(Optional ByVal SkipIS2008 As Boolean = False) As StructureConnectionSettings
        ' Connects the shared Universal4 database without a user login and returns the confirmed
        ' settings, or Nothing on a license failure, a cancelled dialog, a failed connect or an
        ' outdated schema.
        Try
            ' The license check runs unless SkipIS2008 is True; if it fails, an error is shown and
            ' the method ends before any settings are read.
            If SkipIS2008 = False AndAlso LicenseIS2008.IsLicensed() = False Then
                DevExpress.XtraEditors.XtraMessageBox.Show("Eine zum Start des Programm notwendige Komponente konnte nicht gefunden werden oder wurde nicht korrekt lizensiert.", "Lizenzierungsfehler", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return Nothing
            End If
            Dim DCS As StructureConnectionSettings = GetSettings()
            ' No stored settings: the full dialog, with the type control visible, must be
            ' confirmed first, otherwise the method ends.
            If DCS.Type = Universal4.Database.EnumConnectionType.NONE Then
                DCS = Show()
                If Not (DCS.DialogResult = DialogResult.OK) Then
                    Return Nothing
                End If
            End If
            ' In every case the dialog is then shown again with the type control hidden, and its
            ' result replaces DCS, so the user confirms the settings each time; cancelling here
            ' also ends the method.
            DCS = Show(, True)
            If Not (DCS.DialogResult = DialogResult.OK) Then
                Return Nothing
            End If
            ' DBSConnect returns the connection type it achieved, and storing that back in Type
            ' makes Type the success flag, so NONE after this Select means the attempt failed.
            ' Types other than SQLSERVER and ACCESS keep their value and therefore skip the retry
            ' block.
            Select Case DCS.Type
                Case Universal4.Database.EnumConnectionType.SQLSERVER
                    ' Integrated security comes from the Connection/WinAuth setting, converted by
                    ' NINB with False as fallback, so a missing value passes False.
                    DCS.Type = Universal4.Database.DBSConnect(DCS.Address, DCS.Database, DCS.User, DCS.Password, Universal4.Database.EnumConnectionType.SQLSERVER, Universal4.Database.NINB(Universal4.FileIO.INISRead("Connection", "WinAuth", False, Universal4.FileIO.TextEncodings.Default, True, False), False))
                Case Universal4.Database.EnumConnectionType.ACCESS
                    DCS.Type = Universal4.Database.DBSConnect(DCS.Database)
            End Select
            ' A single retry: the full dialog is shown once more, and a second failure shows an
            ' error and returns Nothing instead of looping.
            If DCS.Type = Universal4.Database.EnumConnectionType.NONE Then
                DCS = Show()
                If Not (DCS.DialogResult = DialogResult.OK) Then
                    Return Nothing
                End If

                Select Case DCS.Type
                    Case Universal4.Database.EnumConnectionType.SQLSERVER
                        ' VB evaluates the comparison before Not, so this reads Not (result =
                        ' NONE): the empty branch is the success path and Else handles the
                        ' failure.
                        If Not Universal4.Database.DBSConnect(DCS.Address, DCS.Database, DCS.User, DCS.Password, Universal4.Database.EnumConnectionType.SQLSERVER, Universal4.Database.NINB(Universal4.FileIO.INISRead("Connection", "WinAuth", False, Universal4.FileIO.TextEncodings.Default, True, False), False)) = Universal4.Database.EnumConnectionType.NONE Then
                            'Alles Gut
                        Else
                            DevExpress.XtraEditors.XtraMessageBox.Show("Es konnte keine Verbindung mit der Datenbank hergestellt werden." & vbNewLine & "Bitte überprüfen Sie Ihre Einstellungen.", "Keine Verbindung", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Return Nothing
                        End If
                    Case Universal4.Database.EnumConnectionType.ACCESS
                        If Not Universal4.Database.DBSConnect(DCS.Database) = Universal4.Database.EnumConnectionType.NONE Then
                            'Alles Gut
                        Else
                            DevExpress.XtraEditors.XtraMessageBox.Show("Es konnte keine Verbindung mit der Datenbank hergestellt werden." & vbNewLine & "Bitte überprüfen Sie Ihre Einstellungen.", "Keine Verbindung", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Return Nothing
                        End If
                    ' Any other type chosen in the retry dialog ends the method without a message.
                    Case Else
                        Return Nothing
                End Select

            End If
            'DBUpdater ausführen
            Dim TableCheckFile As String = Application.StartupPath & "\TableCheck.INI"
            ' Schema check: TableCheck.INI beside the executable names a table and a column under
            ' LastUpdate. When the file is absent or either value is empty, the check is skipped;
            ' otherwise DBSTableCheck must return True or the connection is rejected with a
            ' warning.
            If System.IO.File.Exists(TableCheckFile) Then
                Dim LastUpdate_Table As String = Universal4.FileIO.INIRead(TableCheckFile, "LastUpdate", "Table", String.Empty, Universal4.FileIO.TextEncodings.Default, True, False)
                Dim LastUpdate_Column As String = Universal4.FileIO.INIRead(TableCheckFile, "LastUpdate", "Column", String.Empty, Universal4.FileIO.TextEncodings.Default, True, False)
                If LastUpdate_Table.Length > 0 AndAlso LastUpdate_Column.Length > 0 Then
                    'Testen ob Datenbank auf dem aktuellsten Stand ist!
                    If Universal4.Database.DBSTableCheck(LastUpdate_Table, LastUpdate_Column) = False Then
                        DevExpress.XtraEditors.XtraMessageBox.Show("Die angegebene Datenbank befindet sich nicht auf dem aktuellen Stand. Bitte führen Sie eine Datenbankerweiterung durch!", "Datenbankfelder fehlen", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return Nothing
                    End If
                End If
            End If

            ' DCS holds the last confirmed dialog's settings; on the first-attempt path its Type
            ' is the value DBSConnect reported.
            Return DCS
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Overload that connects into the caller's IDbConnection through DBConnect instead of the
    ''' shared connection. It adds MySQL, ORACLE and POSTGRESQL, runs no license check, no retry
    ''' dialog and no schema check, and returns Nothing without a message on any failure.
    ''' </summary>
    Public Shared Function ConnectDB(ByRef DBConnection As System.Data.IDbConnection) As StructureConnectionSettings
        Try
            Dim DCS As StructureConnectionSettings = GetSettings()
            If DCS.Type = Universal4.Database.EnumConnectionType.NONE Then
                DCS = Show()
                If Not (DCS.DialogResult = DialogResult.OK) Then
                    Return Nothing
                End If
            End If
            ' As in the other overload, the dialog with the hidden type control is always shown
            ' and its result replaces the stored settings.
            DCS = Show(, True)
            If Not (DCS.DialogResult = DialogResult.OK) Then
                Return Nothing
            End If
            ' Each branch passes DBConnection ByRef so DBConnect can assign it; only SQLSERVER
            ' reads the WinAuth setting, and the other server types pass False.
            Select Case DCS.Type
                Case Universal4.Database.EnumConnectionType.ACCESS
                    If Not Universal4.Database.DBConnect(DBConnection, DCS.Database) = Universal4.Database.EnumConnectionType.NONE Then
                        'Alles Gut
                    Else
                        Return Nothing
                    End If
                Case Universal4.Database.EnumConnectionType.MySQL
                    If Not Universal4.Database.DBConnect(DBConnection, DCS.Address, DCS.Database, DCS.User, DCS.Password, Universal4.Database.EnumConnectionType.MySQL, False) = Universal4.Database.EnumConnectionType.NONE Then
                        'Alles Gut
                    Else
                        Return Nothing
                    End If
                Case Universal4.Database.EnumConnectionType.ORACLE
                    If Not Universal4.Database.DBConnect(DBConnection, DCS.Address, DCS.Database, DCS.User, DCS.Password, Universal4.Database.EnumConnectionType.ORACLE, False) = Universal4.Database.EnumConnectionType.NONE Then
                        'Alles Gut
                    Else
                        Return Nothing
                    End If
                Case Universal4.Database.EnumConnectionType.POSTGRESQL
                    If Not Universal4.Database.DBConnect(DBConnection, DCS.Address, DCS.Database, DCS.User, DCS.Password, Universal4.Database.EnumConnectionType.POSTGRESQL, False) = Universal4.Database.EnumConnectionType.NONE Then
                        'Alles Gut
                    Else
                        Return Nothing
                    End If
                Case Universal4.Database.EnumConnectionType.SQLSERVER
                    If Not Universal4.Database.DBConnect(DBConnection, DCS.Address, DCS.Database, DCS.User, DCS.Password, Universal4.Database.EnumConnectionType.SQLSERVER, Universal4.Database.NINB(Universal4.FileIO.INISRead("Connection", "WinAuth", False, Universal4.FileIO.TextEncodings.Default, True, False), False)) = Universal4.Database.EnumConnectionType.NONE Then
                        'Alles Gut
                    Else
                        Return Nothing
                    End If
                ' NONE or an unlisted type returns Nothing without calling DBConnect, so
                ' DBConnection is left as the caller passed it.
                Case Else
                    Return Nothing
            End Select
            Return DCS
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
    ''' <summary>Datenbankverbindung herstellen.</summary>
    ''' <param name="dbconnection">Datenbankverbindung für die OLEDB-Verbindung https://msdn.microsoft.com/en-us/library/512w8c0h%28v=vs.110%29.aspx</param>
    ''' <param name="Server">Nicht notwendig bei ACCESS-Datenbanken!</param>
    ''' <param name="Database">Bei ACCESS Datenbanken der Dateiname mit absolutem Pfad!</param>
    ''' <param name="Username">Benutzername für die Datenbankanmeldung. Nicht notwendig bei ACCESS-Datenbank und Intergrated Security.</param>
    ''' <param name="Password">Passwort für den Benutzer. Nicht notwendig bei ACCESS-Datenbank und Intergrated Security.</param>
    Public Shared Function DDBConnect(ByRef dbconnection As System.Data.IDbConnection, ByVal Server As String, ByVal Database As String, ByVal Username As String, ByVal Password As String, ByVal DBType As Universal4.Database.EnumConnectionType) As Boolean
        Try
            Dim ConnString As String = ""
            ' Only SQLSERVER and ACCESS are handled; any other type falls through to Return False
            ' and leaves dbconnection unchanged.
            Select Case DBType
                Case Universal4.Database.EnumConnectionType.SQLSERVER
                    'http://technet.microsoft.com/en-us/library/ms130822%28v=sql.110%29.aspx
                    ConnString = "Server=" & Server & ";database= " & Database & " ;User ID =" & Username & ";Pwd=" & Password & ";Application Name=" & My.Application.Info.AssemblyName
                    ' The connection is opened only as a test: once Open succeeds it is closed
                    ' again and handed back closed through the ByRef parameter, so the caller must
                    ' open it again before use.
                    Dim DBConn As New SqlClient.SqlConnection
                    DBConn.ConnectionString = ConnString
                    ' Open throws on an unreachable server, an unknown database or rejected
                    ' credentials; the catch then sets dbconnection to Nothing and returns False.
                    DBConn.Open()
                    If DBConn.State = System.Data.ConnectionState.Open Then
                        DBConn.Close()
                        dbconnection = DBConn
                        Return True
                    End If
                Case Universal4.Database.EnumConnectionType.ACCESS
                    ' For ACCESS only Database, used as the file path, goes into the string;
                    ' Server, Username and Password are ignored.
                    ConnString = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Database & ";"
                    Dim DBConn As New OleDb.OleDbConnection
                    DBConn.ConnectionString = ConnString
                    DBConn.Open()
                    If DBConn.State = System.Data.ConnectionState.Open Then
                        DBConn.Close()
                        dbconnection = DBConn
                        Return True
                    End If
            End Select
            Return False
        Catch ex As Exception
            ' Clearing the ByRef parameter makes sure a failed call never hands back a half-built
            ' connection.
            dbconnection = Nothing
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Connects the shared Universal4 database with the given values and builds the login result
    ''' without any dialog. User and company names come from the arguments or, when those are empty,
    ''' from lookups by ID and number; DialogResult becomes OK only when the connection succeeded.
    ''' </summary>
    Public Shared Function SP_Connect(ByVal Server As String, ByVal Database As String, ByVal Username As String, ByVal Password As String, ByVal WWSBenutzerID As Integer, ByVal FirmenID As String, Optional ByVal WWSBenutzerName As String = "", Optional ByVal FirmenName As String = "", Optional ByVal DBType As Universal4.Database.EnumConnectionType = Universal4.Database.EnumConnectionType.SQLSERVER, Optional ByVal WindowsAuth As Boolean = False) As UserLogin.StructureUserLogin
        Try
            Dim RetVal As New UserLogin.StructureUserLogin
            ' Resets RetVal to the default structure, so every field starts empty and DialogResult
            ' stays None until the success path sets it.
            RetVal = Nothing
            Dim temp As New DataTable
            'Check for Framework
            If Not modFrameworkCheck.IsFrameWorkInstalled(4) Then Return Nothing 'Nope Frameworkcheck failed-
            Select Case DBType
                Case Universal4.Database.EnumConnectionType.SQLSERVER
                    ' DBType is reused to hold the result, and DBSConnect returns NONE on failure.
                    ' A DBType other than SQLSERVER or ACCESS keeps the value passed in, so it
                    ' counts as success without a connect call.
                    DBType = Universal4.Database.DBSConnect(Server, Database, Username, Password, Universal4.Database.EnumConnectionType.SQLSERVER, WindowsAuth)
                Case Universal4.Database.EnumConnectionType.ACCESS
                    DBType = Universal4.Database.DBSConnect(Database)
            End Select
            ' On failure the message is shown and RetVal keeps DialogResult None.
            If DBType = Universal4.Database.EnumConnectionType.NONE Then
                RetVal = Nothing
                DevExpress.XtraEditors.XtraMessageBox.Show("Es konnte keine Verbindung mit der Datenbank hergestellt werden." & vbNewLine & "Bitte überprüfen Sie Ihre Einstellungen.", "Keine Verbindung", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                RetVal.ID = WWSBenutzerID
                ' A caller-supplied name wins; an empty one triggers a lookup in Mitarbeiter by
                ' the integer ID, and Name stays Nothing when no row comes back. Passing Nothing
                ' instead of an empty string makes Length throw, and the catch returns Nothing.
                If WWSBenutzerName.Length > 0 Then
                    RetVal.Name = WWSBenutzerName
                Else
                    Universal4.Database.DBSRead(temp, "SELECT [Name] FROM [Mitarbeiter] WHERE [ID] = " & WWSBenutzerID, Nothing, False, True)
                    If Not IsNothing(temp) AndAlso temp.Rows.Count > 0 Then
                        RetVal.Name = Universal4.Database.NINS(temp.Rows(0).Item("Name"), "", "")
                    End If
                End If
                ' FirmID is always taken from the argument; only the display name may come from
                ' the database.
                RetVal.FirmID = FirmenID
                If FirmenName.Length > 0 Then
                    RetVal.Firm = FirmenName
                Else
                    ' The company number is a string, so single quotes are doubled before it is
                    ' embedded in the literal; for example O'B becomes 'O''B'.
                    Universal4.Database.DBSRead(temp, "SELECT [Name] FROM [Firmenstamm] WHERE [Nummer] = '" & Replace(FirmenID, "'", "''") & "'", Nothing, False, True)
                    If Not IsNothing(temp) AndAlso temp.Rows.Count > 0 Then
                        RetVal.Firm = Universal4.Database.NINS(temp.Rows(0).Item("Name"), "", "")
                    End If
                End If
                ' OK is set only here, after a successful connection, whether or not the name
                ' lookups found rows.
                RetVal.DialogResult = Windows.Forms.DialogResult.OK
            End If
            Return RetVal
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>Connection String für OLEDB-Provider zurückgeben.</summary>
    Public Shared Function GetSQLConnectionString() As String
        Try
            ' The dialog is shown with the type control visible; only the chosen type decides the
            ' result, and its DialogResult is not examined.
            Dim DCS As StructureConnectionSettings = Show(, False)
            Select Case DCS.Type
                ' Only SQL Server settings produce a string. The builder assembles it from the
                ' dialog values, WinAuth selects integrated security, and the 30-second timeout
                ' bounds the test connection.
                Case Universal4.Database.EnumConnectionType.SQLSERVER
                    'To Test Connect
                    With New SqlClient.SqlConnectionStringBuilder()
                        .UserID = DCS.User
                        .Password = DCS.Password
                        .InitialCatalog = DCS.Database
                        .DataSource = DCS.Address
                        .IntegratedSecurity = Universal4.Database.NINB(Universal4.FileIO.INISRead("Connection", "WinAuth", False, Universal4.FileIO.TextEncodings.Default, True, False), False)
                        .ConnectTimeout = 30
                        ' The string is returned only if DBConnectionCheck accepts a connection
                        ' built from it; otherwise the result is an empty string, as it is for
                        ' every other type and any exception.
                        If Universal4.Database.DBConnectionCheck(New SqlClient.SqlConnection(.ConnectionString)) = True Then Return .ConnectionString Else Return ""
                    End With
                Case Else
                    Return ""
            End Select
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>Connect to a database and get the connection from DB.</summary>
    ''' <param name="IsFibuDB">False=WWS-Database;True=FIBU-Database</param>
    ''' <param name="IS2008Check">Run the license check</param>
    ''' <remarks>The DBConnection should be added in a .net4 project with Provider=SqlClient!</remarks>
    Public Shared Function Connect(Optional ByVal IsFibuDB As Boolean = False, Optional ByVal IS2008Check As Boolean = True, Optional ByVal CheckLock As Boolean = False) As UserLogin.StructureUserLogin
        Try

            ' Full startup path: connect the shared Universal4 database, run the login dialog
            ' against it, check the schema and optionally take the application lock. The login
            ' structure is returned, or Nothing on any failure or cancellation.
            Dim RetVal As UserLogin.StructureUserLogin
            'Check for Framework
            If Not modFrameworkCheck.IsFrameWorkInstalled(4) Then Return Nothing 'Nope Frameworkcheck failed-
            ' Comparison binds tighter than Not, so this is Not (IS2008Check = False): the license
            ' is checked only when IS2008Check is True, which is the default.
            If Not IS2008Check = False AndAlso LicenseIS2008.IsLicensed = False Then
                DevExpress.XtraEditors.XtraMessageBox.Show("Eine zum Start des Programm notwendige Komponente konnte nicht gefunden werden oder wurde nicht korrekt lizensiert.", "Lizenzierungsfehler", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return Nothing
            End If
            Dim DCS As StructureConnectionSettings = GetSettings()
            If DCS.Type = Universal4.Database.EnumConnectionType.NONE Then
                DCS = Show()
                If Not (DCS.DialogResult = DialogResult.OK) Then
                    Return Nothing
                End If
            End If
            ' The hidden-type dialog is always shown, and its confirmed result replaces the stored
            ' settings before the first connect attempt.
            DCS = Show(, True)
            If Not (DCS.DialogResult = DialogResult.OK) Then
                Return Nothing
            End If
            Select Case DCS.Type
                Case Universal4.Database.EnumConnectionType.SQLSERVER
                    DCS.Type = Universal4.Database.DBSConnect(DCS.Address, DCS.Database, DCS.User, DCS.Password, Universal4.Database.EnumConnectionType.SQLSERVER, Universal4.Database.NINB(Universal4.FileIO.INISRead("Connection", "WinAuth", False, Universal4.FileIO.TextEncodings.Default, True, False), False))
                Case Universal4.Database.EnumConnectionType.ACCESS
                    DCS.Type = Universal4.Database.DBSConnect(DCS.Database)
            End Select
            ' Retry after a failed first attempt; a second failure also writes AutoConnect = False
            ' into the Connection settings before the error is shown.
            If DCS.Type = Universal4.Database.EnumConnectionType.NONE Then
                DCS = Show()
                If Not (DCS.DialogResult = DialogResult.OK) Then
                    Return Nothing
                End If

                Select Case DCS.Type
                    Case Universal4.Database.EnumConnectionType.SQLSERVER
                        If Not Universal4.Database.DBSConnect(DCS.Address, DCS.Database, DCS.User, DCS.Password, Universal4.Database.EnumConnectionType.SQLSERVER, Universal4.Database.NINB(Universal4.FileIO.INISRead("Connection", "WinAuth", False, Universal4.FileIO.TextEncodings.Default, True, False), False)) = Universal4.Database.EnumConnectionType.NONE Then
                            'Alles Gut
                        Else
                            Universal4.FileIO.INISWrite("Connection", "AutoConnect", False, Universal4.FileIO.TextEncodings.Default, True, False)
                            DevExpress.XtraEditors.XtraMessageBox.Show("Es konnte keine Verbindung mit der Datenbank hergestellt werden." & vbNewLine & "Bitte überprüfen Sie Ihre Einstellungen.", "Keine Verbindung", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Return Nothing
                        End If
                    Case Universal4.Database.EnumConnectionType.ACCESS
                        If Not Universal4.Database.DBSConnect(DCS.Database) = Universal4.Database.EnumConnectionType.NONE Then
                            'Alles Gut
                        Else
                            Universal4.FileIO.INISWrite("Connection", "AutoConnect", False, Universal4.FileIO.TextEncodings.Default, True, False)
                            DevExpress.XtraEditors.XtraMessageBox.Show("Es konnte keine Verbindung mit der Datenbank hergestellt werden." & vbNewLine & "Bitte überprüfen Sie Ihre Einstellungen.", "Keine Verbindung", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Return Nothing
                        End If
                    Case Else
                        Return Nothing
                End Select

            End If
            'Login dialog
            RetVal = UserLogin.Show(Universal4.Database.DB, IsFibuDB, Nothing)
            ' The login dialog runs against the shared Universal4.Database.DB connection with
            ' IsFibuDB passed through; cancelling returns Nothing before the schema check.
            If Not (RetVal.DialogResult = DialogResult.OK) Then
                Return Nothing
            End If
            'DBUpdater ausführen
            Dim TableCheckFile As String = Application.StartupPath & "\TableCheck.INI"
            ' Same TableCheck.INI schema check as in ConnectDB, run only after a successful login;
            ' a mismatch rejects the whole login.
            If System.IO.File.Exists(TableCheckFile) Then
                Dim LastUpdate_Table As String = Universal4.FileIO.INIRead(TableCheckFile, "LastUpdate", "Table", String.Empty, Universal4.FileIO.TextEncodings.Default, True, False)
                Dim LastUpdate_Column As String = Universal4.FileIO.INIRead(TableCheckFile, "LastUpdate", "Column", String.Empty, Universal4.FileIO.TextEncodings.Default, True, False)
                If LastUpdate_Table.Length > 0 AndAlso LastUpdate_Column.Length > 0 Then
                    'Testen ob Datenbank auf dem aktuellsten Stand ist!
                    If Universal4.Database.DBSTableCheck(LastUpdate_Table, LastUpdate_Column) = False Then
                        DevExpress.XtraEditors.XtraMessageBox.Show("Die angegebene Datenbank befindet sich nicht auf dem aktuellen Stand. Bitte führen Sie ein WWS-Update und eine Datenbankerweiterung durch!", "Datenbankfehler", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return Nothing
                    End If
                End If
            End If
            ' Only with CheckLock: ApplicationLock must succeed for this login, and then an
            ' ApplicationHandler is created for the shared connection and the login; the local
            ' reference is not kept after the method returns.
            If CheckLock = True Then
                'Lock Check
                If License.ApplicationLock(RetVal) = False Then
                    DevExpress.XtraEditors.XtraMessageBox.Show("Es ist ein Fehler beim Zugriff auf die Datenbank aufgetreten. Bitte wenden Sie sich an Ihren Systemadministrator!", "Lizenzierungsfehler", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return Nothing
                End If
                'DatabaseHandler
                Dim h As New ApplicationHandler(Universal4.Database.DB, RetVal)
            End If

            Return RetVal
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Overload that uses the caller's IDbConnection: it runs no license check, no retry dialog and
    ''' no schema check. DBConnect fills DBConnection, and the login dialog and the optional lock
    ''' then use it.
    ''' </summary>
    Public Shared Function Connect(ByRef DBConnection As System.Data.IDbConnection, Optional ByVal IsFibuDB As Boolean = False, Optional ByVal CheckLock As Boolean = False) As UserLogin.StructureUserLogin
        Try
            'Check for Framework
            If Not modFrameworkCheck.IsFrameWorkInstalled(4) Then Return Nothing 'Nope Frameworkcheck failed-
            Dim DCS As StructureConnectionSettings = GetSettings()
            If DCS.Type = Universal4.Database.EnumConnectionType.NONE Then
                DCS = Show()
                If Not (DCS.DialogResult = DialogResult.OK) Then
                    Return Nothing
                End If
            End If
            DCS = Show(, True)
            If Not (DCS.DialogResult = DialogResult.OK) Then
                Return Nothing
            End If
            ' Same type dispatch as the IDbConnection ConnectDB overload; any failure returns
            ' Nothing without a message.
            Select Case DCS.Type
                Case Universal4.Database.EnumConnectionType.ACCESS
                    If Not Universal4.Database.DBConnect(DBConnection, DCS.Database) = Universal4.Database.EnumConnectionType.NONE Then
                        'Alles Gut
                    Else
                        Return Nothing
                    End If
                Case Universal4.Database.EnumConnectionType.MySQL
                    If Not Universal4.Database.DBConnect(DBConnection, DCS.Address, DCS.Database, DCS.User, DCS.Password, Universal4.Database.EnumConnectionType.MySQL, False) = Universal4.Database.EnumConnectionType.NONE Then
                        'Alles Gut
                    Else
                        Return Nothing
                    End If
                Case Universal4.Database.EnumConnectionType.ORACLE
                    If Not Universal4.Database.DBConnect(DBConnection, DCS.Address, DCS.Database, DCS.User, DCS.Password, Universal4.Database.EnumConnectionType.ORACLE, False) = Universal4.Database.EnumConnectionType.NONE Then
                        'Alles Gut
                    Else
                        Return Nothing
                    End If
                Case Universal4.Database.EnumConnectionType.POSTGRESQL
                    If Not Universal4.Database.DBConnect(DBConnection, DCS.Address, DCS.Database, DCS.User, DCS.Password, Universal4.Database.EnumConnectionType.POSTGRESQL, False) = Universal4.Database.EnumConnectionType.NONE Then
                        'Alles Gut
                    Else
                        Return Nothing
                    End If
                Case Universal4.Database.EnumConnectionType.SQLSERVER
                    If Not Universal4.Database.DBConnect(DBConnection, DCS.Address, DCS.Database, DCS.User, DCS.Password, Universal4.Database.EnumConnectionType.SQLSERVER, Universal4.Database.NINB(Universal4.FileIO.INISRead("Connection", "WinAuth", False, Universal4.FileIO.TextEncodings.Default, True, False), False)) = Universal4.Database.EnumConnectionType.NONE Then
                        'Alles Gut
                    Else
                        Return Nothing
                    End If
                Case Else
                    Return Nothing
            End Select
            Dim RetVal As UserLogin.StructureUserLogin
            ' The login dialog receives the caller's connection ByRef.
            RetVal = UserLogin.Show(DBConnection, IsFibuDB, Nothing)
            If Not (RetVal.DialogResult = DialogResult.OK) Then
                Return Nothing
            End If
            ' Lock and handler work on the caller's connection here instead of the shared one.
            If CheckLock = True Then
                'Lock Check
                If License.ApplicationLock(DBConnection, RetVal) = False Then
                    DevExpress.XtraEditors.XtraMessageBox.Show("Es ist ein Fehler beim Zugriff auf die Datenbank aufgetreten. Bitte wenden Sie sich an Ihren Systemadministrator!", "Lizenzierungsfehler", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return Nothing
                End If
                'DatabaseHandler
                Dim h As New ApplicationHandler(DBConnection, RetVal)
            End If

            Return RetVal
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
    ''' <summary>Get the SQL Date Format-String for a date</summary>
    Public Shared Function SQLDate(ByVal Datum As Date) As String
        Try
            ' Builds a quoted yyyyMMdd literal: month 3 and day 7 are padded to 03 and 07. The
            ' year is not padded, so a year below 1000 gives fewer than eight digits.
            Return "'" & Datum.Year.ToString() & Datum.Month.ToString().PadLeft(2, "0"c) & Datum.Day.ToString().PadLeft(2, "0"c) & "'"
        Catch ex As Exception
            Return ""
        End Try
    End Function
    ''' <summary>Get the SQL DateTime Format-String for a date</summary>
    Public Shared Function SQLDateTime(ByVal Datum As Date) As String
        Try
            ' Same date part followed by a space and HH:mm:ss on the 24-hour clock, so Hour 9,
            ' Minute 5 and Second 0 become 09:05:00; milliseconds are dropped.
            Return "'" & Datum.Year.ToString() & Datum.Month.ToString().PadLeft(2, "0"c) & Datum.Day.ToString().PadLeft(2, "0"c) & " " & Datum.Hour.ToString().PadLeft(2, "0"c) & ":" & Datum.Minute.ToString().PadLeft(2, "0"c) & ":" & Datum.Second.ToString().PadLeft(2, "0"c) & "'"
        Catch ex As Exception
            Return ""
        End Try
    End Function
End Class
