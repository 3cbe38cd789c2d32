' Shows a modal dialog when the program is unlicensed, its trial period has expired, or the user
' limit is reached. The constructor adapts the labels and buttons to the chosen mode. The buttons
' then start a one-month trial by storing an encoded key in Lizenz_Module, import a license file,
' list logged-in users, or build a diagnostic report from Firma.lic. ProgrammID and pUserID are
' set once in the constructor and read by every handler. DialogResult OK tells the caller the
' module is now usable (trial started or license imported), and Cancel means it is not.
Imports System.IO
Imports System.Data.OleDb
Imports DevExpress.XtraEditors
Imports Universal4

Friend Class frmNoLizenz

    'Constructor with info about invalid license
    Public Sub New(ByVal sUserID As Integer, _ProgrammID As Integer, Optional ByVal Modus As eModus = eModus.OhneLizenz)

        ' This call is required by the designer.
        Try
        InitializeComponent()
        ' pModus must be assigned before the Select below reads it. If anything in this block
        ' throws, the error goes to ERROR.LOG and the form still opens with whatever was set up to
        ' that point.
        pModus = Modus 

        ' Add any initialization after the InitializeComponent() call.
        pUserID = sUserID
        LabelControl1.Text = "Dieses Programm ist nicht lizenziert."
        ProgrammID = _ProgrammID

        ' Replaces the %i% marker in the designer text with the program name plus a trailing
        ' comma.
        LC_Infos.Text = LC_Infos.Text.Replace("%i%", Lizenz.LizenzFunctions.GetProgrammNameWithPID(ProgrammID) & ",")
        ' OhneLizenz has no case, so it keeps the designer defaults, including the enabled trial
        ' button.
        Select Case pModus
            Case eModus.TestzeitraumAbgelaufen
                Me.Text = "Testzeitraum abgelaufen"
                LabelControl1.Text = "Der Testzeitraum für dieses Modul" & vbCrLf & "ist abgelaufen!"
                LabelControl2.Visible = False
                SB_DemoTime_Start.Enabled = False
                ' The troubleshooting button takes over the position of the logged-in-users button
                ' because only one of the two is shown.
                SB_Troubleshooting.Location = SB_LoggedInUsers.Location
                SB_Troubleshooting.Visible = True
                SB_LoggedInUsers.Visible = False
                'Dann bleibt nur noch die Lizenzierung der *lic Datei übrig oder das Schließen des Programms
            Case eModus.MaximaleUserÜberschritten
                Me.Text = "Maximale Useranzahl überschritten"
                LabelControl1.Text = "Anzahl der am System angemeldeten User" & vbCrLf & "wurde überschritten!"
                LabelControl2.Visible = False
                SB_DemoTime_Start.Enabled = False
                SB_LoggedInUsers.Visible = True
                'Dann bleibt nur noch die Lizenzierung der *lic Datei übrig oder das Schließen des Programms
        End Select
        Catch ex As Exception
            Dim x As Exception
            x = ex
            Universal4.FileIO.WriteErrorLog(x, Nothing, False, "ERROR.LOG", False)
        End Try

    End Sub

    ''' <summary>
    ''' Program number used as the FeldPID key in Lizenz_Module and passed to every Lizenz call.
    ''' </summary>
    Dim ProgrammID As Integer
    Dim TestZeitraumOver As Boolean

    Private pModus As eModus
    ''' <summary>
    ''' Selects the dialog variant built by the constructor; OhneLizenz is the default when no mode
    ''' is passed.
    ''' </summary>
    Public Enum eModus
        OhneLizenz
        TestzeitraumAbgelaufen
        MaximaleUserÜberschritten
    End Enum

    Private Sub SB_DemoTime_Start_Click(sender As Object, e As EventArgs) Handles SB_DemoTime_Start.Click
        Try
            ' The trial ends one calendar month from now, and AddMonths clamps the day, so
            ' starting on the 31st before a 30-day month ends on the 30th.
            Dim _Now As Date = Now.AddMonths(1)
            ' The encoded string has the form "PID|2|end date", with the date formatted by the
            ' current culture's ToString.
            Dim sKey As String = BAU_LCrypto4.Crypto.KeyEncode(ProgrammID.ToString & "|2|" & _Now.ToString, "CRYPTO_KEY_PLACEHOLDER")

            'Testdaten in die Tabelle Lizenz_Module eintragen
            Dim T_LizenzModule As DataTable = Nothing
            ' If a row already exists for this program, only Feld2 is overwritten; otherwise a new
            ' row is inserted. This keeps to one row per program as far as this code goes.
            Universal4.Database.DBSRead(T_LizenzModule, "SELECT * FROM Lizenz_Module WHERE FeldPID = " & ProgrammID, Nothing, False, True)
            If T_LizenzModule.Rows.Count > 0 Then
                Dim _List As New ArrayList
                _List.Clear()
                ' The same parameter list supplies both the SET clause text and the values passed
                ' to DBSExecute.
                Universal4.Database.DBSParameterAdd(_List, sKey, "Feld2", OleDbType.VarChar, 255, False)
                Universal4.Database.DBSExecute("UPDATE Lizenz_Module " & Universal4.Database.DBParameter(_List, False, -1, -1).SetList & " WHERE [FeldPID] = " & ProgrammID, _List, False, True, Nothing)
            Else
                Dim _List As New ArrayList
                _List.Clear()
                Universal4.Database.DBSParameterAdd(_List, sKey, "Feld2", OleDbType.VarChar, 255, False)
                Universal4.Database.DBSParameterAdd(_List, ProgrammID, "FeldPID", OleDbType.Integer, 0, False)
                ' DBParameter is built three times from the same list to produce the column list
                ' and the matching value list.
                Universal4.Database.DBSExecute("INSERT INTO Lizenz_Module (" & Universal4.Database.DBParameter(_List, False, -1, -1).ParameterList & ") VALUES (" & Universal4.Database.DBParameter(_List, False, -1, -1).ValueList & ")", _List, False, True, Nothing)
            End If

            SB_DemoTime_Start.Enabled = False 'Damit die Testdauer nur einmal gestartet werden kann.
            XtraMessageBox.Show("Der Testzeitraum beginnt ab sofort. Sie können nun bis " & _Now.ToString("d") & " testen.")
            ' OK is only reached after the database write succeeds; on an exception the dialog
            ' stays open and the error is only logged.
            Me.DialogResult = DialogResult.OK
            Me.Close()

        Catch ex As Exception
            Dim x As Exception
            x = ex
            Universal4.FileIO.WriteErrorLog(x, Nothing, False, "ERROR.LOG", False)
        End Try

    End Sub

    Private Sub btnSchließen_Click(sender As Object, e As EventArgs) Handles btnSchließen.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub SB_Liz_eingeben_Click(sender As Object, e As EventArgs) Handles SB_Liz_eingeben.Click
        ' Only ModulWurdeLizenziert counts as success, and every other result closes the dialog
        ' with Cancel.
        If Lizenz.ImportLizenzFile(ProgrammID) = Lizenz.LizResult.ModulWurdeLizenziert Then
            Me.DialogResult = DialogResult.OK
        Else
            Me.DialogResult = DialogResult.Cancel
        End If
        Me.Close()
    End Sub

    ''' <summary>
    ''' -1 until the constructor stores the caller's user ID.
    ''' </summary>
    Dim pUserID As Integer = -1
    Private Sub SB_LoggedInUsers_Click(sender As Object, e As EventArgs) Handles SB_LoggedInUsers.Click
        Lizenz.ShowLoggedInUsers(pUserID, ProgrammID)
    End Sub

    ''' <summary>
    ''' Collects diagnostic lines in sText and shows them all in one message at the end.
    ''' </summary>
    Private Sub SB_Troubleshooting_Click(sender As Object, e As EventArgs) Handles SB_Troubleshooting.Click
        Try
            Dim _T As New DataTable
            Dim LinesArr() As String
            Dim sText As String = ""
            Dim sPfad As String = ""
            Dim sTextFile As String = ""
            Dim _kdNr As String = ""
            Dim _kdName As String = ""
            Dim AnzInfos As String = ""

            'Datenbankpfad laden
            Universal4.Database.DBSRead(_T, "SELECT Pfad FROM Firmenstamm", Nothing, False, True)
            ' An empty Firmenstamm table leaves sPfad empty, and the report then shows an empty
            ' path.
            If _T.Rows.Count > 0 Then
                sPfad = _T.Rows(0).Item("Pfad").ToString
            End If
            sText &= "Datenbankpfad (Tabelle Firmenstamm): " & sPfad & vbCrLf

            'Firma.lic einlesen
            If Directory.Exists(sPfad) Then
                ' The file name is appended directly to the path, so Pfad must end with a
                ' directory separator for the file to be found.
                If File.Exists(sPfad & "Firma.lic") Then
                    Dim sr As StreamReader = New StreamReader(sPfad & "Firma.lic")
                    sTextFile = sr.ReadToEnd
                    sr.Close()

                    LinesArr = sTextFile.Split(vbLf)
                    If LinesArr.Length > 1 Then
                        _kdNr = LinesArr(1).Replace(vbCr, "").Replace(vbLf, "").Replace(vbTab, "") 'Kunden-Nr auslesen und clearen
                        _kdName = LinesArr(0).Replace(vbCr, "").Replace(vbLf, "").Replace(vbTab, "") 'Kunden-Name auslesen und clearen
                    Else
                        ' With fewer than two lines both values become "unbekannt", which
                        ' suppresses the license check below.
                        _kdNr = "unbekannt"
                        _kdName = "unbekannt"
                    End If
                    sText &= "Infos aus Firma.lic: Kd-Nr: " & _kdNr & " / Kd-Name: " & _kdName & vbCrLf
                Else
                    sText &= "Infos aus Firma.lic: FEHLER -> Datei 'Firma.lic' nicht gefunden oder kein Zugriff!"
                End If
            Else
                sText &= "Infos aus Firma.lic: FEHLER -> Datenbankpfad (s.o.) nicht gefunden!"
            End If

            'Yes-No
            If _kdNr <> "unbekannt" AndAlso _kdName <> "unbekannt" AndAlso _kdNr <> "" AndAlso _kdName <> "" Then
                If XtraMessageBox.Show("Lizenzdatei überprüfen?", "Lizenzprüfung", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
                    ' Any details about the license file are appended only when AnzInfos is
                    ' non-empty after the call.
                    If Lizenz.ImportLizenzFileInfo(AnzInfos, ProgrammID, _kdNr, _kdName) = Lizenz.LizResult.ModulWurdeLizenziert Then
                        sText &= "Infos zur Lizenzdatei: -> Lizenzierung wäre OK"
                        If AnzInfos.Length > 0 Then
                            sText &= "Weitere Infos zur Lizenzdatei:" & vbCrLf & AnzInfos
                        End If
                    Else
                        sText &= "Infos zur Lizenzdatei: -> Lizenzierung FEHLERHAFT"
                        If AnzInfos.Length > 0 Then
                            sText &= "Weitere Infos zur Lizenzdatei:" & vbCrLf & AnzInfos
                        End If
                    End If
                End If
            End If

            ' The report is shown whether or not the user agreed to the license check.
            XtraMessageBox.Show(sText, "Analyse komplett", MessageBoxButtons.OK, MessageBoxIcon.Information)

        Catch ex As Exception
            ' Any exception ends the analysis without showing the report and without writing to
            ' ERROR.LOG.
            Dim x As Exception
            x = ex
        End Try
    End Sub
End Class
