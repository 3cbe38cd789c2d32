<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHierarchieReservierung
    Inherits DevExpress.XtraEditors.XtraForm

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim GridLevelNode1 As DevExpress.XtraGrid.GridLevelNode = New DevExpress.XtraGrid.GridLevelNode()
        Dim GridLevelNode2 As DevExpress.XtraGrid.GridLevelNode = New DevExpress.XtraGrid.GridLevelNode()
        Dim GridLevelNode3 As DevExpress.XtraGrid.GridLevelNode = New DevExpress.XtraGrid.GridLevelNode()
        Dim GridLevelNode4 As DevExpress.XtraGrid.GridLevelNode = New DevExpress.XtraGrid.GridLevelNode()
        Dim StyleFormatCondition1 As DevExpress.XtraTreeList.StyleFormatConditions.StyleFormatCondition = New DevExpress.XtraTreeList.StyleFormatConditions.StyleFormatCondition()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHierarchieReservierung))
        Me.gvBestellungZuAuftrag = New DevExpress.XtraGrid.Views.BandedGrid.AdvBandedGridView()
        Me.GridBand2 = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.BAgcolLieferantennummer = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.BAgcolLieferant = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.BAgcolBelegnummer = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.BAgcolPosition = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.BAgcolArtikelnummer = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.BAgcolZeichnungsnummer = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.BAgcolBezeichnung1 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.BAgcolBezeichnung2 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gridBand6 = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.BAgcolBestellmenge = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.BAgcolRückstand = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.BAgcolZugeordneteMenge = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gridBand7 = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.BAgcolGTermin = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.BAgcolBTermin = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcDetaildaten = New DevExpress.XtraGrid.GridControl()
        Me.gvBestellungenFrei = New DevExpress.XtraGrid.Views.BandedGrid.AdvBandedGridView()
        Me.GridBand3 = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.BFgcolLieferant = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.BFgcolBelegnummer = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.BFgcolKommission = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.BFgcolPosition = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.BFgcolArtikelnummer = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.BFgcolZeichnungsnummer = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.BFgcolBezeichnung1 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.BFgcolBezeichnung2 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gridBand8 = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.BFgcolBestellmenge = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.BFgcolRückstand = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gridBand9 = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.BFgcolGTermin = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.BFgcolBTermin = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.BFgcolLieferantennummer = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gvLagerbestand = New DevExpress.XtraGrid.Views.BandedGrid.AdvBandedGridView()
        Me.GridBand4 = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.LBgcolArtikelnummer = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.LBgcolLagerort = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.LBgcolChargennummer = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.LBgcolMenge = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gvEinkaufsdaten = New DevExpress.XtraGrid.Views.BandedGrid.AdvBandedGridView()
        Me.GridBand11 = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.EDgcolLagerartikel = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.EDgcolLieferant = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.EDgcolIntKunde = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.EDgcolIntEndkunde = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.EDgcolLack = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.EDgcolVerz = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.EDgcolGlasp = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.EDgcolPos = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.EDgcolBemerkung = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.Mainview = New DevExpress.XtraGrid.Views.BandedGrid.AdvBandedGridView()
        Me.GridBand1 = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.MVgcolArtikelnummer = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.MVgcolBezeichnung1 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.MVgcolBezeichnung2 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.MVgcolBezeichnung3 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.MVgcolArt = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.MVgcolZeichnungsnummer = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gridBand5 = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.MVgcolAuftragsmenge = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.MVgcolAbgeliefert = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.MVgcolEinzelbedarf = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.MVgcolVerfügbar = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gridBand10 = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.MVgcolGewünschterTermin = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.MVgcolBestätigterTermin = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolEbene = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.LayoutControl1 = New DevExpress.XtraLayout.LayoutControl()
        Me.tlAuftrag = New DevExpress.XtraTreeList.TreeList()
        Me.gcolArtikelnummer = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.gcolBezeichnung1 = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.gcolBezeichnung2 = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.gcolBezeichnung3 = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.gcolParentID = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.gcolAuftragsnummer = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.gcolID = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.gcolAuftragsposition = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.gcolKommissionierungslager = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem2 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.SplitterItem1 = New DevExpress.XtraLayout.SplitterItem()
        CType(Me.gvBestellungZuAuftrag, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gcDetaildaten, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvBestellungenFrei, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvLagerbestand, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvEinkaufsdaten, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Mainview, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl1.SuspendLayout()
        CType(Me.tlAuftrag, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitterItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gvBestellungZuAuftrag
        '
        Me.gvBestellungZuAuftrag.Appearance.EvenRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.gvBestellungZuAuftrag.Appearance.EvenRow.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.gvBestellungZuAuftrag.Appearance.EvenRow.Options.UseBackColor = True
        Me.gvBestellungZuAuftrag.Appearance.HorzLine.BackColor = System.Drawing.Color.Black
        Me.gvBestellungZuAuftrag.Appearance.HorzLine.Options.UseBackColor = True
        Me.gvBestellungZuAuftrag.Appearance.OddRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.gvBestellungZuAuftrag.Appearance.OddRow.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.gvBestellungZuAuftrag.Appearance.OddRow.Options.UseBackColor = True
        Me.gvBestellungZuAuftrag.Appearance.RowSeparator.BackColor = System.Drawing.Color.Black
        Me.gvBestellungZuAuftrag.Appearance.RowSeparator.Options.UseBackColor = True
        Me.gvBestellungZuAuftrag.Appearance.VertLine.BackColor = System.Drawing.Color.Black
        Me.gvBestellungZuAuftrag.Appearance.VertLine.Options.UseBackColor = True
        Me.gvBestellungZuAuftrag.Bands.AddRange(New DevExpress.XtraGrid.Views.BandedGrid.GridBand() {Me.GridBand2, Me.gridBand6, Me.gridBand7})
        Me.gvBestellungZuAuftrag.Columns.AddRange(New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn() {Me.BAgcolArtikelnummer, Me.BAgcolPosition, Me.BAgcolBelegnummer, Me.BAgcolLieferantennummer, Me.BAgcolLieferant, Me.BAgcolBestellmenge, Me.BAgcolRückstand, Me.BAgcolGTermin, Me.BAgcolBTermin, Me.BAgcolZugeordneteMenge, Me.BAgcolBezeichnung1, Me.BAgcolBezeichnung2, Me.BAgcolZeichnungsnummer})
        Me.gvBestellungZuAuftrag.GridControl = Me.gcDetaildaten
        Me.gvBestellungZuAuftrag.GroupCount = 2
        Me.gvBestellungZuAuftrag.Name = "gvBestellungZuAuftrag"
        Me.gvBestellungZuAuftrag.OptionsBehavior.AutoExpandAllGroups = True
        Me.gvBestellungZuAuftrag.OptionsBehavior.Editable = False
        Me.gvBestellungZuAuftrag.OptionsPrint.EnableAppearanceEvenRow = True
        Me.gvBestellungZuAuftrag.OptionsPrint.EnableAppearanceOddRow = True
        Me.gvBestellungZuAuftrag.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.gvBestellungZuAuftrag.OptionsView.ColumnAutoWidth = True
        Me.gvBestellungZuAuftrag.OptionsView.EnableAppearanceEvenRow = True
        Me.gvBestellungZuAuftrag.OptionsView.EnableAppearanceOddRow = True
        Me.gvBestellungZuAuftrag.OptionsView.ShowFooter = True
        Me.gvBestellungZuAuftrag.SortInfo.AddRange(New DevExpress.XtraGrid.Columns.GridColumnSortInfo() {New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.BAgcolLieferantennummer, DevExpress.Data.ColumnSortOrder.Ascending), New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.BAgcolLieferant, DevExpress.Data.ColumnSortOrder.Ascending)})
        '
        'GridBand2
        '
        Me.GridBand2.Caption = "Bestelldaten"
        Me.GridBand2.Columns.Add(Me.BAgcolLieferantennummer)
        Me.GridBand2.Columns.Add(Me.BAgcolLieferant)
        Me.GridBand2.Columns.Add(Me.BAgcolBelegnummer)
        Me.GridBand2.Columns.Add(Me.BAgcolPosition)
        Me.GridBand2.Columns.Add(Me.BAgcolArtikelnummer)
        Me.GridBand2.Columns.Add(Me.BAgcolZeichnungsnummer)
        Me.GridBand2.Columns.Add(Me.BAgcolBezeichnung1)
        Me.GridBand2.Columns.Add(Me.BAgcolBezeichnung2)
        Me.GridBand2.MinWidth = 20
        Me.GridBand2.Name = "GridBand2"
        Me.GridBand2.VisibleIndex = 0
        Me.GridBand2.Width = 642
        '
        'BAgcolLieferantennummer
        '
        Me.BAgcolLieferantennummer.Caption = "Lieferantennummer"
        Me.BAgcolLieferantennummer.FieldName = "Lieferantennummer"
        Me.BAgcolLieferantennummer.Name = "BAgcolLieferantennummer"
        '
        'BAgcolLieferant
        '
        Me.BAgcolLieferant.Caption = "Lieferant"
        Me.BAgcolLieferant.FieldName = "Lieferant"
        Me.BAgcolLieferant.Name = "BAgcolLieferant"
        Me.BAgcolLieferant.Width = 384
        '
        'BAgcolBelegnummer
        '
        Me.BAgcolBelegnummer.Caption = "Belegnummer"
        Me.BAgcolBelegnummer.FieldName = "Belegnummer"
        Me.BAgcolBelegnummer.Name = "BAgcolBelegnummer"
        Me.BAgcolBelegnummer.Visible = True
        Me.BAgcolBelegnummer.Width = 642
        '
        'BAgcolPosition
        '
        Me.BAgcolPosition.Caption = "Position"
        Me.BAgcolPosition.FieldName = "Position"
        Me.BAgcolPosition.Name = "BAgcolPosition"
        Me.BAgcolPosition.RowIndex = 1
        Me.BAgcolPosition.Visible = True
        Me.BAgcolPosition.Width = 91
        '
        'BAgcolArtikelnummer
        '
        Me.BAgcolArtikelnummer.Caption = "Artikelnummer"
        Me.BAgcolArtikelnummer.FieldName = "Artikelnummer"
        Me.BAgcolArtikelnummer.Name = "BAgcolArtikelnummer"
        Me.BAgcolArtikelnummer.RowIndex = 1
        Me.BAgcolArtikelnummer.Visible = True
        Me.BAgcolArtikelnummer.Width = 203
        '
        'BAgcolZeichnungsnummer
        '
        Me.BAgcolZeichnungsnummer.Caption = "Zeichnungsnummer"
        Me.BAgcolZeichnungsnummer.FieldName = "Zeichnungsnummer"
        Me.BAgcolZeichnungsnummer.Name = "BAgcolZeichnungsnummer"
        Me.BAgcolZeichnungsnummer.RowIndex = 1
        Me.BAgcolZeichnungsnummer.Visible = True
        Me.BAgcolZeichnungsnummer.Width = 348
        '
        'BAgcolBezeichnung1
        '
        Me.BAgcolBezeichnung1.Caption = "Bezeichnung1"
        Me.BAgcolBezeichnung1.FieldName = "Bezeichnung1"
        Me.BAgcolBezeichnung1.Name = "BAgcolBezeichnung1"
        Me.BAgcolBezeichnung1.RowIndex = 2
        Me.BAgcolBezeichnung1.Visible = True
        Me.BAgcolBezeichnung1.Width = 294
        '
        'BAgcolBezeichnung2
        '
        Me.BAgcolBezeichnung2.Caption = "Bezeichnung2"
        Me.BAgcolBezeichnung2.FieldName = "Bezeichnung2"
        Me.BAgcolBezeichnung2.Name = "BAgcolBezeichnung2"
        Me.BAgcolBezeichnung2.RowIndex = 2
        Me.BAgcolBezeichnung2.Visible = True
        Me.BAgcolBezeichnung2.Width = 348
        '
        'gridBand6
        '
        Me.gridBand6.Caption = "Mengen"
        Me.gridBand6.Columns.Add(Me.BAgcolBestellmenge)
        Me.gridBand6.Columns.Add(Me.BAgcolRückstand)
        Me.gridBand6.Columns.Add(Me.BAgcolZugeordneteMenge)
        Me.gridBand6.MinWidth = 20
        Me.gridBand6.Name = "gridBand6"
        Me.gridBand6.VisibleIndex = 1
        Me.gridBand6.Width = 567
        '
        'BAgcolBestellmenge
        '
        Me.BAgcolBestellmenge.Caption = "Bestellmenge"
        Me.BAgcolBestellmenge.FieldName = "Bestellmenge"
        Me.BAgcolBestellmenge.Name = "BAgcolBestellmenge"
        Me.BAgcolBestellmenge.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Sum, "Bestellmenge", "{0:#0.00}")})
        Me.BAgcolBestellmenge.Visible = True
        Me.BAgcolBestellmenge.Width = 282
        '
        'BAgcolRückstand
        '
        Me.BAgcolRückstand.Caption = "Rückstand"
        Me.BAgcolRückstand.FieldName = "Rückstand"
        Me.BAgcolRückstand.Name = "BAgcolRückstand"
        Me.BAgcolRückstand.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Sum, "Rückstand", "{0:#0.00}")})
        Me.BAgcolRückstand.Visible = True
        Me.BAgcolRückstand.Width = 285
        '
        'BAgcolZugeordneteMenge
        '
        Me.BAgcolZugeordneteMenge.Caption = "Zugeordnete Menge"
        Me.BAgcolZugeordneteMenge.FieldName = "Zugeordnete_Menge"
        Me.BAgcolZugeordneteMenge.Name = "BAgcolZugeordneteMenge"
        Me.BAgcolZugeordneteMenge.RowIndex = 1
        Me.BAgcolZugeordneteMenge.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Sum, "Zugeordnete_Menge", "{0:#0.00}")})
        Me.BAgcolZugeordneteMenge.Visible = True
        Me.BAgcolZugeordneteMenge.Width = 567
        '
        'gridBand7
        '
        Me.gridBand7.Caption = "Termine"
        Me.gridBand7.Columns.Add(Me.BAgcolGTermin)
        Me.gridBand7.Columns.Add(Me.BAgcolBTermin)
        Me.gridBand7.MinWidth = 20
        Me.gridBand7.Name = "gridBand7"
        Me.gridBand7.VisibleIndex = 2
        Me.gridBand7.Width = 471
        '
        'BAgcolGTermin
        '
        Me.BAgcolGTermin.Caption = "Gewünschter Termin"
        Me.BAgcolGTermin.FieldName = "GTermin"
        Me.BAgcolGTermin.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.BAgcolGTermin.Name = "BAgcolGTermin"
        Me.BAgcolGTermin.Visible = True
        Me.BAgcolGTermin.Width = 235
        '
        'BAgcolBTermin
        '
        Me.BAgcolBTermin.Caption = "Bestätigter Termin"
        Me.BAgcolBTermin.FieldName = "BTermin"
        Me.BAgcolBTermin.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.BAgcolBTermin.Name = "BAgcolBTermin"
        Me.BAgcolBTermin.Visible = True
        Me.BAgcolBTermin.Width = 236
        '
        'gcDetaildaten
        '
        GridLevelNode1.LevelTemplate = Me.gvBestellungZuAuftrag
        GridLevelNode1.RelationName = "BestellungZuAuftrag"
        GridLevelNode2.LevelTemplate = Me.gvBestellungenFrei
        GridLevelNode2.RelationName = "BestellungenFrei"
        GridLevelNode3.LevelTemplate = Me.gvLagerbestand
        GridLevelNode3.RelationName = "Lagerbestand"
        GridLevelNode4.LevelTemplate = Me.gvEinkaufsdaten
        GridLevelNode4.RelationName = "Einkaufsdaten"
        Me.gcDetaildaten.LevelTree.Nodes.AddRange(New DevExpress.XtraGrid.GridLevelNode() {GridLevelNode1, GridLevelNode2, GridLevelNode3, GridLevelNode4})
        Me.gcDetaildaten.Location = New System.Drawing.Point(12, 280)
        Me.gcDetaildaten.MainView = Me.Mainview
        Me.gcDetaildaten.Name = "gcDetaildaten"
        Me.gcDetaildaten.Size = New System.Drawing.Size(1264, 578)
        Me.gcDetaildaten.TabIndex = 5
        Me.gcDetaildaten.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvBestellungenFrei, Me.gvLagerbestand, Me.gvEinkaufsdaten, Me.Mainview, Me.gvBestellungZuAuftrag})
        '
        'gvBestellungenFrei
        '
        Me.gvBestellungenFrei.Appearance.EvenRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.gvBestellungenFrei.Appearance.EvenRow.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.gvBestellungenFrei.Appearance.EvenRow.Options.UseBackColor = True
        Me.gvBestellungenFrei.Appearance.HorzLine.BackColor = System.Drawing.Color.Black
        Me.gvBestellungenFrei.Appearance.HorzLine.Options.UseBackColor = True
        Me.gvBestellungenFrei.Appearance.OddRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.gvBestellungenFrei.Appearance.OddRow.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.gvBestellungenFrei.Appearance.OddRow.Options.UseBackColor = True
        Me.gvBestellungenFrei.Appearance.RowSeparator.BackColor = System.Drawing.Color.Black
        Me.gvBestellungenFrei.Appearance.RowSeparator.Options.UseBackColor = True
        Me.gvBestellungenFrei.Appearance.VertLine.BackColor = System.Drawing.Color.Black
        Me.gvBestellungenFrei.Appearance.VertLine.Options.UseBackColor = True
        Me.gvBestellungenFrei.Bands.AddRange(New DevExpress.XtraGrid.Views.BandedGrid.GridBand() {Me.GridBand3, Me.gridBand8, Me.gridBand9})
        Me.gvBestellungenFrei.Columns.AddRange(New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn() {Me.BFgcolArtikelnummer, Me.BFgcolBelegnummer, Me.BFgcolPosition, Me.BFgcolLieferantennummer, Me.BFgcolLieferant, Me.BFgcolBestellmenge, Me.BFgcolRückstand, Me.BFgcolGTermin, Me.BFgcolBTermin, Me.BFgcolBezeichnung1, Me.BFgcolBezeichnung2, Me.BFgcolZeichnungsnummer, Me.BFgcolKommission})
        Me.gvBestellungenFrei.GridControl = Me.gcDetaildaten
        Me.gvBestellungenFrei.GroupCount = 2
        Me.gvBestellungenFrei.Name = "gvBestellungenFrei"
        Me.gvBestellungenFrei.OptionsBehavior.AutoExpandAllGroups = True
        Me.gvBestellungenFrei.OptionsBehavior.Editable = False
        Me.gvBestellungenFrei.OptionsPrint.ExpandAllDetails = True
        Me.gvBestellungenFrei.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.gvBestellungenFrei.OptionsView.ColumnAutoWidth = True
        Me.gvBestellungenFrei.OptionsView.EnableAppearanceEvenRow = True
        Me.gvBestellungenFrei.OptionsView.EnableAppearanceOddRow = True
        Me.gvBestellungenFrei.OptionsView.ShowFooter = True
        Me.gvBestellungenFrei.SortInfo.AddRange(New DevExpress.XtraGrid.Columns.GridColumnSortInfo() {New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.BFgcolLieferantennummer, DevExpress.Data.ColumnSortOrder.Ascending), New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.BFgcolLieferant, DevExpress.Data.ColumnSortOrder.Ascending)})
        '
        'GridBand3
        '
        Me.GridBand3.Caption = "Bestelldaten"
        Me.GridBand3.Columns.Add(Me.BFgcolLieferant)
        Me.GridBand3.Columns.Add(Me.BFgcolBelegnummer)
        Me.GridBand3.Columns.Add(Me.BFgcolKommission)
        Me.GridBand3.Columns.Add(Me.BFgcolPosition)
        Me.GridBand3.Columns.Add(Me.BFgcolArtikelnummer)
        Me.GridBand3.Columns.Add(Me.BFgcolZeichnungsnummer)
        Me.GridBand3.Columns.Add(Me.BFgcolBezeichnung1)
        Me.GridBand3.Columns.Add(Me.BFgcolBezeichnung2)
        Me.GridBand3.MinWidth = 20
        Me.GridBand3.Name = "GridBand3"
        Me.GridBand3.VisibleIndex = 0
        Me.GridBand3.Width = 1172
        '
        'BFgcolLieferant
        '
        Me.BFgcolLieferant.Caption = "Lieferant"
        Me.BFgcolLieferant.FieldName = "Lieferant"
        Me.BFgcolLieferant.Name = "BFgcolLieferant"
        '
        'BFgcolBelegnummer
        '
        Me.BFgcolBelegnummer.Caption = "Belegnummer"
        Me.BFgcolBelegnummer.FieldName = "Belegnummer"
        Me.BFgcolBelegnummer.Name = "BFgcolBelegnummer"
        Me.BFgcolBelegnummer.Visible = True
        Me.BFgcolBelegnummer.Width = 817
        '
        'BFgcolKommission
        '
        Me.BFgcolKommission.Caption = "Kommission (Verkauf)"
        Me.BFgcolKommission.FieldName = "Kommission"
        Me.BFgcolKommission.Name = "BFgcolKommission"
        Me.BFgcolKommission.Visible = True
        Me.BFgcolKommission.Width = 355
        '
        'BFgcolPosition
        '
        Me.BFgcolPosition.Caption = "Position"
        Me.BFgcolPosition.FieldName = "Position"
        Me.BFgcolPosition.Name = "BFgcolPosition"
        Me.BFgcolPosition.RowIndex = 1
        Me.BFgcolPosition.Visible = True
        Me.BFgcolPosition.Width = 228
        '
        'BFgcolArtikelnummer
        '
        Me.BFgcolArtikelnummer.Caption = "Artikelnummer"
        Me.BFgcolArtikelnummer.FieldName = "Artikelnummer"
        Me.BFgcolArtikelnummer.Name = "BFgcolArtikelnummer"
        Me.BFgcolArtikelnummer.RowIndex = 1
        Me.BFgcolArtikelnummer.Visible = True
        Me.BFgcolArtikelnummer.Width = 354
        '
        'BFgcolZeichnungsnummer
        '
        Me.BFgcolZeichnungsnummer.Caption = "Zeichnungsnummer"
        Me.BFgcolZeichnungsnummer.FieldName = "Zeichnungsnummer"
        Me.BFgcolZeichnungsnummer.Name = "BFgcolZeichnungsnummer"
        Me.BFgcolZeichnungsnummer.RowIndex = 1
        Me.BFgcolZeichnungsnummer.Visible = True
        Me.BFgcolZeichnungsnummer.Width = 590
        '
        'BFgcolBezeichnung1
        '
        Me.BFgcolBezeichnung1.Caption = "Bezeichnung1"
        Me.BFgcolBezeichnung1.FieldName = "Bezeichnung1"
        Me.BFgcolBezeichnung1.Name = "BFgcolBezeichnung1"
        Me.BFgcolBezeichnung1.RowIndex = 2
        Me.BFgcolBezeichnung1.Visible = True
        Me.BFgcolBezeichnung1.Width = 582
        '
        'BFgcolBezeichnung2
        '
        Me.BFgcolBezeichnung2.Caption = "Bezeichnung2"
        Me.BFgcolBezeichnung2.FieldName = "Bezeichnung2"
        Me.BFgcolBezeichnung2.Name = "BFgcolBezeichnung2"
        Me.BFgcolBezeichnung2.RowIndex = 2
        Me.BFgcolBezeichnung2.Visible = True
        Me.BFgcolBezeichnung2.Width = 590
        '
        'gridBand8
        '
        Me.gridBand8.Caption = "Mengen"
        Me.gridBand8.Columns.Add(Me.BFgcolBestellmenge)
        Me.gridBand8.Columns.Add(Me.BFgcolRückstand)
        Me.gridBand8.MinWidth = 20
        Me.gridBand8.Name = "gridBand8"
        Me.gridBand8.VisibleIndex = 1
        Me.gridBand8.Width = 215
        '
        'BFgcolBestellmenge
        '
        Me.BFgcolBestellmenge.Caption = "Bestellmenge"
        Me.BFgcolBestellmenge.FieldName = "Bestellmenge"
        Me.BFgcolBestellmenge.Name = "BFgcolBestellmenge"
        Me.BFgcolBestellmenge.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Sum, "Bestellmenge", "{0:#0.00}")})
        Me.BFgcolBestellmenge.Visible = True
        Me.BFgcolBestellmenge.Width = 215
        '
        'BFgcolRückstand
        '
        Me.BFgcolRückstand.Caption = "Rückstand"
        Me.BFgcolRückstand.FieldName = "Rückstand"
        Me.BFgcolRückstand.Name = "BFgcolRückstand"
        Me.BFgcolRückstand.RowIndex = 1
        Me.BFgcolRückstand.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Sum, "Rückstand", "{0:#0.00}")})
        Me.BFgcolRückstand.Visible = True
        Me.BFgcolRückstand.Width = 215
        '
        'gridBand9
        '
        Me.gridBand9.Caption = "Termine"
        Me.gridBand9.Columns.Add(Me.BFgcolGTermin)
        Me.gridBand9.Columns.Add(Me.BFgcolBTermin)
        Me.gridBand9.MinWidth = 20
        Me.gridBand9.Name = "gridBand9"
        Me.gridBand9.VisibleIndex = 2
        Me.gridBand9.Width = 279
        '
        'BFgcolGTermin
        '
        Me.BFgcolGTermin.Caption = "Gewünschter Termin"
        Me.BFgcolGTermin.FieldName = "GTermin"
        Me.BFgcolGTermin.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.BFgcolGTermin.Name = "BFgcolGTermin"
        Me.BFgcolGTermin.Visible = True
        Me.BFgcolGTermin.Width = 279
        '
        'BFgcolBTermin
        '
        Me.BFgcolBTermin.Caption = "Bestätigter Termin"
        Me.BFgcolBTermin.FieldName = "BTermin"
        Me.BFgcolBTermin.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.BFgcolBTermin.Name = "BFgcolBTermin"
        Me.BFgcolBTermin.RowIndex = 1
        Me.BFgcolBTermin.Visible = True
        Me.BFgcolBTermin.Width = 279
        '
        'BFgcolLieferantennummer
        '
        Me.BFgcolLieferantennummer.Caption = "Lieferantennummer"
        Me.BFgcolLieferantennummer.FieldName = "Lieferantennummer"
        Me.BFgcolLieferantennummer.Name = "BFgcolLieferantennummer"
        '
        'gvLagerbestand
        '
        Me.gvLagerbestand.Appearance.EvenRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.gvLagerbestand.Appearance.EvenRow.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.gvLagerbestand.Appearance.EvenRow.Options.UseBackColor = True
        Me.gvLagerbestand.Appearance.HorzLine.BackColor = System.Drawing.Color.Black
        Me.gvLagerbestand.Appearance.HorzLine.Options.UseBackColor = True
        Me.gvLagerbestand.Appearance.OddRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.gvLagerbestand.Appearance.OddRow.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.gvLagerbestand.Appearance.OddRow.Options.UseBackColor = True
        Me.gvLagerbestand.Appearance.RowSeparator.BackColor = System.Drawing.Color.Black
        Me.gvLagerbestand.Appearance.RowSeparator.Options.UseBackColor = True
        Me.gvLagerbestand.Bands.AddRange(New DevExpress.XtraGrid.Views.BandedGrid.GridBand() {Me.GridBand4})
        Me.gvLagerbestand.Columns.AddRange(New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn() {Me.LBgcolArtikelnummer, Me.LBgcolLagerort, Me.LBgcolChargennummer, Me.LBgcolMenge})
        Me.gvLagerbestand.GridControl = Me.gcDetaildaten
        Me.gvLagerbestand.Name = "gvLagerbestand"
        Me.gvLagerbestand.OptionsBehavior.AutoExpandAllGroups = True
        Me.gvLagerbestand.OptionsBehavior.Editable = False
        Me.gvLagerbestand.OptionsPrint.ExpandAllDetails = True
        Me.gvLagerbestand.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.gvLagerbestand.OptionsView.ColumnAutoWidth = True
        Me.gvLagerbestand.OptionsView.EnableAppearanceEvenRow = True
        Me.gvLagerbestand.OptionsView.EnableAppearanceOddRow = True
        Me.gvLagerbestand.OptionsView.ShowFooter = True
        Me.gvLagerbestand.OptionsView.ShowGroupPanel = False
        '
        'GridBand4
        '
        Me.GridBand4.Caption = "Lager"
        Me.GridBand4.Columns.Add(Me.LBgcolArtikelnummer)
        Me.GridBand4.Columns.Add(Me.LBgcolLagerort)
        Me.GridBand4.Columns.Add(Me.LBgcolChargennummer)
        Me.GridBand4.Columns.Add(Me.LBgcolMenge)
        Me.GridBand4.Name = "GridBand4"
        Me.GridBand4.VisibleIndex = 0
        Me.GridBand4.Width = 225
        '
        'LBgcolArtikelnummer
        '
        Me.LBgcolArtikelnummer.Caption = "Artikelnummer"
        Me.LBgcolArtikelnummer.FieldName = "Artikelnummer"
        Me.LBgcolArtikelnummer.Name = "LBgcolArtikelnummer"
        '
        'LBgcolLagerort
        '
        Me.LBgcolLagerort.Caption = "Lagerort"
        Me.LBgcolLagerort.FieldName = "Lagerort"
        Me.LBgcolLagerort.Name = "LBgcolLagerort"
        Me.LBgcolLagerort.Visible = True
        '
        'LBgcolChargennummer
        '
        Me.LBgcolChargennummer.Caption = "Chargennummer"
        Me.LBgcolChargennummer.FieldName = "Chargennummer"
        Me.LBgcolChargennummer.Name = "LBgcolChargennummer"
        Me.LBgcolChargennummer.Visible = True
        '
        'LBgcolMenge
        '
        Me.LBgcolMenge.Caption = "Menge"
        Me.LBgcolMenge.DisplayFormat.FormatString = "#0.00"
        Me.LBgcolMenge.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.LBgcolMenge.FieldName = "Menge"
        Me.LBgcolMenge.Name = "LBgcolMenge"
        Me.LBgcolMenge.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Sum, "Menge", "{0:#0.00}")})
        Me.LBgcolMenge.Visible = True
        '
        'gvEinkaufsdaten
        '
        Me.gvEinkaufsdaten.Appearance.EvenRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.gvEinkaufsdaten.Appearance.EvenRow.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.gvEinkaufsdaten.Appearance.EvenRow.Options.UseBackColor = True
        Me.gvEinkaufsdaten.Appearance.HorzLine.BackColor = System.Drawing.Color.Black
        Me.gvEinkaufsdaten.Appearance.HorzLine.Options.UseBackColor = True
        Me.gvEinkaufsdaten.Appearance.OddRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.gvEinkaufsdaten.Appearance.OddRow.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.gvEinkaufsdaten.Appearance.OddRow.Options.UseBackColor = True
        Me.gvEinkaufsdaten.Appearance.VertLine.BackColor = System.Drawing.Color.Black
        Me.gvEinkaufsdaten.Appearance.VertLine.Options.UseBackColor = True
        Me.gvEinkaufsdaten.Bands.AddRange(New DevExpress.XtraGrid.Views.BandedGrid.GridBand() {Me.GridBand11})
        Me.gvEinkaufsdaten.Columns.AddRange(New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn() {Me.EDgcolLagerartikel, Me.EDgcolLieferant, Me.EDgcolIntKunde, Me.EDgcolIntEndkunde, Me.EDgcolLack, Me.EDgcolVerz, Me.EDgcolGlasp, Me.EDgcolPos, Me.EDgcolBemerkung})
        Me.gvEinkaufsdaten.GridControl = Me.gcDetaildaten
        Me.gvEinkaufsdaten.Name = "gvEinkaufsdaten"
        Me.gvEinkaufsdaten.OptionsBehavior.Editable = False
        Me.gvEinkaufsdaten.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.gvEinkaufsdaten.OptionsView.ColumnAutoWidth = True
        Me.gvEinkaufsdaten.OptionsView.EnableAppearanceEvenRow = True
        Me.gvEinkaufsdaten.OptionsView.EnableAppearanceOddRow = True
        Me.gvEinkaufsdaten.OptionsView.ShowGroupPanel = False
        '
        'GridBand11
        '
        Me.GridBand11.Caption = "Sonstige EK-Daten"
        Me.GridBand11.Columns.Add(Me.EDgcolLagerartikel)
        Me.GridBand11.Columns.Add(Me.EDgcolLieferant)
        Me.GridBand11.Columns.Add(Me.EDgcolIntKunde)
        Me.GridBand11.Columns.Add(Me.EDgcolIntEndkunde)
        Me.GridBand11.Columns.Add(Me.EDgcolLack)
        Me.GridBand11.Columns.Add(Me.EDgcolVerz)
        Me.GridBand11.Columns.Add(Me.EDgcolGlasp)
        Me.GridBand11.Columns.Add(Me.EDgcolPos)
        Me.GridBand11.Columns.Add(Me.EDgcolBemerkung)
        Me.GridBand11.Name = "GridBand11"
        Me.GridBand11.VisibleIndex = 0
        Me.GridBand11.Width = 600
        '
        'EDgcolLagerartikel
        '
        Me.EDgcolLagerartikel.Caption = "Lagerartikel?"
        Me.EDgcolLagerartikel.FieldName = "EK_Sonstiges1"
        Me.EDgcolLagerartikel.Name = "EDgcolLagerartikel"
        Me.EDgcolLagerartikel.Visible = True
        '
        'EDgcolLieferant
        '
        Me.EDgcolLieferant.Caption = "Lieferant"
        Me.EDgcolLieferant.FieldName = "EK_Sonstiges2"
        Me.EDgcolLieferant.Name = "EDgcolLieferant"
        Me.EDgcolLieferant.Visible = True
        '
        'EDgcolIntKunde
        '
        Me.EDgcolIntKunde.Caption = "Int. Kunde"
        Me.EDgcolIntKunde.FieldName = "EK_Sonstiges3"
        Me.EDgcolIntKunde.Name = "EDgcolIntKunde"
        Me.EDgcolIntKunde.Visible = True
        '
        'EDgcolIntEndkunde
        '
        Me.EDgcolIntEndkunde.Caption = "Int. Endkunde"
        Me.EDgcolIntEndkunde.FieldName = "EK_Sonstiges4"
        Me.EDgcolIntEndkunde.Name = "EDgcolIntEndkunde"
        Me.EDgcolIntEndkunde.Visible = True
        '
        'EDgcolLack
        '
        Me.EDgcolLack.Caption = "Lack.?"
        Me.EDgcolLack.FieldName = "EK_Sonstiges5"
        Me.EDgcolLack.Name = "EDgcolLack"
        Me.EDgcolLack.Visible = True
        '
        'EDgcolVerz
        '
        Me.EDgcolVerz.Caption = "Verz.?"
        Me.EDgcolVerz.FieldName = "EK_Sonstiges6"
        Me.EDgcolVerz.Name = "EDgcolVerz"
        Me.EDgcolVerz.Visible = True
        '
        'EDgcolGlasp
        '
        Me.EDgcolGlasp.Caption = "Glasp.? "
        Me.EDgcolGlasp.FieldName = "EK_Sonstiges7"
        Me.EDgcolGlasp.Name = "EDgcolGlasp"
        Me.EDgcolGlasp.Visible = True
        '
        'EDgcolPos
        '
        Me.EDgcolPos.Caption = "Pos."
        Me.EDgcolPos.FieldName = "EK_Sonstiges8"
        Me.EDgcolPos.Name = "EDgcolPos"
        Me.EDgcolPos.Visible = True
        '
        'EDgcolBemerkung
        '
        Me.EDgcolBemerkung.Caption = "Bemerkung"
        Me.EDgcolBemerkung.FieldName = "EK_Sonstiges9"
        Me.EDgcolBemerkung.Name = "EDgcolBemerkung"
        Me.EDgcolBemerkung.RowIndex = 1
        Me.EDgcolBemerkung.Visible = True
        '
        'Mainview
        '
        Me.Mainview.Appearance.EvenRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Mainview.Appearance.EvenRow.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Mainview.Appearance.EvenRow.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.Mainview.Appearance.EvenRow.Options.UseBackColor = True
        Me.Mainview.Appearance.OddRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(134, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Mainview.Appearance.OddRow.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Mainview.Appearance.OddRow.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.Mainview.Appearance.OddRow.Options.UseBackColor = True
        Me.Mainview.Appearance.VertLine.BackColor = System.Drawing.Color.Black
        Me.Mainview.Appearance.VertLine.Options.UseBackColor = True
        Me.Mainview.Bands.AddRange(New DevExpress.XtraGrid.Views.BandedGrid.GridBand() {Me.GridBand1, Me.gridBand5, Me.gridBand10})
        Me.Mainview.Columns.AddRange(New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn() {Me.MVgcolArtikelnummer, Me.MVgcolBezeichnung1, Me.MVgcolBezeichnung2, Me.MVgcolBezeichnung3, Me.MVgcolArt, Me.MVgcolZeichnungsnummer, Me.MVgcolGewünschterTermin, Me.MVgcolBestätigterTermin, Me.MVgcolAuftragsmenge, Me.MVgcolEinzelbedarf, Me.MVgcolVerfügbar, Me.MVgcolAbgeliefert})
        Me.Mainview.DetailHeight = 700
        Me.Mainview.GridControl = Me.gcDetaildaten
        Me.Mainview.Name = "Mainview"
        Me.Mainview.OptionsBehavior.Editable = False
        Me.Mainview.OptionsPrint.ExpandAllDetails = True
        Me.Mainview.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.Mainview.OptionsView.ColumnAutoWidth = True
        Me.Mainview.OptionsView.EnableAppearanceEvenRow = True
        Me.Mainview.OptionsView.EnableAppearanceOddRow = True
        Me.Mainview.OptionsView.ShowGroupPanel = False
        Me.Mainview.RowSeparatorHeight = 1
        '
        'GridBand1
        '
        Me.GridBand1.Caption = "Artikeldaten"
        Me.GridBand1.Columns.Add(Me.MVgcolArtikelnummer)
        Me.GridBand1.Columns.Add(Me.MVgcolBezeichnung1)
        Me.GridBand1.Columns.Add(Me.MVgcolBezeichnung2)
        Me.GridBand1.Columns.Add(Me.MVgcolBezeichnung3)
        Me.GridBand1.Columns.Add(Me.MVgcolArt)
        Me.GridBand1.Columns.Add(Me.MVgcolZeichnungsnummer)
        Me.GridBand1.MinWidth = 20
        Me.GridBand1.Name = "GridBand1"
        Me.GridBand1.VisibleIndex = 0
        Me.GridBand1.Width = 859
        '
        'MVgcolArtikelnummer
        '
        Me.MVgcolArtikelnummer.Caption = "Artikelnummer"
        Me.MVgcolArtikelnummer.FieldName = "Artikelnummer"
        Me.MVgcolArtikelnummer.Name = "MVgcolArtikelnummer"
        Me.MVgcolArtikelnummer.Visible = True
        Me.MVgcolArtikelnummer.Width = 294
        '
        'MVgcolBezeichnung1
        '
        Me.MVgcolBezeichnung1.Caption = "Bezeichnung1"
        Me.MVgcolBezeichnung1.FieldName = "Bezeichnung1"
        Me.MVgcolBezeichnung1.Name = "MVgcolBezeichnung1"
        Me.MVgcolBezeichnung1.Visible = True
        Me.MVgcolBezeichnung1.Width = 565
        '
        'MVgcolBezeichnung2
        '
        Me.MVgcolBezeichnung2.Caption = "Bezeichnung2"
        Me.MVgcolBezeichnung2.FieldName = "Bezeichnung2"
        Me.MVgcolBezeichnung2.Name = "MVgcolBezeichnung2"
        Me.MVgcolBezeichnung2.RowIndex = 1
        Me.MVgcolBezeichnung2.Visible = True
        Me.MVgcolBezeichnung2.Width = 294
        '
        'MVgcolBezeichnung3
        '
        Me.MVgcolBezeichnung3.Caption = "Bezeichnung3"
        Me.MVgcolBezeichnung3.FieldName = "Bezeichnung3"
        Me.MVgcolBezeichnung3.Name = "MVgcolBezeichnung3"
        Me.MVgcolBezeichnung3.RowIndex = 1
        Me.MVgcolBezeichnung3.Visible = True
        Me.MVgcolBezeichnung3.Width = 565
        '
        'MVgcolArt
        '
        Me.MVgcolArt.Caption = "Art"
        Me.MVgcolArt.FieldName = "Art"
        Me.MVgcolArt.Name = "MVgcolArt"
        Me.MVgcolArt.RowIndex = 2
        Me.MVgcolArt.Visible = True
        Me.MVgcolArt.Width = 294
        '
        'MVgcolZeichnungsnummer
        '
        Me.MVgcolZeichnungsnummer.Caption = "Zeichnungsnummer"
        Me.MVgcolZeichnungsnummer.FieldName = "Zeichnungsnummer"
        Me.MVgcolZeichnungsnummer.Name = "MVgcolZeichnungsnummer"
        Me.MVgcolZeichnungsnummer.RowIndex = 2
        Me.MVgcolZeichnungsnummer.Visible = True
        Me.MVgcolZeichnungsnummer.Width = 565
        '
        'gridBand5
        '
        Me.gridBand5.Caption = "Mengen"
        Me.gridBand5.Columns.Add(Me.MVgcolAuftragsmenge)
        Me.gridBand5.Columns.Add(Me.MVgcolAbgeliefert)
        Me.gridBand5.Columns.Add(Me.MVgcolEinzelbedarf)
        Me.gridBand5.Columns.Add(Me.MVgcolVerfügbar)
        Me.gridBand5.MinWidth = 20
        Me.gridBand5.Name = "gridBand5"
        Me.gridBand5.VisibleIndex = 1
        Me.gridBand5.Width = 565
        '
        'MVgcolAuftragsmenge
        '
        Me.MVgcolAuftragsmenge.Caption = "Auftragsmenge"
        Me.MVgcolAuftragsmenge.FieldName = "Auftragsmenge"
        Me.MVgcolAuftragsmenge.Name = "MVgcolAuftragsmenge"
        Me.MVgcolAuftragsmenge.Visible = True
        Me.MVgcolAuftragsmenge.Width = 280
        '
        'MVgcolAbgeliefert
        '
        Me.MVgcolAbgeliefert.Caption = "Abgeliefert"
        Me.MVgcolAbgeliefert.FieldName = "Ablieferung"
        Me.MVgcolAbgeliefert.Name = "MVgcolAbgeliefert"
        Me.MVgcolAbgeliefert.Visible = True
        Me.MVgcolAbgeliefert.Width = 285
        '
        'MVgcolEinzelbedarf
        '
        Me.MVgcolEinzelbedarf.Caption = "Einzelbedarf"
        Me.MVgcolEinzelbedarf.FieldName = "Einzelbedarf"
        Me.MVgcolEinzelbedarf.Name = "MVgcolEinzelbedarf"
        Me.MVgcolEinzelbedarf.RowIndex = 1
        Me.MVgcolEinzelbedarf.Visible = True
        Me.MVgcolEinzelbedarf.Width = 280
        '
        'MVgcolVerfügbar
        '
        Me.MVgcolVerfügbar.Caption = "Verfügbar"
        Me.MVgcolVerfügbar.FieldName = "Verfügbar"
        Me.MVgcolVerfügbar.Name = "MVgcolVerfügbar"
        Me.MVgcolVerfügbar.RowIndex = 1
        Me.MVgcolVerfügbar.Visible = True
        Me.MVgcolVerfügbar.Width = 285
        '
        'gridBand10
        '
        Me.gridBand10.Caption = "Termine"
        Me.gridBand10.Columns.Add(Me.MVgcolGewünschterTermin)
        Me.gridBand10.Columns.Add(Me.MVgcolBestätigterTermin)
        Me.gridBand10.MinWidth = 20
        Me.gridBand10.Name = "gridBand10"
        Me.gridBand10.VisibleIndex = 2
        Me.gridBand10.Width = 242
        '
        'MVgcolGewünschterTermin
        '
        Me.MVgcolGewünschterTermin.Caption = "Gewünschter Termin"
        Me.MVgcolGewünschterTermin.FieldName = "gew_Termin"
        Me.MVgcolGewünschterTermin.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.MVgcolGewünschterTermin.Name = "MVgcolGewünschterTermin"
        Me.MVgcolGewünschterTermin.Visible = True
        Me.MVgcolGewünschterTermin.Width = 242
        '
        'MVgcolBestätigterTermin
        '
        Me.MVgcolBestätigterTermin.Caption = "Bestätigter Termin"
        Me.MVgcolBestätigterTermin.FieldName = "best_Termin"
        Me.MVgcolBestätigterTermin.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.MVgcolBestätigterTermin.Name = "MVgcolBestätigterTermin"
        Me.MVgcolBestätigterTermin.RowIndex = 1
        Me.MVgcolBestätigterTermin.Visible = True
        Me.MVgcolBestätigterTermin.Width = 242
        '
        'gcolEbene
        '
        Me.gcolEbene.Caption = "Ebene"
        Me.gcolEbene.FieldName = "Ebene"
        Me.gcolEbene.Name = "gcolEbene"
        '
        'LayoutControl1
        '
        Me.LayoutControl1.Controls.Add(Me.gcDetaildaten)
        Me.LayoutControl1.Controls.Add(Me.tlAuftrag)
        Me.LayoutControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayoutControl1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControl1.Name = "LayoutControl1"
        Me.LayoutControl1.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Drawing.Rectangle(636, 283, 250, 350)
        Me.LayoutControl1.OptionsView.UseDefaultDragAndDropRendering = False
        Me.LayoutControl1.Root = Me.LayoutControlGroup1
        Me.LayoutControl1.Size = New System.Drawing.Size(1288, 870)
        Me.LayoutControl1.TabIndex = 0
        Me.LayoutControl1.Text = "LayoutControl1"
        '
        'tlAuftrag
        '
        Me.tlAuftrag.Columns.AddRange(New DevExpress.XtraTreeList.Columns.TreeListColumn() {Me.gcolArtikelnummer, Me.gcolBezeichnung1, Me.gcolBezeichnung2, Me.gcolBezeichnung3, Me.gcolParentID, Me.gcolAuftragsnummer, Me.gcolEbene, Me.gcolID, Me.gcolAuftragsposition, Me.gcolKommissionierungslager})
        StyleFormatCondition1.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        StyleFormatCondition1.Appearance.BackColor2 = System.Drawing.Color.Red
        StyleFormatCondition1.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        StyleFormatCondition1.Appearance.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        StyleFormatCondition1.Appearance.Options.UseBackColor = True
        StyleFormatCondition1.Appearance.Options.UseFont = True
        StyleFormatCondition1.ApplyToRow = True
        StyleFormatCondition1.Column = Me.gcolEbene
        StyleFormatCondition1.Condition = DevExpress.XtraGrid.FormatConditionEnum.Equal
        StyleFormatCondition1.Value1 = "-1"
        Me.tlAuftrag.FormatConditions.AddRange(New DevExpress.XtraTreeList.StyleFormatConditions.StyleFormatCondition() {StyleFormatCondition1})
        Me.tlAuftrag.Location = New System.Drawing.Point(12, 12)
        Me.tlAuftrag.Name = "tlAuftrag"
        Me.tlAuftrag.OptionsBehavior.PopulateServiceColumns = True
        Me.tlAuftrag.Size = New System.Drawing.Size(1264, 258)
        Me.tlAuftrag.TabIndex = 4
        '
        'gcolArtikelnummer
        '
        Me.gcolArtikelnummer.Caption = "Artikelnummer"
        Me.gcolArtikelnummer.FieldName = "Artikelnummer"
        Me.gcolArtikelnummer.Name = "gcolArtikelnummer"
        Me.gcolArtikelnummer.OptionsColumn.AllowEdit = False
        Me.gcolArtikelnummer.OptionsColumn.AllowMove = False
        Me.gcolArtikelnummer.Visible = True
        Me.gcolArtikelnummer.VisibleIndex = 0
        Me.gcolArtikelnummer.Width = 65
        '
        'gcolBezeichnung1
        '
        Me.gcolBezeichnung1.Caption = "Bezeichnung1"
        Me.gcolBezeichnung1.FieldName = "Bezeichnung1"
        Me.gcolBezeichnung1.Name = "gcolBezeichnung1"
        Me.gcolBezeichnung1.OptionsColumn.AllowEdit = False
        Me.gcolBezeichnung1.OptionsColumn.AllowMove = False
        Me.gcolBezeichnung1.Visible = True
        Me.gcolBezeichnung1.VisibleIndex = 1
        Me.gcolBezeichnung1.Width = 77
        '
        'gcolBezeichnung2
        '
        Me.gcolBezeichnung2.Caption = "Bezeichnung2"
        Me.gcolBezeichnung2.FieldName = "Bezeichnung2"
        Me.gcolBezeichnung2.Name = "gcolBezeichnung2"
        Me.gcolBezeichnung2.OptionsColumn.AllowEdit = False
        Me.gcolBezeichnung2.OptionsColumn.AllowMove = False
        Me.gcolBezeichnung2.Visible = True
        Me.gcolBezeichnung2.VisibleIndex = 2
        Me.gcolBezeichnung2.Width = 76
        '
        'gcolBezeichnung3
        '
        Me.gcolBezeichnung3.Caption = "Bezeichnung3"
        Me.gcolBezeichnung3.FieldName = "Bezeichnung3"
        Me.gcolBezeichnung3.Name = "gcolBezeichnung3"
        Me.gcolBezeichnung3.OptionsColumn.AllowEdit = False
        Me.gcolBezeichnung3.OptionsColumn.AllowMove = False
        Me.gcolBezeichnung3.Visible = True
        Me.gcolBezeichnung3.VisibleIndex = 3
        '
        'gcolParentID
        '
        Me.gcolParentID.Caption = "ParentID"
        Me.gcolParentID.FieldName = "ParentID"
        Me.gcolParentID.Name = "gcolParentID"
        '
        'gcolAuftragsnummer
        '
        Me.gcolAuftragsnummer.Caption = "Auftragsnummer"
        Me.gcolAuftragsnummer.FieldName = "Auftragsnummer"
        Me.gcolAuftragsnummer.Name = "gcolAuftragsnummer"
        '
        'gcolID
        '
        Me.gcolID.Caption = "ID"
        Me.gcolID.FieldName = "ID"
        Me.gcolID.Name = "gcolID"
        '
        'gcolAuftragsposition
        '
        Me.gcolAuftragsposition.Caption = "Auftragsposition"
        Me.gcolAuftragsposition.FieldName = "Auftragsposition"
        Me.gcolAuftragsposition.Name = "gcolAuftragsposition"
        '
        'gcolKommissionierungslager
        '
        Me.gcolKommissionierungslager.Caption = "Kommissionierungslager"
        Me.gcolKommissionierungslager.FieldName = "Lagerort"
        Me.gcolKommissionierungslager.Name = "gcolKommissionierungslager"
        Me.gcolKommissionierungslager.OptionsColumn.AllowEdit = False
        Me.gcolKommissionierungslager.OptionsColumn.AllowMove = False
        Me.gcolKommissionierungslager.Visible = True
        Me.gcolKommissionierungslager.VisibleIndex = 4
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.CustomizationFormText = "LayoutControlGroup1"
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem2, Me.LayoutControlItem1, Me.SplitterItem1})
        Me.LayoutControlGroup1.Name = "Root"
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(1288, 870)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlItem2
        '
        Me.LayoutControlItem2.Control = Me.gcDetaildaten
        Me.LayoutControlItem2.CustomizationFormText = "LayoutControlItem2"
        Me.LayoutControlItem2.Location = New System.Drawing.Point(0, 268)
        Me.LayoutControlItem2.Name = "LayoutControlItem2"
        Me.LayoutControlItem2.Size = New System.Drawing.Size(1268, 582)
        Me.LayoutControlItem2.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem2.TextVisible = False
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.tlAuftrag
        Me.LayoutControlItem1.CustomizationFormText = "LayoutControlItem1"
        Me.LayoutControlItem1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Size = New System.Drawing.Size(1268, 262)
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem1.TextVisible = False
        '
        'SplitterItem1
        '
        Me.SplitterItem1.AllowHotTrack = True
        Me.SplitterItem1.CustomizationFormText = "SplitterItem1"
        Me.SplitterItem1.Location = New System.Drawing.Point(0, 262)
        Me.SplitterItem1.Name = "SplitterItem1"
        Me.SplitterItem1.Size = New System.Drawing.Size(1268, 6)
        '
        'frmHierarchieReservierung
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1288, 870)
        Me.Controls.Add(Me.LayoutControl1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmHierarchieReservierung"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Detailansicht"
        CType(Me.gvBestellungZuAuftrag, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gcDetaildaten, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvBestellungenFrei, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvLagerbestand, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvEinkaufsdaten, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Mainview, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl1.ResumeLayout(False)
        CType(Me.tlAuftrag, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SplitterItem1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LayoutControl1 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents gcDetaildaten As DevExpress.XtraGrid.GridControl
    Friend WithEvents tlAuftrag As DevExpress.XtraTreeList.TreeList
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem2 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents gvBestellungZuAuftrag As DevExpress.XtraGrid.Views.BandedGrid.AdvBandedGridView
    Friend WithEvents gvBestellungenFrei As DevExpress.XtraGrid.Views.BandedGrid.AdvBandedGridView
    Friend WithEvents gvLagerbestand As DevExpress.XtraGrid.Views.BandedGrid.AdvBandedGridView
    Friend WithEvents Mainview As DevExpress.XtraGrid.Views.BandedGrid.AdvBandedGridView
    Friend WithEvents MVgcolArtikelnummer As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents MVgcolBezeichnung1 As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents MVgcolBezeichnung2 As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents MVgcolBezeichnung3 As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents MVgcolArt As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents MVgcolZeichnungsnummer As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents MVgcolGewünschterTermin As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents MVgcolBestätigterTermin As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents MVgcolAuftragsmenge As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents MVgcolEinzelbedarf As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents MVgcolVerfügbar As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents MVgcolAbgeliefert As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents BAgcolLieferantennummer As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents BAgcolLieferant As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents BAgcolBelegnummer As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents BAgcolPosition As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents BAgcolArtikelnummer As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents BAgcolBestellmenge As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents BAgcolZugeordneteMenge As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents BAgcolRückstand As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents BAgcolGTermin As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents BAgcolBTermin As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents BFgcolLieferant As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents BFgcolBelegnummer As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents BFgcolPosition As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents BFgcolArtikelnummer As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents BFgcolBestellmenge As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents BFgcolRückstand As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents BFgcolGTermin As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents BFgcolBTermin As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents BFgcolLieferantennummer As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents LBgcolArtikelnummer As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents LBgcolLagerort As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents LBgcolChargennummer As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents LBgcolMenge As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents GridBand4 As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents GridBand1 As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents gridBand5 As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents gridBand10 As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents gcolArtikelnummer As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents gcolBezeichnung1 As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents gcolBezeichnung2 As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents gcolBezeichnung3 As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents gcolParentID As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents gcolAuftragsnummer As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents gcolEbene As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents gcolID As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents gcolAuftragsposition As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents SplitterItem1 As DevExpress.XtraLayout.SplitterItem
    Friend WithEvents gvEinkaufsdaten As DevExpress.XtraGrid.Views.BandedGrid.AdvBandedGridView
    Friend WithEvents GridBand11 As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents EDgcolLagerartikel As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents EDgcolLieferant As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents EDgcolIntKunde As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents EDgcolIntEndkunde As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents EDgcolLack As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents EDgcolVerz As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents EDgcolGlasp As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents EDgcolPos As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents EDgcolBemerkung As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents GridBand2 As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents BAgcolZeichnungsnummer As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents BAgcolBezeichnung1 As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents BAgcolBezeichnung2 As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents gridBand6 As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents gridBand7 As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents BFgcolZeichnungsnummer As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents BFgcolBezeichnung1 As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents BFgcolBezeichnung2 As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents gcolKommissionierungslager As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents GridBand3 As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents BFgcolKommission As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents gridBand8 As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents gridBand9 As DevExpress.XtraGrid.Views.BandedGrid.GridBand
End Class
