' Switches the planning-table form derived from frmPlantafel between German and English at run
' time by rewriting its visible texts. The constructor reads the language choice from the
' application's INI file and stores it as the image index of the navigator button tagged
' "Sprache". It then shows the matching flag and calls Deutsch or Englisch. Column captions,
' editor item descriptions and load-state strings are found by their current wording, so each
' method depends on the exact strings the other writes. Everything keyed by a Tag or reached
' through a fixed control is simply assigned, and Option Compare Text makes every string match in
' Select Case and = case-insensitive.
Option Compare Text
Imports Universal4.Database
Imports Universal4.FileIO

Public Class frmPlantafelInternational
    Inherits frmPlantafel

#Region "Declarations"
    ''' <summary>
    ''' Byte-backed codes for the German-speaking cultures that GetCulture recognises; None covers
    ''' every other culture and any failure while reading the culture name.
    ''' </summary>
    Private Enum Cultures As Byte
        None = 0
        Deutsch = 1
        Deutsch_Deutschland = 2
        Deutsch_Österreich = 3
        Deutsch_Schweiz = 4
        Deutsch_Lichtenstein = 5
        Deutsch_Luxemburg = 6
    End Enum
#End Region

#Region "Private Operations"
    ''' <summary>
    ''' Classifies the thread's current culture by handing it to the overload below. The culture
    ''' object is passed ByRef, so whatever the overload leaves in the variable is written back to
    ''' CurrentCulture afterwards. The overload never reassigns it, so the thread keeps the same
    ''' culture.
    ''' </summary>
    Private Function GetCulture() As Cultures
        Dim culture As System.Globalization.CultureInfo = Globalization.CultureInfo.CurrentCulture
        GetCulture = GetCulture(culture)
        Globalization.CultureInfo.CurrentCulture = culture
    End Function
    ''' <summary>
    ''' Maps a culture's Name to a Cultures value. Matching is case-insensitive under Option Compare
    ''' Text, so "de-de" also yields Deutsch_Deutschland. The neutral "de" gets its own value, and
    ''' names such as "de-IT" or "en-US" fall to None.
    ''' </summary>
    Private Function GetCulture(ByRef Culture As Globalization.CultureInfo) As Cultures
        ' A Nothing culture makes Culture.Name throw; the Catch turns that, like any other
        ' exception, into None instead of letting it reach the caller.
        Try
            Select Case Culture.Name
                Case "de"
                    GetCulture = Cultures.Deutsch
                Case "de-DE"
                    GetCulture = Cultures.Deutsch_Deutschland
                Case "de-AT"
                    GetCulture = Cultures.Deutsch_Österreich
                Case "de-CH"
                    GetCulture = Cultures.Deutsch_Schweiz
                Case "de-LI"
                    GetCulture = Cultures.Deutsch_Lichtenstein
                Case "de-LU"
                    GetCulture = Cultures.Deutsch_Luxemburg
                Case Else
                    GetCulture = Cultures.None
            End Select
        Catch ex As Exception
            GetCulture = Cultures.None
        End Try
    End Function
#End Region

#Region "Public operations"
    ''' <summary>
    ''' Builds the base form, then applies the stored language and refits the columns before the
    ''' form is used.
    ''' </summary>
    Sub New()
        MyBase.New(5, False)

        Try
            ' When SilentClose is set, localisation and column fitting are skipped entirely and
            ' the form keeps its designer texts.
            If SilentClose Then Exit Sub
            ' The Zeitmessung calls bracket the language switch with "Start" and "Ende" markers
            ' under the same key, so both must stay around the whole block.
            Zeitmessung("SetLanguage", "Start")
            ' The INI value under [Lokalisierung] Sprache in the file named after the product
            ' beside the executable becomes the image index of the button tagged "Sprache". If the
            ' key is absent, 24 is used. That index is the only place the choice is held: the
            ' Select Case below reads it back from the button instead of from a local variable.
            Me.gcPlantafel.EmbeddedNavigator.Buttons.CustomButtons(Me.GetCustomButtonIndexByTag("Sprache")).ImageIndex = NINI(INIRead(Application.StartupPath & "\" & My.Application.Info.ProductName & ".ini", "Lokalisierung", "Sprache", 24, TextEncodings.Windows_1252, True, False), 0, 0)
            ' 24 selects German and 25 English. Any other index matches neither case: no method is
            ' called and the flag image is not set, so the designer texts stay as they are.
            Select Case Me.gcPlantafel.EmbeddedNavigator.Buttons.CustomButtons(Me.GetCustomButtonIndexByTag("Sprache")).ImageIndex
                Case 24
                    ' The flag on the navigation bar item is set together with the texts so it
                    ' always reflects the language just applied.
                    Me.nbiLanguage.SmallImage = My.Resources.flag_germany
                    ' Calling Deutsch on texts that are already German is harmless: it finds no
                    ' English captions to convert and only reassigns the fixed texts.
                    Me.Deutsch()
                Case 25
                    Me.nbiLanguage.SmallImage = My.Resources.flag_usa
                    Me.Englisch()
            End Select
            Zeitmessung("SetLanguage", "Ende")
            ' Column widths are fitted after translation because captions change length, e.g.
            ' "Kunde-Nr" becomes "Customer number".
            Me.BestFit()
        Catch ex As Exception
            ' A failure anywhere above is written to ERROR.LOG and skips the remaining steps,
            ' including BestFit; construction itself still completes.
            WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
        End Try
    End Sub
#End Region

#Region "Methods"
    ''' <summary>
    ''' Switches the form to English. Data-bound texts are found by their current German wording,
    ''' while controls with a known identity are assigned directly. Calling it twice is therefore
    ''' harmless: the second run finds no German text to match and reassigns the same fixed strings.
    ''' </summary>
    Public Sub Englisch()
        Try

