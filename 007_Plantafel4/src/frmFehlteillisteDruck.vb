' Lets the user mark rows of a missing-parts list for printing, then prints a master-detail grid
' on a custom paper size and exports a second table to Excel or XML. GridView1 holds the master
' rows and CardView1 the detail cards. The selection buttons and the complete-parts checkbox write
' the Drucken column of dsDrucken's Fehlteile table, and printing filters CardView1 on a column of
' that name. On screen, the cards are coloured by a custom-draw handler. For printing, matching
' format rules are built just before the preview and cleared afterwards, together with the print
' filter. The column layout and the priority customer number are saved between sessions, in an XML
' file and an INI file.
Option Compare Text
Option Explicit On
Option Strict On

Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraPrintingLinks
Imports System.Data.SqlClient
Imports DevExpress.XtraGrid.Views.Card
Imports DevExpress.XtraGrid
Imports DevExpress.Utils
Imports DevExpress.XtraBars
Imports DevExpress.Data
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraEditors
Imports DevExpress.BonusSkins
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports Universal4


Public Class frmFehlteillisteDruck

    ''' <summary>
    ''' Set from outside the form. The selection handlers expect a table named Fehlteile with
    ''' Boolean-like columns Drucken and Komplett.
    ''' </summary>
    Public dsDrucken As DataSet = Nothing
    ''' <summary>
    ''' Source for the export button, which does nothing while this is Nothing.
    ''' </summary>
    Public dtExport As DataTable = Nothing


    'Schließen
    Private Sub btnSchließen_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnSchließen.ItemClick
        Me.Close()
    End Sub

    'Formular drucken, Druckansicht
    Private Sub BarButtonItem1_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnPrint.ItemClick
        Try
            ' Commits a pending checkbox edit in a card, so the print filter sees the latest
            ' Drucken value.
            CardView1.CloseEditor()
            GridView1.Focus()
            txtDruck.Focus()

            ' Only cards marked Drucken are printed, and the checkbox column is hidden so it does
            ' not appear on paper. This replaces any filter set by chkAusblenden; Finally then
            ' empties the filter instead of restoring it.
            CardView1.ActiveFilterString = "[Drucken]=True"
            CardView1.Columns("Drucken").Visible = False

            ' Paper size and margins come from INI section Fehlteilliste, with the third INISRead
            ' argument as the default. Without entries, that is 2340 x 3310 named A1 with margins
            ' 30, 30, 30 and 40.
            Dim PapierBreite = Database.NINI(FileIO.INISRead("Fehlteilliste", "Papier_Breite", 2340, FileIO.TextEncodings.Default, True, False), 0, 0)
            Dim PapierHöhe = Database.NINI(FileIO.INISRead("Fehlteilliste", "Papier_Höhe", 3310, FileIO.TextEncodings.Default, True, False), 0, 0)
            Dim PapierName = Database.NINS(FileIO.INISRead("Fehlteilliste", "Papier_Name", "A1", FileIO.TextEncodings.Default, True, False), "", "")
            Dim RandLinks = Database.NINI(FileIO.INISRead("Fehlteilliste", "Rand_Links", 30, FileIO.TextEncodings.Default, True, False), 0, 0)
            Dim RandRechts = Database.NINI(FileIO.INISRead("Fehlteilliste", "Rand_Rechts", 30, FileIO.TextEncodings.Default, True, False), 0, 0)
            Dim RandOben = Database.NINI(FileIO.INISRead("Fehlteilliste", "Rand_Oben", 30, FileIO.TextEncodings.Default, True, False), 0, 0)
            Dim RandUnten = Database.NINI(FileIO.INISRead("Fehlteilliste", "Rand_Unten", 40, FileIO.TextEncodings.Default, True, False), 0, 0)

            ' Custom-draw colouring is not applied to printed output, so the same three colours
            ' are added as format rules here. They are removed again in Finally.
            Cardview1_CustomPrintRules()

            Dim p As New PrintingSystem
            Dim pl As New PrintableComponentLink
            Dim pf As New PageHeaderFooter

            With p
                .Links.Add(pl)
            End With

            With pf
                ' Whatever is typed into txtDruck becomes the page footer, left-aligned.
                .Footer.Content.Add(txtDruck.Text)
                .Footer.LineAlignment = BrickAlignment.Near
            End With

            With pl
                .Component = GridControl1
                .Landscape = True
                .PaperKind = System.Drawing.Printing.PaperKind.Custom
                .CustomPaperSize = New Size(PapierBreite, PapierHöhe)
                .PaperName = PapierName
                .Margins = New System.Drawing.Printing.Margins(RandLinks, RandRechts, RandOben, RandUnten)

                ' The footer is attached only when some text was entered, so an empty box prints
                ' no footer area.
                If txtDruck.Text.Length > 0 Then .PageHeaderFooter = pf

                ' With NichtModal set in the INI file the preview opens non-modally and this
                ' method continues at once. Otherwise the modal dialog blocks until the preview is
                ' closed.
                If Database.NINB(FileIO.INISRead("Fehlteilliste", "NichtModal", False, FileIO.TextEncodings.Default, True, False), False) Then ' Im Formular drucken
                    .ShowPreview()
                Else
                    .ShowPreviewDialog()
                End If

            End With

        Catch ex As Exception
            FileIO.WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
        Finally
            ' Runs whether printing succeeded or failed, putting the card view back into its
            ' on-screen state.
            CardView1.FormatRules.Clear()
            CardView1.ActiveFilterString = String.Empty
            CardView1.Columns("Drucken").Visible = True
        End Try
    End Sub

    'Alles drucken anwählen
    Private Sub btnSelectAll_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnSelectAll.ItemClick
        Try
            CardView1.CloseEditor()
            Me.Cursor = Cursors.WaitCursor
            ' Hiding the grid while every row is changed avoids repainting it once per row.
            ' Finally shows it again even if the loop throws, for example when dsDrucken is
            ' Nothing.
            GridControl1.Visible = False
            For i = 0 To dsDrucken.Tables("Fehlteile").Rows.Count - 1
                dsDrucken.Tables("Fehlteile").Rows(i)("Drucken") = True
            Next
        Catch ex As Exception
            FileIO.WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
        Finally
            GridControl1.Visible = True
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    'Alles drucken abwählen
    Private Sub btnSelectNone_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnSelectNone.ItemClick
        Try
            CardView1.CloseEditor()
            Me.Cursor = Cursors.WaitCursor
            GridControl1.Visible = False
            For i = 0 To dsDrucken.Tables("Fehlteile").Rows.Count - 1
                dsDrucken.Tables("Fehlteile").Rows(i)("Drucken") = False
            Next
        Catch ex As Exception
            FileIO.WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
        Finally
            GridControl1.Visible = True
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    'Auswahl umschalten
    Private Sub btnSelectSwitch_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnSelectSwitch.ItemClick
        Try
            CardView1.CloseEditor()
            Me.Cursor = Cursors.WaitCursor
            GridControl1.Visible = False
            For i = 0 To dsDrucken.Tables("Fehlteile").Rows.Count - 1
                ' Each row's flag is inverted individually, with False as NINB's fallback before
                ' negation. Rows marked True become False and the others become True.
                dsDrucken.Tables("Fehlteile").Rows(i)("Drucken") = Not Database.NINB(dsDrucken.Tables("Fehlteile").Rows(i)("Drucken"), False)
            Next
        Catch ex As Exception
            FileIO.WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
        Finally
            GridControl1.Visible = True
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    'Layout. Aufbau der Gruppierung
    Private Sub BarButtonItem1_ItemClick_1(sender As Object, e As ItemClickEventArgs) Handles btnLayoutSave.ItemClick
        Try
            'Kontrollliste: Layout speichern
            GridView1.SaveLayoutToXml(Application.StartupPath & "\Fehlteillistendruck.xml")
            MessageBox.Show("Die Anordnung der Spalten wurde gespeichert.", "Layout", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            FileIO.WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)

        End Try

    End Sub

    'Kontrollliste: Layout laden. Formular aufbauen
    Private Sub frmFehlteillisteDruck_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            'Kontrollliste: Layout laden
            If System.IO.File.Exists(Application.StartupPath & "\Fehlteillistendruck.xml") Then
                ' A missing layout file is skipped, and the designer layout stays.
                GridView1.RestoreLayoutFromXml(Application.StartupPath & "\Fehlteillistendruck.xml")
            End If

            ' Sorting is reset after the restore, so a saved layout cannot change the order.
            ' Master rows sort by Liefertermin then Auftrag, and cards by Sortierung then
            ' Artikelnummer, all ascending.
            GridView1.ClearSorting()
            GridView1.Columns("Liefertermin").SortMode = ColumnSortMode.Value
            GridView1.Columns("Liefertermin").SortOrder = ColumnSortOrder.Ascending
            GridView1.Columns("Auftrag").SortMode = ColumnSortMode.Value
            GridView1.Columns("Auftrag").SortOrder = ColumnSortOrder.Ascending
            CardView1.ClearSorting()
            CardView1.Columns("Sortierung").SortMode = ColumnSortMode.Value
            CardView1.Columns("Sortierung").SortOrder = ColumnSortOrder.Ascending
            CardView1.Columns("Artikelnummer").SortMode = ColumnSortMode.Value
            CardView1.Columns("Artikelnummer").SortOrder = ColumnSortOrder.Ascending

            'Aufklappen der Baugruppen / Artikeln
            Dim cnt As Integer = GridView1.RowCount()
            ' Expands every master row at start, so the detail cards are visible without clicking.
            ' RowCount covers only rows the master view currently shows.
            For i As Integer = 0 To cnt - 1
                If GridView1.IsMasterRow(i) Then
                    GridView1.ExpandMasterRow(i)
                End If
            Next

            ' Restores the last priority customer number. Assigning EditValue can raise
            ' EditValueChanged, which writes the same value back to the INI file.
            txtPrioKunde.EditValue = Database.NINS(FileIO.INISRead("PrioKunde", "Kundennummer", String.Empty, FileIO.TextEncodings.Default, True, False), "", "")
        Catch ex As Exception
            FileIO.WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
        End Try
    End Sub

    'Komplette Teile zum Drucken an-/abwählen
    Private Sub chkKomplett_CheckedChanged(sender As Object, e As ItemClickEventArgs) Handles chkKomplett.CheckedChanged
        Try
            CardView1.CloseEditor()
            Me.Cursor = Cursors.WaitCursor
            GridControl1.Visible = False

            ' Only rows with Komplett set are touched, and their Drucken flag follows the
            ' checkbox. Checking marks all complete parts for printing, and unchecking unmarks
            ' them; other rows keep their flags.
            If Not dsDrucken Is Nothing Then
                For i As Integer = 0 To dsDrucken.Tables("Fehlteile").Rows.Count - 1
                    If Database.NINB(dsDrucken.Tables("Fehlteile").Rows(i)("Komplett"), False) Then
                        dsDrucken.Tables("Fehlteile").Rows(i)("Drucken") = chkKomplett.Checked
                    End If
                Next
            End If
        Catch ex As Exception
            FileIO.WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
        Finally
            GridControl1.Visible = True
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    'Prio-Kunde: Nur Prio-Kunde anzeigen
    Private Sub btnPrioKundeFilter_NurKunde_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnPrioKundeFilter_NurKunde.ItemClick
        Try
            ' Single quotes are doubled so the number stays one literal in the filter string. For
            ' example, A'B becomes [Kundennummer]='A''B'. An empty box filters to rows whose
            ' Kundennummer equals the empty string.
            GridView1.ActiveFilterString = "[Kundennummer]='" & Database.NINS(txtPrioKunde.EditValue, "", "").Replace("'", "''") & "'"
        Catch ex As Exception
            FileIO.WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
        End Try
    End Sub

    'Prio-Kunde: Alles außer Prio-Kunde anzeigen
    Private Sub btnPrioKundeFilter_AusserKunde_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnPrioKundeFilter_AusserKunde.ItemClick
        Try
            ' Same escaping as the filter for only the priority customer, negated to show every
            ' other customer.
            GridView1.ActiveFilterString = "NOT [Kundennummer]='" & Database.NINS(txtPrioKunde.EditValue, "", "").Replace("'", "''") & "'"
        Catch ex As Exception
            FileIO.WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
        End Try
    End Sub

    'Prio-Kunde: Kundennummer ändern
    Private Sub txtPrioKunde_EditValueChanged(sender As Object, e As EventArgs) Handles txtPrioKunde.EditValueChanged
        Try
            ' Every change is written to the INI file immediately, so the value survives a restart
            ' without an explicit save.
            FileIO.INISWrite("PrioKunde", "Kundennummer", Database.NINS(txtPrioKunde.EditValue, "", ""), FileIO.TextEncodings.Default, True, False)
        Catch ex As Exception
            FileIO.WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
        End Try
    End Sub

    Private Sub CardView1_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles CardView1.MouseDown
        Try
        Catch ex As Exception

        End Try

    End Sub

    Private Sub GridControl1_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles GridControl1.MouseDown
        Try
        Catch ex As Exception

        End Try

    End Sub

    Private Sub GridControl1_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles GridControl1.MouseMove
        Try
        Catch ex As Exception

        End Try

    End Sub

    Private Sub Label1_DragDrop(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles Label1.DragDrop
    End Sub

    Private Sub Label1_DragEnter(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles Label1.DragEnter
    End Sub


    'Excel Export 
    Private Sub btnExport_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnExport.ItemClick
        Try
            If dtExport Is Nothing Then
                Exit Sub
            End If

            Dim Dlg = New SaveFileDialog
            With Dlg
                .AddExtension = True
                ' Three description/pattern pairs. The file type is chosen below from the
                ' extension of the name entered.
                .Filter = "*.xls|*.xls|*.xlsx|*.xlsx|*.xlm|*.xml"
                .RestoreDirectory = True
                .Title = "Export Fehlteilliste"

                If .ShowDialog() = DialogResult.OK Then
                    Me.Cursor = Cursors.WaitCursor
                    ' Extensions are compared in upper case. A name ending in anything other than
                    ' .xls, .xlsx or .xml closes the dialog without writing a file.
                    If .FileName.ToUpper.EndsWith(".XLS") Then
                        ' gcF only carries the export: it is bound to dtExport for the call and
                        ' unbound right after.
                        gcF.DataSource = dtExport
                        gcF.ExportToXls(.FileName)
                        gcF.DataSource = Nothing
                    ElseIf .FileName.ToUpper.EndsWith(".XLSX") Then
                        gcF.DataSource = dtExport
                        gcF.ExportToXlsx(.FileName)
                        gcF.DataSource = Nothing
                    ElseIf .FileName.ToUpper.EndsWith(".XML") Then
                        ' Writes the schema along with the data, so column types can be restored
                        ' when the file is read back.
                        dtExport.WriteXml(.FileName, XmlWriteMode.WriteSchema, True)
                    End If
                End If
            End With

        Catch ex As Exception
            FileIO.WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
        Finally
            ' Resets the cursor even if the dialog was cancelled or the export threw.
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    'Alles aufklappen
    Private Sub btnAufklappen_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnAufklappen.ItemClick
        Try
            Me.Cursor = Cursors.WaitCursor

            ' Only visible master rows are counted, so rows hidden by a customer filter stay as
            ' they are.
            Dim cnt As Integer = GridView1.RowCount()
            For i As Integer = 0 To cnt - 1
                If GridView1.IsMasterRow(i) Then
                    GridView1.ExpandMasterRow(i)
                End If
            Next
        Catch ex As Exception
            FileIO.WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
        Finally
            Me.Cursor = Cursors.Default
        End Try


    End Sub

    'Alles zuklappen
    Private Sub btnZuklappen_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnZuklappen.ItemClick
        Try
            Me.Cursor = Cursors.WaitCursor

            ' Collapses every visible master row, hiding its detail cards.
            Dim cnt As Integer = GridView1.RowCount()
            For i As Integer = 0 To cnt - 1
                If GridView1.IsMasterRow(i) Then
                    GridView1.CollapseMasterRow(i)
                End If
            Next
        Catch ex As Exception
            FileIO.WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Colours each card field on screen. The checks run in order and the first match wins.
    ''' Einkaufsartikel is yellow; otherwise Komplett is red on white text; otherwise Bestellungen
    ''' vorhanden is green. Under Option Compare Text these string comparisons ignore case anyway.
    ''' </summary>
    Private Sub CardView1_CustomDrawCardFieldValue(sender As Object, e As RowCellCustomDrawEventArgs) Handles CardView1.CustomDrawCardFieldValue
        Try
            Dim gV As CardView = CType(sender, CardView)

            If Database.NINS(gV.GetRowCellValue(e.RowHandle, "Art"), "", "").ToUpper = "EINKAUFSARTIKEL" Then
                e.Appearance.BackColor = Color.FromArgb(255, 255, 128)
                e.Appearance.ForeColor = Color.Black
                e.Appearance.ForeColor = Color.Black

            ElseIf Database.NINB(gV.GetRowCellValue(e.RowHandle, "Komplett"), False) Then
                e.Appearance.BackColor = Color.Red
                e.Appearance.ForeColor = Color.White

            ElseIf Database.NINS(gV.GetRowCellValue(e.RowHandle, "Bestellstatus"), "", "").ToUpper = "BESTELLUNGEN VORHANDEN" Then
                e.Appearance.BackColor = Color.FromArgb(128, 255, 128)
                e.Appearance.ForeColor = Color.Black

            End If

        Catch ex As Exception
            FileIO.WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
        End Try

    End Sub

    ''' <summary>
    ''' Builds three rules for every column of CardView1. Each rule colours that column's cell from
    ''' the value of Bestellstatus, Komplett or Art, so whole cards are coloured when printed.
    ''' StopIfTrue is False, so a later rule is still evaluated after an earlier one matches. With
    ''' 10 columns the result is 30 rules, and that count is returned.
    ''' </summary>
    Private Function Cardview1_CustomPrintRules() As Integer
        Try
            Dim rule As GridFormatRule = Nothing
            Dim ruleValue As FormatConditionRuleValue = Nothing

            ' Clearing first keeps repeated print runs from stacking duplicate rules.
            CardView1.FormatRules.Clear()

            For Each col As DevExpress.XtraGrid.Columns.GridColumn In CardView1.Columns
                'grüne Zeile (Bestellungen vorhanden)
                ruleValue = New FormatConditionRuleValue()
                ruleValue.Appearance.BackColor = Color.FromArgb(128, 255, 128)
                ruleValue.Appearance.ForeColor = Color.Black
                ruleValue.Condition = FormatCondition.Equal
                ruleValue.Value1 = "Bestellungen vorhanden"

                rule = New GridFormatRule()
                rule.ApplyToRow = False
                rule.Column = CardView1.Columns.ColumnByFieldName("Bestellstatus")
                rule.ColumnApplyTo = col
                rule.Enabled = True
                ' The column name plus the condition keeps each rule name unique within the view.
                rule.Name = col.Name & "_Bestellstatus_vorhanden"
                rule.Rule = ruleValue
                rule.StopIfTrue = False
                CardView1.FormatRules.Add(rule)

                'rote Zeile (komplett)
                ruleValue = New FormatConditionRuleValue()
                ruleValue.Appearance.BackColor = Color.Red
                ruleValue.Appearance.ForeColor = Color.White
                ruleValue.Condition = FormatCondition.Equal
                ' Compared against the Boolean True, unlike the string values used by the other
                ' two rules.
                ruleValue.Value1 = True

                rule = New GridFormatRule()
                rule.ApplyToRow = False
                rule.Column = CardView1.Columns.ColumnByFieldName("Komplett")
                rule.ColumnApplyTo = col
                rule.Enabled = True
                rule.Name = col.Name & "_Komplett_Ja"
                rule.Rule = ruleValue
                rule.StopIfTrue = False
                CardView1.FormatRules.Add(rule)

                'gelbe Zeile (Einkaufsartikel)
                ruleValue = New FormatConditionRuleValue()
                ruleValue.Appearance.BackColor = Color.FromArgb(255, 255, 128)
                ruleValue.Appearance.ForeColor = Color.Black
                ruleValue.Condition = FormatCondition.Equal
                ' An exact Equal match on the Art text, while the on-screen check compares in
                ' upper case.
                ruleValue.Value1 = "Einkaufsartikel"

                rule = New GridFormatRule()
                rule.ApplyToRow = False
                rule.Column = CardView1.Columns.ColumnByFieldName("Art")
                rule.ColumnApplyTo = col
                rule.Enabled = True
                rule.Name = col.Name & "_Art_Einkaufsartikel"
                rule.Rule = ruleValue
                rule.StopIfTrue = False
                CardView1.FormatRules.Add(rule)
            Next
            Return CardView1.FormatRules.Count

        Catch ex As Exception
            FileIO.WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
            ' On failure, the number of rules created before the error is returned; printing then
            ' continues with that partial set.
            Return CardView1.FormatRules.Count
        End Try

    End Function

    'Komplett ausblenden
    Private Sub chkAusblenden_CheckedChanged(sender As Object, e As ItemClickEventArgs) Handles chkAusblenden.CheckedChanged
        Try

            If chkAusblenden.Checked Then
                ' Hides complete parts from the card view. A print run replaces this filter and
                ' then empties it, so complete cards reappear while the checkbox stays checked.
                CardView1.ActiveFilterString = "[Komplett] = False"
            Else
                CardView1.ActiveFilterString = String.Empty
            End If
        Catch ex As Exception
            FileIO.WriteErrorLog(ex, Nothing, True, "ERROR.LOG", False)
        End Try
    End Sub
End Class
