Partial Class frmKommissionierplan
    Inherits DevExpress.XtraEditors.XtraForm

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim GridLevelNode1 As DevExpress.XtraGrid.GridLevelNode = New DevExpress.XtraGrid.GridLevelNode()
        Dim StyleFormatCondition1 As DevExpress.XtraGrid.StyleFormatCondition = New DevExpress.XtraGrid.StyleFormatCondition()
        Dim StyleFormatCondition2 As DevExpress.XtraGrid.StyleFormatCondition = New DevExpress.XtraGrid.StyleFormatCondition()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmKommissionierplan))
        Me.gvBuchungen = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.gcolBPGID = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcolBKommissionsplanNr = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcolBKP_Version = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcolBArtikelnummer = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcolBQuelllager = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcolBChargennummer = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcolBzu_buchende_Menge = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcolBME = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcolBZiellager = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcolBgebuchte_Menge = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcolBAuftragsmenge = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcolBBuchungsstatus = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcKommissionsplan = New DevExpress.XtraGrid.GridControl()
        Me.gvKommissionsplan = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.gcolAGID = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcolAPGID = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcolAAuftragsnummer = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcolAAuftragsposition = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcolAPosition = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcolAEbene = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcolAOberbaugruppe = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcolAArtikelnummer = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcolABezeichnung1 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcolABezeichnung2 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcolABezeichnung3 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcolAArt = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcolAKanban = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.repKANBAN = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.gcolKeineKommissionierung = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.repisKeineKommissionierung = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.gcolAAuftragsmenge = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcolAAblieferung = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcolAMenge_Warenentnahme = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcolADrucken = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.repDrucken = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.gcolAKommissionieren = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.repKommissionieren = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.gcolAisKANBAN = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.repisKANBAN = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.gcolAisOberbaugruppe = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.repisOberbaugruppe = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.gcolABenötigteMenge = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcolAStatus = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcolAZeichnungsnummer = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcolAME = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.brMain = New DevExpress.XtraBars.Bar()
        Me.btnSchließen = New DevExpress.XtraBars.BarButtonItem()
        Me.btnKommissionsplan_erstellen = New DevExpress.XtraBars.BarButtonItem()
        Me.btnSpeichern = New DevExpress.XtraBars.BarButtonItem()
        Me.btnDruckenAlles = New DevExpress.XtraBars.BarButtonItem()
        Me.mnuDruckoptionen = New DevExpress.XtraBars.BarSubItem()
        Me.ckMitKeineKommissionierung = New DevExpress.XtraBars.BarCheckItem()
        Me.ckMitKanban = New DevExpress.XtraBars.BarCheckItem()
        Me.ckMitOberbaugruppe = New DevExpress.XtraBars.BarCheckItem()
        Me.ckMasterDetailAnsicht = New DevExpress.XtraBars.BarCheckItem()
        Me.ckBuchungenVerdichten = New DevExpress.XtraBars.BarCheckItem()
        Me.btnSpeichernDrucken = New DevExpress.XtraBars.BarButtonItem()
        Me.btnAltenKommplanDrucken = New DevExpress.XtraBars.BarButtonItem()
        Me.beiCbAlteKommplanVersion = New DevExpress.XtraBars.BarEditItem()
        Me.cbAlteKommplanVersion = New DevExpress.XtraEditors.Repository.RepositoryItemComboBox()
        Me.btnStorno = New DevExpress.XtraBars.BarButtonItem()
        Me.Bar3 = New DevExpress.XtraBars.Bar()
        Me.ckDesigner = New DevExpress.XtraBars.BarCheckItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.btnAktualisieren = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem4 = New DevExpress.XtraBars.BarButtonItem()
        Me.gKopfdaten = New DevExpress.XtraEditors.GroupControl()
        Me.txtKommissionsplan_Nr = New DevExpress.XtraEditors.TextEdit()
        Me.txtKommissionsplan_Version = New DevExpress.XtraEditors.TextEdit()
        Me.txtAuftragsposition = New DevExpress.XtraEditors.TextEdit()
        Me.txtAuftragsnummer = New DevExpress.XtraEditors.TextEdit()
        Me.lblKommissionsplan_Version = New DevExpress.XtraEditors.LabelControl()
        Me.lblKommissionsplan_Nr = New DevExpress.XtraEditors.LabelControl()
        Me.lblAuftragsposition = New DevExpress.XtraEditors.LabelControl()
        Me.lblAuftragsnummer = New DevExpress.XtraEditors.LabelControl()
        Me.gKommissionsplan = New DevExpress.XtraEditors.GroupControl()
        CType(Me.gvBuchungen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gcKommissionsplan, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvKommissionsplan, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.repKANBAN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.repisKeineKommissionierung, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.repDrucken, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.repKommissionieren, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.repisKANBAN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.repisOberbaugruppe, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbAlteKommplanVersion, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gKopfdaten, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gKopfdaten.SuspendLayout()
        CType(Me.txtKommissionsplan_Nr.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtKommissionsplan_Version.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAuftragsposition.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAuftragsnummer.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gKommissionsplan, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gKommissionsplan.SuspendLayout()
        Me.SuspendLayout()
        '
        'gvBuchungen
        '
        Me.gvBuchungen.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.gcolBPGID, Me.gcolBKommissionsplanNr, Me.gcolBKP_Version, Me.gcolBArtikelnummer, Me.gcolBQuelllager, Me.gcolBChargennummer, Me.gcolBzu_buchende_Menge, Me.gcolBME, Me.gcolBZiellager, Me.gcolBgebuchte_Menge, Me.gcolBAuftragsmenge, Me.gcolBBuchungsstatus})
        Me.gvBuchungen.GridControl = Me.gcKommissionsplan
        Me.gvBuchungen.Name = "gvBuchungen"
        Me.gvBuchungen.OptionsView.ShowAutoFilterRow = True
        '
        'gcolBPGID
        '
        Me.gcolBPGID.Caption = "PGID"
        Me.gcolBPGID.FieldName = "PGID"
        Me.gcolBPGID.Name = "gcolBPGID"
        Me.gcolBPGID.OptionsColumn.AllowEdit = False
        Me.gcolBPGID.OptionsColumn.ReadOnly = True
        '
        'gcolBKommissionsplanNr
        '
        Me.gcolBKommissionsplanNr.Caption = "Kommissionsplan Nr"
        Me.gcolBKommissionsplanNr.FieldName = "Auftragsnummer"
        Me.gcolBKommissionsplanNr.Name = "gcolBKommissionsplanNr"
        Me.gcolBKommissionsplanNr.OptionsColumn.AllowEdit = False
        Me.gcolBKommissionsplanNr.OptionsColumn.ReadOnly = True
        Me.gcolBKommissionsplanNr.Visible = True
        Me.gcolBKommissionsplanNr.VisibleIndex = 0
        '
        'gcolBKP_Version
        '
        Me.gcolBKP_Version.Caption = "KP Version"
        Me.gcolBKP_Version.FieldName = "KP_Version"
        Me.gcolBKP_Version.Name = "gcolBKP_Version"
        Me.gcolBKP_Version.OptionsColumn.AllowEdit = False
        Me.gcolBKP_Version.OptionsColumn.ReadOnly = True
        Me.gcolBKP_Version.Visible = True
        Me.gcolBKP_Version.VisibleIndex = 1
        '
        'gcolBArtikelnummer
        '
        Me.gcolBArtikelnummer.Caption = "Artikelnummer"
        Me.gcolBArtikelnummer.FieldName = "Artikelnummer"
        Me.gcolBArtikelnummer.Name = "gcolBArtikelnummer"
        Me.gcolBArtikelnummer.OptionsColumn.AllowEdit = False
        Me.gcolBArtikelnummer.OptionsColumn.ReadOnly = True
        Me.gcolBArtikelnummer.Visible = True
        Me.gcolBArtikelnummer.VisibleIndex = 2
        '
        'gcolBQuelllager
        '
        Me.gcolBQuelllager.Caption = "Quelllager"
        Me.gcolBQuelllager.FieldName = "von_Lager"
        Me.gcolBQuelllager.Name = "gcolBQuelllager"
        Me.gcolBQuelllager.OptionsColumn.AllowEdit = False
        Me.gcolBQuelllager.OptionsColumn.ReadOnly = True
        Me.gcolBQuelllager.Visible = True
        Me.gcolBQuelllager.VisibleIndex = 3
        '
        'gcolBChargennummer
        '
        Me.gcolBChargennummer.Caption = "Chargennummer"
        Me.gcolBChargennummer.FieldName = "Chargennummer"
        Me.gcolBChargennummer.Name = "gcolBChargennummer"
        Me.gcolBChargennummer.OptionsColumn.AllowEdit = False
        Me.gcolBChargennummer.OptionsColumn.ReadOnly = True
        Me.gcolBChargennummer.Visible = True
        Me.gcolBChargennummer.VisibleIndex = 4
        '
        'gcolBzu_buchende_Menge
        '
        Me.gcolBzu_buchende_Menge.Caption = "zu buchende Menge"
        Me.gcolBzu_buchende_Menge.FieldName = "zu_buchende_Menge"
        Me.gcolBzu_buchende_Menge.Name = "gcolBzu_buchende_Menge"
        Me.gcolBzu_buchende_Menge.OptionsColumn.AllowEdit = False
        Me.gcolBzu_buchende_Menge.OptionsColumn.ReadOnly = True
        Me.gcolBzu_buchende_Menge.Visible = True
        Me.gcolBzu_buchende_Menge.VisibleIndex = 5
        '
        'gcolBME
        '
        Me.gcolBME.Caption = "ME"
        Me.gcolBME.FieldName = "Artikeleinheit"
        Me.gcolBME.Name = "gcolBME"
        Me.gcolBME.OptionsColumn.AllowEdit = False
        Me.gcolBME.OptionsColumn.ReadOnly = True
        Me.gcolBME.Visible = True
        Me.gcolBME.VisibleIndex = 6
        '
        'gcolBZiellager
        '
        Me.gcolBZiellager.Caption = "Ziellager"
        Me.gcolBZiellager.FieldName = "nach_Lager"
        Me.gcolBZiellager.Name = "gcolBZiellager"
        Me.gcolBZiellager.OptionsColumn.AllowEdit = False
        Me.gcolBZiellager.OptionsColumn.ReadOnly = True
        Me.gcolBZiellager.Visible = True
        Me.gcolBZiellager.VisibleIndex = 7
        '
        'gcolBgebuchte_Menge
        '
        Me.gcolBgebuchte_Menge.Caption = "gebuchte Menge"
        Me.gcolBgebuchte_Menge.FieldName = "gebuchte_Menge"
        Me.gcolBgebuchte_Menge.Name = "gcolBgebuchte_Menge"
        Me.gcolBgebuchte_Menge.OptionsColumn.AllowEdit = False
        Me.gcolBgebuchte_Menge.OptionsColumn.ReadOnly = True
        '
        'gcolBAuftragsmenge
        '
        Me.gcolBAuftragsmenge.Caption = "Auftragsmenge"
        Me.gcolBAuftragsmenge.FieldName = "Auftragsmenge"
        Me.gcolBAuftragsmenge.Name = "gcolBAuftragsmenge"
        Me.gcolBAuftragsmenge.OptionsColumn.AllowEdit = False
        Me.gcolBAuftragsmenge.OptionsColumn.ReadOnly = True
        '
        'gcolBBuchungsstatus
        '
        Me.gcolBBuchungsstatus.Caption = "Buchungsstatus"
        Me.gcolBBuchungsstatus.FieldName = "Buchungsstatus"
        Me.gcolBBuchungsstatus.Name = "gcolBBuchungsstatus"
        Me.gcolBBuchungsstatus.OptionsColumn.AllowEdit = False
        Me.gcolBBuchungsstatus.OptionsColumn.ReadOnly = True
        '
        'gcKommissionsplan
        '
        Me.gcKommissionsplan.Dock = System.Windows.Forms.DockStyle.Fill
        GridLevelNode1.LevelTemplate = Me.gvBuchungen
        GridLevelNode1.RelationName = "Fehlteilbuchungen"
        Me.gcKommissionsplan.LevelTree.Nodes.AddRange(New DevExpress.XtraGrid.GridLevelNode() {GridLevelNode1})
        Me.gcKommissionsplan.Location = New System.Drawing.Point(2, 22)
        Me.gcKommissionsplan.MainView = Me.gvKommissionsplan
        Me.gcKommissionsplan.MenuManager = Me.BarManager1
        Me.gcKommissionsplan.Name = "gcKommissionsplan"
        Me.gcKommissionsplan.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.repDrucken, Me.repKommissionieren, Me.repisKANBAN, Me.repisOberbaugruppe, Me.repKANBAN, Me.repisKeineKommissionierung})
        Me.gcKommissionsplan.Size = New System.Drawing.Size(1258, 332)
        Me.gcKommissionsplan.TabIndex = 4
        Me.gcKommissionsplan.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvKommissionsplan, Me.gvBuchungen})
        '
        'gvKommissionsplan
        '
        Me.gvKommissionsplan.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.gcolAGID, Me.gcolAPGID, Me.gcolAAuftragsnummer, Me.gcolAAuftragsposition, Me.gcolAPosition, Me.gcolAEbene, Me.gcolAOberbaugruppe, Me.gcolAArtikelnummer, Me.gcolABezeichnung1, Me.gcolABezeichnung2, Me.gcolABezeichnung3, Me.gcolAArt, Me.gcolAKanban, Me.gcolKeineKommissionierung, Me.gcolAAuftragsmenge, Me.gcolAAblieferung, Me.gcolAMenge_Warenentnahme, Me.gcolADrucken, Me.gcolAKommissionieren, Me.gcolAisKANBAN, Me.gcolAisOberbaugruppe, Me.gcolABenötigteMenge, Me.gcolAStatus, Me.gcolAZeichnungsnummer, Me.gcolAME})
        StyleFormatCondition1.Appearance.BackColor = System.Drawing.Color.Tomato
        StyleFormatCondition1.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        StyleFormatCondition1.Appearance.ForeColor = System.Drawing.Color.White
        StyleFormatCondition1.Appearance.Options.UseBackColor = True
        StyleFormatCondition1.Appearance.Options.UseFont = True
        StyleFormatCondition1.Appearance.Options.UseForeColor = True
        StyleFormatCondition1.Column = Me.gcolABenötigteMenge
        StyleFormatCondition1.Condition = DevExpress.XtraGrid.FormatConditionEnum.Greater
        StyleFormatCondition1.Value1 = 0.0R
        StyleFormatCondition2.Appearance.BackColor = System.Drawing.Color.PaleGreen
        StyleFormatCondition2.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        StyleFormatCondition2.Appearance.Options.UseBackColor = True
        StyleFormatCondition2.Appearance.Options.UseFont = True
        StyleFormatCondition2.Column = Me.gcolABenötigteMenge
        StyleFormatCondition2.Condition = DevExpress.XtraGrid.FormatConditionEnum.Equal
        StyleFormatCondition2.Value1 = 0.0R
        Me.gvKommissionsplan.FormatConditions.AddRange(New DevExpress.XtraGrid.StyleFormatCondition() {StyleFormatCondition1, StyleFormatCondition2})
        Me.gvKommissionsplan.GridControl = Me.gcKommissionsplan
        Me.gvKommissionsplan.Name = "gvKommissionsplan"
        Me.gvKommissionsplan.OptionsView.ShowAutoFilterRow = True
        '
        'gcolAGID
        '
        Me.gcolAGID.Caption = "GID"
        Me.gcolAGID.FieldName = "GID"
        Me.gcolAGID.Name = "gcolAGID"
        Me.gcolAGID.OptionsColumn.AllowEdit = False
        Me.gcolAGID.OptionsColumn.ReadOnly = True
        '
        'gcolAPGID
        '
        Me.gcolAPGID.Caption = "PGID"
        Me.gcolAPGID.FieldName = "PGID"
        Me.gcolAPGID.Name = "gcolAPGID"
        Me.gcolAPGID.OptionsColumn.AllowEdit = False
        Me.gcolAPGID.OptionsColumn.ReadOnly = True
        '
        'gcolAAuftragsnummer
        '
        Me.gcolAAuftragsnummer.Caption = "Auftragsnummer"
        Me.gcolAAuftragsnummer.FieldName = "Auftragsnummer"
        Me.gcolAAuftragsnummer.Name = "gcolAAuftragsnummer"
        Me.gcolAAuftragsnummer.OptionsColumn.AllowEdit = False
        Me.gcolAAuftragsnummer.OptionsColumn.ReadOnly = True
        Me.gcolAAuftragsnummer.Visible = True
        Me.gcolAAuftragsnummer.VisibleIndex = 0
        Me.gcolAAuftragsnummer.Width = 115
        '
        'gcolAAuftragsposition
        '
        Me.gcolAAuftragsposition.Caption = "Auftragsposition"
        Me.gcolAAuftragsposition.FieldName = "Auftragsposition"
        Me.gcolAAuftragsposition.Name = "gcolAAuftragsposition"
        Me.gcolAAuftragsposition.OptionsColumn.AllowEdit = False
        Me.gcolAAuftragsposition.OptionsColumn.ReadOnly = True
        Me.gcolAAuftragsposition.Visible = True
        Me.gcolAAuftragsposition.VisibleIndex = 1
        Me.gcolAAuftragsposition.Width = 115
        '
        'gcolAPosition
        '
        Me.gcolAPosition.Caption = "Position"
        Me.gcolAPosition.FieldName = "Position"
        Me.gcolAPosition.Name = "gcolAPosition"
        Me.gcolAPosition.OptionsColumn.AllowEdit = False
        Me.gcolAPosition.OptionsColumn.ReadOnly = True
        Me.gcolAPosition.Visible = True
        Me.gcolAPosition.VisibleIndex = 2
        Me.gcolAPosition.Width = 64
        '
        'gcolAEbene
        '
        Me.gcolAEbene.Caption = "Ebene"
        Me.gcolAEbene.FieldName = "Ebene"
        Me.gcolAEbene.Name = "gcolAEbene"
        Me.gcolAEbene.OptionsColumn.AllowEdit = False
        Me.gcolAEbene.OptionsColumn.ReadOnly = True
        Me.gcolAEbene.Visible = True
        Me.gcolAEbene.VisibleIndex = 3
        Me.gcolAEbene.Width = 53
        '
        'gcolAOberbaugruppe
        '
        Me.gcolAOberbaugruppe.Caption = "Oberbaugruppe"
        Me.gcolAOberbaugruppe.FieldName = "Oberbaugruppe"
        Me.gcolAOberbaugruppe.Name = "gcolAOberbaugruppe"
        Me.gcolAOberbaugruppe.OptionsColumn.AllowEdit = False
        Me.gcolAOberbaugruppe.OptionsColumn.ReadOnly = True
        Me.gcolAOberbaugruppe.Visible = True
        Me.gcolAOberbaugruppe.VisibleIndex = 4
        Me.gcolAOberbaugruppe.Width = 123
        '
        'gcolAArtikelnummer
        '
        Me.gcolAArtikelnummer.Caption = "Artikelnummer"
        Me.gcolAArtikelnummer.FieldName = "Artikelnummer"
        Me.gcolAArtikelnummer.Name = "gcolAArtikelnummer"
        Me.gcolAArtikelnummer.OptionsColumn.AllowEdit = False
        Me.gcolAArtikelnummer.OptionsColumn.ReadOnly = True
        Me.gcolAArtikelnummer.Visible = True
        Me.gcolAArtikelnummer.VisibleIndex = 5
        Me.gcolAArtikelnummer.Width = 123
        '
        'gcolABezeichnung1
        '
        Me.gcolABezeichnung1.Caption = "Bezeichnung1"
        Me.gcolABezeichnung1.FieldName = "Bezeichnung1"
        Me.gcolABezeichnung1.Name = "gcolABezeichnung1"
        Me.gcolABezeichnung1.OptionsColumn.AllowEdit = False
        Me.gcolABezeichnung1.OptionsColumn.ReadOnly = True
        Me.gcolABezeichnung1.Visible = True
        Me.gcolABezeichnung1.VisibleIndex = 6
        Me.gcolABezeichnung1.Width = 123
        '
        'gcolABezeichnung2
        '
        Me.gcolABezeichnung2.Caption = "Bezeichnung2"
        Me.gcolABezeichnung2.FieldName = "Bezeichnung2"
        Me.gcolABezeichnung2.Name = "gcolABezeichnung2"
        Me.gcolABezeichnung2.OptionsColumn.AllowEdit = False
        Me.gcolABezeichnung2.OptionsColumn.ReadOnly = True
        Me.gcolABezeichnung2.Visible = True
        Me.gcolABezeichnung2.VisibleIndex = 7
        Me.gcolABezeichnung2.Width = 123
        '
        'gcolABezeichnung3
        '
        Me.gcolABezeichnung3.Caption = "Bezeichnung3"
        Me.gcolABezeichnung3.FieldName = "Bezeichnung3"
        Me.gcolABezeichnung3.Name = "gcolABezeichnung3"
        Me.gcolABezeichnung3.OptionsColumn.AllowEdit = False
        Me.gcolABezeichnung3.OptionsColumn.ReadOnly = True
        Me.gcolABezeichnung3.Visible = True
        Me.gcolABezeichnung3.VisibleIndex = 8
        Me.gcolABezeichnung3.Width = 123
        '
        'gcolAArt
        '
        Me.gcolAArt.Caption = "Art"
        Me.gcolAArt.FieldName = "Art"
        Me.gcolAArt.Name = "gcolAArt"
        Me.gcolAArt.OptionsColumn.AllowEdit = False
        Me.gcolAArt.OptionsColumn.ReadOnly = True
        Me.gcolAArt.Visible = True
        Me.gcolAArt.VisibleIndex = 10
        Me.gcolAArt.Width = 123
        '
        'gcolAKanban
        '
        Me.gcolAKanban.Caption = "Kanban"
        Me.gcolAKanban.ColumnEdit = Me.repKANBAN
        Me.gcolAKanban.FieldName = "KeinLager"
        Me.gcolAKanban.Name = "gcolAKanban"
        Me.gcolAKanban.OptionsColumn.AllowEdit = False
        Me.gcolAKanban.OptionsColumn.ReadOnly = True
        Me.gcolAKanban.Visible = True
        Me.gcolAKanban.VisibleIndex = 11
        Me.gcolAKanban.Width = 123
        '
        'repKANBAN
        '
        Me.repKANBAN.AutoHeight = False
        Me.repKANBAN.Name = "repKANBAN"
        Me.repKANBAN.ValueChecked = CShort(1)
        Me.repKANBAN.ValueUnchecked = CShort(0)
        '
        'gcolKeineKommissionierung
        '
        Me.gcolKeineKommissionierung.Caption = "Keine Kommissionierung"
        Me.gcolKeineKommissionierung.ColumnEdit = Me.repisKeineKommissionierung
        Me.gcolKeineKommissionierung.FieldName = "keineKommissionierung"
        Me.gcolKeineKommissionierung.Name = "gcolKeineKommissionierung"
        Me.gcolKeineKommissionierung.OptionsColumn.AllowEdit = False
        Me.gcolKeineKommissionierung.OptionsColumn.ReadOnly = True
        Me.gcolKeineKommissionierung.Visible = True
        Me.gcolKeineKommissionierung.VisibleIndex = 12
        '
        'repisKeineKommissionierung
        '
        Me.repisKeineKommissionierung.AutoHeight = False
        Me.repisKeineKommissionierung.Name = "repisKeineKommissionierung"
        '
        'gcolAAuftragsmenge
        '
        Me.gcolAAuftragsmenge.Caption = "Auftragsmenge"
        Me.gcolAAuftragsmenge.FieldName = "Auftragsmenge"
        Me.gcolAAuftragsmenge.Name = "gcolAAuftragsmenge"
        Me.gcolAAuftragsmenge.OptionsColumn.AllowEdit = False
        Me.gcolAAuftragsmenge.OptionsColumn.ReadOnly = True
        Me.gcolAAuftragsmenge.Visible = True
        Me.gcolAAuftragsmenge.VisibleIndex = 16
        Me.gcolAAuftragsmenge.Width = 123
        '
        'gcolAAblieferung
        '
        Me.gcolAAblieferung.Caption = "Ablieferung"
        Me.gcolAAblieferung.FieldName = "Ablieferung"
        Me.gcolAAblieferung.Name = "gcolAAblieferung"
        Me.gcolAAblieferung.OptionsColumn.AllowEdit = False
        Me.gcolAAblieferung.OptionsColumn.ReadOnly = True
        Me.gcolAAblieferung.Visible = True
        Me.gcolAAblieferung.VisibleIndex = 17
        Me.gcolAAblieferung.Width = 123
        '
        'gcolAMenge_Warenentnahme
        '
        Me.gcolAMenge_Warenentnahme.Caption = "Menge Warenentnahme"
        Me.gcolAMenge_Warenentnahme.FieldName = "Menge_Warenentnahme"
        Me.gcolAMenge_Warenentnahme.Name = "gcolAMenge_Warenentnahme"
        Me.gcolAMenge_Warenentnahme.OptionsColumn.AllowEdit = False
        Me.gcolAMenge_Warenentnahme.OptionsColumn.ReadOnly = True
        Me.gcolAMenge_Warenentnahme.Visible = True
        Me.gcolAMenge_Warenentnahme.VisibleIndex = 18
        Me.gcolAMenge_Warenentnahme.Width = 123
        '
        'gcolADrucken
        '
        Me.gcolADrucken.Caption = "Drucken"
        Me.gcolADrucken.ColumnEdit = Me.repDrucken
        Me.gcolADrucken.FieldName = "Drucken"
        Me.gcolADrucken.Name = "gcolADrucken"
        Me.gcolADrucken.OptionsColumn.AllowEdit = False
        Me.gcolADrucken.OptionsColumn.ReadOnly = True
        '
        'repDrucken
        '
        Me.repDrucken.AutoHeight = False
        Me.repDrucken.Name = "repDrucken"
        '
        'gcolAKommissionieren
        '
        Me.gcolAKommissionieren.Caption = "Kommissionieren"
        Me.gcolAKommissionieren.ColumnEdit = Me.repKommissionieren
        Me.gcolAKommissionieren.FieldName = "Kommissionieren"
        Me.gcolAKommissionieren.Name = "gcolAKommissionieren"
        Me.gcolAKommissionieren.OptionsColumn.AllowEdit = False
        Me.gcolAKommissionieren.OptionsColumn.ReadOnly = True
        Me.gcolAKommissionieren.Visible = True
        Me.gcolAKommissionieren.VisibleIndex = 15
        '
        'repKommissionieren
        '
        Me.repKommissionieren.AutoHeight = False
        Me.repKommissionieren.Name = "repKommissionieren"
        '
        'gcolAisKANBAN
        '
        Me.gcolAisKANBAN.Caption = "isKANBAN"
        Me.gcolAisKANBAN.ColumnEdit = Me.repisKANBAN
        Me.gcolAisKANBAN.FieldName = "isKANBAN"
        Me.gcolAisKANBAN.Name = "gcolAisKANBAN"
        Me.gcolAisKANBAN.OptionsColumn.AllowEdit = False
        Me.gcolAisKANBAN.OptionsColumn.ReadOnly = True
        '
        'repisKANBAN
        '
        Me.repisKANBAN.AutoHeight = False
        Me.repisKANBAN.Name = "repisKANBAN"
        '
        'gcolAisOberbaugruppe
        '
        Me.gcolAisOberbaugruppe.Caption = "isOberbaugruppe"
        Me.gcolAisOberbaugruppe.ColumnEdit = Me.repisOberbaugruppe
        Me.gcolAisOberbaugruppe.FieldName = "isOberbaugruppe"
        Me.gcolAisOberbaugruppe.Name = "gcolAisOberbaugruppe"
        Me.gcolAisOberbaugruppe.OptionsColumn.AllowEdit = False
        Me.gcolAisOberbaugruppe.OptionsColumn.ReadOnly = True
        '
        'repisOberbaugruppe
        '
        Me.repisOberbaugruppe.AutoHeight = False
        Me.repisOberbaugruppe.Name = "repisOberbaugruppe"
        '
        'gcolABenötigteMenge
        '
        Me.gcolABenötigteMenge.Caption = "Benötigte Menge"
        Me.gcolABenötigteMenge.FieldName = "BenötigteMenge"
        Me.gcolABenötigteMenge.Name = "gcolABenötigteMenge"
        Me.gcolABenötigteMenge.OptionsColumn.AllowEdit = False
        Me.gcolABenötigteMenge.OptionsColumn.ReadOnly = True
        Me.gcolABenötigteMenge.Visible = True
        Me.gcolABenötigteMenge.VisibleIndex = 13
        Me.gcolABenötigteMenge.Width = 154
        '
        'gcolAStatus
        '
        Me.gcolAStatus.Caption = "Status"
        Me.gcolAStatus.FieldName = "Status"
        Me.gcolAStatus.Name = "gcolAStatus"
        Me.gcolAStatus.OptionsColumn.AllowEdit = False
        Me.gcolAStatus.OptionsColumn.ReadOnly = True
        '
        'gcolAZeichnungsnummer
        '
        Me.gcolAZeichnungsnummer.Caption = "Zeichnungsnummer"
        Me.gcolAZeichnungsnummer.FieldName = "Zeichnungsnummer"
        Me.gcolAZeichnungsnummer.Name = "gcolAZeichnungsnummer"
        Me.gcolAZeichnungsnummer.OptionsColumn.AllowEdit = False
        Me.gcolAZeichnungsnummer.OptionsColumn.ReadOnly = True
        Me.gcolAZeichnungsnummer.Visible = True
        Me.gcolAZeichnungsnummer.VisibleIndex = 9
        '
        'gcolAME
        '
        Me.gcolAME.Caption = "ME"
        Me.gcolAME.FieldName = "Artikeleinheit"
        Me.gcolAME.Name = "gcolAME"
        Me.gcolAME.OptionsColumn.AllowEdit = False
        Me.gcolAME.OptionsColumn.ReadOnly = True
        Me.gcolAME.Visible = True
        Me.gcolAME.VisibleIndex = 14
        '
        'BarManager1
        '
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.brMain, Me.Bar3})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.btnSchließen, Me.btnAktualisieren, Me.btnSpeichern, Me.mnuDruckoptionen, Me.ckMitKanban, Me.BarButtonItem4, Me.ckMitOberbaugruppe, Me.ckMasterDetailAnsicht, Me.btnSpeichernDrucken, Me.btnAltenKommplanDrucken, Me.beiCbAlteKommplanVersion, Me.btnStorno, Me.btnKommissionsplan_erstellen, Me.ckDesigner, Me.ckMitKeineKommissionierung, Me.btnDruckenAlles, Me.ckBuchungenVerdichten})
        Me.BarManager1.MaxItemId = 17
        Me.BarManager1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.cbAlteKommplanVersion})
        Me.BarManager1.StatusBar = Me.Bar3
        '
        'brMain
        '
        Me.brMain.BarName = "Befehle"
        Me.brMain.DockCol = 0
        Me.brMain.DockRow = 0
        Me.brMain.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.brMain.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.btnSchließen, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.btnKommissionsplan_erstellen, "", True, True, True, 0, Nothing, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.btnSpeichern, "", True, True, True, 0, Nothing, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(Me.btnDruckenAlles), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.mnuDruckoptionen, "", True, True, True, 0, Nothing, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.btnSpeichernDrucken, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.btnAltenKommplanDrucken, "", True, True, True, 0, Nothing, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(Me.beiCbAlteKommplanVersion), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.btnStorno, "", True, True, True, 0, Nothing, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph)})
        Me.brMain.OptionsBar.AllowQuickCustomization = False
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
        'btnKommissionsplan_erstellen
        '
        Me.btnKommissionsplan_erstellen.Caption = "Kommissionsplan erstellen"
        Me.btnKommissionsplan_erstellen.Id = 12
        Me.btnKommissionsplan_erstellen.ImageOptions.Image = My.Resources.Resources.box_view_new
        Me.btnKommissionsplan_erstellen.Name = "btnKommissionsplan_erstellen"
        '
        'btnSpeichern
        '
        Me.btnSpeichern.Caption = "Speichern"
        Me.btnSpeichern.Id = 2
        Me.btnSpeichern.ImageOptions.Image = My.Resources.Resources.disk_blue
        Me.btnSpeichern.Name = "btnSpeichern"
        '
        'btnDruckenAlles
        '
        Me.btnDruckenAlles.Caption = "Alles drucken"
        Me.btnDruckenAlles.Id = 15
        Me.btnDruckenAlles.ImageOptions.Image = My.Resources.Resources.printer
        Me.btnDruckenAlles.Name = "btnDruckenAlles"
        Me.btnDruckenAlles.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'mnuDruckoptionen
        '
        Me.mnuDruckoptionen.Caption = "Druckoptionen"
        Me.mnuDruckoptionen.Id = 3
        Me.mnuDruckoptionen.ImageOptions.Image = My.Resources.Resources.printer_preferences
        Me.mnuDruckoptionen.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.ckMitKeineKommissionierung), New DevExpress.XtraBars.LinkPersistInfo(Me.ckMitKanban), New DevExpress.XtraBars.LinkPersistInfo(Me.ckMitOberbaugruppe), New DevExpress.XtraBars.LinkPersistInfo(Me.ckMasterDetailAnsicht), New DevExpress.XtraBars.LinkPersistInfo(Me.ckBuchungenVerdichten)})
        Me.mnuDruckoptionen.Name = "mnuDruckoptionen"
        '
        'ckMitKeineKommissionierung
        '
        Me.ckMitKeineKommissionierung.BindableChecked = True
        Me.ckMitKeineKommissionierung.Caption = "Mit Keine Kommissionierung"
        Me.ckMitKeineKommissionierung.Checked = True
        Me.ckMitKeineKommissionierung.Id = 14
        Me.ckMitKeineKommissionierung.ImageOptions.Image = My.Resources.Resources.box_delete
        Me.ckMitKeineKommissionierung.Name = "ckMitKeineKommissionierung"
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
        'ckBuchungenVerdichten
        '
        Me.ckBuchungenVerdichten.BindableChecked = True
        Me.ckBuchungenVerdichten.Caption = "Buchungen verdichten"
        Me.ckBuchungenVerdichten.Checked = True
        Me.ckBuchungenVerdichten.Id = 16
        Me.ckBuchungenVerdichten.ImageOptions.Image = My.Resources.Resources.funnel_preferences
        Me.ckBuchungenVerdichten.Name = "ckBuchungenVerdichten"
        '
        'btnSpeichernDrucken
        '
        Me.btnSpeichernDrucken.Caption = "Speichern && Drucken"
        Me.btnSpeichernDrucken.Id = 8
        Me.btnSpeichernDrucken.ImageOptions.Image = My.Resources.Resources.printer_floppy_disk
        Me.btnSpeichernDrucken.Name = "btnSpeichernDrucken"
        '
        'btnAltenKommplanDrucken
        '
        Me.btnAltenKommplanDrucken.Caption = "Alte Kommissionsplan - Version Drucken"
        Me.btnAltenKommplanDrucken.Id = 9
        Me.btnAltenKommplanDrucken.ImageOptions.Image = My.Resources.Resources.printer_clock
        Me.btnAltenKommplanDrucken.Name = "btnAltenKommplanDrucken"
        '
        'beiCbAlteKommplanVersion
        '
        Me.beiCbAlteKommplanVersion.Edit = Me.cbAlteKommplanVersion
        Me.beiCbAlteKommplanVersion.Id = 10
        Me.beiCbAlteKommplanVersion.Name = "beiCbAlteKommplanVersion"
        '
        'cbAlteKommplanVersion
        '
        Me.cbAlteKommplanVersion.AutoHeight = False
        Me.cbAlteKommplanVersion.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cbAlteKommplanVersion.Name = "cbAlteKommplanVersion"
        '
        'btnStorno
        '
        Me.btnStorno.Caption = "Stornieren && Schließen"
        Me.btnStorno.Id = 11
        Me.btnStorno.ImageOptions.Image = My.Resources.Resources.box_view_reset
        Me.btnStorno.Name = "btnStorno"
        '
        'Bar3
        '
        Me.Bar3.BarName = "Statusleiste"
        Me.Bar3.CanDockStyle = DevExpress.XtraBars.BarCanDockStyle.Bottom
        Me.Bar3.DockCol = 0
        Me.Bar3.DockRow = 0
        Me.Bar3.DockStyle = DevExpress.XtraBars.BarDockStyle.Bottom
        Me.Bar3.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.ckDesigner)})
        Me.Bar3.OptionsBar.AllowQuickCustomization = False
        Me.Bar3.OptionsBar.DrawDragBorder = False
        Me.Bar3.OptionsBar.UseWholeRow = True
        Me.Bar3.Text = "Statusleiste"
        '
        'ckDesigner
        '
        Me.ckDesigner.Caption = "Designer"
        Me.ckDesigner.Id = 13
        Me.ckDesigner.Name = "ckDesigner"
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.BarManager1
        Me.barDockControlTop.Size = New System.Drawing.Size(1262, 26)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 482)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(1262, 24)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 26)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 456)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(1262, 26)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 456)
        '
        'btnAktualisieren
        '
        Me.btnAktualisieren.Caption = "Aktualisieren"
        Me.btnAktualisieren.Id = 1
        Me.btnAktualisieren.ImageOptions.Image = My.Resources.Resources.refresh
        Me.btnAktualisieren.Name = "btnAktualisieren"
        '
        'BarButtonItem4
        '
        Me.BarButtonItem4.Caption = "BarButtonItem4"
        Me.BarButtonItem4.Id = 5
        Me.BarButtonItem4.Name = "BarButtonItem4"
        '
        'gKopfdaten
        '
        Me.gKopfdaten.Controls.Add(Me.txtKommissionsplan_Nr)
        Me.gKopfdaten.Controls.Add(Me.txtKommissionsplan_Version)
        Me.gKopfdaten.Controls.Add(Me.txtAuftragsposition)
        Me.gKopfdaten.Controls.Add(Me.txtAuftragsnummer)
        Me.gKopfdaten.Controls.Add(Me.lblKommissionsplan_Version)
        Me.gKopfdaten.Controls.Add(Me.lblKommissionsplan_Nr)
        Me.gKopfdaten.Controls.Add(Me.lblAuftragsposition)
        Me.gKopfdaten.Controls.Add(Me.lblAuftragsnummer)
        Me.gKopfdaten.Dock = System.Windows.Forms.DockStyle.Top
        Me.gKopfdaten.Location = New System.Drawing.Point(0, 26)
        Me.gKopfdaten.Name = "gKopfdaten"
        Me.gKopfdaten.Size = New System.Drawing.Size(1262, 100)
        Me.gKopfdaten.TabIndex = 5
        Me.gKopfdaten.Text = "Kopfdaten"
        '
        'txtKommissionsplan_Nr
        '
        Me.txtKommissionsplan_Nr.Location = New System.Drawing.Point(173, 63)
        Me.txtKommissionsplan_Nr.MenuManager = Me.BarManager1
        Me.txtKommissionsplan_Nr.Name = "txtKommissionsplan_Nr"
        Me.txtKommissionsplan_Nr.Properties.ReadOnly = True
        Me.txtKommissionsplan_Nr.Size = New System.Drawing.Size(166, 20)
        Me.txtKommissionsplan_Nr.TabIndex = 7
        '
        'txtKommissionsplan_Version
        '
        Me.txtKommissionsplan_Version.Location = New System.Drawing.Point(488, 63)
        Me.txtKommissionsplan_Version.MenuManager = Me.BarManager1
        Me.txtKommissionsplan_Version.Name = "txtKommissionsplan_Version"
        Me.txtKommissionsplan_Version.Properties.ReadOnly = True
        Me.txtKommissionsplan_Version.Size = New System.Drawing.Size(47, 20)
        Me.txtKommissionsplan_Version.TabIndex = 6
        '
        'txtAuftragsposition
        '
        Me.txtAuftragsposition.Location = New System.Drawing.Point(488, 34)
        Me.txtAuftragsposition.MenuManager = Me.BarManager1
        Me.txtAuftragsposition.Name = "txtAuftragsposition"
        Me.txtAuftragsposition.Properties.ReadOnly = True
        Me.txtAuftragsposition.Size = New System.Drawing.Size(47, 20)
        Me.txtAuftragsposition.TabIndex = 5
        '
        'txtAuftragsnummer
        '
        Me.txtAuftragsnummer.Location = New System.Drawing.Point(173, 34)
        Me.txtAuftragsnummer.MenuManager = Me.BarManager1
        Me.txtAuftragsnummer.Name = "txtAuftragsnummer"
        Me.txtAuftragsnummer.Properties.ReadOnly = True
        Me.txtAuftragsnummer.Size = New System.Drawing.Size(166, 20)
        Me.txtAuftragsnummer.TabIndex = 4
        '
        'lblKommissionsplan_Version
        '
        Me.lblKommissionsplan_Version.Location = New System.Drawing.Point(354, 66)
        Me.lblKommissionsplan_Version.Name = "lblKommissionsplan_Version"
        Me.lblKommissionsplan_Version.Size = New System.Drawing.Size(128, 13)
        Me.lblKommissionsplan_Version.TabIndex = 3
        Me.lblKommissionsplan_Version.Text = "Kommissionsplan - Version:"
        '
        'lblKommissionsplan_Nr
        '
        Me.lblKommissionsplan_Nr.Location = New System.Drawing.Point(35, 66)
        Me.lblKommissionsplan_Nr.Name = "lblKommissionsplan_Nr"
        Me.lblKommissionsplan_Nr.Size = New System.Drawing.Size(132, 13)
        Me.lblKommissionsplan_Nr.TabIndex = 2
        Me.lblKommissionsplan_Nr.Text = "Kommissionsplan - Nummer:"
        '
        'lblAuftragsposition
        '
        Me.lblAuftragsposition.Location = New System.Drawing.Point(399, 37)
        Me.lblAuftragsposition.Name = "lblAuftragsposition"
        Me.lblAuftragsposition.Size = New System.Drawing.Size(83, 13)
        Me.lblAuftragsposition.TabIndex = 1
        Me.lblAuftragsposition.Text = "Auftragsposition:"
        '
        'lblAuftragsnummer
        '
        Me.lblAuftragsnummer.Location = New System.Drawing.Point(83, 37)
        Me.lblAuftragsnummer.Name = "lblAuftragsnummer"
        Me.lblAuftragsnummer.Size = New System.Drawing.Size(84, 13)
        Me.lblAuftragsnummer.TabIndex = 0
        Me.lblAuftragsnummer.Text = "Auftragsnummer:"
        '
        'gKommissionsplan
        '
        Me.gKommissionsplan.Controls.Add(Me.gcKommissionsplan)
        Me.gKommissionsplan.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gKommissionsplan.Location = New System.Drawing.Point(0, 126)
        Me.gKommissionsplan.Name = "gKommissionsplan"
        Me.gKommissionsplan.Size = New System.Drawing.Size(1262, 356)
        Me.gKommissionsplan.TabIndex = 6
        Me.gKommissionsplan.Text = "Kommissionsplan"
        '
        'frmKommissionierplan
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1262, 506)
        Me.Controls.Add(Me.gKommissionsplan)
        Me.Controls.Add(Me.gKopfdaten)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmKommissionierplan"
        Me.Text = "Kommissionierplan"
        CType(Me.gvBuchungen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gcKommissionsplan, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvKommissionsplan, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.repKANBAN, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.repisKeineKommissionierung, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.repDrucken, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.repKommissionieren, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.repisKANBAN, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.repisOberbaugruppe, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbAlteKommplanVersion, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gKopfdaten, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gKopfdaten.ResumeLayout(False)
        Me.gKopfdaten.PerformLayout()
        CType(Me.txtKommissionsplan_Nr.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtKommissionsplan_Version.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAuftragsposition.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAuftragsnummer.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gKommissionsplan, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gKommissionsplan.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
