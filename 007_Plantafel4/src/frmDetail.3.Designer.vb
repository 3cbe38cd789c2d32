Partial Class frmDetail
    Inherits DevExpress.XtraEditors.XtraForm

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart3()
        Dim StyleFormatCondition1 As DevExpress.XtraGrid.StyleFormatCondition = New DevExpress.XtraGrid.StyleFormatCondition()
        Dim StyleFormatCondition12 As DevExpress.XtraGrid.StyleFormatCondition = New DevExpress.XtraGrid.StyleFormatCondition()
        Dim StyleFormatCondition13 As DevExpress.XtraGrid.StyleFormatCondition = New DevExpress.XtraGrid.StyleFormatCondition()
        Dim StyleFormatCondition14 As DevExpress.XtraGrid.StyleFormatCondition = New DevExpress.XtraGrid.StyleFormatCondition()
        Me.gcolFertFehl_Auftragsposition.Width = 110
        Me.gcolFertFehl_Position.Caption = "Position"
        Me.gcolFertFehl_Position.FieldName = "Position"
        Me.gcolFertFehl_Position.Name = "gcolFertFehl_Position"
        Me.gcolFertFehl_Position.OptionsColumn.AllowEdit = False
        Me.gcolFertFehl_Position.OptionsColumn.ReadOnly = True
        Me.gcolFertFehl_Position.Visible = True
        Me.gcolFertFehl_Position.Width = 68
        Me.gcolFertFehl_Artikelnummer.Caption = "Artikelnummer"
        Me.gcolFertFehl_Artikelnummer.FieldName = "Artikelnummer"
        Me.gcolFertFehl_Artikelnummer.Name = "gcolFertFehl_Artikelnummer"
        Me.gcolFertFehl_Artikelnummer.OptionsColumn.AllowEdit = False
        Me.gcolFertFehl_Artikelnummer.OptionsColumn.ReadOnly = True
        Me.gcolFertFehl_Artikelnummer.Visible = True
        Me.gcolFertFehl_Artikelnummer.Width = 152
        '
        'gbFertFehl_Fertigungsschritte
        '
        Me.gbFertFehl_Fertigungsschritte.Caption = "Fertigungsschritte"
        Me.gbFertFehl_Fertigungsschritte.Columns.Add(Me.gcolFertFehl_FS_Nr)
        Me.gbFertFehl_Fertigungsschritte.Columns.Add(Me.gcolFertFehl_FS_Bezeichnung)
        Me.gbFertFehl_Fertigungsschritte.Columns.Add(Me.gcolFertFehl_FS_Definition)
        Me.gbFertFehl_Fertigungsschritte.Name = "gbFertFehl_Fertigungsschritte"
        Me.gbFertFehl_Fertigungsschritte.VisibleIndex = 0
        Me.gbFertFehl_Fertigungsschritte.Width = 480
        '
        'gcolFertFehl_FS_Nr
        '
        Me.gcolFertFehl_FS_Nr.Caption = "FS_Nr"
        Me.gcolFertFehl_FS_Nr.FieldName = "FS_Nr"
        Me.gcolFertFehl_FS_Nr.Name = "gcolFertFehl_FS_Nr"
        Me.gcolFertFehl_FS_Nr.OptionsColumn.AllowEdit = False
        Me.gcolFertFehl_FS_Nr.OptionsColumn.ReadOnly = True
        Me.gcolFertFehl_FS_Nr.Visible = True
        Me.gcolFertFehl_FS_Nr.Width = 68
        '
        'gcolFertFehl_FS_Bezeichnung
        '
        Me.gcolFertFehl_FS_Bezeichnung.Caption = "Fertigungsschritt"
        Me.gcolFertFehl_FS_Bezeichnung.FieldName = "FS_Bezeichnung"
        Me.gcolFertFehl_FS_Bezeichnung.Name = "gcolFertFehl_FS_Bezeichnung"
        Me.gcolFertFehl_FS_Bezeichnung.OptionsColumn.AllowEdit = False
        Me.gcolFertFehl_FS_Bezeichnung.OptionsColumn.ReadOnly = True
        Me.gcolFertFehl_FS_Bezeichnung.Visible = True
        Me.gcolFertFehl_FS_Bezeichnung.Width = 176
        '
        'gcolFertFehl_FS_Definition
        '
        Me.gcolFertFehl_FS_Definition.Caption = "Definition"
        Me.gcolFertFehl_FS_Definition.ColumnEdit = Me.repMemoTexte
        Me.gcolFertFehl_FS_Definition.FieldName = "FS_Definition"
        Me.gcolFertFehl_FS_Definition.Name = "gcolFertFehl_FS_Definition"
        Me.gcolFertFehl_FS_Definition.OptionsColumn.AllowEdit = False
        Me.gcolFertFehl_FS_Definition.OptionsColumn.ReadOnly = True
        Me.gcolFertFehl_FS_Definition.Visible = True
        Me.gcolFertFehl_FS_Definition.Width = 236
        '
        'gbFertFehl_Status
        '
        Me.gbFertFehl_Status.Caption = "Status"
        Me.gbFertFehl_Status.Columns.Add(Me.gcolFertFehl_Auftragsmenge)
        Me.gbFertFehl_Status.Columns.Add(Me.gcolFertFehl_Anzahl)
        Me.gbFertFehl_Status.Columns.Add(Me.gcolFertFehl_Status)
        Me.gbFertFehl_Status.Name = "gbFertFehl_Status"
        Me.gbFertFehl_Status.VisibleIndex = 1
        Me.gbFertFehl_Status.Width = 400
        '
        'gcolFertFehl_Auftragsmenge
        '
        Me.gcolFertFehl_Auftragsmenge.Caption = "Auftragsmenge"
        Me.gcolFertFehl_Auftragsmenge.DisplayFormat.FormatString = "n3"
        Me.gcolFertFehl_Auftragsmenge.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.gcolFertFehl_Auftragsmenge.FieldName = "Auftragsmenge"
        Me.gcolFertFehl_Auftragsmenge.Name = "gcolFertFehl_Auftragsmenge"
        Me.gcolFertFehl_Auftragsmenge.OptionsColumn.AllowEdit = False
        Me.gcolFertFehl_Auftragsmenge.OptionsColumn.ReadOnly = True
        Me.gcolFertFehl_Auftragsmenge.Visible = True
        Me.gcolFertFehl_Auftragsmenge.Width = 133
        '
        'gcolFertFehl_Anzahl
        '
        Me.gcolFertFehl_Anzahl.Caption = "Anzahl"
        Me.gcolFertFehl_Anzahl.DisplayFormat.FormatString = "n3"
        Me.gcolFertFehl_Anzahl.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.gcolFertFehl_Anzahl.FieldName = "_Anzahl"
        Me.gcolFertFehl_Anzahl.Name = "gcolFertFehl_Anzahl"
        Me.gcolFertFehl_Anzahl.OptionsColumn.AllowEdit = False
        Me.gcolFertFehl_Anzahl.OptionsColumn.ReadOnly = True
        Me.gcolFertFehl_Anzahl.Visible = True
        Me.gcolFertFehl_Anzahl.Width = 133
        '
        'gcolFertFehl_Status
        '
        Me.gcolFertFehl_Status.Caption = "Status"
        Me.gcolFertFehl_Status.ColumnEdit = Me.repFSStatus
        Me.gcolFertFehl_Status.FieldName = "Status"
        Me.gcolFertFehl_Status.Name = "gcolFertFehl_Status"
        Me.gcolFertFehl_Status.OptionsColumn.AllowEdit = False
        Me.gcolFertFehl_Status.OptionsColumn.ReadOnly = True
        Me.gcolFertFehl_Status.Visible = True
        Me.gcolFertFehl_Status.Width = 134
        '
        'gvBestellungen_Verkaufsprodukt
        '
        Me.gvBestellungen_Verkaufsprodukt.Appearance.BandPanel.BackColor = System.Drawing.Color.LightSkyBlue
        Me.gvBestellungen_Verkaufsprodukt.Appearance.BandPanel.Options.UseBackColor = True
        Me.gvBestellungen_Verkaufsprodukt.Appearance.GroupPanel.BackColor = System.Drawing.Color.LightSkyBlue
        Me.gvBestellungen_Verkaufsprodukt.Appearance.GroupPanel.Options.UseBackColor = True
        Me.gvBestellungen_Verkaufsprodukt.Appearance.HeaderPanel.BackColor = System.Drawing.Color.LightSkyBlue
        Me.gvBestellungen_Verkaufsprodukt.Appearance.HeaderPanel.Options.UseBackColor = True
        Me.gvBestellungen_Verkaufsprodukt.Bands.AddRange(New DevExpress.XtraGrid.Views.BandedGrid.GridBand() {Me.gbBestVerk_Kopfdaten, Me.gbBestVerk_Termine, Me.gbBestVerk_Positionsdaten})
        Me.gvBestellungen_Verkaufsprodukt.Columns.AddRange(New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn() {Me.gcolBestVerk_Belegnummer, Me.gcolBestVerk_Belegdatum, Me.gcolBestVerk_Lieferantennummer, Me.gcolBestVerk_Lieferant, Me.gcolBestVerk_Position, Me.gcolBestVerk_Artikelnummer, Me.gcolBestVerk_Bestelltext1, Me.gcolBestVerk_Bestelltext2, Me.gcolBestVerk_Bestelltext3, Me.gcolBestVerk_Bestelltext4, Me.gcolBestVerk_Bestellmenge, Me.gcolBestVerk_Rückstand, Me.gcolBestVerk_BestätigteMenge, Me.gcolBestVerk_GTermin, Me.gcolBestVerk_GTerminKW, Me.gcolBestVerk_BTermin, Me.gcolBestVerk_BTerminKW})
        Me.gvBestellungen_Verkaufsprodukt.DetailHeight = 1200
        Me.gvBestellungen_Verkaufsprodukt.GridControl = Me.gDetailansicht
        Me.gvBestellungen_Verkaufsprodukt.GroupCount = 1
        Me.gvBestellungen_Verkaufsprodukt.Name = "gvBestellungen_Verkaufsprodukt"
        Me.gvBestellungen_Verkaufsprodukt.OptionsBehavior.AutoExpandAllGroups = True
        Me.gvBestellungen_Verkaufsprodukt.OptionsPrint.PrintDetails = True
        Me.gvBestellungen_Verkaufsprodukt.PaintStyleName = "UltraFlat"
        Me.gvBestellungen_Verkaufsprodukt.SortInfo.AddRange(New DevExpress.XtraGrid.Columns.GridColumnSortInfo() {New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.gcolBestVerk_Belegnummer, DevExpress.Data.ColumnSortOrder.Ascending), New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.gcolBestVerk_Position, DevExpress.Data.ColumnSortOrder.Ascending), New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.gcolBestVerk_BTermin, DevExpress.Data.ColumnSortOrder.Descending)})
        '
        'gbBestVerk_Kopfdaten
        '
        Me.gbBestVerk_Kopfdaten.Caption = "Kopfdaten"
        Me.gbBestVerk_Kopfdaten.Columns.Add(Me.gcolBestVerk_Belegnummer)
        Me.gbBestVerk_Kopfdaten.Columns.Add(Me.gcolBestVerk_Belegdatum)
        Me.gbBestVerk_Kopfdaten.Columns.Add(Me.gcolBestVerk_Lieferantennummer)
        Me.gbBestVerk_Kopfdaten.Columns.Add(Me.gcolBestVerk_Lieferant)
        Me.gbBestVerk_Kopfdaten.Name = "gbBestVerk_Kopfdaten"
        Me.gbBestVerk_Kopfdaten.VisibleIndex = 0
        Me.gbBestVerk_Kopfdaten.Width = 450
        '
        'gcolBestVerk_Belegnummer
        '
        Me.gcolBestVerk_Belegnummer.Caption = "Belegnummer"
        Me.gcolBestVerk_Belegnummer.FieldName = "Belegnummer"
        Me.gcolBestVerk_Belegnummer.Name = "gcolBestVerk_Belegnummer"
        Me.gcolBestVerk_Belegnummer.OptionsColumn.AllowEdit = False
        Me.gcolBestVerk_Belegnummer.OptionsColumn.ReadOnly = True
        Me.gcolBestVerk_Belegnummer.Visible = True
        Me.gcolBestVerk_Belegnummer.Width = 112
        '
        'gcolBestVerk_Belegdatum
        '
        Me.gcolBestVerk_Belegdatum.Caption = "Belegdatum"
        Me.gcolBestVerk_Belegdatum.FieldName = "Belegdatum"
        Me.gcolBestVerk_Belegdatum.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.gcolBestVerk_Belegdatum.Name = "gcolBestVerk_Belegdatum"
        Me.gcolBestVerk_Belegdatum.OptionsColumn.AllowEdit = False
        Me.gcolBestVerk_Belegdatum.OptionsColumn.ReadOnly = True
        Me.gcolBestVerk_Belegdatum.Visible = True
        Me.gcolBestVerk_Belegdatum.Width = 85
        '
        'gcolBestVerk_Lieferantennummer
        '
        Me.gcolBestVerk_Lieferantennummer.Caption = "Lieferantennummer"
        Me.gcolBestVerk_Lieferantennummer.FieldName = "Lieferantennummer"
        Me.gcolBestVerk_Lieferantennummer.Name = "gcolBestVerk_Lieferantennummer"
        Me.gcolBestVerk_Lieferantennummer.OptionsColumn.AllowEdit = False
        Me.gcolBestVerk_Lieferantennummer.OptionsColumn.ReadOnly = True
        Me.gcolBestVerk_Lieferantennummer.Visible = True
        Me.gcolBestVerk_Lieferantennummer.Width = 111
        '
        'gcolBestVerk_Lieferant
        '
        Me.gcolBestVerk_Lieferant.Caption = "Lieferant"
        Me.gcolBestVerk_Lieferant.FieldName = "Lieferant"
        Me.gcolBestVerk_Lieferant.Name = "gcolBestVerk_Lieferant"
        Me.gcolBestVerk_Lieferant.OptionsColumn.AllowEdit = False
        Me.gcolBestVerk_Lieferant.OptionsColumn.ReadOnly = True
        Me.gcolBestVerk_Lieferant.Visible = True
        Me.gcolBestVerk_Lieferant.Width = 142
        '
        'gbBestVerk_Termine
        '
        Me.gbBestVerk_Termine.Caption = "Termine"
        Me.gbBestVerk_Termine.Columns.Add(Me.gcolBestVerk_GTermin)
        Me.gbBestVerk_Termine.Columns.Add(Me.gcolBestVerk_BTermin)
        Me.gbBestVerk_Termine.Name = "gbBestVerk_Termine"
        Me.gbBestVerk_Termine.VisibleIndex = 1
        Me.gbBestVerk_Termine.Width = 225
        '
        'gcolBestVerk_GTermin
        '
        Me.gcolBestVerk_GTermin.Caption = "gewünschter Termin"
        Me.gcolBestVerk_GTermin.FieldName = "GTermin"
        Me.gcolBestVerk_GTermin.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.gcolBestVerk_GTermin.Name = "gcolBestVerk_GTermin"
        Me.gcolBestVerk_GTermin.OptionsColumn.AllowEdit = False
        Me.gcolBestVerk_GTermin.OptionsColumn.ReadOnly = True
        Me.gcolBestVerk_GTermin.Visible = True
        Me.gcolBestVerk_GTermin.Width = 111
        '
        'gcolBestVerk_BTermin
        '
        Me.gcolBestVerk_BTermin.Caption = "bestätigter Termin"
        Me.gcolBestVerk_BTermin.FieldName = "BTermin"
        Me.gcolBestVerk_BTermin.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.gcolBestVerk_BTermin.Name = "gcolBestVerk_BTermin"
        Me.gcolBestVerk_BTermin.OptionsColumn.AllowEdit = False
        Me.gcolBestVerk_BTermin.OptionsColumn.ReadOnly = True
        Me.gcolBestVerk_BTermin.Visible = True
        Me.gcolBestVerk_BTermin.Width = 114
        '
        'gbBestVerk_Positionsdaten
        '
        Me.gbBestVerk_Positionsdaten.Caption = "Positionsdaten"
        Me.gbBestVerk_Positionsdaten.Columns.Add(Me.gcolBestVerk_Position)
        Me.gbBestVerk_Positionsdaten.Columns.Add(Me.gcolBestVerk_Artikelnummer)
        Me.gbBestVerk_Positionsdaten.Columns.Add(Me.gcolBestVerk_Bestelltext1)
        Me.gbBestVerk_Positionsdaten.Columns.Add(Me.gcolBestVerk_Bestelltext2)
        Me.gbBestVerk_Positionsdaten.Columns.Add(Me.gcolBestVerk_Bestelltext3)
        Me.gbBestVerk_Positionsdaten.Columns.Add(Me.gcolBestVerk_Bestelltext4)
        Me.gbBestVerk_Positionsdaten.Columns.Add(Me.gcolBestVerk_Bestellmenge)
        Me.gbBestVerk_Positionsdaten.Columns.Add(Me.gcolBestVerk_Rückstand)
        Me.gbBestVerk_Positionsdaten.Name = "gbBestVerk_Positionsdaten"
        Me.gbBestVerk_Positionsdaten.VisibleIndex = 2
        Me.gbBestVerk_Positionsdaten.Width = 800
        '
        'gcolBestVerk_Position
        '
        Me.gcolBestVerk_Position.Caption = "Position"
        Me.gcolBestVerk_Position.FieldName = "Position"
        Me.gcolBestVerk_Position.Name = "gcolBestVerk_Position"
        Me.gcolBestVerk_Position.OptionsColumn.AllowEdit = False
        Me.gcolBestVerk_Position.OptionsColumn.ReadOnly = True
        Me.gcolBestVerk_Position.Visible = True
        Me.gcolBestVerk_Position.Width = 64
        '
        'gcolBestVerk_Artikelnummer
        '
        Me.gcolBestVerk_Artikelnummer.Caption = "Artikelnummer"
        Me.gcolBestVerk_Artikelnummer.FieldName = "Artikelnummer"
        Me.gcolBestVerk_Artikelnummer.Name = "gcolBestVerk_Artikelnummer"
        Me.gcolBestVerk_Artikelnummer.OptionsColumn.AllowEdit = False
        Me.gcolBestVerk_Artikelnummer.OptionsColumn.ReadOnly = True
        Me.gcolBestVerk_Artikelnummer.Visible = True
        Me.gcolBestVerk_Artikelnummer.Width = 99
        '
        'gcolBestVerk_Bestelltext1
        '
        Me.gcolBestVerk_Bestelltext1.Caption = "Bestelltext1"
        Me.gcolBestVerk_Bestelltext1.FieldName = "Bestelltext1"
        Me.gcolBestVerk_Bestelltext1.Name = "gcolBestVerk_Bestelltext1"
        Me.gcolBestVerk_Bestelltext1.OptionsColumn.AllowEdit = False
        Me.gcolBestVerk_Bestelltext1.OptionsColumn.ReadOnly = True
        Me.gcolBestVerk_Bestelltext1.Visible = True
        Me.gcolBestVerk_Bestelltext1.Width = 99
        '
        'gcolBestVerk_Bestelltext2
        '
        Me.gcolBestVerk_Bestelltext2.Caption = "Bestelltext2"
        Me.gcolBestVerk_Bestelltext2.FieldName = "Bestelltext2"
        Me.gcolBestVerk_Bestelltext2.Name = "gcolBestVerk_Bestelltext2"
        Me.gcolBestVerk_Bestelltext2.OptionsColumn.AllowEdit = False
        Me.gcolBestVerk_Bestelltext2.OptionsColumn.ReadOnly = True
        Me.gcolBestVerk_Bestelltext2.Visible = True
        Me.gcolBestVerk_Bestelltext2.Width = 99
        '
        'gcolBestVerk_Bestelltext3
        '
        Me.gcolBestVerk_Bestelltext3.Caption = "Bestelltext3"
        Me.gcolBestVerk_Bestelltext3.FieldName = "Bestelltext3"
        Me.gcolBestVerk_Bestelltext3.Name = "gcolBestVerk_Bestelltext3"
        Me.gcolBestVerk_Bestelltext3.OptionsColumn.AllowEdit = False
        Me.gcolBestVerk_Bestelltext3.OptionsColumn.ReadOnly = True
        Me.gcolBestVerk_Bestelltext3.Visible = True
        Me.gcolBestVerk_Bestelltext3.Width = 99
        '
        'gcolBestVerk_Bestelltext4
        '
        Me.gcolBestVerk_Bestelltext4.Caption = "Bestelltext4"
        Me.gcolBestVerk_Bestelltext4.FieldName = "Bestelltext4"
        Me.gcolBestVerk_Bestelltext4.Name = "gcolBestVerk_Bestelltext4"
        Me.gcolBestVerk_Bestelltext4.OptionsColumn.AllowEdit = False
        Me.gcolBestVerk_Bestelltext4.OptionsColumn.ReadOnly = True
        Me.gcolBestVerk_Bestelltext4.Visible = True
        Me.gcolBestVerk_Bestelltext4.Width = 99
        '
        'gcolBestVerk_Bestellmenge
        '
        Me.gcolBestVerk_Bestellmenge.Caption = "Bestellmenge"
        Me.gcolBestVerk_Bestellmenge.DisplayFormat.FormatString = "n3"
        Me.gcolBestVerk_Bestellmenge.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.gcolBestVerk_Bestellmenge.FieldName = "Bestellmenge"
        Me.gcolBestVerk_Bestellmenge.Name = "gcolBestVerk_Bestellmenge"
        Me.gcolBestVerk_Bestellmenge.OptionsColumn.AllowEdit = False
        Me.gcolBestVerk_Bestellmenge.OptionsColumn.ReadOnly = True
        Me.gcolBestVerk_Bestellmenge.Visible = True
        Me.gcolBestVerk_Bestellmenge.Width = 99
        '
        'gcolBestVerk_Rückstand
        '
        Me.gcolBestVerk_Rückstand.Caption = "Rückstand"
        Me.gcolBestVerk_Rückstand.DisplayFormat.FormatString = "n3"
        Me.gcolBestVerk_Rückstand.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.gcolBestVerk_Rückstand.FieldName = "Rückstand"
        Me.gcolBestVerk_Rückstand.Name = "gcolBestVerk_Rückstand"
        Me.gcolBestVerk_Rückstand.OptionsColumn.AllowEdit = False
        Me.gcolBestVerk_Rückstand.OptionsColumn.ReadOnly = True
        Me.gcolBestVerk_Rückstand.Visible = True
        Me.gcolBestVerk_Rückstand.Width = 142
        '
        'gcolBestVerk_BestätigteMenge
        '
        Me.gcolBestVerk_BestätigteMenge.Caption = "bestätigte Menge"
        Me.gcolBestVerk_BestätigteMenge.DisplayFormat.FormatString = "n3"
        Me.gcolBestVerk_BestätigteMenge.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.gcolBestVerk_BestätigteMenge.FieldName = "BestätigteMenge"
        Me.gcolBestVerk_BestätigteMenge.Name = "gcolBestVerk_BestätigteMenge"
        Me.gcolBestVerk_BestätigteMenge.OptionsColumn.AllowEdit = False
        Me.gcolBestVerk_BestätigteMenge.OptionsColumn.ReadOnly = True
        Me.gcolBestVerk_BestätigteMenge.Visible = True
        '
        'gcolBestVerk_GTerminKW
        '
        Me.gcolBestVerk_GTerminKW.Caption = "gewünschter Termin (KW)"
        Me.gcolBestVerk_GTerminKW.FieldName = "GTerminKW"
        Me.gcolBestVerk_GTerminKW.Name = "gcolBestVerk_GTerminKW"
        Me.gcolBestVerk_GTerminKW.OptionsColumn.AllowEdit = False
        Me.gcolBestVerk_GTerminKW.OptionsColumn.ReadOnly = True
        Me.gcolBestVerk_GTerminKW.Visible = True
        '
        'gcolBestVerk_BTerminKW
        '
        Me.gcolBestVerk_BTerminKW.Caption = "bestätigter Termin (KW)"
        Me.gcolBestVerk_BTerminKW.FieldName = "BTerminKW"
        Me.gcolBestVerk_BTerminKW.Name = "gcolBestVerk_BTerminKW"
        Me.gcolBestVerk_BTerminKW.OptionsColumn.AllowEdit = False
        Me.gcolBestVerk_BTerminKW.OptionsColumn.ReadOnly = True
        Me.gcolBestVerk_BTerminKW.Visible = True
        '
        'gvBestellungen_Fehlteile
        '
        Me.gvBestellungen_Fehlteile.Appearance.BandPanel.BackColor = System.Drawing.Color.LightSkyBlue
        Me.gvBestellungen_Fehlteile.Appearance.BandPanel.Options.UseBackColor = True
        Me.gvBestellungen_Fehlteile.Appearance.GroupPanel.BackColor = System.Drawing.Color.LightSkyBlue
        Me.gvBestellungen_Fehlteile.Appearance.GroupPanel.Options.UseBackColor = True
        Me.gvBestellungen_Fehlteile.Appearance.HeaderPanel.BackColor = System.Drawing.Color.LightSkyBlue
        Me.gvBestellungen_Fehlteile.Appearance.HeaderPanel.Options.UseBackColor = True
        Me.gvBestellungen_Fehlteile.Bands.AddRange(New DevExpress.XtraGrid.Views.BandedGrid.GridBand() {Me.gbBestFehl_Kopfdaten, Me.gbBestFehl_Termine, Me.gbBestFehl_Positionsdaten})
        Me.gvBestellungen_Fehlteile.Columns.AddRange(New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn() {Me.gcolBestFehl_Belegnummer, Me.gcolBestFehl_Belegdatum, Me.gcolBestFehl_Lieferantennummer, Me.gcolBestFehl_Lieferant, Me.gcolBestFehl_Position, Me.gcolBestFehl_Artikelnummer, Me.gcolBestFehl_Bestelltext1, Me.gcolBestFehl_Bestelltext2, Me.gcolBestFehl_Bestelltext3, Me.gcolBestFehl_Bestelltext4, Me.gcolBestFehl_Bestellmenge, Me.gcolBestFehl_Rückstand, Me.gcolBestFehl_GTermin, Me.gcolBestFehl_GTerminKW, Me.gcolBestFehl_BTermin, Me.gcolBestFehl_BTerminKW, Me.gcolBestFehl_BestätigteMenge})
        Me.gvBestellungen_Fehlteile.DetailHeight = 1200
        Me.gvBestellungen_Fehlteile.GridControl = Me.gDetailansicht
        Me.gvBestellungen_Fehlteile.GroupCount = 1
        Me.gvBestellungen_Fehlteile.Name = "gvBestellungen_Fehlteile"
        Me.gvBestellungen_Fehlteile.OptionsBehavior.AutoExpandAllGroups = True
        Me.gvBestellungen_Fehlteile.OptionsPrint.PrintDetails = True
        Me.gvBestellungen_Fehlteile.PaintStyleName = "UltraFlat"
        Me.gvBestellungen_Fehlteile.SortInfo.AddRange(New DevExpress.XtraGrid.Columns.GridColumnSortInfo() {New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.gcolBestFehl_Belegnummer, DevExpress.Data.ColumnSortOrder.Ascending), New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.gcolBestFehl_BTermin, DevExpress.Data.ColumnSortOrder.Descending)})
        '
        'gbBestFehl_Kopfdaten
        '
        Me.gbBestFehl_Kopfdaten.Caption = "Kopfdaten"
        Me.gbBestFehl_Kopfdaten.Columns.Add(Me.gcolBestFehl_Belegnummer)
        Me.gbBestFehl_Kopfdaten.Columns.Add(Me.gcolBestFehl_Belegdatum)
        Me.gbBestFehl_Kopfdaten.Columns.Add(Me.gcolBestFehl_Lieferantennummer)
        Me.gbBestFehl_Kopfdaten.Columns.Add(Me.gcolBestFehl_Lieferant)
        Me.gbBestFehl_Kopfdaten.Name = "gbBestFehl_Kopfdaten"
        Me.gbBestFehl_Kopfdaten.VisibleIndex = 0
        Me.gbBestFehl_Kopfdaten.Width = 450
        '
        'gcolBestFehl_Belegnummer
        '
        Me.gcolBestFehl_Belegnummer.Caption = "Belegnummer"
        Me.gcolBestFehl_Belegnummer.FieldName = "Belegnummer"
        Me.gcolBestFehl_Belegnummer.Name = "gcolBestFehl_Belegnummer"
        Me.gcolBestFehl_Belegnummer.OptionsColumn.AllowEdit = False
        Me.gcolBestFehl_Belegnummer.OptionsColumn.ReadOnly = True
        Me.gcolBestFehl_Belegnummer.Visible = True
        Me.gcolBestFehl_Belegnummer.Width = 112
        '
        'gcolBestFehl_Belegdatum
        '
        Me.gcolBestFehl_Belegdatum.Caption = "Belegdatum"
        Me.gcolBestFehl_Belegdatum.FieldName = "Belegdatum"
        Me.gcolBestFehl_Belegdatum.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.gcolBestFehl_Belegdatum.Name = "gcolBestFehl_Belegdatum"
        Me.gcolBestFehl_Belegdatum.OptionsColumn.AllowEdit = False
        Me.gcolBestFehl_Belegdatum.OptionsColumn.ReadOnly = True
        Me.gcolBestFehl_Belegdatum.Visible = True
        Me.gcolBestFehl_Belegdatum.Width = 112
        '
        'gcolBestFehl_Lieferantennummer
        '
        Me.gcolBestFehl_Lieferantennummer.Caption = "Lieferantennummer"
        Me.gcolBestFehl_Lieferantennummer.FieldName = "Lieferantennummer"
        Me.gcolBestFehl_Lieferantennummer.Name = "gcolBestFehl_Lieferantennummer"
        Me.gcolBestFehl_Lieferantennummer.OptionsColumn.AllowEdit = False
        Me.gcolBestFehl_Lieferantennummer.OptionsColumn.ReadOnly = True
        Me.gcolBestFehl_Lieferantennummer.Visible = True
        Me.gcolBestFehl_Lieferantennummer.Width = 112
        '
        'gcolBestFehl_Lieferant
        '
        Me.gcolBestFehl_Lieferant.Caption = "Lieferant"
        Me.gcolBestFehl_Lieferant.FieldName = "Lieferant"
        Me.gcolBestFehl_Lieferant.Name = "gcolBestFehl_Lieferant"
        Me.gcolBestFehl_Lieferant.OptionsColumn.AllowEdit = False
        Me.gcolBestFehl_Lieferant.OptionsColumn.ReadOnly = True
        Me.gcolBestFehl_Lieferant.Visible = True
        Me.gcolBestFehl_Lieferant.Width = 114
        '
        'gbBestFehl_Termine
        '
        Me.gbBestFehl_Termine.Caption = "Termine"
        Me.gbBestFehl_Termine.Columns.Add(Me.gcolBestFehl_GTermin)
        Me.gbBestFehl_Termine.Columns.Add(Me.gcolBestFehl_BTermin)
        Me.gbBestFehl_Termine.Name = "gbBestFehl_Termine"
        Me.gbBestFehl_Termine.VisibleIndex = 1
        Me.gbBestFehl_Termine.Width = 225
        '
        'gcolBestFehl_GTermin
        '
        Me.gcolBestFehl_GTermin.Caption = "gewünschter Termin"
        Me.gcolBestFehl_GTermin.FieldName = "GTermin"
        Me.gcolBestFehl_GTermin.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.gcolBestFehl_GTermin.Name = "gcolBestFehl_GTermin"
        Me.gcolBestFehl_GTermin.OptionsColumn.AllowEdit = False
        Me.gcolBestFehl_GTermin.OptionsColumn.ReadOnly = True
        Me.gcolBestFehl_GTermin.Visible = True
        Me.gcolBestFehl_GTermin.Width = 112
        '
        'gcolBestFehl_BTermin
        '
        Me.gcolBestFehl_BTermin.Caption = "bestätigter Termin"
        Me.gcolBestFehl_BTermin.FieldName = "BTermin"
        Me.gcolBestFehl_BTermin.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.gcolBestFehl_BTermin.Name = "gcolBestFehl_BTermin"
        Me.gcolBestFehl_BTermin.OptionsColumn.AllowEdit = False
        Me.gcolBestFehl_BTermin.OptionsColumn.ReadOnly = True
        Me.gcolBestFehl_BTermin.Visible = True
        Me.gcolBestFehl_BTermin.Width = 113
        '
        'gbBestFehl_Positionsdaten
        '
        Me.gbBestFehl_Positionsdaten.Caption = "Positionsdaten"
        Me.gbBestFehl_Positionsdaten.Columns.Add(Me.gcolBestFehl_Position)
        Me.gbBestFehl_Positionsdaten.Columns.Add(Me.gcolBestFehl_Artikelnummer)
        Me.gbBestFehl_Positionsdaten.Columns.Add(Me.gcolBestFehl_Bestelltext1)
        Me.gbBestFehl_Positionsdaten.Columns.Add(Me.gcolBestFehl_Bestelltext2)
        Me.gbBestFehl_Positionsdaten.Columns.Add(Me.gcolBestFehl_Bestelltext3)
        Me.gbBestFehl_Positionsdaten.Columns.Add(Me.gcolBestFehl_Bestelltext4)
        Me.gbBestFehl_Positionsdaten.Columns.Add(Me.gcolBestFehl_Bestellmenge)
        Me.gbBestFehl_Positionsdaten.Columns.Add(Me.gcolBestFehl_Rückstand)
        Me.gbBestFehl_Positionsdaten.Name = "gbBestFehl_Positionsdaten"
        Me.gbBestFehl_Positionsdaten.VisibleIndex = 2
        Me.gbBestFehl_Positionsdaten.Width = 800
        '
        'gcolBestFehl_Position
        '
        Me.gcolBestFehl_Position.Caption = "Position"
        Me.gcolBestFehl_Position.FieldName = "Position"
        Me.gcolBestFehl_Position.Name = "gcolBestFehl_Position"
        Me.gcolBestFehl_Position.OptionsColumn.AllowEdit = False
        Me.gcolBestFehl_Position.OptionsColumn.ReadOnly = True
        Me.gcolBestFehl_Position.Visible = True
        Me.gcolBestFehl_Position.Width = 69
        '
        'gcolBestFehl_Artikelnummer
        '
        Me.gcolBestFehl_Artikelnummer.Caption = "Artikelnummer"
        Me.gcolBestFehl_Artikelnummer.FieldName = "Artikelnummer"
        Me.gcolBestFehl_Artikelnummer.Name = "gcolBestFehl_Artikelnummer"
        Me.gcolBestFehl_Artikelnummer.OptionsColumn.AllowEdit = False
        Me.gcolBestFehl_Artikelnummer.OptionsColumn.ReadOnly = True
        Me.gcolBestFehl_Artikelnummer.Visible = True
        Me.gcolBestFehl_Artikelnummer.Width = 100
        '
        'gcolBestFehl_Bestelltext1
        '
        Me.gcolBestFehl_Bestelltext1.Caption = "Bestelltext1"
        Me.gcolBestFehl_Bestelltext1.FieldName = "Bestelltext1"
        Me.gcolBestFehl_Bestelltext1.Name = "gcolBestFehl_Bestelltext1"
        Me.gcolBestFehl_Bestelltext1.OptionsColumn.AllowEdit = False
        Me.gcolBestFehl_Bestelltext1.OptionsColumn.ReadOnly = True
        Me.gcolBestFehl_Bestelltext1.Visible = True
        Me.gcolBestFehl_Bestelltext1.Width = 100
        '
        'gcolBestFehl_Bestelltext2
        '
        Me.gcolBestFehl_Bestelltext2.Caption = "Bestelltext2"
        Me.gcolBestFehl_Bestelltext2.FieldName = "Bestelltext2"
        Me.gcolBestFehl_Bestelltext2.Name = "gcolBestFehl_Bestelltext2"
        Me.gcolBestFehl_Bestelltext2.OptionsColumn.AllowEdit = False
        Me.gcolBestFehl_Bestelltext2.OptionsColumn.ReadOnly = True
        Me.gcolBestFehl_Bestelltext2.Visible = True
        Me.gcolBestFehl_Bestelltext2.Width = 100
        '
        'gcolBestFehl_Bestelltext3
        '
        Me.gcolBestFehl_Bestelltext3.Caption = "Bestelltext3"
        Me.gcolBestFehl_Bestelltext3.FieldName = "Bestelltext3"
        Me.gcolBestFehl_Bestelltext3.Name = "gcolBestFehl_Bestelltext3"
        Me.gcolBestFehl_Bestelltext3.OptionsColumn.AllowEdit = False
        Me.gcolBestFehl_Bestelltext3.OptionsColumn.ReadOnly = True
        Me.gcolBestFehl_Bestelltext3.Visible = True
        Me.gcolBestFehl_Bestelltext3.Width = 100
        '
        'gcolBestFehl_Bestelltext4
        '
        Me.gcolBestFehl_Bestelltext4.Caption = "Bestelltext4"
        Me.gcolBestFehl_Bestelltext4.FieldName = "Bestelltext4"
        Me.gcolBestFehl_Bestelltext4.Name = "gcolBestFehl_Bestelltext4"
        Me.gcolBestFehl_Bestelltext4.OptionsColumn.AllowEdit = False
        Me.gcolBestFehl_Bestelltext4.OptionsColumn.ReadOnly = True
        Me.gcolBestFehl_Bestelltext4.Visible = True
        Me.gcolBestFehl_Bestelltext4.Width = 100
        '
        'gcolBestFehl_Bestellmenge
        '
        Me.gcolBestFehl_Bestellmenge.Caption = "Bestellmenge"
        Me.gcolBestFehl_Bestellmenge.DisplayFormat.FormatString = "n3"
        Me.gcolBestFehl_Bestellmenge.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.gcolBestFehl_Bestellmenge.FieldName = "Bestellmenge"
        Me.gcolBestFehl_Bestellmenge.Name = "gcolBestFehl_Bestellmenge"
        Me.gcolBestFehl_Bestellmenge.OptionsColumn.AllowEdit = False
        Me.gcolBestFehl_Bestellmenge.OptionsColumn.ReadOnly = True
        Me.gcolBestFehl_Bestellmenge.Visible = True
        Me.gcolBestFehl_Bestellmenge.Width = 100
        '
        'gcolBestFehl_Rückstand
        '
        Me.gcolBestFehl_Rückstand.Caption = "Rückstand"
        Me.gcolBestFehl_Rückstand.DisplayFormat.FormatString = "n3"
        Me.gcolBestFehl_Rückstand.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.gcolBestFehl_Rückstand.FieldName = "Rückstand"
        Me.gcolBestFehl_Rückstand.Name = "gcolBestFehl_Rückstand"
        Me.gcolBestFehl_Rückstand.OptionsColumn.AllowEdit = False
        Me.gcolBestFehl_Rückstand.OptionsColumn.ReadOnly = True
        Me.gcolBestFehl_Rückstand.Visible = True
        Me.gcolBestFehl_Rückstand.Width = 131
        '
        'gcolBestFehl_GTerminKW
        '
        Me.gcolBestFehl_GTerminKW.Caption = "gewünschter Termin (KW)"
        Me.gcolBestFehl_GTerminKW.FieldName = "GTerminKW"
        Me.gcolBestFehl_GTerminKW.Name = "gcolBestFehl_GTerminKW"
        Me.gcolBestFehl_GTerminKW.OptionsColumn.AllowEdit = False
        Me.gcolBestFehl_GTerminKW.OptionsColumn.ReadOnly = True
        Me.gcolBestFehl_GTerminKW.Visible = True
        '
        'gcolBestFehl_BTerminKW
        '
        Me.gcolBestFehl_BTerminKW.Caption = "bestätigter Termin (KW)"
        Me.gcolBestFehl_BTerminKW.FieldName = "BTerminKW"
        Me.gcolBestFehl_BTerminKW.Name = "gcolBestFehl_BTerminKW"
        Me.gcolBestFehl_BTerminKW.OptionsColumn.AllowEdit = False
        Me.gcolBestFehl_BTerminKW.OptionsColumn.ReadOnly = True
        Me.gcolBestFehl_BTerminKW.Visible = True
        '
        'gcolBestFehl_BestätigteMenge
        '
        Me.gcolBestFehl_BestätigteMenge.Caption = "BestätigteMenge"
        Me.gcolBestFehl_BestätigteMenge.DisplayFormat.FormatString = "n3"
        Me.gcolBestFehl_BestätigteMenge.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.gcolBestFehl_BestätigteMenge.FieldName = "BestätigteMenge"
        Me.gcolBestFehl_BestätigteMenge.Name = "gcolBestFehl_BestätigteMenge"
        Me.gcolBestFehl_BestätigteMenge.OptionsColumn.AllowEdit = False
        Me.gcolBestFehl_BestätigteMenge.OptionsColumn.ReadOnly = True
        Me.gcolBestFehl_BestätigteMenge.Visible = True
        '
        'gvFehlteile
        '
        Me.gvFehlteile.Appearance.BandPanel.BackColor = System.Drawing.Color.Tomato
        Me.gvFehlteile.Appearance.BandPanel.Options.UseBackColor = True
        Me.gvFehlteile.Appearance.GroupPanel.BackColor = System.Drawing.Color.Tomato
        Me.gvFehlteile.Appearance.GroupPanel.Options.UseBackColor = True
        Me.gvFehlteile.Appearance.HeaderPanel.BackColor = System.Drawing.Color.Tomato
        Me.gvFehlteile.Appearance.HeaderPanel.Options.UseBackColor = True
        Me.gvFehlteile.Bands.AddRange(New DevExpress.XtraGrid.Views.BandedGrid.GridBand() {Me.gbFehlteile_Ebene, Me.gbFehlteile_Auftragsdaten, Me.gbFehlteile_Artikeldaten, Me.gbFehlteile_Mengen, Me.gbFehlteile_Fertigung})
        Me.gvFehlteile.Columns.AddRange(New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn() {Me.gcolFehlteile_MyKey, Me.gcolFehlteile_Auftragsnummer, Me.gcolFehlteile_Auftragsposition, Me.gcolFehlteile_Position, Me.gcolFehlteile_Ebene, Me.gcolFehlteile_Artikelnummer, Me.gcolFehlteile_Bezeichnung1, Me.gcolFehlteile_Bezeichnung2, Me.gcolFehlteile_Bezeichnung3, Me.gcolFehlteile_Bezeichnung4, Me.gcolFehlteile_Bezeichnung_Englisch, Me.gcolFehlteile_Bezeichnung_Französisch, Me.gcolFehlteile_Art, Me.gcolFehlteile_Artikelgruppe, Me.gcolFehlteile_Artikeleinheit, Me.gcolFehlteile_Zeichnungsnummer, Me.gcolFehlteile_Auftragsmenge, Me.gcolFehlteile_Produziert, Me.gcolFehlteile_Verbraucht, Me.gcolFehlteile_Kommissioniert, Me.gcolFehlteile_Benötigt, Me.gcolFehlteile_Komm_Status, Me.gcolFehlteile_Fertigungsstatus, Me.gcolFehlteile_HatBestellungen, Me.gcolFehlteile_HatProduktionsaufträge, Me.gcolFehlteile_HatLagerbestand, Me.gcolFehlteile_SummeLagerbestand})
        Me.gvFehlteile.DetailHeight = 1200
        StyleFormatCondition1.Appearance.BackColor = System.Drawing.Color.AliceBlue
        StyleFormatCondition1.Appearance.Options.UseBackColor = True
        StyleFormatCondition1.ApplyToRow = True
        StyleFormatCondition1.Column = Me.gcolFehlteile_Art
        StyleFormatCondition1.Condition = DevExpress.XtraGrid.FormatConditionEnum.Equal
        StyleFormatCondition1.Value1 = "Einkaufsartikel"
        StyleFormatCondition12.Appearance.BackColor = System.Drawing.Color.Honeydew
        StyleFormatCondition12.Appearance.Options.UseBackColor = True
        StyleFormatCondition12.ApplyToRow = True
        StyleFormatCondition12.Column = Me.gcolFehlteile_Art
        StyleFormatCondition12.Condition = DevExpress.XtraGrid.FormatConditionEnum.Equal
        StyleFormatCondition12.Value1 = "Baugruppe"
        StyleFormatCondition13.Appearance.BackColor = System.Drawing.Color.Linen
        StyleFormatCondition13.Appearance.Options.UseBackColor = True
        StyleFormatCondition13.ApplyToRow = True
        StyleFormatCondition13.Column = Me.gcolFehlteile_Art
        StyleFormatCondition13.Condition = DevExpress.XtraGrid.FormatConditionEnum.Equal
        StyleFormatCondition13.Value1 = "Verkaufsprodukt"
        StyleFormatCondition14.Appearance.BackColor = System.Drawing.Color.Gainsboro
        StyleFormatCondition14.Appearance.Options.UseBackColor = True
        StyleFormatCondition14.ApplyToRow = True
        StyleFormatCondition14.Column = Me.gcolFehlteile_Art
        StyleFormatCondition14.Condition = DevExpress.XtraGrid.FormatConditionEnum.Equal
        StyleFormatCondition14.Value1 = "Bauteil"
        Me.gvFehlteile.FormatConditions.AddRange(New DevExpress.XtraGrid.StyleFormatCondition() {StyleFormatCondition1, StyleFormatCondition12, StyleFormatCondition13, StyleFormatCondition14})
        Me.gvFehlteile.GridControl = Me.gDetailansicht
        Me.gvFehlteile.Name = "gvFehlteile"
        Me.gvFehlteile.OptionsBehavior.AutoExpandAllGroups = True
        Me.gvFehlteile.OptionsDetail.SmartDetailExpandButtonMode = DevExpress.XtraGrid.Views.Grid.DetailExpandButtonMode.CheckAllDetails
        Me.gvFehlteile.OptionsPrint.PrintDetails = True
        Me.gvFehlteile.PaintStyleName = "UltraFlat"
        Me.gvFehlteile.SortInfo.AddRange(New DevExpress.XtraGrid.Columns.GridColumnSortInfo() {New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.gcolFehlteile_Position, DevExpress.Data.ColumnSortOrder.Ascending)})
        '
        'gbFehlteile_Ebene
        '
        Me.gbFehlteile_Ebene.Columns.Add(Me.gcolFehlteile_Position)
        Me.gbFehlteile_Ebene.Columns.Add(Me.gcolFehlteile_Ebene)
        Me.gbFehlteile_Ebene.Name = "gbFehlteile_Ebene"
        Me.gbFehlteile_Ebene.VisibleIndex = 0
        Me.gbFehlteile_Ebene.Width = 73
        '
        'gcolFehlteile_Position
        '
        Me.gcolFehlteile_Position.Caption = "Position"
        Me.gcolFehlteile_Position.FieldName = "Position"
        Me.gcolFehlteile_Position.Name = "gcolFehlteile_Position"
        Me.gcolFehlteile_Position.OptionsColumn.AllowEdit = False
        Me.gcolFehlteile_Position.OptionsColumn.ReadOnly = True
        Me.gcolFehlteile_Position.Visible = True
        Me.gcolFehlteile_Position.Width = 73
        '
        'gcolFehlteile_Ebene
        '
        Me.gcolFehlteile_Ebene.Caption = "Ebene"
        Me.gcolFehlteile_Ebene.ColumnEdit = Me.repEbene
        Me.gcolFehlteile_Ebene.FieldName = "Ebene"
        Me.gcolFehlteile_Ebene.Name = "gcolFehlteile_Ebene"
        Me.gcolFehlteile_Ebene.OptionsColumn.AllowEdit = False
        Me.gcolFehlteile_Ebene.OptionsColumn.ReadOnly = True
        Me.gcolFehlteile_Ebene.RowIndex = 1
        Me.gcolFehlteile_Ebene.Visible = True
        Me.gcolFehlteile_Ebene.Width = 73
        '
        'gbFehlteile_Auftragsdaten
        '
        Me.gbFehlteile_Auftragsdaten.Caption = "Auftragsdaten"
        Me.gbFehlteile_Auftragsdaten.Columns.Add(Me.gcolFehlteile_Auftragsnummer)
        Me.gbFehlteile_Auftragsdaten.Columns.Add(Me.gcolFehlteile_Auftragsposition)
        Me.gbFehlteile_Auftragsdaten.Name = "gbFehlteile_Auftragsdaten"
        Me.gbFehlteile_Auftragsdaten.Visible = False
        Me.gbFehlteile_Auftragsdaten.VisibleIndex = -1
        Me.gbFehlteile_Auftragsdaten.Width = 210
        '
        'gcolFehlteile_Auftragsnummer
        '
        Me.gcolFehlteile_Auftragsnummer.Caption = "Auftragsnummer"
        Me.gcolFehlteile_Auftragsnummer.FieldName = "Auftragsnummer"
        Me.gcolFehlteile_Auftragsnummer.Name = "gcolFehlteile_Auftragsnummer"
        Me.gcolFehlteile_Auftragsnummer.OptionsColumn.AllowEdit = False
        Me.gcolFehlteile_Auftragsnummer.OptionsColumn.ReadOnly = True
        Me.gcolFehlteile_Auftragsnummer.Visible = True
        Me.gcolFehlteile_Auftragsnummer.Width = 210
        '
        'gcolFehlteile_Auftragsposition
        '
        Me.gcolFehlteile_Auftragsposition.Caption = "Auftragsposition"
    End Sub
End Class