#Region "LoadStates"
            ' Each load-state entry is tested against every German text in turn. No English target
            ' equals a German source, so at most one replacement happens per entry. Unknown
            ' entries stay untouched, and an empty list skips the loop.
            For i As Integer = 0 To LoadStates.Count - 1
                If LoadStates(i) = "Daten werden geladen" Then LoadStates(i) = "Loading data"
                If LoadStates(i) = "Daten werden aufbereitet" Then LoadStates(i) = "Preparing data"
                If LoadStates(i) = "FTP-Verbindung herstellen" Then LoadStates(i) = "FTP connect"
                If LoadStates(i) = "FTP-Anmeldung" Then LoadStates(i) = "FTP login"
                If LoadStates(i) = "Daten werden hochgeladen" Then LoadStates(i) = "Uploading data"
                If LoadStates(i) = "Leitstand abgleichen" Then LoadStates(i) = "Assimilating to manufacturing"
                If LoadStates(i) = "Lagerbestand prüfen" Then LoadStates(i) = "Checking inventory"
            Next
#End Region

#Region "Spalten"
            ' Columns are identified by their current caption, not their field, so any caption not
            ' listed here keeps its text. "Position" and "Material" map to themselves and only
            ' keep this table symmetric with Deutsch.
            For Each c As DevExpress.XtraGrid.Columns.GridColumn In Me.gvPlantafel.Columns
                Select Case c.Caption
                    Case "InternerStatus" : c.Caption = "Internal Status"
                    Case "BemerkungWWS" : c.Caption = "Note WWS"
                    Case "Auftrag-Nr" : c.Caption = "Job account number"
                    Case "Auftragsposition" : c.Caption = "Order item"
                    Case "Position" : c.Caption = "Position"
                    Case "WunschKW" : c.Caption = "Desired week"
                    Case "LieferKW" : c.Caption = "Delivery week"
                    Case "Fertigstellung" : c.Caption = "Completion"
                    Case "Kunde-Nr" : c.Caption = "Customer number"
                    Case "Kunde-Name1" : c.Caption = "Customer name1"
                    Case "Kunde-Name2" : c.Caption = "Customer name2"
                    Case "Kunde-Auftragsnummer" : c.Caption = "Customer job account number"
                    Case "Artikel-Nr" : c.Caption = "Article number"
                    Case "Artikel-Bezeichnung1" : c.Caption = "Article description1"
                    Case "Artikel-Bezeichnung2" : c.Caption = "Article description2"
                    Case "Menge" : c.Caption = "Amount"
                    Case "Restmenge" : c.Caption = "Needed"
                    Case "Bestellungen" : c.Caption = "Orders"
                    Case "Liefertermin" : c.Caption = "Delivery Date"
                    Case "Rückstand" : c.Caption = "Commodity complete"
                    Case "Bemerkung" : c.Caption = "Comment"
                    Case "Bemerkung2" : c.Caption = "Comment2"
                    Case "Bemerkung3" : c.Caption = "Comment3"
                    Case "Status" : c.Caption = "State"
                    Case "Prozent" : c.Caption = "Percent"
                    Case "Material" : c.Caption = "Material"
                    Case "Palettenscheine" : c.Caption = "Reservation"
                    Case "Gewicht" : c.Caption = "Weight"
                    Case "Lieferanschrift" : c.Caption = "delivery address"
                End Select
            Next
#End Region

#Region "Repositoriy"
            ' Item descriptions are translated in place. repAbteilung has one more state,
            ' "Zeitplan überzogen", than repStatus, so the two loops are not interchangeable.
            For Each r As DevExpress.XtraEditors.Controls.ImageComboBoxItem In Me.repAbteilung.Items
                Select Case r.Description
                    Case "Beteiligt" : r.Description = "Involved"
                    Case "Begonnen" : r.Description = "Begun"
                    Case "Fertig" : r.Description = "Completed"
                    Case "Zeitplan überzogen" : r.Description = "Production schedule overcasted"
                End Select
            Next
            ' repStatus shares the first three mappings with repAbteilung; a new status added to
            ' both editors needs entries in both loops and in Deutsch.
            For Each r As DevExpress.XtraEditors.Controls.ImageComboBoxItem In Me.repStatus.Items
                Select Case r.Description
                    Case "Beteiligt" : r.Description = "Involved"
                    Case "Begonnen" : r.Description = "Begun"
                    Case "Fertig" : r.Description = "Completed"
                End Select
            Next
