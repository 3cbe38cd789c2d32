' Starts the application. It applies the DevExpress skin and tooltip defaults, then connects to
' the database, either with login data passed on the command line or through the interactive
' Connect dialog. It then registers the user with the license check and runs either the
' shortage-list form or the main planning-board form, depending on the "-fehlteile" switch. The
' login result is kept in the module-wide LoginData property, which is used for the window title
' and again on ApplicationExit to sign the user off. Zeitmessung writes timestamped start and end
' markers around the startup steps, but only when the "Zeiten" command-line value is positive.
Imports ValdaTro.DatabaseConnection
Imports ValdaTro.UserLogin
Imports ValbeRix
Imports EVVOVIA
Imports BAU_VB4
Imports Universal4.Database
Imports Universal4.FileIO
Imports Universal4.Functions

Module modMain

    Public _frmMain As frmPlantafelInternational
    Public _frmFehlteilliste As frmFehlteilliste
    ''' <summary>
    ''' Evaluated once when the module is first used: the INI value in section "Anzeige", key
    ''' "Geändert", with True as default, converted by NINB.
    ''' </summary>
    Public AnzeigeAuftragGeändert As Boolean = NINB(INISRead("Anzeige", "Geändert", True, TextEncodings.UTF8, True))
    Private pLoginData As StructureUserLogin
    ''' <summary>
    ''' A value of 0 or less, which is also the default, turns Zeitmessung off. A positive value
    ''' also names the log file, so Zeiten=2 writes to Zeitmessung2.log.
    ''' </summary>
    Public Zeiten As Integer = NINI(MyCommandline.GetValue("Zeiten", "0", "0"))
    Public SilentClose As Boolean = False

#Region "Main"

    Sub Main(args() As String)

        Try
            ' Registered before any form runs, so that Application_Exit can sign the user off from
            ' the license once the message loop ends.
            AddHandler Application.ApplicationExit, AddressOf Application_Exit

            Windows.Forms.Application.EnableVisualStyles()

            DevExpress.Skins.SkinManager.EnableFormSkins()
            DevExpress.UserSkins.BonusSkins.Register()
            DevExpress.LookAndFeel.UserLookAndFeel.Default.SetSkinStyle("Money Twins")
            DevExpress.LookAndFeel.LookAndFeelHelper.ForceDefaultLookAndFeelChanged()

            '---------------Tooltips------------------------------
            ' Gesamtdesign
            DevExpress.Utils.ToolTipController.DefaultController.Appearance.Font = New Font("Tahoma", 12, FontStyle.Regular)
            DevExpress.Utils.ToolTipController.DefaultController.AllowHtmlText = True

            ' Nur der Titel
            DevExpress.Utils.ToolTipController.DefaultController.AppearanceTitle.Font = New Font("Tahoma", 13, FontStyle.Bold)

            DevExpress.Utils.ToolTipController.DefaultController.ToolTipType = DevExpress.Utils.ToolTipType.SuperTip

            ' Both values are in milliseconds: tooltips appear at once and stay visible for 10
            ' seconds.
            DevExpress.Utils.ToolTipController.DefaultController.AutoPopDelay = 10000
            DevExpress.Utils.ToolTipController.DefaultController.InitialDelay = 0

            '---------------------Anmeldung mit direkter SPID-Übergabe-------------------

            Zeitmessung("DatabaseConnect", "Start")
            Dim x As SP_Parameter = SP_Parameter.ParameterAuslesen(My.Application.CommandLineArgs.ToArray)

            ' When the command line carries the full login data, SP_Connect is tried first. A
            ' non-OK result falls back to the interactive Connect dialog, just as when the data is
            ' missing.
            If x.NotwendigeLoginDatenVorhanden Then
                LoginData = SP_Connect(x.Server, x.Datenbank, x.Benutzer, x.Passwort, x.WWSBenutzerID, x.FirmenID, x.WWSBenutzerName, x.FirmenName,, x.WinAuth)

                If LoginData.DialogResult <> DialogResult.OK Then
                    LoginData = Connect()
                End If
            Else
                LoginData = Connect()

            End If

            ' End stops the process at once, so no "Ende" timing marker is written and no form is
            ' shown.
            If LoginData.DialogResult <> DialogResult.OK Then End
            Zeitmessung("DatabaseConnect", "Ende")

            '--------------------------------------------------------------------------------------------------------

            ' ---- Benutzeranmeldung ----
            Zeitmessung("UserLogin", "Start")
            Select Case Lizenz.User_Anmelden(MitarbeiterID:=LoginData.ID, Programm:=Lizenz.ProgrammType.Plantafel)
                Case Lizenz.ErgebnisAnmeldung.Abbruch
                    End
                Case Lizenz.ErgebnisAnmeldung.NochEinmalVersuchen
                    ' On NochEinmalVersuchen the login is tried exactly once more, and anything but
                    ' success ends the program. Only Erfolgreich falls through and starts
                    ' normally.
                    If Lizenz.User_Anmelden(MitarbeiterID:=LoginData.ID, Programm:=Lizenz.ProgrammType.Plantafel) <> Lizenz.ErgebnisAnmeldung.Erfolgreich Then End
            End Select
            Zeitmessung("UserLogin", "Ende")

            'z.B. aufrufen mit -fehlteile
            If My.Application.CommandLineArgs.Contains("-fehlteile") Then
                _frmFehlteilliste = New frmFehlteilliste
                _frmFehlteilliste.WindowState = FormWindowState.Maximized
                ' The window title shows version, company, user name and ID. A dot is inserted at
                ' index 4 of the DBKW calendar-week string.
                _frmFehlteilliste.Text = "Fehlteilliste v" & My.Application.Info.Version.ToString & " - " & LoginData.Firm & " - " & LoginData.Name & " [" & LoginData.ID & "] - Kalenderwoche " & DBKW(Today).Insert(4, ".")
                Windows.Forms.Application.Run(_frmFehlteilliste)
            Else 'z.B. Aufrufen ohne Parameter
                _frmMain = New frmPlantafelInternational
                Windows.Forms.Application.Run(_frmMain)
            End If
        Catch ex As Exception
            ' Any startup exception is only logged, after which Main returns and the program ends
            ' without a message to the user.
            WriteErrorLog(ex)
        End Try

    End Sub

