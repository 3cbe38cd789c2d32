Partial Public Class frmDetail
    Inherits DevExpress.XtraEditors.XtraForm

    'Hinweis: Die folgende Prozedur ist für den Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart4()
        Dim StyleFormatCondition1 As DevExpress.XtraGrid.StyleFormatCondition = New DevExpress.XtraGrid.StyleFormatCondition()
        Dim StyleFormatCondition2 As DevExpress.XtraGrid.StyleFormatCondition = New DevExpress.XtraGrid.StyleFormatCondition()
        Dim StyleFormatCondition3 As DevExpress.XtraGrid.StyleFormatCondition = New DevExpress.XtraGrid.StyleFormatCondition()
        Dim StyleFormatCondition4 As DevExpress.XtraGrid.StyleFormatCondition = New DevExpress.XtraGrid.StyleFormatCondition()
        '
        'gcolFehlteile_Auftragsposition
        '
        Me.gcolFehlteile_Auftragsposition.FieldName = "Auftragsposition"
        Me.gcolFehlteile_Auftragsposition.Name = "gcolFehlteile_Auftragsposition"
        Me.gcolFehlteile_Auftragsposition.OptionsColumn.AllowEdit = False
        Me.gcolFehlteile_Auftragsposition.OptionsColumn.ReadOnly = True
        Me.gcolFehlteile_Auftragsposition.RowIndex = 1
        Me.gcolFehlteile_Auftragsposition.Visible = True
        Me.gcolFehlteile_Auftragsposition.Width = 137
        '
        'gbFehlteile_Artikeldaten
        '
        Me.gbFehlteile_Artikeldaten.Caption = "Artikeldaten"
        Me.gbFehlteile_Artikeldaten.Columns.Add(Me.gcolFehlteile_Art)
        Me.gbFehlteile_Artikeldaten.Columns.Add(Me.gcolFehlteile_Artikelgruppe)
        Me.gbFehlteile_Artikeldaten.Columns.Add(Me.gcolFehlteile_Artikelnummer)
        Me.gbFehlteile_Artikeldaten.Columns.Add(Me.gcolFehlteile_Bezeichnung1)
        Me.gbFehlteile_Artikeldaten.Columns.Add(Me.gcolFehlteile_Bezeichnung2)
        Me.gbFehlteile_Artikeldaten.Columns.Add(Me.gcolFehlteile_Bezeichnung3)
        Me.gbFehlteile_Artikeldaten.Columns.Add(Me.gcolFehlteile_Bezeichnung4)
        Me.gbFehlteile_Artikeldaten.Columns.Add(Me.gcolFehlteile_Zeichnungsnummer)
        Me.gbFehlteile_Artikeldaten.Name = "gbFehlteile_Artikeldaten"
        Me.gbFehlteile_Artikeldaten.VisibleIndex = 1
        Me.gbFehlteile_Artikeldaten.Width = 710
        '
        'gcolFehlteile_Art
        '
        Me.gcolFehlteile_Art.Caption = "Art"
        Me.gcolFehlteile_Art.FieldName = "Art"
        Me.gcolFehlteile_Art.Name = "gcolFehlteile_Art"
        Me.gcolFehlteile_Art.OptionsColumn.AllowEdit = False
        Me.gcolFehlteile_Art.OptionsColumn.ReadOnly = True
        Me.gcolFehlteile_Art.Visible = True
        Me.gcolFehlteile_Art.Width = 61
        '
        'gcolFehlteile_Artikelgruppe
        '
        Me.gcolFehlteile_Artikelgruppe.Caption = "Artikelgruppe"
        Me.gcolFehlteile_Artikelgruppe.FieldName = "Artikelgruppe"
        Me.gcolFehlteile_Artikelgruppe.Name = "gcolFehlteile_Artikelgruppe"
        Me.gcolFehlteile_Artikelgruppe.OptionsColumn.AllowEdit = False
        Me.gcolFehlteile_Artikelgruppe.OptionsColumn.ReadOnly = True
        Me.gcolFehlteile_Artikelgruppe.Visible = True
        Me.gcolFehlteile_Artikelgruppe.Width = 141
        '
        'gcolFehlteile_Artikelnummer
        '
        Me.gcolFehlteile_Artikelnummer.Caption = "Artikelnummer"
        Me.gcolFehlteile_Artikelnummer.FieldName = "Artikelnummer"
        Me.gcolFehlteile_Artikelnummer.Name = "gcolFehlteile_Artikelnummer"
        Me.gcolFehlteile_Artikelnummer.OptionsColumn.AllowEdit = False
        Me.gcolFehlteile_Artikelnummer.OptionsColumn.ReadOnly = True
        Me.gcolFehlteile_Artikelnummer.Visible = True
        Me.gcolFehlteile_Artikelnummer.Width = 141
        '
        'gcolFehlteile_Bezeichnung1
        '
        Me.gcolFehlteile_Bezeichnung1.Caption = "Bezeichnung1"
        Me.gcolFehlteile_Bezeichnung1.FieldName = "Bezeichnung1"
        Me.gcolFehlteile_Bezeichnung1.Name = "gcolFehlteile_Bezeichnung1"
        Me.gcolFehlteile_Bezeichnung1.OptionsColumn.AllowEdit = False
        Me.gcolFehlteile_Bezeichnung1.OptionsColumn.ReadOnly = True
        Me.gcolFehlteile_Bezeichnung1.Visible = True
        Me.gcolFehlteile_Bezeichnung1.Width = 141
        '
        'gcolFehlteile_Bezeichnung2
        '
        Me.gcolFehlteile_Bezeichnung2.Caption = "Bezeichnung2"
        Me.gcolFehlteile_Bezeichnung2.FieldName = "Bezeichnung2"
        Me.gcolFehlteile_Bezeichnung2.Name = "gcolFehlteile_Bezeichnung2"
        Me.gcolFehlteile_Bezeichnung2.OptionsColumn.AllowEdit = False
        Me.gcolFehlteile_Bezeichnung2.OptionsColumn.ReadOnly = True
        Me.gcolFehlteile_Bezeichnung2.Visible = True
        Me.gcolFehlteile_Bezeichnung2.Width = 226
        '
        'gcolFehlteile_Bezeichnung3
        '
        Me.gcolFehlteile_Bezeichnung3.Caption = "Bezeichnung3"
        Me.gcolFehlteile_Bezeichnung3.FieldName = "Bezeichnung3"
        Me.gcolFehlteile_Bezeichnung3.Name = "gcolFehlteile_Bezeichnung3"
        Me.gcolFehlteile_Bezeichnung3.OptionsColumn.AllowEdit = False
        Me.gcolFehlteile_Bezeichnung3.OptionsColumn.ReadOnly = True
        Me.gcolFehlteile_Bezeichnung3.RowIndex = 1
        Me.gcolFehlteile_Bezeichnung3.Visible = True
        Me.gcolFehlteile_Bezeichnung3.Width = 202
        '
        'gcolFehlteile_Bezeichnung4
        '
        Me.gcolFehlteile_Bezeichnung4.Caption = "Bezeichnung4"
        Me.gcolFehlteile_Bezeichnung4.ColumnEdit = Me.repMemoTexte
        Me.gcolFehlteile_Bezeichnung4.FieldName = "Bezeichnung4"
        Me.gcolFehlteile_Bezeichnung4.Name = "gcolFehlteile_Bezeichnung4"
        Me.gcolFehlteile_Bezeichnung4.OptionsColumn.AllowEdit = False
        Me.gcolFehlteile_Bezeichnung4.OptionsColumn.ReadOnly = True
        Me.gcolFehlteile_Bezeichnung4.RowIndex = 1
        Me.gcolFehlteile_Bezeichnung4.Visible = True
        Me.gcolFehlteile_Bezeichnung4.Width = 282
        '
        'gcolFehlteile_Zeichnungsnummer
        '
        Me.gcolFehlteile_Zeichnungsnummer.Caption = "Zeichnungsnummer"
        Me.gcolFehlteile_Zeichnungsnummer.FieldName = "Zeichnungsnummer"
        Me.gcolFehlteile_Zeichnungsnummer.Name = "gcolFehlteile_Zeichnungsnummer"
        Me.gcolFehlteile_Zeichnungsnummer.OptionsColumn.AllowEdit = False
        Me.gcolFehlteile_Zeichnungsnummer.OptionsColumn.ReadOnly = True
        Me.gcolFehlteile_Zeichnungsnummer.RowIndex = 1
        Me.gcolFehlteile_Zeichnungsnummer.Visible = True
        Me.gcolFehlteile_Zeichnungsnummer.Width = 226
        '
        'gbFehlteile_Mengen
        '
        Me.gbFehlteile_Mengen.Caption = "Mengen"
        Me.gbFehlteile_Mengen.Columns.Add(Me.gcolFehlteile_Auftragsmenge)
        Me.gbFehlteile_Mengen.Columns.Add(Me.gcolFehlteile_Produziert)
        Me.gbFehlteile_Mengen.Columns.Add(Me.gcolFehlteile_Verbraucht)
        Me.gbFehlteile_Mengen.Columns.Add(Me.gcolFehlteile_Kommissioniert)
        Me.gbFehlteile_Mengen.Columns.Add(Me.gcolFehlteile_Benötigt)
        Me.gbFehlteile_Mengen.Columns.Add(Me.gcolFehlteile_Komm_Status)
        Me.gbFehlteile_Mengen.Name = "gbFehlteile_Mengen"
        Me.gbFehlteile_Mengen.VisibleIndex = 2
        Me.gbFehlteile_Mengen.Width = 660
        '
        'gcolFehlteile_Auftragsmenge
        '
        Me.gcolFehlteile_Auftragsmenge.Caption = "Auftragsmenge"
        Me.gcolFehlteile_Auftragsmenge.DisplayFormat.FormatString = "n3"
        Me.gcolFehlteile_Auftragsmenge.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.gcolFehlteile_Auftragsmenge.FieldName = "A_Menge"
        Me.gcolFehlteile_Auftragsmenge.Name = "gcolFehlteile_Auftragsmenge"
        Me.gcolFehlteile_Auftragsmenge.OptionsColumn.AllowEdit = False
        Me.gcolFehlteile_Auftragsmenge.OptionsColumn.ReadOnly = True
        Me.gcolFehlteile_Auftragsmenge.Visible = True
        Me.gcolFehlteile_Auftragsmenge.Width = 109
        '
        'gcolFehlteile_Produziert
        '
        Me.gcolFehlteile_Produziert.Caption = "Produziert"
        Me.gcolFehlteile_Produziert.DisplayFormat.FormatString = "n3"
        Me.gcolFehlteile_Produziert.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.gcolFehlteile_Produziert.FieldName = "Produziert"
        Me.gcolFehlteile_Produziert.Name = "gcolFehlteile_Produziert"
        Me.gcolFehlteile_Produziert.OptionsColumn.AllowEdit = False
        Me.gcolFehlteile_Produziert.OptionsColumn.ReadOnly = True
        Me.gcolFehlteile_Produziert.Visible = True
        Me.gcolFehlteile_Produziert.Width = 109
        '
        'gcolFehlteile_Verbraucht
        '
        Me.gcolFehlteile_Verbraucht.Caption = "Verbraucht"
        Me.gcolFehlteile_Verbraucht.DisplayFormat.FormatString = "n3"
        Me.gcolFehlteile_Verbraucht.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.gcolFehlteile_Verbraucht.FieldName = "Verbraucht"
        Me.gcolFehlteile_Verbraucht.Name = "gcolFehlteile_Verbraucht"
        Me.gcolFehlteile_Verbraucht.OptionsColumn.AllowEdit = False
        Me.gcolFehlteile_Verbraucht.OptionsColumn.ReadOnly = True
        Me.gcolFehlteile_Verbraucht.Visible = True
        Me.gcolFehlteile_Verbraucht.Width = 109
        '
        'gcolFehlteile_Kommissioniert
        '
        Me.gcolFehlteile_Kommissioniert.Caption = "Kommissioniert"
        Me.gcolFehlteile_Kommissioniert.DisplayFormat.FormatString = "n3"
        Me.gcolFehlteile_Kommissioniert.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.gcolFehlteile_Kommissioniert.FieldName = "Kommissioniert"
        Me.gcolFehlteile_Kommissioniert.Name = "gcolFehlteile_Kommissioniert"
        Me.gcolFehlteile_Kommissioniert.OptionsColumn.AllowEdit = False
        Me.gcolFehlteile_Kommissioniert.OptionsColumn.ReadOnly = True
        Me.gcolFehlteile_Kommissioniert.Visible = True
        Me.gcolFehlteile_Kommissioniert.Width = 109
        '
        'gcolFehlteile_Benötigt
        '
        Me.gcolFehlteile_Benötigt.Caption = "Benötigt"
        Me.gcolFehlteile_Benötigt.DisplayFormat.FormatString = "n3"
        Me.gcolFehlteile_Benötigt.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.gcolFehlteile_Benötigt.FieldName = "Benötigt"
        Me.gcolFehlteile_Benötigt.Name = "gcolFehlteile_Benötigt"
        Me.gcolFehlteile_Benötigt.OptionsColumn.AllowEdit = False
        Me.gcolFehlteile_Benötigt.OptionsColumn.ReadOnly = True
        Me.gcolFehlteile_Benötigt.Visible = True
        Me.gcolFehlteile_Benötigt.Width = 109
        '
        'gcolFehlteile_Komm_Status
        '
        Me.gcolFehlteile_Komm_Status.Caption = "Status"
        Me.gcolFehlteile_Komm_Status.ColumnEdit = Me.repKommStatus
        Me.gcolFehlteile_Komm_Status.FieldName = "Status"
        Me.gcolFehlteile_Komm_Status.Name = "gcolFehlteile_Komm_Status"
        Me.gcolFehlteile_Komm_Status.OptionsColumn.AllowEdit = False
        Me.gcolFehlteile_Komm_Status.OptionsColumn.ReadOnly = True
        Me.gcolFehlteile_Komm_Status.Visible = True
        Me.gcolFehlteile_Komm_Status.Width = 115
        '
        'gbFehlteile_Fertigung
        '
        Me.gbFehlteile_Fertigung.Caption = "Status"
        Me.gbFehlteile_Fertigung.Columns.Add(Me.gcolFehlteile_Fertigungsstatus)
        Me.gbFehlteile_Fertigung.Columns.Add(Me.gcolFehlteile_HatBestellungen)
        Me.gbFehlteile_Fertigung.Columns.Add(Me.gcolFehlteile_HatProduktionsaufträge)
        Me.gbFehlteile_Fertigung.Columns.Add(Me.gcolFehlteile_HatLagerbestand)
        Me.gbFehlteile_Fertigung.Columns.Add(Me.gcolFehlteile_SummeLagerbestand)
        Me.gbFehlteile_Fertigung.Name = "gbFehlteile_Fertigung"
        Me.gbFehlteile_Fertigung.VisibleIndex = 3
        Me.gbFehlteile_Fertigung.Width = 278
        '
        'gcolFehlteile_Fertigungsstatus
        '
        Me.gcolFehlteile_Fertigungsstatus.Caption = "Fertigungsstatus"
        Me.gcolFehlteile_Fertigungsstatus.ColumnEdit = Me.repFertigungsstatus
        Me.gcolFehlteile_Fertigungsstatus.FieldName = "Fertigungsstatus"
        Me.gcolFehlteile_Fertigungsstatus.Name = "gcolFehlteile_Fertigungsstatus"
        Me.gcolFehlteile_Fertigungsstatus.OptionsColumn.AllowEdit = False
        Me.gcolFehlteile_Fertigungsstatus.Visible = True
        Me.gcolFehlteile_Fertigungsstatus.Width = 128
        '
        'gcolFehlteile_HatBestellungen
        '
        Me.gcolFehlteile_HatBestellungen.Caption = "B"
        Me.gcolFehlteile_HatBestellungen.ColumnEdit = Me.repHatBestellungen
        Me.gcolFehlteile_HatBestellungen.FieldName = "HatBestellungen"
        Me.gcolFehlteile_HatBestellungen.Name = "gcolFehlteile_HatBestellungen"
        Me.gcolFehlteile_HatBestellungen.OptionsColumn.AllowEdit = False
        Me.gcolFehlteile_HatBestellungen.Visible = True
        Me.gcolFehlteile_HatBestellungen.Width = 25
        '
        'gcolFehlteile_HatProduktionsaufträge
        '
        Me.gcolFehlteile_HatProduktionsaufträge.Caption = "P"
        Me.gcolFehlteile_HatProduktionsaufträge.ColumnEdit = Me.repHatProduktionsaufträge
        Me.gcolFehlteile_HatProduktionsaufträge.FieldName = "HatProduktionsaufträge"
        Me.gcolFehlteile_HatProduktionsaufträge.Name = "gcolFehlteile_HatProduktionsaufträge"
        Me.gcolFehlteile_HatProduktionsaufträge.OptionsColumn.AllowEdit = False
        Me.gcolFehlteile_HatProduktionsaufträge.Visible = True
        Me.gcolFehlteile_HatProduktionsaufträge.Width = 25
        '
        'gcolFehlteile_HatLagerbestand
        '
        Me.gcolFehlteile_HatLagerbestand.Caption = "L"
        Me.gcolFehlteile_HatLagerbestand.ColumnEdit = Me.repHatLagerbestand
        Me.gcolFehlteile_HatLagerbestand.FieldName = "HatLagerbestand"
        Me.gcolFehlteile_HatLagerbestand.Name = "gcolFehlteile_HatLagerbestand"
        Me.gcolFehlteile_HatLagerbestand.OptionsColumn.AllowEdit = False
        Me.gcolFehlteile_HatLagerbestand.Visible = True
        Me.gcolFehlteile_HatLagerbestand.Width = 25
        '
        'gcolFehlteile_SummeLagerbestand
        '
        Me.gcolFehlteile_SummeLagerbestand.Caption = "Lagerbestand"
        Me.gcolFehlteile_SummeLagerbestand.DisplayFormat.FormatString = "n3"
        Me.gcolFehlteile_SummeLagerbestand.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.gcolFehlteile_SummeLagerbestand.FieldName = "SummeLagerbestand"
        Me.gcolFehlteile_SummeLagerbestand.Name = "gcolFehlteile_SummeLagerbestand"
        Me.gcolFehlteile_SummeLagerbestand.OptionsColumn.AllowEdit = False
        Me.gcolFehlteile_SummeLagerbestand.OptionsColumn.ReadOnly = True
        Me.gcolFehlteile_SummeLagerbestand.Visible = True
        '
        'gcolFehlteile_MyKey
        '
        Me.gcolFehlteile_MyKey.Caption = "MyKey"
        Me.gcolFehlteile_MyKey.FieldName = "MyKey"
        Me.gcolFehlteile_MyKey.Name = "gcolFehlteile_MyKey"
        Me.gcolFehlteile_MyKey.OptionsColumn.AllowEdit = False
        Me.gcolFehlteile_MyKey.OptionsColumn.ReadOnly = True
        '
        'gcolFehlteile_Bezeichnung_Englisch
        '
        Me.gcolFehlteile_Bezeichnung_Englisch.Caption = "Bezeichnung_Englisch"
        Me.gcolFehlteile_Bezeichnung_Englisch.ColumnEdit = Me.repMemoTexte
        Me.gcolFehlteile_Bezeichnung_Englisch.FieldName = "Bezeichnung_Englisch"
        Me.gcolFehlteile_Bezeichnung_Englisch.Name = "gcolFehlteile_Bezeichnung_Englisch"
        Me.gcolFehlteile_Bezeichnung_Englisch.OptionsColumn.AllowEdit = False
        Me.gcolFehlteile_Bezeichnung_Englisch.OptionsColumn.ReadOnly = True
        Me.gcolFehlteile_Bezeichnung_Englisch.Visible = True
        '
        'gcolFehlteile_Bezeichnung_Französisch
        '
        Me.gcolFehlteile_Bezeichnung_Französisch.Caption = "Bezeichnung_Französisch"
        Me.gcolFehlteile_Bezeichnung_Französisch.ColumnEdit = Me.repMemoTexte
        Me.gcolFehlteile_Bezeichnung_Französisch.FieldName = "Bezeichnung_Französisch"
        Me.gcolFehlteile_Bezeichnung_Französisch.Name = "gcolFehlteile_Bezeichnung_Französisch"
        Me.gcolFehlteile_Bezeichnung_Französisch.OptionsColumn.AllowEdit = False
        Me.gcolFehlteile_Bezeichnung_Französisch.OptionsColumn.ReadOnly = True
        Me.gcolFehlteile_Bezeichnung_Französisch.Visible = True
        '
        'gcolFehlteile_Artikeleinheit
        '
        Me.gcolFehlteile_Artikeleinheit.Caption = "Artikeleinheit"
        Me.gcolFehlteile_Artikeleinheit.FieldName = "Artikeleinheit"
        Me.gcolFehlteile_Artikeleinheit.Name = "gcolFehlteile_Artikeleinheit"
        Me.gcolFehlteile_Artikeleinheit.OptionsColumn.AllowEdit = False
        Me.gcolFehlteile_Artikeleinheit.OptionsColumn.ReadOnly = True
        Me.gcolFehlteile_Artikeleinheit.Visible = True
        '
        'gvFertigungsschritte
        '
        Me.gvFertigungsschritte.Appearance.BandPanel.BackColor = System.Drawing.Color.Gainsboro
        Me.gvFertigungsschritte.Appearance.BandPanel.Options.UseBackColor = True
        Me.gvFertigungsschritte.Appearance.GroupPanel.BackColor = System.Drawing.Color.Gainsboro
        Me.gvFertigungsschritte.Appearance.GroupPanel.Options.UseBackColor = True
        Me.gvFertigungsschritte.Appearance.HeaderPanel.BackColor = System.Drawing.Color.Gainsboro
        Me.gvFertigungsschritte.Appearance.HeaderPanel.Options.UseBackColor = True
        Me.gvFertigungsschritte.Bands.AddRange(New DevExpress.XtraGrid.Views.BandedGrid.GridBand() {Me.gbFS_Auftragsdaten, Me.gbFS_Fertigungsschritte, Me.gbFS_Status})
        Me.gvFertigungsschritte.Columns.AddRange(New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn() {Me.gcolFS_Auftragsnummer, Me.gcolFS_Auftragsposition, Me.gcolFS_Position, Me.gcolFS_Artikelnummer, Me.gcolFS_Auftragsmenge, Me.gcolFS_FS_Nr, Me.gcolFS_FS_Bezeichnung, Me.gcolFS_FS_Definition, Me.gcolFS_Anzahl, Me.gcolFS_Status})
        Me.gvFertigungsschritte.DetailHeight = 1200
        Me.gvFertigungsschritte.GridControl = Me.gDetailansicht
        Me.gvFertigungsschritte.Name = "gvFertigungsschritte"
        Me.gvFertigungsschritte.OptionsBehavior.AutoExpandAllGroups = True
        Me.gvFertigungsschritte.OptionsPrint.PrintDetails = True
        Me.gvFertigungsschritte.PaintStyleName = "UltraFlat"
        Me.gvFertigungsschritte.SortInfo.AddRange(New DevExpress.XtraGrid.Columns.GridColumnSortInfo() {New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.gcolFS_FS_Nr, DevExpress.Data.ColumnSortOrder.Ascending)})
        '
        'gbFS_Auftragsdaten
        '
        Me.gbFS_Auftragsdaten.Caption = "Auftragsdaten"
        Me.gbFS_Auftragsdaten.Columns.Add(Me.gcolFS_Auftragsnummer)
        Me.gbFS_Auftragsdaten.Columns.Add(Me.gcolFS_Auftragsposition)
        Me.gbFS_Auftragsdaten.Columns.Add(Me.gcolFS_Position)
        Me.gbFS_Auftragsdaten.Columns.Add(Me.gcolFS_Artikelnummer)
        Me.gbFS_Auftragsdaten.Name = "gbFS_Auftragsdaten"
        Me.gbFS_Auftragsdaten.Visible = False
        Me.gbFS_Auftragsdaten.VisibleIndex = -1
        Me.gbFS_Auftragsdaten.Width = 440
        '
        'gcolFS_Auftragsnummer
        '
        Me.gcolFS_Auftragsnummer.Caption = "Auftragsnummer"
        Me.gcolFS_Auftragsnummer.FieldName = "Auftragsnummer"
        Me.gcolFS_Auftragsnummer.Name = "gcolFS_Auftragsnummer"
        Me.gcolFS_Auftragsnummer.OptionsColumn.AllowEdit = False
        Me.gcolFS_Auftragsnummer.OptionsColumn.ReadOnly = True
        Me.gcolFS_Auftragsnummer.Visible = True
        Me.gcolFS_Auftragsnummer.Width = 110
        '
        'gcolFS_Auftragsposition
        '
        Me.gcolFS_Auftragsposition.Caption = "Auftragsposition"
        Me.gcolFS_Auftragsposition.FieldName = "Auftragsposition"
        Me.gcolFS_Auftragsposition.Name = "gcolFS_Auftragsposition"
        Me.gcolFS_Auftragsposition.OptionsColumn.AllowEdit = False
        Me.gcolFS_Auftragsposition.OptionsColumn.ReadOnly = True
        Me.gcolFS_Auftragsposition.Visible = True
        Me.gcolFS_Auftragsposition.Width = 110
        '
        'gcolFS_Position
        '
        Me.gcolFS_Position.Caption = "Position"
        Me.gcolFS_Position.FieldName = "Position"
        Me.gcolFS_Position.Name = "gcolFS_Position"
        Me.gcolFS_Position.OptionsColumn.AllowEdit = False
        Me.gcolFS_Position.OptionsColumn.ReadOnly = True
        Me.gcolFS_Position.Visible = True
        Me.gcolFS_Position.Width = 66
        '
        'gcolFS_Artikelnummer
        '
        Me.gcolFS_Artikelnummer.Caption = "Artikelnummer"
        Me.gcolFS_Artikelnummer.FieldName = "Artikelnummer"
        Me.gcolFS_Artikelnummer.Name = "gcolFS_Artikelnummer"
        Me.gcolFS_Artikelnummer.OptionsColumn.AllowEdit = False
        Me.gcolFS_Artikelnummer.OptionsColumn.ReadOnly = True
        Me.gcolFS_Artikelnummer.Visible = True
        Me.gcolFS_Artikelnummer.Width = 154
        '
        'gbFS_Fertigungsschritte
        '
        Me.gbFS_Fertigungsschritte.Caption = "Fertigungsschritte"
        Me.gbFS_Fertigungsschritte.Columns.Add(Me.gcolFS_FS_Nr)
        Me.gbFS_Fertigungsschritte.Columns.Add(Me.gcolFS_FS_Bezeichnung)
        Me.gbFS_Fertigungsschritte.Columns.Add(Me.gcolFS_FS_Definition)
        Me.gbFS_Fertigungsschritte.Name = "gbFS_Fertigungsschritte"
        Me.gbFS_Fertigungsschritte.VisibleIndex = 0
        Me.gbFS_Fertigungsschritte.Width = 480
        '
        'gcolFS_FS_Nr
        '
        Me.gcolFS_FS_Nr.Caption = "FS_Nr"
        Me.gcolFS_FS_Nr.FieldName = "FS_Nr"
        Me.gcolFS_FS_Nr.Name = "gcolFS_FS_Nr"
        Me.gcolFS_FS_Nr.OptionsColumn.AllowEdit = False
        Me.gcolFS_FS_Nr.OptionsColumn.ReadOnly = True
        Me.gcolFS_FS_Nr.Visible = True
        Me.gcolFS_FS_Nr.Width = 66
        '
        'gcolFS_FS_Bezeichnung
        '
        Me.gcolFS_FS_Bezeichnung.Caption = "Fertigungsschritt"
        Me.gcolFS_FS_Bezeichnung.FieldName = "FS_Bezeichnung"
        Me.gcolFS_FS_Bezeichnung.Name = "gcolFS_FS_Bezeichnung"
        Me.gcolFS_FS_Bezeichnung.OptionsColumn.AllowEdit = False
        Me.gcolFS_FS_Bezeichnung.OptionsColumn.ReadOnly = True
        Me.gcolFS_FS_Bezeichnung.Visible = True
        Me.gcolFS_FS_Bezeichnung.Width = 153
        '
        'gcolFS_FS_Definition
        '
        Me.gcolFS_FS_Definition.Caption = "Definition"
        Me.gcolFS_FS_Definition.ColumnEdit = Me.repMemoTexte
        Me.gcolFS_FS_Definition.FieldName = "FS_Definition"
        Me.gcolFS_FS_Definition.Name = "gcolFS_FS_Definition"
        Me.gcolFS_FS_Definition.OptionsColumn.AllowEdit = False
        Me.gcolFS_FS_Definition.OptionsColumn.ReadOnly = True
        Me.gcolFS_FS_Definition.Visible = True
        Me.gcolFS_FS_Definition.Width = 261
        '
        'gbFS_Status
        '
        Me.gbFS_Status.Caption = "Status"
        Me.gbFS_Status.Columns.Add(Me.gcolFS_Auftragsmenge)
        Me.gbFS_Status.Columns.Add(Me.gcolFS_Anzahl)
        Me.gbFS_Status.Columns.Add(Me.gcolFS_Status)
        Me.gbFS_Status.Name = "gbFS_Status"
        Me.gbFS_Status.VisibleIndex = 1
        Me.gbFS_Status.Width = 400
        '
        'gcolFS_Auftragsmenge
        '
        Me.gcolFS_Auftragsmenge.Caption = "Auftragsmenge"
        Me.gcolFS_Auftragsmenge.DisplayFormat.FormatString = "n3"
        Me.gcolFS_Auftragsmenge.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.gcolFS_Auftragsmenge.FieldName = "Auftragsmenge"
        Me.gcolFS_Auftragsmenge.Name = "gcolFS_Auftragsmenge"
        Me.gcolFS_Auftragsmenge.OptionsColumn.AllowEdit = False
        Me.gcolFS_Auftragsmenge.OptionsColumn.ReadOnly = True
        Me.gcolFS_Auftragsmenge.Visible = True
        Me.gcolFS_Auftragsmenge.Width = 133
        '
        'gcolFS_Anzahl
        '
        Me.gcolFS_Anzahl.Caption = "Anzahl"
        Me.gcolFS_Anzahl.DisplayFormat.FormatString = "n3"
        Me.gcolFS_Anzahl.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.gcolFS_Anzahl.FieldName = "_Anzahl"
        Me.gcolFS_Anzahl.Name = "gcolFS_Anzahl"
        Me.gcolFS_Anzahl.OptionsColumn.AllowEdit = False
        Me.gcolFS_Anzahl.OptionsColumn.ReadOnly = True
        Me.gcolFS_Anzahl.Visible = True
        Me.gcolFS_Anzahl.Width = 133
        '
        'gcolFS_Status
        '
        Me.gcolFS_Status.Caption = "Status"
        Me.gcolFS_Status.ColumnEdit = Me.repFSStatus
        Me.gcolFS_Status.FieldName = "Status"
        Me.gcolFS_Status.Name = "gcolFS_Status"
        Me.gcolFS_Status.OptionsColumn.AllowEdit = False
        Me.gcolFS_Status.OptionsColumn.ReadOnly = True
        Me.gcolFS_Status.Visible = True
        Me.gcolFS_Status.Width = 134
        '
        'gvProduktionsauftrag
        '
        Me.gvProduktionsauftrag.Appearance.BandPanel.BackColor = System.Drawing.Color.LightSteelBlue
        Me.gvProduktionsauftrag.Appearance.BandPanel.Options.UseBackColor = True
        Me.gvProduktionsauftrag.Appearance.GroupPanel.BackColor = System.Drawing.Color.LightSteelBlue
        Me.gvProduktionsauftrag.Appearance.GroupPanel.Options.UseBackColor = True
        Me.gvProduktionsauftrag.Appearance.HeaderPanel.BackColor = System.Drawing.Color.LightSteelBlue
        Me.gvProduktionsauftrag.Appearance.HeaderPanel.Options.UseBackColor = True
        Me.gvProduktionsauftrag.Bands.AddRange(New DevExpress.XtraGrid.Views.BandedGrid.GridBand() {Me.gbProdAuftr_Auftragsdaten, Me.gbProdAuftr_Artikeldaten, Me.gbProdAuftr_Menge, Me.gbProdAuftr_Bemerkungen})
        Me.gvProduktionsauftrag.Columns.AddRange(New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn() {Me.gcolProdAuft_Auftragsnummer, Me.gcolProdAuft_Auftragsposition, Me.gcolProdAuft_Position, Me.gcolProdAuft_Artikelnummer, Me.gcolProdAuft_Bezeichnung1, Me.gcolProdAuft_Bezeichnung2, Me.gcolProdAuft_Bezeichnung3, Me.gcolProdAuft_Bezeichnung4, Me.gcolProdAuft_Bezeichnung_Englisch, Me.gcolProdAuft_Bezeichnung_Französisch, Me.gcolProdAuft_Art, Me.gcolProdAuft_Artikelgruppe, Me.gcolProdAuft_Artikeleinheit, Me.gcolProdAuft_Zeichnungsnummer, Me.gcolProdAuft_Bemerkungen1, Me.gcolProdAuft_Bemerkungen2, Me.gcolProdAuft_Bemerkungen3, Me.gcolProdAuft_Auftragsmenge, Me.gcolProdAuft_WunschKW, Me.gcolProdAuft_LieferKW})
        Me.gvProduktionsauftrag.DetailHeight = 1200
        StyleFormatCondition1.Appearance.BackColor = System.Drawing.Color.AliceBlue
        StyleFormatCondition1.Appearance.Options.UseBackColor = True
        StyleFormatCondition1.ApplyToRow = True
        StyleFormatCondition1.Column = Me.gcolProdAuft_Art
        StyleFormatCondition1.Condition = DevExpress.XtraGrid.FormatConditionEnum.Equal
        StyleFormatCondition1.Value1 = "Einkaufsartikel"
        StyleFormatCondition2.Appearance.BackColor = System.Drawing.Color.Honeydew
        StyleFormatCondition2.Appearance.Options.UseBackColor = True
        StyleFormatCondition2.ApplyToRow = True
        StyleFormatCondition2.Column = Me.gcolProdAuft_Art
        StyleFormatCondition2.Condition = DevExpress.XtraGrid.FormatConditionEnum.Equal
        StyleFormatCondition2.Value1 = "Baugruppe"
        StyleFormatCondition3.Appearance.BackColor = System.Drawing.Color.Linen
        StyleFormatCondition3.Appearance.Options.UseBackColor = True
        StyleFormatCondition3.ApplyToRow = True
        StyleFormatCondition3.Column = Me.gcolProdAuft_Art
        StyleFormatCondition3.Condition = DevExpress.XtraGrid.FormatConditionEnum.Equal
        StyleFormatCondition3.Value1 = "Verkaufsprodukt"
        StyleFormatCondition4.Appearance.BackColor = System.Drawing.Color.Gainsboro
        StyleFormatCondition4.Appearance.Options.UseBackColor = True
        StyleFormatCondition4.ApplyToRow = True
        StyleFormatCondition4.Column = Me.gcolProdAuft_Art
        StyleFormatCondition4.Condition = DevExpress.XtraGrid.FormatConditionEnum.Equal
        StyleFormatCondition4.Value1 = "Bauteil"
        Me.gvProduktionsauftrag.FormatConditions.AddRange(New DevExpress.XtraGrid.StyleFormatCondition() {StyleFormatCondition1, StyleFormatCondition2, StyleFormatCondition3, StyleFormatCondition4})
        Me.gvProduktionsauftrag.GridControl = Me.gDetailansicht
        Me.gvProduktionsauftrag.Name = "gvProduktionsauftrag"
        Me.gvProduktionsauftrag.OptionsBehavior.AutoExpandAllGroups = True
        Me.gvProduktionsauftrag.OptionsDetail.SmartDetailExpandButtonMode = DevExpress.XtraGrid.Views.Grid.DetailExpandButtonMode.CheckAllDetails
        Me.gvProduktionsauftrag.OptionsPrint.PrintDetails = True
        Me.gvProduktionsauftrag.PaintStyleName = "UltraFlat"
        Me.gvProduktionsauftrag.SortInfo.AddRange(New DevExpress.XtraGrid.Columns.GridColumnSortInfo() {New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.gcolProdAuft_Auftragsnummer, DevExpress.Data.ColumnSortOrder.Ascending), New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.gcolProdAuft_Auftragsposition, DevExpress.Data.ColumnSortOrder.Ascending)})
        '
        'gbProdAuftr_Auftragsdaten
        '
        Me.gbProdAuftr_Auftragsdaten.Caption = "Auftragsdaten"
        Me.gbProdAuftr_Auftragsdaten.Columns.Add(Me.gcolProdAuft_Auftragsnummer)
        Me.gbProdAuftr_Auftragsdaten.Columns.Add(Me.gcolProdAuft_WunschKW)
        Me.gbProdAuftr_Auftragsdaten.Columns.Add(Me.gcolProdAuft_LieferKW)
        Me.gbProdAuftr_Auftragsdaten.Columns.Add(Me.gcolProdAuft_Auftragsposition)
        Me.gbProdAuftr_Auftragsdaten.Columns.Add(Me.gcolProdAuft_Position)
        Me.gbProdAuftr_Auftragsdaten.Name = "gbProdAuftr_Auftragsdaten"
        Me.gbProdAuftr_Auftragsdaten.VisibleIndex = 0
        Me.gbProdAuftr_Auftragsdaten.Width = 254
        '
        'gcolProdAuft_Auftragsnummer
        '
        Me.gcolProdAuft_Auftragsnummer.Caption = "Auftragsnummer"
        Me.gcolProdAuft_Auftragsnummer.FieldName = "Auftragsnummer"
        Me.gcolProdAuft_Auftragsnummer.Name = "gcolProdAuft_Auftragsnummer"
        Me.gcolProdAuft_Auftragsnummer.OptionsColumn.AllowEdit = False
        Me.gcolProdAuft_Auftragsnummer.OptionsColumn.ReadOnly = True
        Me.gcolProdAuft_Auftragsnummer.Visible = True
        Me.gcolProdAuft_Auftragsnummer.Width = 113
        '
        'gcolProdAuft_WunschKW
        '
        Me.gcolProdAuft_WunschKW.Caption = "WunschKW"
        Me.gcolProdAuft_WunschKW.DisplayFormat.FormatString = "####.##"
        Me.gcolProdAuft_WunschKW.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
        Me.gcolProdAuft_WunschKW.FieldName = "Wunschtermin"
        Me.gcolProdAuft_WunschKW.Name = "gcolProdAuft_WunschKW"
        Me.gcolProdAuft_WunschKW.Visible = True
        Me.gcolProdAuft_WunschKW.Width = 72
        '
        'gcolProdAuft_LieferKW
        '
        Me.gcolProdAuft_LieferKW.Caption = "LieferKW"
        Me.gcolProdAuft_LieferKW.FieldName = "Liefertermin"
        Me.gcolProdAuft_LieferKW.Name = "gcolProdAuft_LieferKW"
        Me.gcolProdAuft_LieferKW.Visible = True
        Me.gcolProdAuft_LieferKW.Width = 69
        '
        'gcolProdAuft_Auftragsposition
        '
        Me.gcolProdAuft_Auftragsposition.Caption = "Auftragsposition"
        Me.gcolProdAuft_Auftragsposition.FieldName = "Auftragsposition"
        Me.gcolProdAuft_Auftragsposition.Name = "gcolProdAuft_Auftragsposition"
        Me.gcolProdAuft_Auftragsposition.OptionsColumn.AllowEdit = False
        Me.gcolProdAuft_Auftragsposition.OptionsColumn.ReadOnly = True
        Me.gcolProdAuft_Auftragsposition.RowIndex = 1
        Me.gcolProdAuft_Auftragsposition.Visible = True
        Me.gcolProdAuft_Auftragsposition.Width = 113
        '
        'gcolProdAuft_Position
        '
        Me.gcolProdAuft_Position.Caption = "Position"
        Me.gcolProdAuft_Position.FieldName = "Position"
        Me.gcolProdAuft_Position.Name = "gcolProdAuft_Position"
        Me.gcolProdAuft_Position.OptionsColumn.AllowEdit = False
        Me.gcolProdAuft_Position.OptionsColumn.ReadOnly = True
        Me.gcolProdAuft_Position.RowIndex = 1
        Me.gcolProdAuft_Position.Visible = True
        Me.gcolProdAuft_Position.Width = 141
        '
        'gbProdAuftr_Artikeldaten
        '
        Me.gbProdAuftr_Artikeldaten.Caption = "Artikeldaten"
        Me.gbProdAuftr_Artikeldaten.Columns.Add(Me.gcolProdAuft_Art)
        Me.gbProdAuftr_Artikeldaten.Columns.Add(Me.gcolProdAuft_Artikelgruppe)
        Me.gbProdAuftr_Artikeldaten.Columns.Add(Me.gcolProdAuft_Artikelnummer)
        Me.gbProdAuftr_Artikeldaten.Columns.Add(Me.gcolProdAuft_Bezeichnung1)
        Me.gbProdAuftr_Artikeldaten.Columns.Add(Me.gcolProdAuft_Bezeichnung2)
        Me.gbProdAuftr_Artikeldaten.Columns.Add(Me.gcolProdAuft_Bezeichnung3)
        Me.gbProdAuftr_Artikeldaten.Columns.Add(Me.gcolProdAuft_Bezeichnung4)
        Me.gbProdAuftr_Artikeldaten.Columns.Add(Me.gcolProdAuft_Zeichnungsnummer)
        Me.gbProdAuftr_Artikeldaten.Name = "gbProdAuftr_Artikeldaten"
        Me.gbProdAuftr_Artikeldaten.VisibleIndex = 1
        Me.gbProdAuftr_Artikeldaten.Width = 710
        '
        'gcolProdAuft_Art
        '
        Me.gcolProdAuft_Art.Caption = "Art"
        Me.gcolProdAuft_Art.FieldName = "Art"
        Me.gcolProdAuft_Art.Name = "gcolProdAuft_Art"
        Me.gcolProdAuft_Art.OptionsColumn.AllowEdit = False
        Me.gcolProdAuft_Art.OptionsColumn.ReadOnly = True
        Me.gcolProdAuft_Art.Visible = True
        Me.gcolProdAuft_Art.Width = 83
        '
        'gcolProdAuft_Artikelgruppe
        '
        Me.gcolProdAuft_Artikelgruppe.Caption = "Artikelgruppe"
        Me.gcolProdAuft_Artikelgruppe.FieldName = "Artikelgruppe"
        Me.gcolProdAuft_Artikelgruppe.Name = "gcolProdAuft_Artikelgruppe"
        Me.gcolProdAuft_Artikelgruppe.OptionsColumn.AllowEdit = False
        Me.gcolProdAuft_Artikelgruppe.OptionsColumn.ReadOnly = True
        Me.gcolProdAuft_Artikelgruppe.Visible = True
        Me.gcolProdAuft_Artikelgruppe.Width = 142
        '
        'gcolProdAuft_Artikelnummer
        '
        Me.gcolProdAuft_Artikelnummer.Caption = "Artikelnummer"
        Me.gcolProdAuft_Artikelnummer.FieldName = "Artikelnummer"
        Me.gcolProdAuft_Artikelnummer.Name = "gcolProdAuft_Artikelnummer"
        Me.gcolProdAuft_Artikelnummer.OptionsColumn.AllowEdit = False
        Me.gcolProdAuft_Artikelnummer.OptionsColumn.ReadOnly = True
        Me.gcolProdAuft_Artikelnummer.Visible = True
        Me.gcolProdAuft_Artikelnummer.Width = 142
        '
        'gcolProdAuft_Bezeichnung1
        '
        Me.gcolProdAuft_Bezeichnung1.Caption = "Bezeichnung1"
        Me.gcolProdAuft_Bezeichnung1.FieldName = "Bezeichnung1"
        Me.gcolProdAuft_Bezeichnung1.Name = "gcolProdAuft_Bezeichnung1"
        Me.gcolProdAuft_Bezeichnung1.OptionsColumn.AllowEdit = False
        Me.gcolProdAuft_Bezeichnung1.OptionsColumn.ReadOnly = True
        Me.gcolProdAuft_Bezeichnung1.Visible = True
        Me.gcolProdAuft_Bezeichnung1.Width = 142
        '
        'gcolProdAuft_Bezeichnung2
        '
        Me.gcolProdAuft_Bezeichnung2.Caption = "Bezeichnung2"
        Me.gcolProdAuft_Bezeichnung2.FieldName = "Bezeichnung2"
        Me.gcolProdAuft_Bezeichnung2.Name = "gcolProdAuft_Bezeichnung2"
        Me.gcolProdAuft_Bezeichnung2.OptionsColumn.AllowEdit = False
        Me.gcolProdAuft_Bezeichnung2.OptionsColumn.ReadOnly = True
        Me.gcolProdAuft_Bezeichnung2.Visible = True
        Me.gcolProdAuft_Bezeichnung2.Width = 201
        '
        'gcolProdAuft_Bezeichnung3
        '
        Me.gcolProdAuft_Bezeichnung3.Caption = "Bezeichnung3"
        Me.gcolProdAuft_Bezeichnung3.FieldName = "Bezeichnung3"
        Me.gcolProdAuft_Bezeichnung3.Name = "gcolProdAuft_Bezeichnung3"
        Me.gcolProdAuft_Bezeichnung3.OptionsColumn.AllowEdit = False
        Me.gcolProdAuft_Bezeichnung3.OptionsColumn.ReadOnly = True
        Me.gcolProdAuft_Bezeichnung3.RowIndex = 1
        Me.gcolProdAuft_Bezeichnung3.Visible = True
        Me.gcolProdAuft_Bezeichnung3.Width = 225
        '
        'gcolProdAuft_Bezeichnung4
        '
        Me.gcolProdAuft_Bezeichnung4.Caption = "Bezeichnung4"
        Me.gcolProdAuft_Bezeichnung4.ColumnEdit = Me.repMemoTexte
        Me.gcolProdAuft_Bezeichnung4.FieldName = "Bezeichnung4"
        Me.gcolProdAuft_Bezeichnung4.Name = "gcolProdAuft_Bezeichnung4"
        Me.gcolProdAuft_Bezeichnung4.OptionsColumn.AllowEdit = False
        Me.gcolProdAuft_Bezeichnung4.OptionsColumn.ReadOnly = True
        Me.gcolProdAuft_Bezeichnung4.RowIndex = 1
        Me.gcolProdAuft_Bezeichnung4.Visible = True
        Me.gcolProdAuft_Bezeichnung4.Width = 284
        '
        'gcolProdAuft_Zeichnungsnummer
        '
        Me.gcolProdAuft_Zeichnungsnummer.Caption = "Zeichnungsnummer"
        Me.gcolProdAuft_Zeichnungsnummer.FieldName = "Zeichnungsnummer"
        Me.gcolProdAuft_Zeichnungsnummer.Name = "gcolProdAuft_Zeichnungsnummer"
        Me.gcolProdAuft_Zeichnungsnummer.OptionsColumn.AllowEdit = False
        Me.gcolProdAuft_Zeichnungsnummer.OptionsColumn.ReadOnly = True
        Me.gcolProdAuft_Zeichnungsnummer.RowIndex = 1
        Me.gcolProdAuft_Zeichnungsnummer.Visible = True
        Me.gcolProdAuft_Zeichnungsnummer.Width = 201
        '
        'gbProdAuftr_Menge
        '
        Me.gbProdAuftr_Menge.Caption = "Menge"
        Me.gbProdAuftr_Menge.Columns.Add(Me.gcolProdAuft_Auftragsmenge)
        Me.gbProdAuftr_Menge.Columns.Add(Me.gcolProdAuft_Artikeleinheit)
        Me.gbProdAuftr_Menge.Name = "gbProdAuftr_Menge"
        Me.gbProdAuftr_Menge.VisibleIndex = 2
        Me.gbProdAuftr_Menge.Width = 200
        '
        'gcolProdAuft_Auftragsmenge
        '
        Me.gcolProdAuft_Auftragsmenge.Caption = "Auftragsmenge"
        Me.gcolProdAuft_Auftragsmenge.DisplayFormat.FormatString = "n3"
        Me.gcolProdAuft_Auftragsmenge.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.gcolProdAuft_Auftragsmenge.FieldName = "Auftragsmenge"
        Me.gcolProdAuft_Auftragsmenge.Name = "gcolProdAuft_Auftragsmenge"
        Me.gcolProdAuft_Auftragsmenge.OptionsColumn.AllowEdit = False
        Me.gcolProdAuft_Auftragsmenge.OptionsColumn.ReadOnly = True
        Me.gcolProdAuft_Auftragsmenge.Visible = True
        Me.gcolProdAuft_Auftragsmenge.Width = 100
        '
        'gcolProdAuft_Artikeleinheit
        '
        Me.gcolProdAuft_Artikeleinheit.Caption = "Artikeleinheit"
        Me.gcolProdAuft_Artikeleinheit.FieldName = "Artikeleinheit"
        Me.gcolProdAuft_Artikeleinheit.Name = "gcolProdAuft_Artikeleinheit"
        Me.gcolProdAuft_Artikeleinheit.OptionsColumn.AllowEdit = False
        Me.gcolProdAuft_Artikeleinheit.OptionsColumn.ReadOnly = True
        Me.gcolProdAuft_Artikeleinheit.Visible = True
        Me.gcolProdAuft_Artikeleinheit.Width = 100
        '
        'gbProdAuftr_Bemerkungen
        '
        Me.gbProdAuftr_Bemerkungen.Caption = "Bemerkungen"
        Me.gbProdAuftr_Bemerkungen.Columns.Add(Me.gcolProdAuft_Bemerkungen1)
        Me.gbProdAuftr_Bemerkungen.Columns.Add(Me.gcolProdAuft_Bemerkungen2)
        Me.gbProdAuftr_Bemerkungen.Columns.Add(Me.gcolProdAuft_Bemerkungen3)
    End Sub

End Class
