' Fills the planning grid's weight column from reservation and article data, runs an external
' planning program, drives the progress label, and stores and restores grid layouts per user
' through BAU_Layout4.BAULayout. LayoutStart runs once from the start timer, saves STANDARDLAYOUT
' and then calls LoadLayoutList. On first fill, LoadLayoutList applies the last used layout and
' its view settings, then rebuilds the list box. ListBoxControl1_Click loads the chosen layout and
' adds any columns the layout lacks; the shared reload flag makes it skip the database load while
' the selection is set from code. FormClosing writes the last layout name and splitter settings
' that LoadLayoutList reads on the next start.
Imports System.Data.SqlClient
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Base
Imports Rebex.Net
Imports Rebex.IO.Compression
Imports Rebex.Mime
Imports Rebex.Mail
Imports Universal4.Database
Imports Universal4.FileIO

Partial Public Class frmPlantafel
    Inherits DevExpress.XtraEditors.XtraForm


    ''' <summary>
    ''' For each row of the grid's DataTable, sums Auftragsmenge × Gewicht over the reservations of
    ''' that order position joined to article weights, rounds to three decimals and writes the
    ''' result into the row's Gewicht column. Example: two reserved articles of 10 × 1.2 and 5 ×
    ''' 0.35 give 12 + 1.75 = 13.75.
    ''' </summary>
    Private Sub ladeGewicht()

        Try

            Zeitmessung("LoadWeights", "Start")

            Dim strSQL As String = String.Empty
            Dim dt As New DataTable


            ' Without a data source there is nothing to update; Exit Sub still runs the Finally
            ' block, so the label still gets the update time.
            If gcPlantafel.DataSource Is Nothing Then

                Exit Sub

            End If

            lblProgressBar.Text = "Lade Gewicht"
            Me.gcPlantafel.SuspendLayout()
            Dim dtPlantafel As DataTable = CType(Me.gcPlantafel.DataSource, DataTable)



            For i As Integer = 0 To dtPlantafel.Rows.Count - 1

                ' DataRow items hold DBNull rather than Nothing for empty fields, so this test
                ' lets through every row that has these columns.
                If dtPlantafel.Rows(i).Item("Auftrag-Nr") IsNot Nothing And dtPlantafel.Rows(i).Item("Auftragsposition") IsNot Nothing Then

                    ' The order number is put in quotes with single quotes doubled, and the
                    ' position is inserted unquoted as a number. The inner join limits the weights
                    ' to articles reserved on the order. A SUM without GROUP BY returns one row
                    ' even when nothing matches, with NULL as its value, so in that case the zero
                    ' branch below is not reached and the NULL goes through NIND.
                    strSQL = "SELECT SUM(Auftragsmenge * Gewicht) AS Gesamt FROM "
                    strSQL += "(SELECT Artikelnummer,Auftragsmenge FROM Reservierungen WHERE Auftragsnummer = '" & dtPlantafel.Rows(i).Item("Auftrag-Nr").ToString.Replace("'", "''") & "' AND Auftragsposition = " & dtPlantafel.Rows(i).Item("Auftragsposition").ToString & ") As Mengen "
                    strSQL += "INNER JOIN (Select Artikelnummer,Gewicht FROM Artikelstamm WHERE Artikelnummer In(Select Artikelnummer FROM Reservierungen WHERE Auftragsnummer = '" & dtPlantafel.Rows(i).Item("Auftrag-Nr").ToString.Replace("'", "''") & "')) AS Gewichte ON Mengen.Artikelnummer = Gewichte.Artikelnummer"

                    Universal4.Database.DBSRead(dt, strSQL, Nothing, False, True)


                    If dt IsNot Nothing Then

                        If dt.Rows.Count > 0 Then


                            ' Example: a sum of 13.7504 is stored as 13.75 after rounding to three
                            ' decimals.
                            dtPlantafel.Rows(i).Item("Gewicht") = Math.Round(NIND(dt.Rows(0).Item("Gesamt"), 0, 0), 3)

                        Else

                            dtPlantafel.Rows(i).Item("Gewicht") = 0.0

                        End If

                    Else

                        dtPlantafel.Rows(i).Item("Gewicht") = 0.0

                    End If
                End If


            Next

            ' Clears only the local reference; the table stays the grid's data source with the new
            ' weights.
            dtPlantafel = Nothing

            Zeitmessung("LoadWeights", "Ende")


        Catch ex As Exception

            WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)

        Finally

            ' Pairs with SuspendLayout above and stamps the label with the time, even after a
            ' logged error.
            Me.gcPlantafel.ResumeLayout()
            lblProgressBar.Text = "Gewichtaktualisierung: " & Now.ToString

        End Try


    End Sub


    ''' <summary>
    ''' Starts the executable at PPPPfad hidden and without a window. It passes the database login
    ''' and the user name, each quoted by ArgumentQuoten, and blocks the calling thread until the
    ''' program exits. If the file is missing, only the label text changes.
    ''' </summary>
    Private Sub ProduktionsplanPflegen()

        Try

            lblProgressBar.Text = "Produktionsplan abgleichen"

            If IO.File.Exists(PPPPfad) Then

                Zeitmessung("PPP", "Start")

                'Programmdaten erstellen
                Dim ProgXData As New ProcessStartInfo(PPPPfad)
                Using ProgX As New Process

                    ' The password argument is added only when a password is set; otherwise only
                    ' login and user name are passed.
                    If ValdaTro.DatabaseConnection.GetSettings.Password.Length > 0 Then

                        ProgXData.Arguments = " /Login=" & EVVOVIA.SP_Parameter.ArgumentQuoten(ValdaTro.DatabaseConnection.GetSettings.User) & " /Passwort=" & EVVOVIA.SP_Parameter.ArgumentQuoten(ValdaTro.DatabaseConnection.GetSettings.Password) & " /Benutzername=" & EVVOVIA.SP_Parameter.ArgumentQuoten(LoginData.Name)

                    Else

                        ProgXData.Arguments = " /Login=" & EVVOVIA.SP_Parameter.ArgumentQuoten(ValdaTro.DatabaseConnection.GetSettings.User) & " /Benutzername=" & EVVOVIA.SP_Parameter.ArgumentQuoten(LoginData.Name)

                    End If

                    ProgXData.WindowStyle = ProcessWindowStyle.Hidden

                    ProgXData.CreateNoWindow = True

                    ' Start and WaitForExit run on the calling thread, so the form waits without
                    ' repainting until the program ends; Using disposes the process object
                    ' afterwards.
                    ProgX.StartInfo = ProgXData

                    'Programm starten
                    ProgX.Start()

                    'Warten bis Programm beendet wurde
                    ProgX.WaitForExit()

                End Using

                Zeitmessung("PPP", "Ende")

            End If

        Catch ex As Exception

            WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)

        End Try

    End Sub

    ''' <summary>
    ''' Goes over the view's visible rows and stores in Expanded only the handles that are zero or
    ''' greater. DevExpress gives group rows negative handles, so only data rows are stored.
    ''' </summary>
    Private Sub GetExpanded()

        Try

            Zeitmessung("GetExpanded", "Start")

            Expanded.Clear()

            For i As Integer = 0 To gvPlantafel.RowCount - 1

                If gvPlantafel.GetVisibleRowHandle(i) >= 0 Then

                    Expanded.Add(gvPlantafel.GetVisibleRowHandle(i))

                End If

            Next

            Zeitmessung("GetExpanded", "Ende")

        Catch ex As Exception

            WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)

        End Try

    End Sub

    ''' <summary>
    ''' Expands every group, whatever was stored in Expanded.
    ''' </summary>
    Private Sub SetExpanded()

        Try

            Zeitmessung("SetExpanded", "Start")

            gvPlantafel.ExpandAllGroups()

            Zeitmessung("SetExpanded", "Ende")

        Catch ex As Exception

            WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)

        End Try

    End Sub

    ''' <summary>
    ''' Shows the panel and label with the given text. Refresh repaints at once, so the text appears
    ''' before the long work that follows on the same thread.
    ''' </summary>
    Private Sub ProgressBarSet(Text As String)

        Try

            lblProgressBar.Text = Text
            panelProgressBar.Visible = True
            lblProgressBar.Visible = True

            panelProgressBar.Refresh()

        Catch ex As Exception

            WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)

        End Try

    End Sub

    ''' <summary>
    ''' Clears and hides the label but keeps the panel visible.
    ''' </summary>
    Private Sub ProgressBarSet(Minimum As Integer, Schrittweite As Integer, Maximum As Integer)

        Try

            lblProgressBar.Text = ""
            panelProgressBar.Visible = True
            lblProgressBar.Visible = False

            panelProgressBar.Refresh()

        Catch ex As Exception

            WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)

        End Try

    End Sub

    Private Sub ProgressBarSet(Text As String, Minimum As Integer, Schrittweite As Integer, Maximum As Integer)

        Try

            lblProgressBar.Text = Text
            panelProgressBar.Visible = True
            lblProgressBar.Visible = True

            panelProgressBar.Refresh()

        Catch ex As Exception

            WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)

        End Try

    End Sub

    ''' <summary>
    ''' Forwards with a step of 1.
    ''' </summary>
    Private Sub ProgressBarAdd()

        Call ProgressBarAdd(1)

    End Sub

    Private Sub ProgressBarAdd(Value As Integer)

        Try

        Catch ex As Exception

            WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)

        End Try

    End Sub

    ''' <summary>
    ''' Runs from the start timer and turns it off, so it runs once. The standard layout is saved
    ''' before LoadLayoutList applies the last used layout, so STANDARDLAYOUT holds the grid as it
    ''' was before any user layout. StandardLayoutSaved prevents a second save.
    ''' </summary>
    Private Sub LayoutStart()

        Try

            Zeitmessung("StartTimer", "Stop")

            Me.timerStart.Enabled = False

            If Me.StandardLayoutSaved = False Then

                Me.StandardLayoutSaved = True

                ' Standardlayout speichern
                Zeitmessung("SaveLayoutStandard", Nothing)

                BAU_Layout4.BAULayout.SaveLayoutInDB(LoginData.ID, My.Application.Info.ProductName, Me.Name, Me.gcPlantafel, "STANDARDLAYOUT", False)

                LoadLayoutList()

            End If

        Catch ex As Exception

            WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)

        End Try

    End Sub

    ''' <summary>
    ''' reload stays True until Finally, so ListBoxControl1_Click skips its database load if it runs
    ''' while this method is still working.
    ''' </summary>
    Private Sub LoadLayoutList()

        Try

            Zeitmessung("LoadLayoutList", "Start")

            Me.reload = True

            Dim LastLayoutName As String = "STANDARDLAYOUT"

            ' With a selection, only its name is kept and nothing is loaded. With none, which
            ' happens on first fill, the last used layout and its view settings are applied.
            If Me.ListBoxControl1.SelectedItem IsNot Nothing Then
                ' Layout Namen vom selectiertem Control holen
                LastLayoutName = Me.ListBoxControl1.SelectedItem.ToString

            Else

                ' Falls das ListboxControl noch nicht gefüllt war,
                'dann zuletzt verwendetes Layout laden
                If BAU_Layout4.BAULayout.GetLastLayoutName(LoginData.ID, My.Application.Info.ProductName, Me.Name, Me.gcPlantafel.Name).Trim.Length > 0 Then

                    ' An empty or blank stored name keeps STANDARDLAYOUT as the name to select,
                    ' and no layout is loaded.
                    LastLayoutName = BAU_Layout4.BAULayout.GetLastLayoutName(LoginData.ID, My.Application.Info.ProductName, Me.Name, Me.gcPlantafel.Name)

                    BAU_Layout4.BAULayout.LoadLayoutFromDB(Me.gcPlantafel, LoginData.ID, My.Application.Info.ProductName, Me.Name, LastLayoutName)

                End If

                ' The current view values are passed in as starting values; whatever the variables
                ' hold after the call is applied to the view.
                Dim SplitterSize As Integer = 0
                Dim SplitterPos As Integer = Me.SplitContainerControl1.SplitterPosition
                Dim AutoFilter As Boolean = Me.gvPlantafel.OptionsView.ShowAutoFilterRow
                Dim ColumnHeader As Boolean = Me.gvPlantafel.OptionsView.ShowColumnHeaders
                Dim GruppenPanel As Boolean = Me.gvPlantafel.OptionsView.ShowGroupPanel

                'Einstellungen zu dem geladenem Layout
                BAU_Layout4.BAULayout.GetLastLayoutSettings(LoginData.ID, My.Application.Info.ProductName, Me.Name, Me.gcPlantafel.Name, SplitterSize, SplitterPos, AutoFilter, ColumnHeader, GruppenPanel)

                Me.gvPlantafel.OptionsView.ShowGroupPanel = GruppenPanel
                Me.gvPlantafel.OptionsView.ShowColumnHeaders = ColumnHeader
                Me.gvPlantafel.OptionsView.ShowAutoFilterRow = AutoFilter
                Me.SplitContainerControl1.SplitterPosition = SplitterPos

                ' 0 shows only Panel1 and any other value shows both panels; FormClosing writes 0
                ' or 1 to match.
                If SplitterSize = 0 Then

                    Me.SplitContainerControl1.PanelVisibility = DevExpress.XtraEditors.SplitPanelVisibility.Panel1

                Else

                    Me.SplitContainerControl1.PanelVisibility = DevExpress.XtraEditors.SplitPanelVisibility.Both

                End If

            End If

            ' The list is rebuilt from the database each time; Clear comes first so entries do not
            ' pile up on repeated calls.
            Me.LayoutList = BAU_Layout4.BAULayout.LoadLayoutListFromDB(Me.gcPlantafel, LoginData.ID, My.Application.Info.ProductName, Me.Name)

            Me.ListBoxControl1.Items.Clear()
            For Each str As String In LayoutList

                Me.ListBoxControl1.Items.Add(str)

            Next

            Me.ListBoxControl1.SelectedItem = LastLayoutName

            Zeitmessung("LoadLayoutList", "Ende")

        Catch ex As Exception

            WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)

        Finally

            Me.reload = False

        End Try

    End Sub
    ''' <summary>
    ''' Offers the current layout name plus a timestamp as the default name. A Nothing result from
    ''' the input box saves nothing. With no selected layout, SelectedItem.ToString throws and the
    ''' error is only logged.
    ''' </summary>
    Private Sub btnSpeichern_Click(sender As Object, e As EventArgs)

        Try

            Dim layoutname As String = ValdaTro.InputBox.Show("Bitte geben Sie den Namen des neuen Layouts an." & vbNewLine & "Wenn Sie den Namen eines bereits vorhandenen Layouts" & vbNewLine & "verwenden, so wird dieses überschrieben!", "Layout Speichern", Me.ListBoxControl1.SelectedItem.ToString & " " & Now.ToString)

            If layoutname IsNot Nothing Then

                BAU_Layout4.BAULayout.SaveLayoutInDB(LoginData.ID, My.Application.Info.ProductName, Me.Name, Me.gcPlantafel, layoutname, True)

                LoadLayoutList()

                ' reload is set around the selection so that a click in between does not reload
                ' the layout that was just saved.
                Me.reload = True

                Me.ListBoxControl1.SelectedItem = layoutname

                Me.reload = False

            End If

        Catch ex As Exception

            WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)

        End Try

    End Sub

    ''' <summary>
    ''' Deletes the selected layout by name and rebuilds the list.
    ''' </summary>
    Private Sub btnLöschen_Click(sender As Object, e As EventArgs)

        Try

            BAU_Layout4.BAULayout.DeleteLayoutFromDB(LoginData.ID, My.Application.Info.ProductName, Me.Name, Me.gcPlantafel.Name, Me.ListBoxControl1.SelectedValue.ToString)

            LoadLayoutList()

        Catch ex As Exception

            WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)

        End Try

    End Sub

    Private Sub btnZurücksetzen_Click(sender As Object, e As EventArgs)

        Try

            ' Index 0 is whichever name LoadLayoutListFromDB returned first.
            Me.ListBoxControl1.SelectedIndex = 0
            ' Setting the index raises no click, so the layout is loaded as a click on it does.
            ListBoxControl1_Click(Me.ListBoxControl1, EventArgs.Empty)

        Catch ex As Exception

            WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)

        End Try

    End Sub

    ''' <summary>
    ''' Turns the list box back on; errors here are ignored and not logged.
    ''' </summary>
    Private Sub ListBoxControl1_SelectedValueChanged(sender As Object, e As EventArgs)

        Try

            Me.ListBoxControl1.Enabled = True

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' The list box is off while the layout loads and the columns are set up; Finally turns it back
    ''' on even after an error, so a second click cannot start another load.
    ''' </summary>
    Private Sub ListBoxControl1_Click(sender As Object, e As EventArgs)


        Try

            Me.ListBoxControl1.Enabled = False

            If reload = False Then

                BAU_Layout4.BAULayout.LoadLayoutFromDB(Me.gcPlantafel, LoginData.ID, My.Application.Info.ProductName, Me.Name, Me.ListBoxControl1.SelectedValue.ToString)

            End If

            ' The weight event is raised only when the option is on and the loaded layout shows
            ' the column. In every other case the column is hidden, even if the layout shows it.
            If pGewichtAnzeigen = True And Me.gvPlantafel.Columns("Gewicht").Visible = True Then

                RaiseEvent eGewichtAnzeigen()

            Else

                Me.gvPlantafel.Columns("Gewicht").Visible = False

            End If

            ' A saved layout may lack columns that other code reads by name. Each missing column
            ' is added and hidden.
            If IsNothing(Me.gvPlantafel.Columns("BemerkungWWS")) Then

                ColumnAdd(Me.dtSheme, Me.gvPlantafel, "BemerkungWWS", True, Nothing, Nothing, GetType(System.String), Me.repBemerkungWWS, Nothing, False, False)
                Me.gvPlantafel.Columns("BemerkungWWS").Visible = False

            End If

            If IsNothing(Me.gvPlantafel.Columns("Lieferanschrift")) Then

                ColumnAdd(Me.dtSheme, Me.gvPlantafel, "Lieferanschrift", True, Nothing, Nothing, GetType(System.String), Nothing, Nothing, False, False)
                Me.gvPlantafel.Columns("Lieferanschrift").Visible = False

            End If

            If IsNothing(Me.gvPlantafel.Columns("HatExDoks")) Then

                ' For these entries the caption argument differs from the name used for the
                ' lookup; for example, "Dok" is added and then found as "HatExDoks".
                ColumnAdd(Me.dtSheme, Me.gvPlantafel, "Dok", True, "HatExDoks", "HatExDoks", GetType(System.Int32), Me.repExterneDok, Nothing, False, False)
                Me.gvPlantafel.Columns("HatExDoks").Visible = False

            End If

            If IsNothing(Me.gvPlantafel.Columns("Geändert")) Then

                ColumnAdd(Me.dtSheme, Me.gvPlantafel, "AB geändert", False, "Geändert", "Geändert", GetType(System.Boolean), Nothing, Nothing, False, False)
                Me.gvPlantafel.Columns("Geändert").Visible = False

            End If

            If IsNothing(Me.gvPlantafel.Columns("HatTerminÄnderung")) Then

                ColumnAdd(Me.dtSheme, Me.gvPlantafel, "TP", False, "HatTerminÄnderung", "HatTerminÄnderung", GetType(System.Int32), Me.repHatTerminÄnderung, Nothing, False, False)
                Me.gvPlantafel.Columns("HatTerminÄnderung").Visible = False

            End If

            If IsNothing(Me.gvPlantafel.Columns("Bemerkung2")) Then

                ColumnAdd(Me.dtSheme, Me.gvPlantafel, "Bemerkung2", True, Nothing, Nothing, GetType(System.String), Nothing, Nothing, False, False)
                Me.gvPlantafel.Columns("Bemerkung2").Visible = False

            End If

            If IsNothing(Me.gvPlantafel.Columns("Bemerkung3")) Then

                ColumnAdd(Me.dtSheme, Me.gvPlantafel, "Bemerkung3", True, Nothing, Nothing, GetType(System.String), Nothing, Nothing, False, False)
                Me.gvPlantafel.Columns("Bemerkung3").Visible = False

            End If

            If IsNothing(Me.gvPlantafel.Columns("Bemerkung_TerminTyp")) Then

                ColumnAdd(Me.dtSheme, Me.gvPlantafel, "Termintyp", True, "Bemerkung_TerminTyp", "Bemerkung_TerminTyp", GetType(System.String), Me.repType, Nothing, False, False)
                Me.gvPlantafel.Columns("Bemerkung_TerminTyp").Visible = False

            End If

            'TerminVariablerTermin
            xTermine = New clVariablerTermin

            ' Clearing first keeps repeated clicks from stacking copies of the same style
            ' conditions.
            Me.gvPlantafel.FormatConditions.Clear()

            CreateStyleConditions()

            xTermine.TermineEinfügen(Me.gvPlantafel, CType(Me.gcPlantafel.DataSource, DataTable))

            ' The image index of the navigator button tagged "Sprache" selects the language. 24
            ' sets the German flag and calls Deutsch, 25 sets the US flag and calls Englisch, and
            ' any other index leaves the language as it is.
            Select Case gcPlantafel.EmbeddedNavigator.Buttons.CustomButtons(GetCustomButtonIndexByTag("Sprache")).ImageIndex

                Case 24
                    nbiLanguage.SmallImage = My.Resources.flag_germany
                    Call _frmMain.Deutsch()
                Case 25
                    nbiLanguage.SmallImage = My.Resources.flag_usa
                    Call _frmMain.Englisch()
            End Select

        Catch ex As Exception

            WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)

        Finally

            Me.ListBoxControl1.Enabled = True

        End Try

    End Sub

    ''' <summary>
    ''' SilentClose skips all saving. Otherwise the navigation pane state goes into an INI file
    ''' named after the product in the startup folder. On Yes, the grid is saved as "Last Used
    ''' &lt;user name&gt;" and selected. The form still closes on No, because e.Cancel is never set.
    ''' </summary>
    Private Sub frmPlantafel_FormClosing(sender As Object, e As FormClosingEventArgs)

        Try

            If SilentClose = True Then

                Exit Sub

            End If

            ' Windows Initialisierungsdatei schreiben
            Call INIWrite(Application.StartupPath & "\" & My.Application.Info.ProductName & ".ini", "NavBar", "Expand", Me.nbFavos.OptionsNavPane.NavPaneState)

            Dim answer As DialogResult = DevExpress.XtraEditors.XtraMessageBox.Show(msgWouSav, msgSav, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

            If answer = DialogResult.Yes Then

                BAU_Layout4.BAULayout.SaveLayoutInDB(LoginData.ID, My.Application.Info.ProductName, Me.Name, Me.gcPlantafel, "Last Used " & LoginData.Name, True)

                LoadLayoutList()

                Me.reload = True

                Me.ListBoxControl1.SelectedItem = "Last Used " & LoginData.Name

                Me.reload = False

            End If

            'id schreiben
            If Me.ListBoxControl1.ItemCount > 0 Then
                ' The last layout name is written only when the list has entries and one is
                ' selected.
                If Me.ListBoxControl1.SelectedItem Is Nothing = False Then

                    BAU_Layout4.BAULayout.SetLastLayoutID(LoginData.ID, My.Application.Info.ProductName, Me.Name, Me.gcPlantafel, Me.ListBoxControl1.SelectedValue.ToString)

                End If

            End If

            ' Writes 1 when both panels are visible and 0 otherwise; LoadLayoutList reads this as
            ' SplitterSize.
            If Me.SplitContainerControl1.PanelVisibility = DevExpress.XtraEditors.SplitPanelVisibility.Both Then

                BAU_Layout4.BAULayout.SetLastLayoutSettings(LoginData.ID, My.Application.Info.ProductName, Me.Name, Me.gcPlantafel.Name, 1, Me.SplitContainerControl1.SplitterPosition, Me.gvPlantafel.OptionsView.ShowAutoFilterRow, Me.gvPlantafel.OptionsView.ShowColumnHeaders, Me.gvPlantafel.OptionsView.ShowGroupPanel)

            Else

                BAU_Layout4.BAULayout.SetLastLayoutSettings(LoginData.ID, My.Application.Info.ProductName, Me.Name, Me.gcPlantafel.Name, 0, Me.SplitContainerControl1.SplitterPosition, Me.gvPlantafel.OptionsView.ShowAutoFilterRow, Me.gvPlantafel.OptionsView.ShowColumnHeaders, Me.gvPlantafel.OptionsView.ShowGroupPanel)

            End If


        Catch ex As Exception

            WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)

        End Try

    End Sub

    ''' <summary>
    ''' Gives red, yellow and blue a quarter of the inner width each and orange twice that. Example:
    ''' width 400 with padding 10 on each side gives 380 / 4 = 95, so orange gets 190. Panel4 gets
    ''' half the legend's inner height plus its own padding. Example: height 100, legend padding 5 +
    ''' 5 and Panel4 padding 2 + 2 give (100 − 10 − 4) / 2 + 4 = 47.
    ''' </summary>
    Private Sub panelLegende_SizeChanged(sender As Object, e As EventArgs)

        Try

            lblRot.Width = (panelLegende.Width - panelLegende.Padding.Left - panelLegende.Padding.Right) / 4
            lblGelb.Width = lblRot.Width
            lblBlau.Width = lblRot.Width
            lblOrange.Width = lblRot.Width * 2

            Panel4.Height = (panelLegende.Height - panelLegende.Padding.Top - panelLegende.Padding.Bottom - Panel4.Padding.Top - Panel4.Padding.Bottom) / 2 + Panel4.Padding.Top + Panel4.Padding.Bottom

        Catch ex As Exception

            WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)

        End Try

    End Sub

#Region "Anzeigelogik"

#End Region

End Class
