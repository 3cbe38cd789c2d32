' The planning board's own logic that its pieces call and no file holds (jobs.md §0, §9; gaps.md §7.7):
' constructor, start, timers, edit mode, the columns of the board and the dispatch of nav bar and navigator.
Option Compare Text
Imports System.Data.OleDb
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraNavBar
Imports Universal4.Database
Imports Universal4.FileIO

Partial Public Class frmPlantafel

#Region "Konstruktor und Start"

    ''' <summary>
    ''' Aktualisierung: minutes between two refreshes of the board (timer). VertikaleSpalten: column
    ''' headers aligned for vertical text (Vertical.Use, read by ColumnAdd).
    ''' </summary>
    Public Sub New(Aktualisierung As Integer, VertikaleSpalten As Boolean)
        InitializeComponent()
        ' The whole setup runs in one Try. An exception is logged and skips everything after the
        ' failing line, including the handlers not yet attached.
        Try
            ' Read by index: 0/1 RefreshData, 2-4 upload, 5 Leitstand, 6 stock (Englisch/Deutsch translate them).
            LoadStates = New List(Of String) From {"Daten werden geladen", "Daten werden aufbereitet", "FTP-Verbindung herstellen",
                                                   "FTP-Anmeldung", "Daten werden hochgeladen", "Leitstand abgleichen", "Lagerbestand prüfen"}
            ' Heading and text of the restart question that SpracheWechseln shows.
            Message.Überschrift = "Neustart"
            Message.Meldung = "Einstellungen werden erst nach einem Neustart aktiv." & ControlChars.CrLf & ControlChars.CrLf & "Wollen Sie die Plantafel neu starten?"
            msgWouSav = "Wollen Sie das aktuelle Layout vor dem schließen speichern?"
            msgSav = "Speichern"

            ' GetDataSheme fills this list again; creating it here ensures it exists even if that
            ' call fails.
            Abteilungsliste = New List(Of String)
            Expanded = New List(Of Integer)
            LayoutList = New List(Of String)
            ' Must be set before GetDataSheme runs at the end of the constructor.
            Vertical.Use = VertikaleSpalten
            ' Display mode is the mode in which timer_Tick refreshes the board.
            Mode = WorkingModes.Anzeige

            ' "2024.05": the form of WunschKW/LieferKW that CreateStyleConditions compares with.
            KW = DBKW(Today).Insert(4, ".")
            ' The title shows version, firm, user, user ID and week. mFunktionen builds the same
            ' pattern for the Fehlteilliste window.
            Text = "Plantafel v" & My.Application.Info.Version.ToString & " - " & LoginData.Firm & " - " & LoginData.Name & " [" & LoginData.ID & "] - Kalenderwoche " & KW
            ' Converts minutes to milliseconds, so 5 gives 300000. A value of 0 or less keeps the
            ' interval the timer already has.
            If Aktualisierung > 0 Then timer.Interval = Aktualisierung * 60000

            ' Path of the PPP tool as frmPPPSettings stores it.
            PPPPfad = NINS(INIRead(IniDatei, "PPP", "Pfad", "", TextEncodings.Default, True, False))

            ' xTermine must exist before RepositoryItemsErstellen, which takes repType from it.
            xTermine = New clVariablerTermin
            ' The repository items must exist before GetDataSheme assigns them to columns.
            RepositoryItemsErstellen()

            ' Handlers the pieces hold without Handles.
            AddHandler btnSpeichern.Click, AddressOf btnSpeichern_Click
            AddHandler btnLöschen.Click, AddressOf btnLöschen_Click
            AddHandler btnZurücksetzen.Click, AddressOf btnZurücksetzen_Click
            AddHandler ListBoxControl1.Click, AddressOf ListBoxControl1_Click
            AddHandler ListBoxControl1.SelectedValueChanged, AddressOf ListBoxControl1_SelectedValueChanged
            AddHandler FormClosing, AddressOf frmPlantafel_FormClosing
            AddHandler panelLegende.SizeChanged, AddressOf panelLegende_SizeChanged
            AddHandler lblSpeichern.Click, AddressOf lblSpeichern_Click
            AddHandler lblAbbrechen.Click, AddressOf lblAbbrechen_Click
            AddHandler ceVerwenden.CheckedChanged, AddressOf ceVerwenden_CheckedChanged
            AddHandler gcPlantafel.Resize, AddressOf gcPlantafel_Resize
            AddHandler tePfad.Validated, AddressOf tePfad_Validated
            AddHandler lblCloseFtpSuccess.Click, AddressOf lblCloseFtpSuccess_Click
            AddHandler groupFtpSuccess.VisibleChanged, AddressOf groupFtpSuccess_VisibleChanged
            AddHandler gvPlantafel.MouseUp, AddressOf gvPlantafel_MouseUp
            AddHandler gvPlantafel.RowCellStyle, AddressOf gvPlantafel_RowCellStyle
            AddHandler gvPlantafel.EndGrouping, AddressOf gvPlantafel_EndGrouping
            AddHandler gcPlantafel.EmbeddedNavigator.ButtonClick, AddressOf gcPlantafel_EmbeddedNavigator_ButtonClick
            ' mFunktionen raises eGewichtAnzeigen when the weight column is switched on, and
            ' ladeGewicht answers it.
            AddHandler eGewichtAnzeigen, AddressOf ladeGewicht

            ' The columns exist from the start, so the language and BestFit of frmPlantafelInternational apply to them.
            GetDataSheme()
        Catch ex As Exception
            WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
        End Try
    End Sub

    Private ReadOnly Property IniDatei As String
        Get
            ' The INI file sits in the program folder and is named after the product, with the
            ' extension ".ini".
            Return Application.StartupPath & "\" & My.Application.Info.ProductName & ".ini"
        End Get
    End Property

    Private Sub RepositoryItemsErstellen()
        ' Department cells: 0 not involved (empty), 1 involved, 2 begun, 3 done, 4 schedule overrun (Leitstand).
        repAbteilung = New RepositoryItemImageComboBox With {.Name = "repAbteilung", .SmallImages = icAbteilung}
        ' Each item is built from description, stored value and image index, so values 1 to 4 show
        ' images 0 to 3 of icAbteilung. Value 0 matches no item, so an uninvolved cell shows
        ' empty.
        repAbteilung.Items.AddRange({New ImageComboBoxItem("Beteiligt", 1, 0), New ImageComboBoxItem("Begonnen", 2, 1),
                                     New ImageComboBoxItem("Fertig", 3, 2), New ImageComboBoxItem("Zeitplan überzogen", 4, 3)})
        repStatus = New RepositoryItemImageComboBox With {.Name = "repStatus", .SmallImages = icStatus}
        repStatus.Items.AddRange({New ImageComboBoxItem("Beteiligt", 1, 0), New ImageComboBoxItem("Begonnen", 2, 1), New ImageComboBoxItem("Fertig", 3, 2)})
        ' Rückstand: 0 complete (ticked), 1 still outstanding, -1 nothing ordered.
        repRückstand = New RepositoryItemCheckEdit With {.Name = "repRückstand", .ValueChecked = 0, .ValueUnchecked = 1}
        repMenge = New RepositoryItemCalcEdit With {.Name = "repMenge"}
        ' With Maximum 100 and PercentView, the cell value reads as a percentage: 75 fills three
        ' quarters of the bar.
        repProzent = New RepositoryItemProgressBar With {.Name = "repProzent", .Maximum = 100, .ShowTitle = True, .PercentView = True}
        ' The cell stores the ID; the popup and the cell display the Status text.
        repInternalStatus = New RepositoryItemGridLookUpEdit With {.Name = "repInternalStatus", .ValueMember = "ID", .DisplayMember = "Status",
                                                             .PopupView = New DevExpress.XtraGrid.Views.Grid.GridView}
        ' Read-only, so the text can be viewed in the popup but not changed.
        repBemerkungWWS = New RepositoryItemMemoExEdit With {.Name = "repBemerkungWWS", .ShowIcon = False, .ReadOnly = True}
        ' HatExDoks / HatTerminÄnderung: 2 = there is something, 1 = nothing (RefreshData).
        repExterneDok = New RepositoryItemImageComboBox With {.Name = "repExterneDok", .SmallImages = icEmbeddedNavigator}
        ' Value 1 shows no image. Value 2 shows image 37 of icEmbeddedNavigator with the text
        ' "Dok".
        repExterneDok.Items.AddRange({New ImageComboBoxItem("", 1, -1), New ImageComboBoxItem("Dok", 2, 37)})
        repHatTerminÄnderung = New RepositoryItemImageComboBox With {.Name = "repHatTerminÄnderung"}
        ' No image list is set: value 2 shows the text "TP", value 1 shows nothing.
        repHatTerminÄnderung.Items.AddRange({New ImageComboBoxItem("", 1, -1), New ImageComboBoxItem("TP", 2, -1)})
        repType = xTermine.GetTypesAsRepItem
        ' Registered with the grid control, so the board's columns can use them.
        gcPlantafel.RepositoryItems.AddRange(New RepositoryItem() {repAbteilung, repStatus, repRückstand, repMenge, repProzent, repInternalStatus,
                                                                   repBemerkungWWS, repExterneDok, repHatTerminÄnderung, repType})
    End Sub

    Private Sub frmPlantafel_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' Nav pane state as FormClosing wrote it.
            Dim Zustand As String = NINS(INIRead(IniDatei, "NavBar", "Expand", ""))
            ' Parse throws on text that is not a NavPaneState name. The Catch then skips the rest
            ' of Load, including the start timer.
            If Zustand.Length > 0 Then nbFavos.OptionsNavPane.NavPaneState = CType([Enum].Parse(GetType(NavPaneState), Zustand), NavPaneState)
            FavoritenLaden()

            ' FTP settings from the INI, fields enabled as "Verwenden" says.
            lblAbbrechen_Click(Nothing, Nothing)
            ceVerwenden_CheckedChanged(Nothing, Nothing)

            ' First the designer layout is kept as STANDARDLAYOUT, then the board is filled.
            timerStart.Enabled = True
        Catch ex As Exception
            WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
        End Try
    End Sub

    Private Sub timerStart_Tick(sender As Object, e As EventArgs) Handles timerStart.Tick
        Try
            LayoutStart()
            RefreshData()
        Catch ex As Exception
            WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
        End Try
    End Sub

    Private Sub timer_Tick(sender As Object, e As EventArgs) Handles timer.Tick
        Try
            ' No refresh under an open edit.
            If Mode = WorkingModes.Bearbeitung Then Exit Sub
            RefreshData()
        Catch ex As Exception
            WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
        End Try
    End Sub