#End Region

#Region "Discription"
            'Bei den Custom Buttons nach der entsprechenden Discription suchen
            For b As Integer = 0 To Me.gcPlantafel.EmbeddedNavigator.Buttons.CustomButtons.Count - 1
                'Discription nur auslesen da die Button näher nicht jedes Mal benötigt werden
                Dim Discription As String = Me.gcPlantafel.EmbeddedNavigator.Buttons.CustomButtons(b).Tag.ToString
                ' Custom buttons are keyed by their Tag, which does not change with the language,
                ' so each hint is assigned outright instead of being matched against its current
                ' text. A button whose Tag is Nothing makes ToString throw, which jumps to the
                ' Catch and leaves every later section in its previous language.
                Select Case Discription
                    Case "Close" : Me.gcPlantafel.EmbeddedNavigator.Buttons.CustomButtons(b).Hint = "Close"
                    Case "Maximize" : Me.gcPlantafel.EmbeddedNavigator.Buttons.CustomButtons(b).Hint = "Maximize"
                    Case "Minimize" : Me.gcPlantafel.EmbeddedNavigator.Buttons.CustomButtons(b).Hint = "Minimize"
                    Case "Refresh" : Me.gcPlantafel.EmbeddedNavigator.Buttons.CustomButtons(b).Hint = "Refresh"
                    Case "Group" : Me.gcPlantafel.EmbeddedNavigator.Buttons.CustomButtons(b).Hint = "Show / hide group panel"
                    Case "Header" : Me.gcPlantafel.EmbeddedNavigator.Buttons.CustomButtons(b).Hint = "Show / hide columnheaders"
                    Case "Filter" : Me.gcPlantafel.EmbeddedNavigator.Buttons.CustomButtons(b).Hint = "Show / hide auto filter row"
                    Case "ColumnChooser" : Me.gcPlantafel.EmbeddedNavigator.Buttons.CustomButtons(b).Hint = "Show / Hide column chooser"
                    Case "BestFitColumns" : Me.gcPlantafel.EmbeddedNavigator.Buttons.CustomButtons(b).Hint = "Best fit all columns"
                    Case "Layout" : Me.gcPlantafel.EmbeddedNavigator.Buttons.CustomButtons(b).Hint = "Show / hide layoutbox"
                    Case "Expand" : Me.gcPlantafel.EmbeddedNavigator.Buttons.CustomButtons(b).Hint = "Expand all positions"
                    Case "Collapse" : Me.gcPlantafel.EmbeddedNavigator.Buttons.CustomButtons(b).Hint = "Collapse all positions"
                    Case "Drucken" : Me.gcPlantafel.EmbeddedNavigator.Buttons.CustomButtons(b).Hint = "Print"
                    Case "Farblegende" : Me.gcPlantafel.EmbeddedNavigator.Buttons.CustomButtons(b).Hint = "Show / hide color legend"
                    Case "Sprache" : Me.gcPlantafel.EmbeddedNavigator.Buttons.CustomButtons(b).Hint = "Choose language"
                    Case "FTP" : Me.gcPlantafel.EmbeddedNavigator.Buttons.CustomButtons(b).Hint = "FTP-Server connection"
                    Case "AlarmFilter" : Me.gcPlantafel.EmbeddedNavigator.Buttons.CustomButtons(b).Hint = "Show all which triggered an alert"
                    Case "IntFert" : Me.gcPlantafel.EmbeddedNavigator.Buttons.CustomButtons(b).Hint = "Show / hide internal tasks"
                    Case "StatVer" : Me.gcPlantafel.EmbeddedNavigator.Buttons.CustomButtons(b).Hint = "status administration"
                    Case "ShowWeight" : Me.gcPlantafel.EmbeddedNavigator.Buttons.CustomButtons(b).Hint = "Show / hide task weight"
                    Case "Colors" : Me.gcPlantafel.EmbeddedNavigator.Buttons.CustomButtons(b).Hint = "Fit colors again"
                    Case "PPP" : Me.gcPlantafel.EmbeddedNavigator.Buttons.CustomButtons(b).Hint = "PPP"
                    Case "ADRH" : Me.gcPlantafel.EmbeddedNavigator.Buttons.CustomButtons(b).Hint = "Orderdata"
                    Case "EXCL" : Me.gcPlantafel.EmbeddedNavigator.Buttons.CustomButtons(b).Hint = "Export to Excel"
                    Case "ExDok" : Me.gcPlantafel.EmbeddedNavigator.Buttons.CustomButtons(b).Hint = "Show external dokuments"
                End Select
            Next
#End Region

#Region "Navigator"
            ' The built-in navigator buttons are reached through fixed properties and need no
            ' lookup.
            Me.gcPlantafel.EmbeddedNavigator.Buttons.First.Hint = "First"
            Me.gcPlantafel.EmbeddedNavigator.Buttons.PrevPage.Hint = "Previous page"
            Me.gcPlantafel.EmbeddedNavigator.Buttons.Prev.Hint = "Previous"
            ' {0} and {1} are filled in by the navigator itself with the current record's position
            ' and the record count, so both placeholders must stay in the string.
            Me.gcPlantafel.EmbeddedNavigator.TextStringFormat = "Job account number {0} of {1}"
            Me.gcPlantafel.EmbeddedNavigator.Buttons.Next.Hint = "Next"
            Me.gcPlantafel.EmbeddedNavigator.Buttons.NextPage.Hint = "Next page"
            Me.gcPlantafel.EmbeddedNavigator.Buttons.Last.Hint = "Last"
