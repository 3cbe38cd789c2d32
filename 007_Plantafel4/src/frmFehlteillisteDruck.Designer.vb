<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFehlteillisteDruck
    Inherits DevExpress.XtraEditors.XtraForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim GridLevelNode1 As DevExpress.XtraGrid.GridLevelNode = New DevExpress.XtraGrid.GridLevelNode()
        Dim GridFormatRule1 As DevExpress.XtraGrid.GridFormatRule = New DevExpress.XtraGrid.GridFormatRule()
        Dim FormatConditionRuleValue1 As DevExpress.XtraEditors.FormatConditionRuleValue = New DevExpress.XtraEditors.FormatConditionRuleValue()
        Dim GridFormatRule2 As DevExpress.XtraGrid.GridFormatRule = New DevExpress.XtraGrid.GridFormatRule()
        Dim FormatConditionRuleValue2 As DevExpress.XtraEditors.FormatConditionRuleValue = New DevExpress.XtraEditors.FormatConditionRuleValue()
        Dim GridFormatRule3 As DevExpress.XtraGrid.GridFormatRule = New DevExpress.XtraGrid.GridFormatRule()
        Dim FormatConditionRuleValue3 As DevExpress.XtraEditors.FormatConditionRuleValue = New DevExpress.XtraEditors.FormatConditionRuleValue()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFehlteillisteDruck))
        Me.CardView1 = New DevExpress.XtraGrid.Views.Card.CardView()
        Me.cvAuftragsnummer = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.cvAuftragsposition = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.cvPosition = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.cvArtikelart = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.cvArtikelnummer = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.cvBezeichnung1 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.cvBezeichnung2 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.cvMenge = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.cvFehlteile = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.cvBestellstatus = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.cvLieferterminBest = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.cvAbteilung = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.txtAbteilung = New DevExpress.XtraEditors.Repository.RepositoryItemMemoExEdit()
        Me.cvFertigungsstatus = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.cvLieferterminFert = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.cvAuftragsmenge = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.cvRückstand = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.cvKomplett = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.cvDrucken = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.chkDrucken = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.cvSortierung = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.acolAuftragsnummer = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.acolAuftragsposition = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.acolPosition = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.acolKundennummer = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.acolKundenname = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.acolArtikelnummer = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.acolBezeichnung1 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.acolBezeichnung2 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.acolFehlartikel = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.acolLiefertermin = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.acolAuftragsmenge = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.acolAuftrag = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.acolKommStatus = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.brMain = New DevExpress.XtraBars.Bar()
        Me.btnSchließen = New DevExpress.XtraBars.BarButtonItem()
        Me.btnExport = New DevExpress.XtraBars.BarButtonItem()
        Me.btnPrint = New DevExpress.XtraBars.BarButtonItem()
        Me.btnZuklappen = New DevExpress.XtraBars.BarButtonItem()
        Me.btnAufklappen = New DevExpress.XtraBars.BarButtonItem()
        Me.btnSelectAll = New DevExpress.XtraBars.BarButtonItem()
        Me.btnSelectNone = New DevExpress.XtraBars.BarButtonItem()
        Me.btnSelectSwitch = New DevExpress.XtraBars.BarButtonItem()
        Me.chkAusblenden = New DevExpress.XtraBars.BarCheckItem()
        Me.chkKomplett = New DevExpress.XtraBars.BarCheckItem()
        Me.lblPrioKunde = New DevExpress.XtraBars.BarStaticItem()
        Me.txtPrioKunde = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemTextEdit3 = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
        Me.btnPrioKundeFilter_NurKunde = New DevExpress.XtraBars.BarButtonItem()
        Me.btnPrioKundeFilter_AusserKunde = New DevExpress.XtraBars.BarButtonItem()
        Me.btnLayoutSave = New DevExpress.XtraBars.BarButtonItem()
        Me.Bar3 = New DevExpress.XtraBars.Bar()
        Me.BarStaticItem2 = New DevExpress.XtraBars.BarStaticItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.btnAktualisieren = New DevExpress.XtraBars.BarButtonItem()
        Me.ckMitKanban = New DevExpress.XtraBars.BarCheckItem()
        Me.BarButtonItem4 = New DevExpress.XtraBars.BarButtonItem()
        Me.ckMitOberbaugruppe = New DevExpress.XtraBars.BarCheckItem()
        Me.ckMasterDetailAnsicht = New DevExpress.XtraBars.BarCheckItem()
        Me.cbAlteKommplanVersion = New DevExpress.XtraEditors.Repository.RepositoryItemComboBox()
        Me.RepositoryItemDateEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemDateEdit()
        Me.RepositoryItemDateEdit2 = New DevExpress.XtraEditors.Repository.RepositoryItemDateEdit()
        Me.RepositoryItemTextEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
        Me.RepositoryItemTextEdit2 = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
        Me.txtDruck = New DevExpress.XtraEditors.TextEdit()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.gcF = New DevExpress.XtraGrid.GridControl()
        Me.gvF = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.RepositoryItemImageComboBox3 = New DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox()
        Me.RepositoryItemImageComboBox4 = New DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox()
        CType(Me.CardView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAbteilung, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkDrucken, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemTextEdit3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbAlteKommplanVersion, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemDateEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemDateEdit1.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemDateEdit2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemDateEdit2.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemTextEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemTextEdit2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDruck.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gcF, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvF, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemImageComboBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemImageComboBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CardView1
        '
        Me.CardView1.CardInterval = 4
        Me.CardView1.CardWidth = 230
        Me.CardView1.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.cvAuftragsnummer, Me.cvAuftragsposition, Me.cvPosition, Me.cvArtikelart, Me.cvArtikelnummer, Me.cvBezeichnung1, Me.cvBezeichnung2, Me.cvMenge, Me.cvFehlteile, Me.cvBestellstatus, Me.cvLieferterminBest, Me.cvAbteilung, Me.cvFertigungsstatus, Me.cvLieferterminFert, Me.cvAuftragsmenge, Me.cvRückstand, Me.cvKomplett, Me.cvDrucken, Me.cvSortierung})
        Me.CardView1.DetailHeight = 150
        Me.CardView1.GridControl = Me.GridControl1
        Me.CardView1.Name = "CardView1"
        Me.CardView1.OptionsPrint.PrintCardCaption = False
        Me.CardView1.OptionsPrint.UsePrintStyles = False
        Me.CardView1.OptionsView.ShowCardCaption = False
        Me.CardView1.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never
        Me.CardView1.OptionsView.ShowQuickCustomizeButton = False
        Me.CardView1.SortInfo.AddRange(New DevExpress.XtraGrid.Columns.GridColumnSortInfo() {New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.cvSortierung, DevExpress.Data.ColumnSortOrder.Ascending)})
        '
        'cvAuftragsnummer
        '
        Me.cvAuftragsnummer.Caption = "Auftragsnummer"
        Me.cvAuftragsnummer.FieldName = "Auftragsnummer"
        Me.cvAuftragsnummer.Name = "cvAuftragsnummer"
        Me.cvAuftragsnummer.OptionsColumn.AllowEdit = False
        Me.cvAuftragsnummer.OptionsColumn.ReadOnly = True
        '
        'cvAuftragsposition
        '
        Me.cvAuftragsposition.Caption = "Auftragsposition"
        Me.cvAuftragsposition.DisplayFormat.FormatString = "N0"
        Me.cvAuftragsposition.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.cvAuftragsposition.FieldName = "Auftragsposition"
        Me.cvAuftragsposition.Name = "cvAuftragsposition"
        Me.cvAuftragsposition.OptionsColumn.AllowEdit = False
        Me.cvAuftragsposition.OptionsColumn.ReadOnly = True
        '
        'cvPosition
        '
        Me.cvPosition.AppearanceCell.Options.UseTextOptions = True
        Me.cvPosition.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.cvPosition.Caption = "Position"
        Me.cvPosition.DisplayFormat.FormatString = "N0"
        Me.cvPosition.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.cvPosition.FieldName = "Position"
        Me.cvPosition.Name = "cvPosition"
        Me.cvPosition.OptionsColumn.AllowEdit = False
        Me.cvPosition.OptionsColumn.ReadOnly = True
        '
        'cvArtikelart
        '
        Me.cvArtikelart.Caption = "Art"
        Me.cvArtikelart.FieldName = "Art"
        Me.cvArtikelart.Name = "cvArtikelart"
        Me.cvArtikelart.Visible = True
        Me.cvArtikelart.VisibleIndex = 0
        '
        'cvArtikelnummer
        '
        Me.cvArtikelnummer.AppearanceCell.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.cvArtikelnummer.AppearanceCell.Options.UseFont = True
        Me.cvArtikelnummer.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.cvArtikelnummer.AppearanceHeader.Options.UseFont = True
        Me.cvArtikelnummer.Caption = "Artikelnummer"
        Me.cvArtikelnummer.FieldName = "Artikelnummer"
        Me.cvArtikelnummer.Name = "cvArtikelnummer"
        Me.cvArtikelnummer.OptionsColumn.AllowEdit = False
        Me.cvArtikelnummer.OptionsColumn.ReadOnly = True
        Me.cvArtikelnummer.Visible = True
        Me.cvArtikelnummer.VisibleIndex = 1
        '
        'cvBezeichnung1
        '
        Me.cvBezeichnung1.Caption = "Bezeichnung1"
        Me.cvBezeichnung1.FieldName = "Bezeichnung1"
        Me.cvBezeichnung1.Name = "cvBezeichnung1"
        Me.cvBezeichnung1.OptionsColumn.AllowEdit = False
        Me.cvBezeichnung1.OptionsColumn.ReadOnly = True
        Me.cvBezeichnung1.Visible = True
        Me.cvBezeichnung1.VisibleIndex = 2
        '
        'cvBezeichnung2
        '
        Me.cvBezeichnung2.Caption = "Bezeichnung2"
        Me.cvBezeichnung2.FieldName = "Bezeichnung2"
        Me.cvBezeichnung2.Name = "cvBezeichnung2"
        Me.cvBezeichnung2.OptionsColumn.AllowEdit = False
        Me.cvBezeichnung2.OptionsColumn.ReadOnly = True
        Me.cvBezeichnung2.Visible = True
        Me.cvBezeichnung2.VisibleIndex = 3
        '
        'cvMenge
        '
        Me.cvMenge.AppearanceCell.Options.UseTextOptions = True
        Me.cvMenge.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.cvMenge.Caption = "Auftrag / Rückstand"
        Me.cvMenge.FieldName = "Menge"
        Me.cvMenge.Name = "cvMenge"
        Me.cvMenge.OptionsColumn.AllowEdit = False
        Me.cvMenge.OptionsColumn.ReadOnly = True
        Me.cvMenge.Visible = True
        Me.cvMenge.VisibleIndex = 4
        '
        'cvFehlteile
        '
        Me.cvFehlteile.AppearanceCell.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.cvFehlteile.AppearanceCell.Options.UseFont = True
        Me.cvFehlteile.AppearanceCell.Options.UseTextOptions = True
        Me.cvFehlteile.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.cvFehlteile.AppearanceHeader.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.cvFehlteile.AppearanceHeader.Options.UseFont = True
        Me.cvFehlteile.Caption = "Fehlteile"
        Me.cvFehlteile.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.cvFehlteile.FieldName = "Fehlteile"
        Me.cvFehlteile.Name = "cvFehlteile"
        Me.cvFehlteile.OptionsColumn.AllowEdit = False
        Me.cvFehlteile.OptionsColumn.ReadOnly = True
        Me.cvFehlteile.Visible = True
        Me.cvFehlteile.VisibleIndex = 5
        '
        'cvBestellstatus
        '
        Me.cvBestellstatus.Caption = "Bestellstatus"
        Me.cvBestellstatus.FieldName = "Bestellstatus"
        Me.cvBestellstatus.Name = "cvBestellstatus"
        Me.cvBestellstatus.OptionsColumn.AllowEdit = False
        Me.cvBestellstatus.OptionsColumn.ReadOnly = True
        Me.cvBestellstatus.Visible = True
        Me.cvBestellstatus.VisibleIndex = 6
        '
        'cvLieferterminBest
        '
        Me.cvLieferterminBest.Caption = "Liefertermin Best."
        Me.cvLieferterminBest.DisplayFormat.FormatString = "d"
        Me.cvLieferterminBest.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.cvLieferterminBest.FieldName = "Liefertermin_Best"
        Me.cvLieferterminBest.Name = "cvLieferterminBest"
        Me.cvLieferterminBest.OptionsColumn.AllowEdit = False
        Me.cvLieferterminBest.OptionsColumn.ReadOnly = True
        Me.cvLieferterminBest.Visible = True
        Me.cvLieferterminBest.VisibleIndex = 7
        '
        'cvAbteilung
        '
        Me.cvAbteilung.Caption = "Abteilung"
        Me.cvAbteilung.ColumnEdit = Me.txtAbteilung
        Me.cvAbteilung.FieldName = "Abteilung"
        Me.cvAbteilung.Name = "cvAbteilung"
        Me.cvAbteilung.OptionsColumn.ReadOnly = True
        Me.cvAbteilung.Visible = True
        Me.cvAbteilung.VisibleIndex = 8
        '
        'txtAbteilung
        '
        Me.txtAbteilung.AllowFocused = False
        Me.txtAbteilung.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtAbteilung.Name = "txtAbteilung"
        Me.txtAbteilung.ReadOnly = True
        Me.txtAbteilung.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtAbteilung.ShowIcon = False
        '
        'cvFertigungsstatus
        '
        Me.cvFertigungsstatus.Caption = "Fertigungsstatus"
        Me.cvFertigungsstatus.FieldName = "Fertigungsstatus"
        Me.cvFertigungsstatus.Name = "cvFertigungsstatus"
        Me.cvFertigungsstatus.OptionsColumn.AllowEdit = False
        Me.cvFertigungsstatus.OptionsColumn.ReadOnly = True
        '
        'cvLieferterminFert
        '
        Me.cvLieferterminFert.Caption = "Plan KW"
        Me.cvLieferterminFert.FieldName = "Liefertermin_Fert"
        Me.cvLieferterminFert.Name = "cvLieferterminFert"
        Me.cvLieferterminFert.OptionsColumn.AllowEdit = False
        Me.cvLieferterminFert.OptionsColumn.ReadOnly = True
        Me.cvLieferterminFert.Visible = True
        Me.cvLieferterminFert.VisibleIndex = 9
        '
        'cvAuftragsmenge
        '
        Me.cvAuftragsmenge.Caption = "Auftragsmenge"
        Me.cvAuftragsmenge.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.cvAuftragsmenge.FieldName = "Auftragsmenge"
        Me.cvAuftragsmenge.Name = "cvAuftragsmenge"
        Me.cvAuftragsmenge.OptionsColumn.AllowEdit = False
        Me.cvAuftragsmenge.OptionsColumn.ReadOnly = True
        '
        'cvRückstand
        '
        Me.cvRückstand.Caption = "Rückstand"
        Me.cvRückstand.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.cvRückstand.FieldName = "Rückstand"
        Me.cvRückstand.Name = "cvRückstand"
        Me.cvRückstand.OptionsColumn.AllowEdit = False
        Me.cvRückstand.OptionsColumn.ReadOnly = True
        '
        'cvKomplett
        '
        Me.cvKomplett.Caption = "Komplett"
        Me.cvKomplett.FieldName = "Komplett"
        Me.cvKomplett.Name = "cvKomplett"
        Me.cvKomplett.OptionsColumn.AllowEdit = False
        Me.cvKomplett.OptionsColumn.ReadOnly = True
        '
        'cvDrucken
        '
        Me.cvDrucken.Caption = "Drucken"
        Me.cvDrucken.ColumnEdit = Me.chkDrucken
        Me.cvDrucken.FieldName = "Drucken"
        Me.cvDrucken.Name = "cvDrucken"
        Me.cvDrucken.Visible = True
        Me.cvDrucken.VisibleIndex = 10
        '
        'chkDrucken
        '
        Me.chkDrucken.AutoHeight = False
        Me.chkDrucken.Name = "chkDrucken"
        '
        'cvSortierung
        '
        Me.cvSortierung.Caption = "Sortierung"
        Me.cvSortierung.DisplayFormat.FormatString = "N0"
        Me.cvSortierung.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.cvSortierung.FieldName = "Sortierung"
        Me.cvSortierung.Name = "cvSortierung"
        Me.cvSortierung.SortMode = DevExpress.XtraGrid.ColumnSortMode.Value
        '
        'GridControl1
        '
        Me.GridControl1.AllowDrop = True
        Me.GridControl1.Dock = System.Windows.Forms.DockStyle.Fill
        GridLevelNode1.LevelTemplate = Me.CardView1
        GridLevelNode1.RelationName = "Fehlteile"
        Me.GridControl1.LevelTree.Nodes.AddRange(New DevExpress.XtraGrid.GridLevelNode() {GridLevelNode1})
        Me.GridControl1.Location = New System.Drawing.Point(0, 28)
        Me.GridControl1.MainView = Me.GridView1
        Me.GridControl1.MenuManager = Me.BarManager1
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.chkDrucken, Me.txtAbteilung})
        Me.GridControl1.Size = New System.Drawing.Size(1382, 438)
        Me.GridControl1.TabIndex = 4
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1, Me.CardView1})
        '
        'GridView1
        '
        Me.GridView1.Appearance.Row.BackColor = System.Drawing.Color.DimGray
        Me.GridView1.Appearance.Row.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold)
        Me.GridView1.Appearance.Row.ForeColor = System.Drawing.Color.White
        Me.GridView1.Appearance.Row.Options.UseBackColor = True
        Me.GridView1.Appearance.Row.Options.UseFont = True
        Me.GridView1.Appearance.Row.Options.UseForeColor = True
        Me.GridView1.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.acolAuftragsnummer, Me.acolAuftragsposition, Me.acolPosition, Me.acolKundennummer, Me.acolKundenname, Me.acolArtikelnummer, Me.acolBezeichnung1, Me.acolBezeichnung2, Me.acolFehlartikel, Me.acolLiefertermin, Me.acolAuftragsmenge, Me.acolAuftrag, Me.acolKommStatus})
        GridFormatRule1.Column = Me.acolKommStatus
        GridFormatRule1.Name = "Format0"
        FormatConditionRuleValue1.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        FormatConditionRuleValue1.Appearance.ForeColor = System.Drawing.Color.Black
        FormatConditionRuleValue1.Appearance.Options.UseBackColor = True
        FormatConditionRuleValue1.Appearance.Options.UseForeColor = True
        FormatConditionRuleValue1.Condition = DevExpress.XtraEditors.FormatCondition.Equal
        FormatConditionRuleValue1.Value1 = "nicht begonnen"
        GridFormatRule1.Rule = FormatConditionRuleValue1
        GridFormatRule2.Column = Me.acolKommStatus
        GridFormatRule2.Name = "Format1"
        FormatConditionRuleValue2.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        FormatConditionRuleValue2.Appearance.ForeColor = System.Drawing.Color.Black
        FormatConditionRuleValue2.Appearance.Options.UseBackColor = True
        FormatConditionRuleValue2.Appearance.Options.UseForeColor = True
        FormatConditionRuleValue2.Condition = DevExpress.XtraEditors.FormatCondition.Equal
        FormatConditionRuleValue2.Value1 = "begonnen"
        GridFormatRule2.Rule = FormatConditionRuleValue2
        GridFormatRule3.Column = Me.acolKommStatus
        GridFormatRule3.Name = "Format2"
        FormatConditionRuleValue3.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        FormatConditionRuleValue3.Appearance.ForeColor = System.Drawing.Color.Black
        FormatConditionRuleValue3.Appearance.Options.UseBackColor = True
        FormatConditionRuleValue3.Appearance.Options.UseForeColor = True
        FormatConditionRuleValue3.Condition = DevExpress.XtraEditors.FormatCondition.Equal
        FormatConditionRuleValue3.Value1 = "abgeschlossen"
        GridFormatRule3.Rule = FormatConditionRuleValue3
        Me.GridView1.FormatRules.Add(GridFormatRule1)
        Me.GridView1.FormatRules.Add(GridFormatRule2)
        Me.GridView1.FormatRules.Add(GridFormatRule3)
        Me.GridView1.GridControl = Me.GridControl1
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsDetail.AllowZoomDetail = False
        Me.GridView1.OptionsDetail.ShowDetailTabs = False
        Me.GridView1.OptionsPrint.ExpandAllDetails = True
        Me.GridView1.OptionsPrint.PrintDetails = True
        Me.GridView1.OptionsPrint.PrintFooter = False
        Me.GridView1.OptionsPrint.PrintGroupFooter = False
        Me.GridView1.OptionsPrint.UsePrintStyles = False
        Me.GridView1.OptionsView.ShowAutoFilterRow = True
        Me.GridView1.OptionsView.ShowGroupPanel = False
        '
        'acolAuftragsnummer
        '
        Me.acolAuftragsnummer.AppearanceCell.Options.UseTextOptions = True
        Me.acolAuftragsnummer.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.acolAuftragsnummer.Caption = "Auftragsnummer"
        Me.acolAuftragsnummer.FieldName = "Auftragsnummer"
        Me.acolAuftragsnummer.Name = "acolAuftragsnummer"
        Me.acolAuftragsnummer.OptionsColumn.AllowEdit = False
        Me.acolAuftragsnummer.OptionsColumn.ReadOnly = True
        '
        'acolAuftragsposition
        '
        Me.acolAuftragsposition.AppearanceCell.Options.UseTextOptions = True
        Me.acolAuftragsposition.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.acolAuftragsposition.Caption = "Auftragsposition"
        Me.acolAuftragsposition.DisplayFormat.FormatString = "N0"
        Me.acolAuftragsposition.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.acolAuftragsposition.FieldName = "Auftragsposition"
        Me.acolAuftragsposition.Name = "acolAuftragsposition"
        Me.acolAuftragsposition.OptionsColumn.AllowEdit = False
        Me.acolAuftragsposition.OptionsColumn.ReadOnly = True
        '
        'acolPosition
        '
        Me.acolPosition.AppearanceCell.Options.UseTextOptions = True
        Me.acolPosition.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.acolPosition.Caption = "Position"
        Me.acolPosition.DisplayFormat.FormatString = "N0"
        Me.acolPosition.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.acolPosition.FieldName = "Position"
        Me.acolPosition.Name = "acolPosition"
        Me.acolPosition.OptionsColumn.AllowEdit = False
        Me.acolPosition.OptionsColumn.ReadOnly = True
        '
        'acolKundennummer
        '
        Me.acolKundennummer.AppearanceCell.Options.UseTextOptions = True
        Me.acolKundennummer.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.acolKundennummer.Caption = "Kundennummer"
        Me.acolKundennummer.FieldName = "Kundennummer"
        Me.acolKundennummer.Name = "acolKundennummer"
        Me.acolKundennummer.OptionsColumn.AllowEdit = False
        Me.acolKundennummer.OptionsColumn.ReadOnly = True
        '
        'acolKundenname
        '
        Me.acolKundenname.Caption = "Kundenname"
        Me.acolKundenname.FieldName = "Kundenname"
        Me.acolKundenname.Name = "acolKundenname"
        Me.acolKundenname.OptionsColumn.AllowEdit = False
        Me.acolKundenname.OptionsColumn.ReadOnly = True
        Me.acolKundenname.Visible = True
        Me.acolKundenname.VisibleIndex = 6
        '
        'acolArtikelnummer
        '
        Me.acolArtikelnummer.AppearanceCell.Options.UseTextOptions = True
        Me.acolArtikelnummer.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.acolArtikelnummer.Caption = "Artikelnummer"
        Me.acolArtikelnummer.FieldName = "Artikelnummer"
        Me.acolArtikelnummer.Name = "acolArtikelnummer"
        Me.acolArtikelnummer.OptionsColumn.AllowEdit = False
        Me.acolArtikelnummer.OptionsColumn.ReadOnly = True
        Me.acolArtikelnummer.Visible = True
        Me.acolArtikelnummer.VisibleIndex = 3
        '
        'acolBezeichnung1
        '
        Me.acolBezeichnung1.Caption = "Bezeichnung1"
        Me.acolBezeichnung1.FieldName = "Bezeichnung1"
        Me.acolBezeichnung1.Name = "acolBezeichnung1"
        Me.acolBezeichnung1.OptionsColumn.AllowEdit = False
        Me.acolBezeichnung1.OptionsColumn.ReadOnly = True
        Me.acolBezeichnung1.Visible = True
        Me.acolBezeichnung1.VisibleIndex = 4
        '
        'acolBezeichnung2
        '
        Me.acolBezeichnung2.Caption = "Bezeichnung2"
        Me.acolBezeichnung2.FieldName = "Bezeichnung2"
        Me.acolBezeichnung2.Name = "acolBezeichnung2"
        Me.acolBezeichnung2.OptionsColumn.AllowEdit = False
        Me.acolBezeichnung2.OptionsColumn.ReadOnly = True
        Me.acolBezeichnung2.Visible = True
        Me.acolBezeichnung2.VisibleIndex = 5
        '
        'acolFehlartikel
        '
        Me.acolFehlartikel.Caption = "Fehlartikel"
        Me.acolFehlartikel.DisplayFormat.FormatString = "N0"
        Me.acolFehlartikel.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.acolFehlartikel.FieldName = "Fehlartikel"
        Me.acolFehlartikel.Name = "acolFehlartikel"
        Me.acolFehlartikel.OptionsColumn.AllowEdit = False
        Me.acolFehlartikel.OptionsColumn.ReadOnly = True
        '
        'acolLiefertermin
        '
        Me.acolLiefertermin.Caption = "Liefertermin"
        Me.acolLiefertermin.FieldName = "Liefertermin"
        Me.acolLiefertermin.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.acolLiefertermin.Name = "acolLiefertermin"
        Me.acolLiefertermin.OptionsColumn.AllowEdit = False
        Me.acolLiefertermin.OptionsColumn.ReadOnly = True
        Me.acolLiefertermin.Visible = True
        Me.acolLiefertermin.VisibleIndex = 0
        '
        'acolAuftragsmenge
        '
        Me.acolAuftragsmenge.AppearanceCell.Options.UseTextOptions = True
        Me.acolAuftragsmenge.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.acolAuftragsmenge.Caption = "Auftragsmenge"
        Me.acolAuftragsmenge.DisplayFormat.FormatString = "N0"
        Me.acolAuftragsmenge.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.acolAuftragsmenge.FieldName = "Auftragsmenge"
        Me.acolAuftragsmenge.Name = "acolAuftragsmenge"
        Me.acolAuftragsmenge.Visible = True
        Me.acolAuftragsmenge.VisibleIndex = 2
        '
        'acolAuftrag
        '
        Me.acolAuftrag.AppearanceCell.Options.UseTextOptions = True
        Me.acolAuftrag.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.acolAuftrag.Caption = "Auftrag"
        Me.acolAuftrag.FieldName = "Auftrag"
        Me.acolAuftrag.Name = "acolAuftrag"
        Me.acolAuftrag.Visible = True
        Me.acolAuftrag.VisibleIndex = 1
        '
        'acolKommStatus
        '
        Me.acolKommStatus.AppearanceCell.Options.UseTextOptions = True
        Me.acolKommStatus.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.acolKommStatus.Caption = "Kommissionierung"
        Me.acolKommStatus.FieldName = "KommStatus"
        Me.acolKommStatus.Name = "acolKommStatus"
        Me.acolKommStatus.OptionsColumn.AllowEdit = False
        Me.acolKommStatus.OptionsColumn.ReadOnly = True
        Me.acolKommStatus.Visible = True
        Me.acolKommStatus.VisibleIndex = 7
        '
        'BarManager1
        '
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.brMain, Me.Bar3})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.btnSchließen, Me.btnAktualisieren, Me.ckMitKanban, Me.BarButtonItem4, Me.ckMitOberbaugruppe, Me.ckMasterDetailAnsicht, Me.BarStaticItem2, Me.btnPrint, Me.btnSelectAll, Me.btnSelectNone, Me.btnSelectSwitch, Me.btnLayoutSave, Me.chkKomplett, Me.lblPrioKunde, Me.btnPrioKundeFilter_NurKunde, Me.btnPrioKundeFilter_AusserKunde, Me.txtPrioKunde, Me.btnExport, Me.btnAufklappen, Me.btnZuklappen, Me.chkAusblenden})
        Me.BarManager1.MaxItemId = 45
        Me.BarManager1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.cbAlteKommplanVersion, Me.RepositoryItemDateEdit1, Me.RepositoryItemDateEdit2, Me.RepositoryItemTextEdit1, Me.RepositoryItemTextEdit2, Me.RepositoryItemTextEdit3})
        Me.BarManager1.StatusBar = Me.Bar3
        '
        'brMain
        '
        Me.brMain.BarName = "Befehle"
        Me.brMain.DockCol = 0
        Me.brMain.DockRow = 0
        Me.brMain.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.brMain.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.btnSchließen, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(Me.btnExport), New DevExpress.XtraBars.LinkPersistInfo(Me.btnPrint), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.KeyTip, Me.btnZuklappen, "", True, True, True, 0, Nothing, DevExpress.XtraBars.BarItemPaintStyle.Standard, "", ""), New DevExpress.XtraBars.LinkPersistInfo(Me.btnAufklappen), New DevExpress.XtraBars.LinkPersistInfo(Me.btnSelectAll, True), New DevExpress.XtraBars.LinkPersistInfo(Me.btnSelectNone), New DevExpress.XtraBars.LinkPersistInfo(Me.btnSelectSwitch), New DevExpress.XtraBars.LinkPersistInfo(Me.chkAusblenden, True), New DevExpress.XtraBars.LinkPersistInfo(Me.chkKomplett), New DevExpress.XtraBars.LinkPersistInfo(Me.lblPrioKunde, True), New DevExpress.XtraBars.LinkPersistInfo(Me.txtPrioKunde), New DevExpress.XtraBars.LinkPersistInfo(Me.btnPrioKundeFilter_NurKunde), New DevExpress.XtraBars.LinkPersistInfo(Me.btnPrioKundeFilter_AusserKunde), New DevExpress.XtraBars.LinkPersistInfo(Me.btnLayoutSave, True)})
        Me.brMain.OptionsBar.AllowQuickCustomization = False
        Me.brMain.OptionsBar.DisableCustomization = True
        Me.brMain.OptionsBar.DrawDragBorder = False
        Me.brMain.OptionsBar.MultiLine = True
        Me.brMain.OptionsBar.UseWholeRow = True
        Me.brMain.Text = "Befehle"
        '
        'btnSchließen
        '
        Me.btnSchließen.Caption = "Schließen"
        Me.btnSchließen.Id = 0
        Me.btnSchließen.ImageOptions.Image = My.Resources.Resources.delete
        Me.btnSchließen.Name = "btnSchließen"
        '
        'btnExport
        '
        Me.btnExport.Caption = "Fehlteilliste exportieren"
        Me.btnExport.Id = 40
        Me.btnExport.ImageOptions.Image = CType(resources.GetObject("btnExport.ImageOptions.Image"), System.Drawing.Image)
        Me.btnExport.Name = "btnExport"
        '
        'btnPrint
        '
        Me.btnPrint.Caption = "Drucken"
        Me.btnPrint.Id = 27
        Me.btnPrint.ImageOptions.Image = My.Resources.Resources.printer
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'btnZuklappen
        '
        Me.btnZuklappen.Caption = "Zuklappen"
        Me.btnZuklappen.Id = 42
        Me.btnZuklappen.ImageOptions.Image = My.Resources.Resources.selection_up
        Me.btnZuklappen.Name = "btnZuklappen"
        '
        'btnAufklappen
        '
        Me.btnAufklappen.Caption = "Aufklappen"
        Me.btnAufklappen.Id = 41
        Me.btnAufklappen.ImageOptions.Image = My.Resources.Resources.selection_down
        Me.btnAufklappen.Name = "btnAufklappen"
        '
        'btnSelectAll
        '
        Me.btnSelectAll.Caption = "Alle auswählen"
        Me.btnSelectAll.Id = 28
        Me.btnSelectAll.ImageOptions.Image = CType(resources.GetObject("btnSelectAll.ImageOptions.Image"), System.Drawing.Image)
        Me.btnSelectAll.Name = "btnSelectAll"
        Me.btnSelectAll.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'btnSelectNone
        '
        Me.btnSelectNone.Caption = "Alles abwählen"
        Me.btnSelectNone.Id = 29
        Me.btnSelectNone.ImageOptions.Image = CType(resources.GetObject("btnSelectNone.ImageOptions.Image"), System.Drawing.Image)
        Me.btnSelectNone.Name = "btnSelectNone"
        Me.btnSelectNone.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'btnSelectSwitch
        '
        Me.btnSelectSwitch.Caption = "Auswahl umkehren"
        Me.btnSelectSwitch.Id = 30
        Me.btnSelectSwitch.ImageOptions.Image = CType(resources.GetObject("btnSelectSwitch.ImageOptions.Image"), System.Drawing.Image)
        Me.btnSelectSwitch.Name = "btnSelectSwitch"
        Me.btnSelectSwitch.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'chkAusblenden
        '
        Me.chkAusblenden.Caption = "Komplette Teile ausblenden"
        Me.chkAusblenden.Id = 44
        Me.chkAusblenden.Name = "chkAusblenden"
        '
        'chkKomplett
        '
        Me.chkKomplett.BindableChecked = True
        Me.chkKomplett.Caption = "Komplett drucken"
        Me.chkKomplett.Checked = True
        Me.chkKomplett.Id = 34
        Me.chkKomplett.Name = "chkKomplett"
        '
        'lblPrioKunde
        '
        Me.lblPrioKunde.Caption = "Prio-Kunde:"
        Me.lblPrioKunde.Id = 35
        Me.lblPrioKunde.Name = "lblPrioKunde"
        '
        'txtPrioKunde
        '
        Me.txtPrioKunde.Caption = "Bitte Kundennummer eingeben!"
        Me.txtPrioKunde.Edit = Me.RepositoryItemTextEdit3
        Me.txtPrioKunde.EditWidth = 86
        Me.txtPrioKunde.Id = 39
        Me.txtPrioKunde.Name = "txtPrioKunde"
        '
        'RepositoryItemTextEdit3
        '
        Me.RepositoryItemTextEdit3.AutoHeight = False
        Me.RepositoryItemTextEdit3.Name = "RepositoryItemTextEdit3"
        '
        'btnPrioKundeFilter_NurKunde
        '
        Me.btnPrioKundeFilter_NurKunde.Caption = "Nur Prio-Kunden anzeigen"
        Me.btnPrioKundeFilter_NurKunde.Id = 37
        Me.btnPrioKundeFilter_NurKunde.ImageOptions.Image = CType(resources.GetObject("btnPrioKundeFilter_NurKunde.ImageOptions.Image"), System.Drawing.Image)
        Me.btnPrioKundeFilter_NurKunde.Name = "btnPrioKundeFilter_NurKunde"
        '
        'btnPrioKundeFilter_AusserKunde
        '
        Me.btnPrioKundeFilter_AusserKunde.Caption = "Alles außer Prio-Kunden anzeigen"
        Me.btnPrioKundeFilter_AusserKunde.Id = 38
        Me.btnPrioKundeFilter_AusserKunde.ImageOptions.Image = CType(resources.GetObject("btnPrioKundeFilter_AusserKunde.ImageOptions.Image"), System.Drawing.Image)
        Me.btnPrioKundeFilter_AusserKunde.Name = "btnPrioKundeFilter_AusserKunde"
        '
        'btnLayoutSave
        '
        Me.btnLayoutSave.Caption = "Spaltenanordnung speichern"
        Me.btnLayoutSave.Id = 32
        Me.btnLayoutSave.ImageOptions.Image = CType(resources.GetObject("btnLayoutSave.ImageOptions.Image"), System.Drawing.Image)
        Me.btnLayoutSave.Name = "btnLayoutSave"
        Me.btnLayoutSave.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'Bar3
        '
        Me.Bar3.BarName = "Statusleiste"
        Me.Bar3.CanDockStyle = DevExpress.XtraBars.BarCanDockStyle.Bottom
        Me.Bar3.DockCol = 0
        Me.Bar3.DockRow = 0
        Me.Bar3.DockStyle = DevExpress.XtraBars.BarDockStyle.Bottom
        Me.Bar3.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BarStaticItem2)})
        Me.Bar3.OptionsBar.AllowQuickCustomization = False
        Me.Bar3.OptionsBar.DrawDragBorder = False
        Me.Bar3.OptionsBar.UseWholeRow = True
        Me.Bar3.Text = "Statusleiste"
        '
        'BarStaticItem2
        '
        Me.BarStaticItem2.Caption = "..."
        Me.BarStaticItem2.Id = 21
        Me.BarStaticItem2.Name = "BarStaticItem2"
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.BarManager1
        Me.barDockControlTop.Size = New System.Drawing.Size(1810, 28)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 486)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(1810, 28)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 28)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 458)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(1810, 28)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 458)
        '
        'btnAktualisieren
        '
        Me.btnAktualisieren.Caption = "Aktualisieren"
        Me.btnAktualisieren.Id = 1
        Me.btnAktualisieren.ImageOptions.Image = My.Resources.Resources.refresh
        Me.btnAktualisieren.Name = "btnAktualisieren"
        '
        'ckMitKanban
        '
        Me.ckMitKanban.BindableChecked = True
        Me.ckMitKanban.Caption = "Mit KANBAN"
        Me.ckMitKanban.Checked = True
        Me.ckMitKanban.Id = 4
        Me.ckMitKanban.ImageOptions.Image = My.Resources.Resources.cubes_print
        Me.ckMitKanban.Name = "ckMitKanban"
        '
        'BarButtonItem4
        '
        Me.BarButtonItem4.Caption = "BarButtonItem4"
        Me.BarButtonItem4.Id = 5
        Me.BarButtonItem4.Name = "BarButtonItem4"
        '
        'ckMitOberbaugruppe
        '
        Me.ckMitOberbaugruppe.BindableChecked = True
        Me.ckMitOberbaugruppe.Caption = "Mit Oberbaugruppen"
        Me.ckMitOberbaugruppe.Checked = True
        Me.ckMitOberbaugruppe.Id = 6
        Me.ckMitOberbaugruppe.ImageOptions.Image = My.Resources.Resources.node_print
        Me.ckMitOberbaugruppe.Name = "ckMitOberbaugruppe"
        '
        'ckMasterDetailAnsicht
        '
        Me.ckMasterDetailAnsicht.BindableChecked = True
        Me.ckMasterDetailAnsicht.Caption = "Master-Detail Ansicht"
        Me.ckMasterDetailAnsicht.Checked = True
        Me.ckMasterDetailAnsicht.Id = 7
        Me.ckMasterDetailAnsicht.ImageOptions.Image = My.Resources.Resources.text_code_print
        Me.ckMasterDetailAnsicht.Name = "ckMasterDetailAnsicht"
        '
        'cbAlteKommplanVersion
        '
        Me.cbAlteKommplanVersion.AutoHeight = False
        Me.cbAlteKommplanVersion.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cbAlteKommplanVersion.Name = "cbAlteKommplanVersion"
        '
        'RepositoryItemDateEdit1
        '
        Me.RepositoryItemDateEdit1.AutoHeight = False
        Me.RepositoryItemDateEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemDateEdit1.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.RepositoryItemDateEdit1.Name = "RepositoryItemDateEdit1"
        '
        'RepositoryItemDateEdit2
        '
        Me.RepositoryItemDateEdit2.AutoHeight = False
        Me.RepositoryItemDateEdit2.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemDateEdit2.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.RepositoryItemDateEdit2.Name = "RepositoryItemDateEdit2"
        '
        'RepositoryItemTextEdit1
        '
        Me.RepositoryItemTextEdit1.AutoHeight = False
        Me.RepositoryItemTextEdit1.Name = "RepositoryItemTextEdit1"
        '
        'RepositoryItemTextEdit2
        '
        Me.RepositoryItemTextEdit2.AutoHeight = False
        Me.RepositoryItemTextEdit2.Name = "RepositoryItemTextEdit2"
        '
        'txtDruck
        '
        Me.txtDruck.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.txtDruck.Location = New System.Drawing.Point(0, 466)
        Me.txtDruck.MenuManager = Me.BarManager1
        Me.txtDruck.Name = "txtDruck"
        Me.txtDruck.Size = New System.Drawing.Size(1810, 20)
        Me.txtDruck.TabIndex = 9
        '
        'Label1
        '
        Me.Label1.AllowDrop = True
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label1.Location = New System.Drawing.Point(1664, 28)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(146, 438)
        Me.Label1.TabIndex = 14
        Me.Label1.Text = "..."
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label1.Visible = False
        '
        'gcF
        '
        Me.gcF.Dock = System.Windows.Forms.DockStyle.Right
        Me.gcF.Location = New System.Drawing.Point(1382, 28)
        Me.gcF.MainView = Me.gvF
        Me.gcF.Name = "gcF"
        Me.gcF.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemImageComboBox3, Me.RepositoryItemImageComboBox4})
        Me.gcF.Size = New System.Drawing.Size(282, 438)
        Me.gcF.TabIndex = 19
        Me.gcF.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvF})
        Me.gcF.Visible = False
        '
        'gvF
        '
        Me.gvF.GridControl = Me.gcF
        Me.gvF.Name = "gvF"
        Me.gvF.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.gvF.OptionsSelection.EnableAppearanceFocusedRow = False
        Me.gvF.OptionsView.EnableAppearanceEvenRow = True
        Me.gvF.OptionsView.EnableAppearanceOddRow = True
        Me.gvF.OptionsView.ShowGroupPanel = False
        '
        'RepositoryItemImageComboBox3
        '
        Me.RepositoryItemImageComboBox3.AutoHeight = False
        Me.RepositoryItemImageComboBox3.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemImageComboBox3.Items.AddRange(New DevExpress.XtraEditors.Controls.ImageComboBoxItem() {New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Tagesdatum", 0, -1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Liefertermin", 1, -1)})
        Me.RepositoryItemImageComboBox3.Name = "RepositoryItemImageComboBox3"
        '
        'RepositoryItemImageComboBox4
        '
        Me.RepositoryItemImageComboBox4.AutoHeight = False
        Me.RepositoryItemImageComboBox4.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemImageComboBox4.Items.AddRange(New DevExpress.XtraEditors.Controls.ImageComboBoxItem() {New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Keine", 0, -1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Bestellung", 1, -1)})
        Me.RepositoryItemImageComboBox4.Name = "RepositoryItemImageComboBox4"
        '
        'frmFehlteillisteDruck
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1810, 514)
        Me.Controls.Add(Me.GridControl1)
        Me.Controls.Add(Me.gcF)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtDruck)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmFehlteillisteDruck"
        Me.Text = "frmFehlteillisteDruck"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.CardView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAbteilung, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkDrucken, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemTextEdit3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbAlteKommplanVersion, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemDateEdit1.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemDateEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemDateEdit2.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemDateEdit2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemTextEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemTextEdit2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDruck.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gcF, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvF, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemImageComboBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemImageComboBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents brMain As DevExpress.XtraBars.Bar
    Friend WithEvents btnSchließen As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents Bar3 As DevExpress.XtraBars.Bar
    Friend WithEvents BarStaticItem2 As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents btnAktualisieren As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents ckMitKanban As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents BarButtonItem4 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents ckMitOberbaugruppe As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents ckMasterDetailAnsicht As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents cbAlteKommplanVersion As DevExpress.XtraEditors.Repository.RepositoryItemComboBox
    Friend WithEvents RepositoryItemDateEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemDateEdit
    Friend WithEvents RepositoryItemDateEdit2 As DevExpress.XtraEditors.Repository.RepositoryItemDateEdit
    Friend WithEvents CardView1 As DevExpress.XtraGrid.Views.Card.CardView
    Friend WithEvents cvAuftragsnummer As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents cvAuftragsposition As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents cvArtikelnummer As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents cvBezeichnung1 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents cvBezeichnung2 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents cvMenge As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents cvFehlteile As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents acolAuftragsnummer As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents acolAuftragsposition As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents acolKundennummer As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents acolKundenname As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents acolArtikelnummer As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents acolBezeichnung1 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents acolBezeichnung2 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents acolFehlartikel As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents cvBestellstatus As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents cvLieferterminBest As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents cvFertigungsstatus As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents cvLieferterminFert As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents btnPrint As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents cvPosition As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents acolPosition As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents cvArtikelart As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents acolLiefertermin As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents acolAuftragsmenge As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents acolAuftrag As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents cvAuftragsmenge As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents cvRückstand As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents cvDrucken As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents chkDrucken As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents btnSelectAll As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnSelectNone As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnSelectSwitch As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RepositoryItemTextEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
    Friend WithEvents txtDruck As DevExpress.XtraEditors.TextEdit
    Friend WithEvents acolKommStatus As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents btnLayoutSave As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents cvKomplett As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents chkKomplett As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents lblPrioKunde As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents txtPrioKunde As DevExpress.XtraBars.BarEditItem
    Friend WithEvents RepositoryItemTextEdit3 As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
    Friend WithEvents btnPrioKundeFilter_NurKunde As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnPrioKundeFilter_AusserKunde As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RepositoryItemTextEdit2 As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cvSortierung As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents btnExport As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents gcF As DevExpress.XtraGrid.GridControl
    Friend WithEvents gvF As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents RepositoryItemImageComboBox3 As DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox
    Friend WithEvents RepositoryItemImageComboBox4 As DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox
    Friend WithEvents btnZuklappen As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnAufklappen As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents chkAusblenden As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents cvAbteilung As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents txtAbteilung As DevExpress.XtraEditors.Repository.RepositoryItemMemoExEdit
End Class