#End Region

#Region "Bearbeitungsmodus"

    ''' <summary>Edit mode: the timed refresh pauses so it cannot replace the rows under an edit or an open dialog.</summary>
    Public Sub BearbeitungAn(sender As Object, e As EventArgs)
        Try
            ' The sender/e signature lets this serve as an event handler; inside the form it is
            ' called with Nothing.
            Mode = WorkingModes.Bearbeitung
            timer.Enabled = False
            ' Tag holds the mode as a Boolean next to Mode: True here, False in BearbeitungAus.
            lblBearbeitungsmodus.Tag = True
            lblBearbeitungsmodus.Text = "Bearbeitungsmodus: An"
            ' Red gradient for edit mode; BearbeitungAus sets a green one.
            lblBearbeitungsmodus.Appearance.BackColor = Color.FromArgb(255, 192, 192)
            lblBearbeitungsmodus.Appearance.BackColor2 = Color.FromArgb(192, 0, 0)
        Catch ex As Exception
            WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
        End Try
    End Sub

    Public Sub BearbeitungAus()
        Try
            Mode = WorkingModes.Anzeige
            lblBearbeitungsmodus.Tag = False
            lblBearbeitungsmodus.Text = "Bearbeitungsmodus: Aus"
            lblBearbeitungsmodus.Appearance.BackColor = Color.FromArgb(192, 255, 192)
            lblBearbeitungsmodus.Appearance.BackColor2 = Color.FromArgb(0, 192, 0)
            ' Re-enabled without any count, so the modes do not nest. The first BearbeitungAus
            ' after any number of BearbeitungAn calls ends edit mode.
            timer.Enabled = True
        Catch ex As Exception
            WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
        End Try
    End Sub

#End Region

#Region "Spalten"

    ''' <summary>
    ''' A new dtSheme with the board's columns (data and grid): the order line, the material and planning
    ''' columns of Leitstand, one column per department (FS_Bezeichnung of Fertigungsschritte_Neu, in step
    ''' order) and the remark columns. Abteilungsliste names the department columns.
    ''' </summary>
    Private Sub GetDataSheme()
        Try
            Zeitmessung("GetDataSheme", "Start")
            ' Each call builds a new table and an empty Abteilungsliste, so the list matches only
            ' the department columns added below.
            dtSheme = New DataTable("Sheme")
            Abteilungsliste = New List(Of String)

            ColumnAdd(dtSheme, gvPlantafel, "InternerStatus", True, , , GetType(Integer), repInternalStatus)
            ColumnAdd(dtSheme, gvPlantafel, "Auftrag-Nr", False, , , GetType(String))
            ColumnAdd(dtSheme, gvPlantafel, "Auftragsposition", False, , , GetType(Integer))
            ColumnAdd(dtSheme, gvPlantafel, "WunschKW", False, , , GetType(String))
            ColumnAdd(dtSheme, gvPlantafel, "LieferKW", False, , , GetType(String))
            ColumnAdd(dtSheme, gvPlantafel, "Liefertermin", False, , , GetType(Date))
            ColumnAdd(dtSheme, gvPlantafel, "Fertigstellung", False, , , GetType(Date))
            ColumnAdd(dtSheme, gvPlantafel, "Kunde-Nr", False, , , GetType(String))
            ColumnAdd(dtSheme, gvPlantafel, "Kunde-Name1", False, , , GetType(String))
            ColumnAdd(dtSheme, gvPlantafel, "Kunde-Name2", False, , , GetType(String))
            ColumnAdd(dtSheme, gvPlantafel, "Kunde-Auftragsnummer", False, , , GetType(String))
            ColumnAdd(dtSheme, gvPlantafel, "Artikel-Nr", False, , , GetType(String))
            ColumnAdd(dtSheme, gvPlantafel, "Artikel-Bezeichnung1", False, , , GetType(String))
            ColumnAdd(dtSheme, gvPlantafel, "Artikel-Bezeichnung2", False, , , GetType(String))
            ColumnAdd(dtSheme, gvPlantafel, "Menge", False, , , GetType(Double), repMenge)
            ColumnAdd(dtSheme, gvPlantafel, "Restmenge", False, , , GetType(Double), repMenge)
            ColumnAdd(dtSheme, gvPlantafel, "Gewicht", False, , , GetType(Double))
            ColumnAdd(dtSheme, gvPlantafel, "Bestellungen", True, , , GetType(String), repBestellungen)
            ColumnAdd(dtSheme, gvPlantafel, "Rückstand", False, , , GetType(Integer), repRückstand)
            ColumnAdd(dtSheme, gvPlantafel, "Material", False, , , GetType(Integer), repProzent)
            ColumnAdd(dtSheme, gvPlantafel, "Maximal fertigbare Teile", False, , , GetType(Double))
            ColumnAdd(dtSheme, gvPlantafel, "Nicht fertigbare Teile", False, , , GetType(Double))
            ColumnAdd(dtSheme, gvPlantafel, "Status", False, , , GetType(Integer), repStatus)

            Dim dt As DataTable = Nothing
            ' GROUP BY with ORDER BY MIN(FS_Nr) lists each department once, ordered by its lowest
            ' step number, with the name breaking ties. For example, Sägen at steps 10 and 40 and
            ' Bohren at step 20 give Sägen, then Bohren.
            If DBSRead(dt, "SELECT FS_Bezeichnung FROM Fertigungsschritte_Neu WHERE NOT FS_Bezeichnung IS NULL GROUP BY FS_Bezeichnung ORDER BY MIN(FS_Nr), FS_Bezeichnung", Nothing, False) Then
                For Each r As DataRow In dt.Rows
                    Dim Abteilung As String = NINS(r("FS_Bezeichnung")).Trim
                    ' Skips blank names, and names that already exist as a column (such as a
                    ' department called "Status"), so no column name appears twice.
                    If Abteilung.Length > 0 AndAlso Not dtSheme.Columns.Contains(Abteilung) Then
                        ' Only departments whose column ColumnAdd reports as added go into
                        ' Abteilungsliste, which tsmiAlarmAusschalten_Click checks before changing
                        ' a cell.
                        If ColumnAdd(dtSheme, gvPlantafel, Abteilung, False, Abteilung, Abteilung, GetType(Integer), repAbteilung, , , True) Then Abteilungsliste.Add(Abteilung)
                    End If
                Next
            End If

            ColumnAdd(dtSheme, gvPlantafel, "Prozent", False, , , GetType(Double), repProzent)
            ColumnAdd(dtSheme, gvPlantafel, "Bemerkung", True, , , GetType(String))
            ColumnAdd(dtSheme, gvPlantafel, "Bemerkung2", True, , , GetType(String))
            ColumnAdd(dtSheme, gvPlantafel, "Bemerkung3", True, , , GetType(String))
            ' Columns given an extra name (Bemerkung_TerminTyp, HatExDoks, HatTerminÄnderung,
            ' Geändert) are addressed by that name: by the hiding loop below and by Fokus in
            ' mFunktionen.
            ColumnAdd(dtSheme, gvPlantafel, "Termintyp", True, "Bemerkung_TerminTyp", "Bemerkung_TerminTyp", GetType(String), repType)
            ColumnAdd(dtSheme, gvPlantafel, "Palettenscheine", True, , , GetType(String), repPalettenscheine)
            ColumnAdd(dtSheme, gvPlantafel, "BemerkungWWS", False, , , GetType(String), repBemerkungWWS)
            ColumnAdd(dtSheme, gvPlantafel, "Lieferanschrift", False, , , GetType(String))
            ColumnAdd(dtSheme, gvPlantafel, "Dok", False, "HatExDoks", "HatExDoks", GetType(Integer), repExterneDok)
            ColumnAdd(dtSheme, gvPlantafel, "TP", False, "HatTerminÄnderung", "HatTerminÄnderung", GetType(Integer), repHatTerminÄnderung)
            ColumnAdd(dtSheme, gvPlantafel, "AB geändert", False, "Geändert", "Geändert", GetType(Boolean))
            ' These columns stay in the table and the view but start hidden.
            For Each Spalte As String In {"Bemerkung2", "Bemerkung3", "Bemerkung_TerminTyp", "BemerkungWWS", "Lieferanschrift", "HatExDoks", "HatTerminÄnderung", "Geändert"}
                gvPlantafel.Columns(Spalte).Visible = False
            Next

            ' Runs after every column exists, so the chosen language reaches the new ones too.
            SpracheAnwenden()
            Zeitmessung("GetDataSheme", "Ende")
        Catch ex As Exception
            WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
        End Try
    End Sub

    ''' <summary>The language kept as image index of the "Sprache" button (24 German, 25 English) on the new columns.</summary>
    Private Sub SpracheAnwenden()
        ' Only a frmPlantafelInternational instance has Deutsch and Englisch. Otherwise, or
        ' without a "Sprache" button (negative index), the captions stay as created.
        Dim International As frmPlantafelInternational = TryCast(Me, frmPlantafelInternational)
        Dim Index As Integer = GetCustomButtonIndexByTag("Sprache")
        If International Is Nothing OrElse Index < 0 Then Exit Sub
        ' Any image index other than 24 or 25 leaves the captions unchanged.
        Select Case gcPlantafel.EmbeddedNavigator.Buttons.CustomButtons(Index).ImageIndex
            Case 24 : International.Deutsch()
            Case 25 : International.Englisch()
        End Select
    End Sub

    Public Sub BestFit()
        Try
            ' BestFitColumns fits the widths to the headers and to the rows loaded at that moment.
            gvPlantafel.BestFitColumns()
        Catch ex As Exception
            WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
        End Try
    End Sub

#End Region

#Region "Funktionen"

    Private Sub gcPlantafel_EmbeddedNavigator_ButtonClick(sender As Object, e As NavigatorButtonClickEventArgs)
        Try
            ' The custom buttons carry the same Tags as the nav bar links; the others move as usual.
            If TypeOf e.Button Is NavigatorCustomButton Then
                ' Handled stops the navigator's own processing for custom buttons.
                e.Handled = True
                ' A Tag that matches no Case does nothing.
                mFunktionen(NINS(e.Button.Tag))
            End If
        Catch ex As Exception
            WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
        End Try
    End Sub

    ''' <summary>Does what the nav bar link or navigator button with this Tag names.</summary>
    Private Sub mFunktionen(FunctionName As String)
        Try
            ' Option Compare Text makes these string cases ignore case, so "refresh" also runs
            ' RefreshData.
            Select Case FunctionName
                Case "Refresh" : RefreshData()
                Case "Drucken" : PelveNo.Grid.Drucken.Querformat(gcPlantafel, Text)
                Case "EXCL" : ExcelExport()
                Case "IntFert"
                    ' The flag is flipped before RefreshData, so the reload already runs with the
                    ' new value.
                    pFertigungAnzeigen = Not pFertigungAnzeigen
                    RefreshData()
                Case "AlarmFilter" : SetAlarmFilter()
                Case "Versandmodus"
                    ' The key is per user, for example USER_17. Each click stores the opposite of
                    ' the stored value; a missing value counts as False, so the first click writes
                    ' True.
                    INIWrite(IniDatei, "Versandmodus", "USER_" & LoginData.ID.ToString, Not NINB(INIRead(IniDatei, "Versandmodus", "USER_" & LoginData.ID.ToString, False), False))
                    RefreshData()

                    ' Windows of the focused order line
                Case "ADRH" : If Auftrag() Then Dialog(New frmHierarchieReservierung(Fokus("Auftrag-Nr"), NINI(gvPlantafel.GetFocusedRowCellValue("Auftragsposition"))))
                Case "TÄP" : If Auftrag() Then Dialog(New frmTerminänderungsprotokoll(Fokus("Auftrag-Nr"), NINI(gvPlantafel.GetFocusedRowCellValue("Auftragsposition"))))
                ' Detailansicht also receives the Liefertermin and the hidden Bemerkung_TerminTyp
                ' value of the row.
                Case "Detailansicht" : If Auftrag() Then Dialog(New frmDetail(Fokus("Auftrag-Nr"), NINI(gvPlantafel.GetFocusedRowCellValue("Auftragsposition")), NINT(gvPlantafel.GetFocusedRowCellValue("Liefertermin")), Fokus("Bemerkung_TerminTyp")))
                Case "Kommissionsplan" : If Auftrag() Then Dialog(New frmKommissionierplan(Fokus("Auftrag-Nr"), NINI(gvPlantafel.GetFocusedRowCellValue("Auftragsposition"))))
                Case "ExDok"
                    If Auftrag() Then
                        Dim frm As New frmExterneDokumente
                        frm.ExterneDokumente_Artikel(Fokus("Artikel-Nr"))
                        frm.ExterneDokumente_Adresse(Fokus("Kunde-Nr"))
                        frm.ExterneDokumente_Formulare(Fokus("Auftrag-Nr"))
                        Dialog(frm)
                    End If
                Case "FertigungspapiereDrucken" : Fertigungspapiere(False)
                Case "FertigungspapiereDesigner" : Fertigungspapiere(True)
                Case "FehlteillisteAnzeigen"
                    ' Opens a new, non-modal window on every click. Earlier windows stay open,
                    ' edit mode is not entered and the timer keeps running.
                    _frmFehlteilliste = New frmFehlteilliste
                    _frmFehlteilliste.Text = "Fehlteilliste v" & My.Application.Info.Version.ToString & " - " & LoginData.Firm & " - " & LoginData.Name & " [" & LoginData.ID & "] - Kalenderwoche " & DBKW(Today).Insert(4, ".")
                    _frmFehlteilliste.Show()

                    ' View
                Case "Group" : gvPlantafel.OptionsView.ShowGroupPanel = Not gvPlantafel.OptionsView.ShowGroupPanel
                Case "Filter" : gvPlantafel.OptionsView.ShowAutoFilterRow = Not gvPlantafel.OptionsView.ShowAutoFilterRow
                Case "Header" : gvPlantafel.OptionsView.ShowColumnHeaders = Not gvPlantafel.OptionsView.ShowColumnHeaders
                Case "ColumnChooser"
                    ShowColumsCustomization = Not ShowColumsCustomization
                    If ShowColumsCustomization Then gvPlantafel.ShowCustomization() Else gvPlantafel.HideCustomization()
                Case "BestFitColumns" : BestFit()
                Case "Layout"
                    ' Toggles between both panels and Panel1 alone. Farblegende below toggles
                    ' between both panels and Panel2 alone.
                    SplitContainerControl1.PanelVisibility = If(SplitContainerControl1.PanelVisibility = SplitPanelVisibility.Both, SplitPanelVisibility.Panel1, SplitPanelVisibility.Both)
                Case "Farblegende"
                    SplitContainerControl2.PanelVisibility = If(SplitContainerControl2.PanelVisibility = SplitPanelVisibility.Both, SplitPanelVisibility.Panel2, SplitPanelVisibility.Both)
                Case "Expand" : gvPlantafel.ExpandAllGroups()
                Case "Collapse" : gvPlantafel.CollapseAllGroups()
                Case "ShowWeight"
                    pGewichtAnzeigen = Not pGewichtAnzeigen
                    ' The event is raised only when the column is switched on; hiding it loads
                    ' nothing.
                    gvPlantafel.Columns("Gewicht").Visible = pGewichtAnzeigen
                    If pGewichtAnzeigen Then RaiseEvent eGewichtAnzeigen()
                Case "Colors"
                    ' The week may have changed since the start.
                    KW = DBKW(Today).Insert(4, ".")
                    CreateStyleConditions()

                    ' Administration
                Case "StatVer"
                    ' Shown through Dialog, so the timer pauses; the board is reloaded afterwards.
                    Dialog(New frmStatus)
                    RefreshData()
                Case "Sprache" : SpracheWechseln()
                Case "FTP"
                    ' The resize handler is called first so the FTP group is positioned before it
                    ' appears.
                    gcPlantafel_Resize(Nothing, Nothing)
                    groupFTP.Visible = True
                    groupFTP.BringToFront()
                Case "User" : ValbeRix.Lizenz.ShowLoggedInUsers(LoginData.ID, ValbeRix.Lizenz.ProgrammType.Plantafel)
                Case "PPP"
                    Dim frm As New frmPPPSettings
                    BearbeitungAn(Nothing, Nothing)
                    ' Only on OK is the path read again from the INI file, where frmPPPSettings
                    ' stores it.
                    If frm.ShowDialog() = DialogResult.OK Then PPPPfad = NINS(INIRead(IniDatei, "PPP", "Pfad", "", TextEncodings.Default, True, False))
                    BearbeitungAus()
                Case "VariablerTermin"
                    BearbeitungAn(Nothing, Nothing)
                    ' The timer is off while the variable dates are edited; the board is reloaded
                    ' once editing ends.
                    xTermine.bearbeiten()
                    BearbeitungAus()
                    RefreshData()
                Case "SaveFavos" : FavoritenSpeichern()
                Case "DelFavos" : FavoritenLöschen()

                    ' Window
                Case "Close" : Close()
                Case "Maximize" : WindowState = FormWindowState.Maximized
                Case "Minimize" : WindowState = FormWindowState.Minimized
            End Select
        Catch ex As Exception
            WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
        End Try
    End Sub

    ''' <summary>True when a data row is focused (the order line the windows open for).</summary>
    Private Function Auftrag() As Boolean
        ' Group rows and "no row" have negative handles, so only data rows count.
        Return gvPlantafel.FocusedRowHandle >= 0
    End Function

    Private Function Fokus(Feld As String) As String
        Return NINS(gvPlantafel.GetFocusedRowCellValue(Feld)).Trim
    End Function

    ''' <summary>Shows a window of the order line modally, in edit mode as the other dialogs of the board.</summary>
    Private Sub Dialog(Fenster As Form)
        ' Entered before the Try, so the BearbeitungAus in the Finally always pairs with it, even
        ' when the window throws.
        BearbeitungAn(Nothing, Nothing)
        Try
            Fenster.ShowDialog()
        Finally
            BearbeitungAus()
        End Try
    End Sub

    Private Sub ExcelExport()
        Using Dlg As New SaveFileDialog With {.AddExtension = True, .Filter = "*.xls|*.xls|*.xlsx|*.xlsx", .RestoreDirectory = True, .Title = "Export Plantafel", .FileName = "Plantafel.xls"}
            If Dlg.ShowDialog() = DialogResult.OK Then
                Cursor = Cursors.WaitCursor
                ' The extension decides the format: a name ending in .xlsx, in any case, gives
                ' xlsx; anything else gives xls.
                If Dlg.FileName.ToUpper.EndsWith(".XLSX") Then gcPlantafel.ExportToXlsx(Dlg.FileName) Else gcPlantafel.ExportToXls(Dlg.FileName)
                Cursor = Cursors.Default
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Production papers of the focused order line as report "Fertigungspapiere" (003): table Auftrag
    ''' (the board row) and table Fertigungsschritte (its steps); the designer edits the layout.
    ''' </summary>
    Private Sub Fertigungspapiere(Designer As Boolean)
        If Not Auftrag() Then Exit Sub
        ' Clone copies only the columns. ImportRow then adds a copy of the focused row, so the
        ' report sees exactly one board row.
        Dim dtAuftrag As DataTable = CType(gcPlantafel.DataSource, DataTable).Clone
        dtAuftrag.TableName = "Auftrag"
        dtAuftrag.ImportRow(gvPlantafel.GetDataRow(gvPlantafel.FocusedRowHandle))

        Dim Parameter As New ArrayList
        ' Parameters are added in the order their placeholders appear in the SQL.
        DBSParameterAdd(Parameter, Fokus("Auftrag-Nr"), "Auftragsnummer", OleDbType.VarChar, 50)
        DBSParameterAdd(Parameter, NINI(gvPlantafel.GetFocusedRowCellValue("Auftragsposition")), "Auftragsposition", OleDbType.Integer)
        Dim dtSchritte As DataTable = Nothing
        DBSRead(dtSchritte, "SELECT Auftragsnummer, Auftragsposition, FS_Nr, FS_Bezeichnung, Artikelnummer, Auftragsmenge, fs_Anzahl AS Anzahl FROM View_ProduktionFS WHERE Auftragsnummer = @Auftragsnummer AND Auftragsposition = @Auftragsposition ORDER BY FS_Nr", Parameter, False)
        ' A failed read yields an empty table, so the DataSet still contains a table named
        ' Fertigungsschritte.
        If dtSchritte Is Nothing Then dtSchritte = New DataTable
        dtSchritte.TableName = "Fertigungsschritte"

        Dim ds As New DataSet
        ' The layout binds to the table names Auftrag and Fertigungsschritte.
        ds.Tables.Add(dtAuftrag)
        ds.Tables.Add(dtSchritte)
        BearbeitungAn(Nothing, Nothing)
        Try
            ' Both calls use the same layout name, so the designer edits the layout the report
            ' prints with.
            If Designer Then Formulargenerator.Designer.ShowDialog(ds, "Fertigungspapiere") Else Formulargenerator.Report.ShowDialog(ds, "Fertigungspapiere")
        Finally
            BearbeitungAus()
        End Try
    End Sub

    ''' <summary>The other language is stored for the next start; the user may restart at once.</summary>
    Private Sub SpracheWechseln()
        ' The stored language defaults to 24. A stored 25 becomes 24; any other value becomes 25.
        Dim Sprache As Integer = If(NINI(INIRead(IniDatei, "Lokalisierung", "Sprache", 24, TextEncodings.Windows_1252, True, False), 0, 0) = 25, 24, 25)
        INIWrite(IniDatei, "Lokalisierung", "Sprache", Sprache, TextEncodings.Windows_1252, True, False)
        ' Restarts only on Yes; otherwise the new language takes effect at the next start.
        If XtraMessageBox.Show(Message.Meldung, Message.Überschrift, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then Application.Restart()
    End Sub

    ''' <summary>"Alarm abschalten" on a department cell in alarm (4): AlarmAus is stored for the line, the cell shows "begun" again.</summary>
    Private Sub tsmiAlarmAusschalten_Click(sender As Object, e As EventArgs) Handles tsmiAlarmAusschalten.Click
        Try
            With gvPlantafel
                If .FocusedRowHandle < 0 OrElse .FocusedColumn Is Nothing Then Exit Sub
                Dim Abteilung As String = .FocusedColumn.FieldName
                ' Acts only on department columns whose value is 4; any other cell ignores the
                ' menu item.
                If Not Abteilungsliste.Contains(Abteilung) OrElse NINI(.GetFocusedValue, 0, 0) <> 4 Then Exit Sub
                UpdateBemerkungenAuftrag(Fokus("Auftrag-Nr"), NINI(.GetFocusedRowCellValue("Auftragsposition")), Fokus("Artikel-Nr"), Fokus("Kunde-Nr"), eFeld.AlarmAus, 1)
                ' The cell is set to 2 directly, without a reload, to match the stored AlarmAus.
                .SetRowCellValue(.FocusedRowHandle, Abteilung, 2)
            End With
        Catch ex As Exception
            WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
        End Try
    End Sub

#End Region

#Region "Favoriten"

    ' The group "Favoriten" holds the links the user put there besides its own two; their Tags are kept in the INI.
    Private Function EigenerFavoritenLink(Link As NavBarItemLink) As Boolean
        ' A reference comparison identifies the group's own save and delete links.
        Return Link.Item Is nbiSaveFavos OrElse Link.Item Is nbiDeleteFavos
    End Function

    Private Sub FavoritenSpeichern()
        Dim Tags As New List(Of String)
        For Each Link As NavBarItemLink In nbgFavos.ItemLinks
            If Not EigenerFavoritenLink(Link) Then Tags.Add(NINS(Link.Item.Tag))
        Next
        ' Tags are joined with ";", for example "EXCL;Drucken". An empty group stores "".
        INIWrite(IniDatei, "NavBar", "Favoriten", String.Join(";", Tags))
    End Sub

    Private Sub FavoritenLaden()
        ' An empty entry splits into one empty part, which Tag.Length > 0 skips. Each saved Tag
        ' adds the first matching item once, in the saved order.
        For Each Tag As String In NINS(INIRead(IniDatei, "NavBar", "Favoriten", "")).Split(";"c)
            For Each Item As NavBarItem In nbFavos.Items
                If Tag.Length > 0 AndAlso NINS(Item.Tag) = Tag AndAlso Item IsNot nbiSaveFavos AndAlso Item IsNot nbiDeleteFavos Then
                    nbgFavos.ItemLinks.Add(New NavBarItemLink(Item))
                    Exit For
                End If
            Next
        Next
    End Sub

    Private Sub FavoritenLöschen()
        ' Runs backwards, so RemoveAt does not shift links that are still to be checked.
        For i As Integer = nbgFavos.ItemLinks.Count - 1 To 0 Step -1
            If Not EigenerFavoritenLink(nbgFavos.ItemLinks(i)) Then nbgFavos.ItemLinks.RemoveAt(i)
        Next
        ' Also clears the saved list, so the next start loads no favourites.
        INIWrite(IniDatei, "NavBar", "Favoriten", "")
    End Sub

#End Region

End Class