#End Region

#Region "Navbargroups"
            ' Group captions are plain assignments with no matching against the current text.
            Me.nbgFavos.Caption = "Favorites"
            Me.nbgHauptfunktionen.Caption = "Main Functions"
            Me.nbgLayout.Caption = "Layout Functions"
            Me.nbgVerwaltung.Caption = "Administration"
#End Region

#Region "NavbarItems"
            ' On each line the caption is set first because the hint is copied from it; swapping
            ' the two statements would leave the hint in the old language.
            Me.nbiAktualisieren.Caption = "Refresh" : Me.nbiAktualisieren.Hint = Me.nbiAktualisieren.Caption
            Me.nbiGroupPanel.Caption = "Show / hide group panel" : Me.nbiGroupPanel.Hint = Me.nbiGroupPanel.Caption
            Me.nbiShowHeader.Caption = "Show / hide columnheaders" : Me.nbiShowHeader.Hint = Me.nbiShowHeader.Caption
            Me.nbiShowFilter.Caption = "Show / hide auto filter row" : Me.nbiShowFilter.Hint = Me.nbiShowFilter.Caption
            Me.nbiShowColumnChoose.Caption = "Show / Hide column chooser" : Me.nbiShowColumnChoose.Hint = Me.nbiShowColumnChoose.Caption
            Me.nbiColumnAutoWidth.Caption = "Best fit all columns" : Me.nbiColumnAutoWidth.Hint = Me.nbiColumnAutoWidth.Caption
            Me.nbiShowLayoutbox.Caption = "Show / hide layoutbox" : Me.nbiShowLayoutbox.Hint = Me.nbiShowLayoutbox.Caption
            Me.nbiExpandAll.Caption = "Expand all positions" : Me.nbiExpandAll.Hint = Me.nbiExpandAll.Caption
            Me.nbiColapsAll.Caption = "Collapse all positions" : Me.nbiColapsAll.Hint = Me.nbiColapsAll.Caption
            Me.nbiPrint.Caption = "Print" : Me.nbiPrint.Hint = Me.nbiPrint.Caption
            Me.nbiLegend.Caption = "Show / hide color legend" : Me.nbiLegend.Hint = Me.nbiLegend.Caption
            Me.nbiLanguage.Caption = "Choose language" : Me.nbiLanguage.Hint = Me.nbiLanguage.Caption
            Me.nbiFTP.Caption = "FTP-Server connection" : Me.nbiFTP.Hint = Me.nbiFTP.Caption
            Me.nbiAlarm.Caption = "Show all which triggered an alert" : Me.nbiAlarm.Hint = Me.nbiAlarm.Caption
            Me.nbiShowIntern.Caption = "Show / hide internal tasks" : Me.nbiShowIntern.Hint = Me.nbiShowIntern.Caption
            Me.nbiShowStatAdmin.Caption = "status administration" : Me.nbiShowStatAdmin.Hint = Me.nbiShowStatAdmin.Caption
            Me.nbiGewicht.Caption = "Show / hide task weight" : Me.nbiGewicht.Hint = Me.nbiGewicht.Caption
            Me.nbiColors.Caption = "Fit colors again" : Me.nbiColors.Hint = Me.nbiColors.Caption
            Me.nbiPPP.Caption = "PPP" : Me.nbiPPP.Hint = Me.nbiPPP.Caption
            Me.nbiHier.Caption = "Orderdata" : Me.nbiHier.Hint = Me.nbiHier.Caption
            Me.nbiExcl.Caption = "Export to Excel" : Me.nbiExcl.Hint = Me.nbiExcl.Caption
            Me.nbiExDok.Caption = "Show external dokuments" : Me.nbiExDok.Hint = Me.nbiExDok.Caption
            Me.nbiSaveFavos.Caption = "Save Favorites" : Me.nbiSaveFavos.Hint = Me.nbiSaveFavos.Caption
            Me.nbiDeleteFavos.Caption = "Delete Favorites" : Me.nbiDeleteFavos.Hint = Me.nbiDeleteFavos.Caption
#End Region

#Region "Buttons"
            ' The layout box buttons get both a short label and a longer tooltip.
            Me.btnSpeichern.Text = "Save"
            Me.btnSpeichern.ToolTip = "Save grouping, sorting and filtering"
            Me.btnLöschen.Text = "Delete"
            Me.btnLöschen.ToolTip = "Delete selected layout"
            Me.btnZurücksetzen.Text = "Reset"
            Me.btnZurücksetzen.ToolTip = "Reset grouping, sorting and filtering"
#End Region