#End Region

#Region "Application_Exit"

    Private Sub Application_Exit(ByVal sender As Object, e As EventArgs)

        Try
            ' Uses the same ID and program type as the sign-on in Main. A failure is only logged,
            ' so shutdown still completes.
            Lizenz.User_Abmelden(MitarbeiterID:=LoginData.ID, Programm:=Lizenz.ProgrammType.Plantafel)
        Catch ex As Exception
            WriteErrorLog(ex)
        End Try

    End Sub

#End Region

#Region "Allgemeine Funktionen/Properties"

#Region "LoginData"

    Public Property LoginData As StructureUserLogin
        Get
            Return pLoginData
        End Get
        Set
            pLoginData = Value
        End Set
    End Property

#End Region

#Region "Zeitmessung"

    Sub Zeitmessung(Optional ByVal Text As String = Nothing, Optional ByVal Aktion As String = Nothing)

        Try
            If Zeiten <= 0 Then Exit Sub
            ' NINS replaces a Nothing text with an empty string, so only the timestamp remains.
            Dim Ausgabe As String = "[" & DateAndTime.Now.ToString & "] " & NINS(Text, "")
            If Aktion IsNot Nothing Then Ausgabe &= " (" & Aktion & ")"
            Ausgabe &= vbNewLine
            ' Each call appends one line to a file next to the executable. AppendAllText creates
            ' the file when it does not yet exist.
            System.IO.File.AppendAllText(Application.StartupPath & "\Zeitmessung" & Zeiten.ToString & ".log", Ausgabe)
        Catch ex As Exception
            ' Logging errors are swallowed here so that a timing failure never interrupts startup.
            WriteErrorLog(ex)
        End Try

    End Sub

#End Region

#End Region

End Module