#Region "Legende"
            ' Legend texts name what each highlight colour means; they are assigned directly,
            ' whatever the labels showed before.
            Me.lblRot.Text = "Date was already overstepped"
            Me.lblGelb.Text = "Date is due this week"
            Me.lblBlau.Text = "Date lies one week ahead"
            Me.lblGrün.Text = "Date lies more than one week ahead"
            Me.lblOrange.Text = "Schedulded Date will be overrun"
            Me.lblLightGreen.Text = "Schedulded Date will be matched"
            Me.groupLegendeRückstand.Text = "Commodity complete"
            ' The padding spaces are part of the assigned text, leading on the Yes label and
            ' trailing on the No label. Deutsch writes the same padding, so keep both in step when
            ' editing.
            Me.lblKeinRückstand.Text = "      Yes"
            Me.lblRückstand.Text = "No       "
#End Region

#Region "Meldungen"
            ' Prompt texts are stored on the form's fields rather than shown here, so any prompt
            ' raised later uses whichever language was applied last.
            Me.Message.Überschrift = "Restart"
            Me.Message.Meldung = "Settings will be used at next application start." & ControlChars.CrLf & ControlChars.CrLf & "Would you like to restart the application now?"
            Me.msgWouSav = "Would you like to save the current layout befor closing?"
            Me.msgSav = "save"
#End Region

#Region "Text"
            ' String.Replace is ordinal and case-sensitive, unlike the Select Case matches above.
            ' A title such as "Plantafel Kalenderwoche 12" becomes "Planning table Calendar week
            ' 12"; a title with neither word is left as is.
            Me.Text = Me.Text.Replace("Plantafel", "Planning table").Replace("Kalenderwoche", "Calendar week")
#End Region

#Region "FTP"
            ' The FTP settings and upload-confirmation labels are assigned directly; "Server" and
            ' "Port" read the same in both languages.
            Me.groupFTP.Text = "FTP-Authentication data"
            Me.ceVerwenden.Text = "Load data to FTP-Server"
            Me.lblServer.Text = "Server"
            Me.lblPort.Text = "Port"
            Me.lblBenutzer.Text = "Username"
            Me.lblKennwort.Text = "Password"
            Me.lblPfad.Text = "Path"
            Me.groupFtpSuccess.Text = "Upload complete"
            Me.lblDatumText.Text = "Date:"
            Me.lblUhrzeitText.Text = "Time:"
            Me.lblSchließen.Text = "Time left until autoclose:"
            Me.lblSekunden.Text = "seconds"
#End Region

        Catch ex As Exception
            ' Any exception is logged and ends the switch early. Sections before the failing one
            ' are already English, while later ones keep their previous language.
            WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
        End Try
    End Sub
    ''' <summary>
    ''' Reverses Englisch. Every English string matched here must equal the one Englisch writes, or
    ''' that text stays English after switching back. For example, changing "Needed" only in
    ''' Englisch would leave the "Restmenge" column in English.
    ''' </summary>
    Public Sub Deutsch()
        Try

#Region "LoadStates"
            ' Mirrors the English load-state loop; entries that are already German or are unknown
            ' pass through unchanged.
            For i As Integer = 0 To LoadStates.Count - 1
                If LoadStates(i) = "Loading data" Then LoadStates(i) = "Daten werden geladen"
                If LoadStates(i) = "Preparing data" Then LoadStates(i) = "Daten werden aufbereitet"
                If LoadStates(i) = "FTP connect" Then LoadStates(i) = "FTP-Verbindung herstellen"
                If LoadStates(i) = "FTP login" Then LoadStates(i) = "FTP-Anmeldung"
                If LoadStates(i) = "Uploading data" Then LoadStates(i) = "Daten werden hochgeladen"
                If LoadStates(i) = "Assimilating to manufacturing" Then LoadStates(i) = "Leitstand abgleichen"
                If LoadStates(i) = "Checking inventory" Then LoadStates(i) = "Lagerbestand prüfen"
            Next
#End Region

#Region "Spalten"
            ' Matches the captions Englisch produces; under Option Compare Text, "delivery
            ' address" also matches a capitalised variant.
            For Each c As DevExpress.XtraGrid.Columns.GridColumn In Me.gvPlantafel.Columns
                Select Case c.Caption
                    Case "Internal Status" : c.Caption = "InternerStatus"
                    Case "Note WWS" : c.Caption = "BemerkungWWS"
                    Case "Job account number" : c.Caption = "Auftrag-Nr"
                    Case "Order item" : c.Caption = "Auftragsposition"
                    Case "Position" : c.Caption = "Position"
                    Case "Desired week" : c.Caption = "WunschKW"
                    Case "Delivery week" : c.Caption = "LieferKW"
                    Case "Completion" : c.Caption = "Fertigstellung"
                    Case "Customer number" : c.Caption = "Kunde-Nr"
                    Case "Customer name1" : c.Caption = "Kunde-Name1"
                    Case "Customer name2" : c.Caption = "Kunde-Name2"
                    Case "Customer job account number" : c.Caption = "Kunde-Auftragsnummer"
                    Case "Article number" : c.Caption = "Artikel-Nr"
                    Case "Article description1" : c.Caption = "Artikel-Bezeichnung1"
                    Case "Article description2" : c.Caption = "Artikel-Bezeichnung2"
                    Case "Amount" : c.Caption = "Menge"
                    Case "Needed" : c.Caption = "Restmenge"
                    Case "Orders" : c.Caption = "Bestellungen"
                    Case "Delivery Date" : c.Caption = "Liefertermin"
                    ' The column titled "Commodity complete" returns to "Rückstand". The legend
                    ' group with the same English title gets a different German text, assigned
                    ' further down.
                    Case "Commodity complete" : c.Caption = "Rückstand"
                    Case "Comment" : c.Caption = "Bemerkung"
                    Case "Comment2" : c.Caption = "Bemerkung2"
                    Case "Comment3" : c.Caption = "Bemerkung3"
                    Case "State" : c.Caption = "Status"
                    Case "Percent" : c.Caption = "Prozent"
                    Case "Material" : c.Caption = "Material"
                    Case "Reservation" : c.Caption = "Palettenscheine"
                    Case "Weight" : c.Caption = "Gewicht"
                    Case "delivery address" : c.Caption = "Lieferanschrift"
                End Select
            Next
#End Region

#Region "Repositoriy"
            ' Turns the English descriptions back, including the schedule state that only
            ' repAbteilung has.
            For Each r As DevExpress.XtraEditors.Controls.ImageComboBoxItem In Me.repAbteilung.Items
                Select Case r.Description
                    Case "Involved" : r.Description = "Beteiligt"
                    Case "Begun" : r.Description = "Begonnen"
                    Case "Completed" : r.Description = "Fertig"
                    Case "Production schedule overcasted" : r.Description = "Zeitplan überzogen"
                End Select
            Next
            For Each r As DevExpress.XtraEditors.Controls.ImageComboBoxItem In Me.repStatus.Items
                Select Case r.Description
                    Case "Involved" : r.Description = "Beteiligt"
                    Case "Begun" : r.Description = "Begonnen"
                    Case "Completed" : r.Description = "Fertig"
                End Select
            Next
#End Region

#Region "Discription"
            'Bei den Custom Buttons nach der entsprechenden Discription suchen
            For b As Integer = 0 To Me.gcPlantafel.EmbeddedNavigator.Buttons.CustomButtons.Count - 1
                'Discription nur auslesen da die Button näher nicht jedes Mal benötigt werden
                Dim Discription As String = Me.gcPlantafel.EmbeddedNavigator.Buttons.CustomButtons(b).Tag.ToString
                ' Hints are keyed by Tag as in Englisch, so they are set regardless of the current
                ' language. The same Nothing-Tag exception ends the method early here too.
                Select Case Discription
                    Case "Close" : Me.gcPlantafel.EmbeddedNavigator.Buttons.CustomButtons(b).Hint = "Schließen"
                    Case "Maximize" : Me.gcPlantafel.EmbeddedNavigator.Buttons.CustomButtons(b).Hint = "Maximiren"
                    Case "Minimize" : Me.gcPlantafel.EmbeddedNavigator.Buttons.CustomButtons(b).Hint = "Minimiren"
                    Case "Refresh" : Me.gcPlantafel.EmbeddedNavigator.Buttons.CustomButtons(b).Hint = "Aktualisieren"
                    Case "Group" : Me.gcPlantafel.EmbeddedNavigator.Buttons.CustomButtons(b).Hint = "Gruppierfeld anzeigen/ausblenden"
                    Case "Header" : Me.gcPlantafel.EmbeddedNavigator.Buttons.CustomButtons(b).Hint = "Spaltenüberschriften anzeigen/ausblenden"
                    Case "Filter" : Me.gcPlantafel.EmbeddedNavigator.Buttons.CustomButtons(b).Hint = "Filterzeile anzeigen/ausblenden"
                    Case "ColumnChooser" : Me.gcPlantafel.EmbeddedNavigator.Buttons.CustomButtons(b).Hint = "Spaltenauswahl anzeigen/ausblenden"
                    Case "BestFitColumns" : Me.gcPlantafel.EmbeddedNavigator.Buttons.CustomButtons(b).Hint = "Optimale Spaltenbreite"
                    Case "Layout" : Me.gcPlantafel.EmbeddedNavigator.Buttons.CustomButtons(b).Hint = "Layoutbox anzeigen/ausblenden"
                    Case "Expand" : Me.gcPlantafel.EmbeddedNavigator.Buttons.CustomButtons(b).Hint = "Alle Positionen ausklappen"
                    Case "Collapse" : Me.gcPlantafel.EmbeddedNavigator.Buttons.CustomButtons(b).Hint = "Alle Positionen zuklappen"
                    Case "Drucken" : Me.gcPlantafel.EmbeddedNavigator.Buttons.CustomButtons(b).Hint = "Drucken"
                    Case "Farblegende" : Me.gcPlantafel.EmbeddedNavigator.Buttons.CustomButtons(b).Hint = "Farblegende anzeigen/ausblenden"
                    Case "Sprache" : Me.gcPlantafel.EmbeddedNavigator.Buttons.CustomButtons(b).Hint = "Sprache wählen"
                    Case "FTP" : Me.gcPlantafel.EmbeddedNavigator.Buttons.CustomButtons(b).Hint = "FTP-Server Verbindung"
                    Case "AlarmFilter" : Me.gcPlantafel.EmbeddedNavigator.Buttons.CustomButtons(b).Hint = "Alle Aufträge mit ausgelösten Alarmen anzeigen"
                    Case "IntFert" : Me.gcPlantafel.EmbeddedNavigator.Buttons.CustomButtons(b).Hint = "Interne Fertigungsaufträge anzeigen/ausblenden"
                    Case "StatVer" : Me.gcPlantafel.EmbeddedNavigator.Buttons.CustomButtons(b).Hint = "Statusverwaltung anzeigen"
                    Case "ShowWeight" : Me.gcPlantafel.EmbeddedNavigator.Buttons.CustomButtons(b).Hint = "Gewicht anzeigen/ausblenden"
                    Case "Colors" : Me.gcPlantafel.EmbeddedNavigator.Buttons.CustomButtons(b).Hint = "Farben neu zuweisen"
                    Case "PPP" : Me.gcPlantafel.EmbeddedNavigator.Buttons.CustomButtons(b).Hint = "PPP"
                    Case "ADRH" : Me.gcPlantafel.EmbeddedNavigator.Buttons.CustomButtons(b).Hint = "Auftragsdaten/Hierarchie"
                    Case "EXCL" : Me.gcPlantafel.EmbeddedNavigator.Buttons.CustomButtons(b).Hint = "Aktuelle Anzeige nach Excel exportieren"
                    Case "ExDok" : Me.gcPlantafel.EmbeddedNavigator.Buttons.CustomButtons(b).Hint = "Externe Dokumente anzeigen"
                End Select
            Next
#End Region

#Region "Navigator"
            Me.gcPlantafel.EmbeddedNavigator.Buttons.First.Hint = "Erster"
            Me.gcPlantafel.EmbeddedNavigator.Buttons.PrevPage.Hint = "Vorherige Seite"
            Me.gcPlantafel.EmbeddedNavigator.Buttons.Prev.Hint = "Vorheriger"
            ' Same {0}/{1} placeholders as the English format, filled by the navigator.
            Me.gcPlantafel.EmbeddedNavigator.TextStringFormat = "Auftrag {0} von {1}"
            Me.gcPlantafel.EmbeddedNavigator.Buttons.Next.Hint = "Nächster"
            Me.gcPlantafel.EmbeddedNavigator.Buttons.NextPage.Hint = "Nächste Seite"
            Me.gcPlantafel.EmbeddedNavigator.Buttons.Last.Hint = "Letzter"
#End Region

#Region "Navbargroups"
            Me.nbgFavos.Caption = "Favoriten"
            Me.nbgHauptfunktionen.Caption = "Hauptfunktionen"
            Me.nbgLayout.Caption = "Layoutfunktionen"
            Me.nbgVerwaltung.Caption = "Verwaltung"
#End Region

#Region "NavbarItems"
            ' Caption before hint, as in Englisch, since each hint copies its caption.
            Me.nbiAktualisieren.Caption = "Aktualisieren" : Me.nbiAktualisieren.Hint = Me.nbiAktualisieren.Caption
            Me.nbiGroupPanel.Caption = "Gruppierfeld anzeigen/ausblenden" : Me.nbiGroupPanel.Hint = Me.nbiGroupPanel.Caption
            Me.nbiShowHeader.Caption = "Spaltenüberschriften anzeigen/ausblenden" : Me.nbiShowHeader.Hint = Me.nbiShowHeader.Caption
            Me.nbiShowFilter.Caption = "Filterzeile anzeigen/ausblenden" : Me.nbiShowFilter.Hint = Me.nbiShowFilter.Caption
            Me.nbiShowColumnChoose.Caption = "Spaltenauswahl anzeigen/ausblenden" : Me.nbiShowColumnChoose.Hint = Me.nbiShowColumnChoose.Caption
            Me.nbiColumnAutoWidth.Caption = "Optimale Spaltenbreite" : Me.nbiColumnAutoWidth.Hint = Me.nbiColumnAutoWidth.Caption
            Me.nbiShowLayoutbox.Caption = "Layoutbox anzeigen/ausblenden" : Me.nbiShowLayoutbox.Hint = Me.nbiShowLayoutbox.Caption
            Me.nbiExpandAll.Caption = "Alle Positionen ausklappen" : Me.nbiExpandAll.Hint = Me.nbiExpandAll.Caption
            Me.nbiColapsAll.Caption = "Alle Positionen zuklappen" : Me.nbiColapsAll.Hint = Me.nbiColapsAll.Caption
            Me.nbiPrint.Caption = "Drucken" : Me.nbiPrint.Hint = Me.nbiPrint.Caption
            Me.nbiLegend.Caption = "Farblegende anzeigen/ausblenden" : Me.nbiLegend.Hint = Me.nbiLegend.Caption
            Me.nbiLanguage.Caption = "Sprache wählen" : Me.nbiLanguage.Hint = Me.nbiLanguage.Caption
            Me.nbiFTP.Caption = "FTP-Server Verbindung" : Me.nbiFTP.Hint = Me.nbiFTP.Caption
            Me.nbiAlarm.Caption = "Alle Aufträge mit ausgelösten Alarmen anzeigen" : Me.nbiAlarm.Hint = Me.nbiAlarm.Caption
            Me.nbiShowIntern.Caption = "Interne Fertigungsaufträge anzeigen/ausblenden" : Me.nbiShowIntern.Hint = Me.nbiShowIntern.Caption
            Me.nbiShowStatAdmin.Caption = "Statusverwaltung anzeigen" : Me.nbiShowStatAdmin.Hint = Me.nbiShowStatAdmin.Caption
            Me.nbiGewicht.Caption = "Gewicht anzeigen/ausblenden" : Me.nbiGewicht.Hint = Me.nbiGewicht.Caption
            Me.nbiColors.Caption = "Farben neu zuweisen" : Me.nbiColors.Hint = Me.nbiColors.Caption
            Me.nbiPPP.Caption = "PPP" : Me.nbiPPP.Hint = Me.nbiPPP.Caption
            Me.nbiHier.Caption = "Auftragsdaten/Hierarchie" : Me.nbiHier.Hint = Me.nbiHier.Caption
            Me.nbiExcl.Caption = "Aktuelle Anzeige nach Excel exportieren" : Me.nbiExcl.Hint = Me.nbiExcl.Caption
            Me.nbiExDok.Caption = "Externe Dokumente anzeigen" : Me.nbiExDok.Hint = Me.nbiExDok.Caption
            Me.nbiSaveFavos.Caption = "Favoriten speichern" : Me.nbiSaveFavos.Hint = Me.nbiSaveFavos.Caption
            Me.nbiDeleteFavos.Caption = "Favoriten löschen" : Me.nbiDeleteFavos.Hint = Me.nbiDeleteFavos.Caption
#End Region

#Region "Buttons"
            Me.btnSpeichern.Text = "Speichern"
            Me.btnSpeichern.ToolTip = "Speichert Gruppierung, Sortierung und Filter"
            Me.btnLöschen.Text = "Löschen"
            Me.btnLöschen.ToolTip = "Löscht selektiertes Layout"
            Me.btnZurücksetzen.Text = "Zurücksetzten"
            Me.btnZurücksetzen.ToolTip = "Setzt Gruppierung, Sortierung und Filter zurück"
#End Region

#Region "Legende"
            Me.lblRot.Text = "Datum wurde bereits überschritten"
            Me.lblGelb.Text = "Datum ist in dieser Woche"
            Me.lblBlau.Text = "Datum liegt in der nächsten Woche"
            Me.lblGrün.Text = "Datum liegt in der Zukunft"
            Me.lblOrange.Text = "Geplanter Termin wird überschritten"
            Me.lblLightGreen.Text = "Geplanter Termin wird eingehalten"
            ' The group title is assigned, not derived from the current text. It therefore reads
            ' "Kein Rückstand", while the grid column that Englisch calls "Commodity complete"
            ' becomes "Rückstand".
            Me.groupLegendeRückstand.Text = "Kein Rückstand"
            Me.lblKeinRückstand.Text = "      Ja"
            Me.lblRückstand.Text = "Nein       "
#End Region

#Region "Meldungen"
            ' The restart and save-on-close prompt strings are replaced so that later prompts
            ' appear in German.
            Me.Message.Überschrift = "Neustart"
            Me.Message.Meldung = "Einstellungen werden erst nach einem Neustart aktiv." & ControlChars.CrLf & ControlChars.CrLf & "Wollen Sie die Plantafel neu starten?"
            Me.msgWouSav = "Wollen Sie das aktuelle Layout vor dem schließen speichern?"
            Me.msgSav = "Speichern"
#End Region

#Region "Text"
            ' Reverses the title replacements. Because Replace is case-sensitive, only the exact
            ' English phrases written by Englisch are turned back.
            Me.Text = Me.Text.Replace("Planning table", "Plantafel").Replace("Calendar week", "Kalenderwoche")
#End Region

#Region "FTP"
            ' The FTP labels mirror the English section one for one; "Server" and "Port" are
            ' reassigned unchanged.
            Me.groupFTP.Text = "FTP-Authentifikationsdaten"
            Me.ceVerwenden.Text = "Daten auf FTP-Server laden"
            Me.lblServer.Text = "Server"
            Me.lblPort.Text = "Port"
            Me.lblBenutzer.Text = "Benutzername"
            Me.lblKennwort.Text = "Passwort"
            Me.lblPfad.Text = "Pfad"
            Me.groupFtpSuccess.Text = "Upload vollständig"
            Me.lblDatumText.Text = "Datum:"
            Me.lblUhrzeitText.Text = "Zeit:"
            Me.lblSchließen.Text = "Zeit bis zum automatischen Schließen:"
            Me.lblSekunden.Text = "Sekunden"
#End Region

        Catch ex As Exception
            ' As in Englisch, a failure leaves a mix: sections before it are German, and later
            ' ones keep their previous texts.
            WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
        End Try
    End Sub
#End Region

End Class
