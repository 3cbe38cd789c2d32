Partial Class frmFehlteilliste
    Inherits DevExpress.XtraEditors.XtraForm

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim StyleFormatCondition1 As DevExpress.XtraTreeList.StyleFormatConditions.StyleFormatCondition = New DevExpress.XtraTreeList.StyleFormatConditions.StyleFormatCondition()
        Dim StyleFormatCondition2 As DevExpress.XtraTreeList.StyleFormatConditions.StyleFormatCondition = New DevExpress.XtraTreeList.StyleFormatConditions.StyleFormatCondition()
        Dim StyleFormatCondition3 As DevExpress.XtraTreeList.StyleFormatConditions.StyleFormatCondition = New DevExpress.XtraTreeList.StyleFormatConditions.StyleFormatCondition()
        Dim StyleFormatCondition4 As DevExpress.XtraTreeList.StyleFormatConditions.StyleFormatCondition = New DevExpress.XtraTreeList.StyleFormatConditions.StyleFormatCondition()
        Dim StyleFormatCondition5 As DevExpress.XtraTreeList.StyleFormatConditions.StyleFormatCondition = New DevExpress.XtraTreeList.StyleFormatConditions.StyleFormatCondition()
        Dim EditorButtonImageOptions1 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject1 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject2 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject3 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject4 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFehlteilliste))
        Dim EditorButtonImageOptions2 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject5 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject6 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject7 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject8 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim EditorButtonImageOptions3 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject9 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject10 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject11 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject12 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim EditorButtonImageOptions4 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject13 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject14 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject15 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject16 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim EditorButtonImageOptions5 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject17 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject18 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject19 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject20 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim StyleFormatCondition6 As DevExpress.XtraGrid.StyleFormatCondition = New DevExpress.XtraGrid.StyleFormatCondition()
        Dim StyleFormatCondition7 As DevExpress.XtraGrid.StyleFormatCondition = New DevExpress.XtraGrid.StyleFormatCondition()
        Dim StyleFormatCondition8 As DevExpress.XtraGrid.StyleFormatCondition = New DevExpress.XtraGrid.StyleFormatCondition()
        Dim StyleFormatCondition9 As DevExpress.XtraGrid.StyleFormatCondition = New DevExpress.XtraGrid.StyleFormatCondition()
        Dim StyleFormatCondition10 As DevExpress.XtraGrid.StyleFormatCondition = New DevExpress.XtraGrid.StyleFormatCondition()
        Dim StyleFormatCondition11 As DevExpress.XtraGrid.StyleFormatCondition = New DevExpress.XtraGrid.StyleFormatCondition()
        Dim StyleFormatCondition12 As DevExpress.XtraGrid.StyleFormatCondition = New DevExpress.XtraGrid.StyleFormatCondition()
        Dim StyleFormatCondition13 As DevExpress.XtraGrid.StyleFormatCondition = New DevExpress.XtraGrid.StyleFormatCondition()
        Dim ImageListBoxItemImageOptions1 As DevExpress.XtraEditors.Controls.ImageListBoxItemImageOptions = New DevExpress.XtraEditors.Controls.ImageListBoxItemImageOptions()
        Dim ImageListBoxItemImageOptions2 As DevExpress.XtraEditors.Controls.ImageListBoxItemImageOptions = New DevExpress.XtraEditors.Controls.ImageListBoxItemImageOptions()
        Dim ImageListBoxItemImageOptions3 As DevExpress.XtraEditors.Controls.ImageListBoxItemImageOptions = New DevExpress.XtraEditors.Controls.ImageListBoxItemImageOptions()
        Dim ImageListBoxItemImageOptions4 As DevExpress.XtraEditors.Controls.ImageListBoxItemImageOptions = New DevExpress.XtraEditors.Controls.ImageListBoxItemImageOptions()
        Dim ImageListBoxItemImageOptions5 As DevExpress.XtraEditors.Controls.ImageListBoxItemImageOptions = New DevExpress.XtraEditors.Controls.ImageListBoxItemImageOptions()
        Dim ImageListBoxItemImageOptions6 As DevExpress.XtraEditors.Controls.ImageListBoxItemImageOptions = New DevExpress.XtraEditors.Controls.ImageListBoxItemImageOptions()
        Dim ImageListBoxItemImageOptions7 As DevExpress.XtraEditors.Controls.ImageListBoxItemImageOptions = New DevExpress.XtraEditors.Controls.ImageListBoxItemImageOptions()
        Dim ImageListBoxItemImageOptions8 As DevExpress.XtraEditors.Controls.ImageListBoxItemImageOptions = New DevExpress.XtraEditors.Controls.ImageListBoxItemImageOptions()
        Dim ImageListBoxItemImageOptions9 As DevExpress.XtraEditors.Controls.ImageListBoxItemImageOptions = New DevExpress.XtraEditors.Controls.ImageListBoxItemImageOptions()
        Dim ImageListBoxItemImageOptions10 As DevExpress.XtraEditors.Controls.ImageListBoxItemImageOptions = New DevExpress.XtraEditors.Controls.ImageListBoxItemImageOptions()
        Dim ImageListBoxItemImageOptions11 As DevExpress.XtraEditors.Controls.ImageListBoxItemImageOptions = New DevExpress.XtraEditors.Controls.ImageListBoxItemImageOptions()
        Dim ImageListBoxItemImageOptions12 As DevExpress.XtraEditors.Controls.ImageListBoxItemImageOptions = New DevExpress.XtraEditors.Controls.ImageListBoxItemImageOptions()
        Dim ImageListBoxItemImageOptions13 As DevExpress.XtraEditors.Controls.ImageListBoxItemImageOptions = New DevExpress.XtraEditors.Controls.ImageListBoxItemImageOptions()
        Dim ImageListBoxItemImageOptions14 As DevExpress.XtraEditors.Controls.ImageListBoxItemImageOptions = New DevExpress.XtraEditors.Controls.ImageListBoxItemImageOptions()
        Dim ImageListBoxItemImageOptions15 As DevExpress.XtraEditors.Controls.ImageListBoxItemImageOptions = New DevExpress.XtraEditors.Controls.ImageListBoxItemImageOptions()
        Me.gcolParentID = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.gcolFehlteile = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.gcolAuftragsmenge = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.gcolKeinLager = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.repKeinLager = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.gcolNettoFehlteile = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.gfMenge = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gfArt = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gvNenge = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gvNArt = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcolEbene = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.brMain = New DevExpress.XtraBars.Bar()
        Me.btnSchließen = New DevExpress.XtraBars.BarButtonItem()
        Me.BarSubItem1 = New DevExpress.XtraBars.BarSubItem()
        Me.btnDruckNettoFehlteile = New DevExpress.XtraBars.BarButtonItem()
        Me.btnDruckNurFehlteile = New DevExpress.XtraBars.BarButtonItem()
        Me.btnAbteilungen = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem2 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem3 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarStaticItem1 = New DevExpress.XtraBars.BarStaticItem()
        Me.datVon = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemDateEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemDateEdit()
        Me.txtVon = New DevExpress.XtraBars.BarStaticItem()
        Me.BarStaticItem3 = New DevExpress.XtraBars.BarStaticItem()
        Me.datBis = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemDateEdit2 = New DevExpress.XtraEditors.Repository.RepositoryItemDateEdit()
        Me.txtBis = New DevExpress.XtraBars.BarStaticItem()
        Me.BarButtonItem1 = New DevExpress.XtraBars.BarButtonItem()
        Me.chkLagerbestandAnzeigen = New DevExpress.XtraBars.BarCheckItem()
        Me.chkLegendeAnzeigen = New DevExpress.XtraBars.BarCheckItem()
        Me.BarButtonItem5 = New DevExpress.XtraBars.BarButtonItem()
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
        Me.tlAuftrag = New DevExpress.XtraTreeList.TreeList()
        Me.gcolAuftragsnummer = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.gcolAuftragsposition = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.gcolKundennummer = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.gcolKundenname = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.gcolArtikelnummer = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.gcolBezeichnung1 = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.gcolBezeichnung2 = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.gcolBezeichnung3 = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.gcolID = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.gcolKommissionierungslager = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.gcolPosition = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.gcolKennzeichen = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.repKennzeichen = New DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox()
        Me.icKennzeichen = New DevExpress.Utils.ImageCollection(Me.components)
        Me.gcolKommission = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.gcolAblieferung = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.gcolBestellstatus = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.repBestellstatus = New DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox()
        Me.icBestellstatus = New DevExpress.Utils.ImageCollection(Me.components)
        Me.gcolLiefertermin = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.gcolGewTermin = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.gcolBestTermin = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.gcolKommStatus = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.repKommStatus = New DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox()
        Me.icStatus = New DevExpress.Utils.ImageCollection(Me.components)
        Me.gcolLieferterminBest = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.gcolArtikelart = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.gcolFertigungsschritte = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.repFertigungsschritte = New DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox()
        Me.icFertigungsschritte = New DevExpress.Utils.ImageCollection(Me.components)
        Me.gcolPlanWK = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.gcolAuftragsdatum = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.gcolRückstand = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.gcolFehlteilKommLager = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.gcolMengeKommLager = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.gcolEntnahme = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.gcolOB = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.gcolErledigt = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.repFertigungsstatus = New DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox()
        Me.icFertigungsstatus = New DevExpress.Utils.ImageCollection(Me.components)
        Me.SplitContainerControl1 = New DevExpress.XtraEditors.SplitContainerControl()
        Me.panelLegende = New System.Windows.Forms.Panel()
        Me.SplitContainerControl3 = New DevExpress.XtraEditors.SplitContainerControl()
        Me.gcFehlteile = New DevExpress.XtraGrid.GridControl()
        Me.gvFehlteile = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.gfDatum = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gfBestellung = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gfAuftrag = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.repBasis = New DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox()
        Me.repRelevanz = New DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox()
        Me.gcNettoFehlteile = New DevExpress.XtraGrid.GridControl()
        Me.gvNettoFehlteile = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.gvNDatum = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gvNBestellung = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gvNAuftrag = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemImageComboBox1 = New DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox()
        Me.RepositoryItemImageComboBox2 = New DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox()
        Me.SplitContainerControl2 = New DevExpress.XtraEditors.SplitContainerControl()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.grpTermine = New DevExpress.XtraEditors.GroupControl()
        Me.LabelControl11 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl10 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl9 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl8 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl7 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl6 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl5 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl12 = New DevExpress.XtraEditors.LabelControl()
        Me.GroupControl3 = New DevExpress.XtraEditors.GroupControl()
        Me.ImageListBoxControl5 = New DevExpress.XtraEditors.ImageListBoxControl()
        Me.LabelControl4 = New DevExpress.XtraEditors.LabelControl()
        Me.GroupControl2 = New DevExpress.XtraEditors.GroupControl()
        Me.ImageListBoxControl4 = New DevExpress.XtraEditors.ImageListBoxControl()
        Me.LabelControl3 = New DevExpress.XtraEditors.LabelControl()
        Me.grpKommStatus = New DevExpress.XtraEditors.GroupControl()
        Me.ImageListBoxControl2 = New DevExpress.XtraEditors.ImageListBoxControl()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.grpKennzeichen = New DevExpress.XtraEditors.GroupControl()
        Me.ImageListBoxControl1 = New DevExpress.XtraEditors.ImageListBoxControl()
        Me.lblAuftragsnummer = New DevExpress.XtraEditors.LabelControl()
        Me.DefaultLookAndFeel1 = New DevExpress.LookAndFeel.DefaultLookAndFeel(Me.components)
        Me.chkDruckModal = New DevExpress.XtraBars.BarCheckItem()
        CType(Me.repKeinLager, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemDateEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemDateEdit1.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemDateEdit2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemDateEdit2.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbAlteKommplanVersion, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tlAuftrag, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.repKennzeichen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.icKennzeichen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.repBestellstatus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.icBestellstatus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.repKommStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.icStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.repFertigungsschritte, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.icFertigungsschritte, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.repFertigungsstatus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.icFertigungsstatus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainerControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerControl1.SuspendLayout()
        Me.panelLegende.SuspendLayout()
        CType(Me.SplitContainerControl3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerControl3.SuspendLayout()
        CType(Me.gcFehlteile, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvFehlteile, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.repBasis, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.repRelevanz, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gcNettoFehlteile, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvNettoFehlteile, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemImageComboBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemImageComboBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainerControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerControl2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.grpTermine, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpTermine.SuspendLayout()
        CType(Me.GroupControl3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl3.SuspendLayout()
        CType(Me.ImageListBoxControl5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl2.SuspendLayout()
        CType(Me.ImageListBoxControl4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpKommStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpKommStatus.SuspendLayout()
        CType(Me.ImageListBoxControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpKennzeichen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpKennzeichen.SuspendLayout()
        CType(Me.ImageListBoxControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gcolParentID
        '
        Me.gcolParentID.Caption = "ParentID"
        Me.gcolParentID.FieldName = "ParentID"
        Me.gcolParentID.Name = "gcolParentID"
        Me.gcolParentID.OptionsColumn.AllowEdit = False
        Me.gcolParentID.OptionsColumn.ReadOnly = True
        Me.gcolParentID.Width = 86
        '
        'gcolFehlteile
        '
        Me.gcolFehlteile.Caption = "Fehlteile"
        Me.gcolFehlteile.FieldName = "Fehlteile"
        Me.gcolFehlteile.Format.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.gcolFehlteile.Name = "gcolFehlteile"
        Me.gcolFehlteile.OptionsColumn.AllowEdit = False
        Me.gcolFehlteile.OptionsColumn.ReadOnly = True
        Me.gcolFehlteile.Visible = True
        Me.gcolFehlteile.VisibleIndex = 10
        Me.gcolFehlteile.Width = 50
        '
        'gcolAuftragsmenge
        '
        Me.gcolAuftragsmenge.Caption = "Auftragsmenge"
        Me.gcolAuftragsmenge.FieldName = "Auftragsmenge"
        Me.gcolAuftragsmenge.Format.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.gcolAuftragsmenge.Name = "gcolAuftragsmenge"
        Me.gcolAuftragsmenge.OptionsColumn.AllowEdit = False
        Me.gcolAuftragsmenge.OptionsColumn.ReadOnly = True
        Me.gcolAuftragsmenge.Visible = True
        Me.gcolAuftragsmenge.VisibleIndex = 7
        Me.gcolAuftragsmenge.Width = 84
        '
        'gcolKeinLager
        '
        Me.gcolKeinLager.Caption = "Kanban"
        Me.gcolKeinLager.ColumnEdit = Me.repKeinLager
        Me.gcolKeinLager.FieldName = "KeinLager"
        Me.gcolKeinLager.Name = "gcolKeinLager"
        Me.gcolKeinLager.OptionsColumn.AllowEdit = False
        Me.gcolKeinLager.OptionsColumn.ReadOnly = True
        '
        'repKeinLager
        '
        Me.repKeinLager.AutoHeight = False
        Me.repKeinLager.Name = "repKeinLager"
        Me.repKeinLager.ReadOnly = True
        Me.repKeinLager.ValueChecked = CType(1, Short)
        Me.repKeinLager.ValueUnchecked = CType(0, Short)
        '
        'gcolNettoFehlteile
        '
        Me.gcolNettoFehlteile.Caption = "Netto-Fehlteile"
        Me.gcolNettoFehlteile.FieldName = "NettoFehlteile"
        Me.gcolNettoFehlteile.Format.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.gcolNettoFehlteile.Name = "gcolNettoFehlteile"
        Me.gcolNettoFehlteile.OptionsColumn.AllowEdit = False
        Me.gcolNettoFehlteile.OptionsColumn.ReadOnly = True
        Me.gcolNettoFehlteile.Visible = True
        Me.gcolNettoFehlteile.VisibleIndex = 11
        Me.gcolNettoFehlteile.Width = 81
        '
        'gfMenge
        '
        Me.gfMenge.AppearanceCell.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.gfMenge.AppearanceCell.Options.UseFont = True
        Me.gfMenge.Caption = "Menge"
        Me.gfMenge.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.gfMenge.FieldName = "Menge"
        Me.gfMenge.Name = "gfMenge"
        Me.gfMenge.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Sum, "Menge", "∑ {0}")})
        Me.gfMenge.Visible = True
        Me.gfMenge.VisibleIndex = 4
        '
        'gfArt
        '
        Me.gfArt.AppearanceCell.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.gfArt.AppearanceCell.Options.UseFont = True
        Me.gfArt.Caption = "Art"
        Me.gfArt.FieldName = "Art"
        Me.gfArt.Name = "gfArt"
        Me.gfArt.Visible = True
        Me.gfArt.VisibleIndex = 1
        '
        'gvNenge
        '
        Me.gvNenge.AppearanceCell.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.gvNenge.AppearanceCell.Options.UseFont = True
        Me.gvNenge.Caption = "Menge"
        Me.gvNenge.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.gvNenge.FieldName = "Menge"
        Me.gvNenge.Name = "gvNenge"
        Me.gvNenge.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Sum, "Menge", "∑ {0}")})
        Me.gvNenge.Visible = True
        Me.gvNenge.VisibleIndex = 3
        '
        'gvNArt
        '
        Me.gvNArt.AppearanceCell.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.gvNArt.AppearanceCell.Options.UseFont = True
        Me.gvNArt.Caption = "Art"
        Me.gvNArt.FieldName = "Art"
        Me.gvNArt.Name = "gvNArt"
        Me.gvNArt.Visible = True
        Me.gvNArt.VisibleIndex = 1
        '
        'gcolEbene
        '
        Me.gcolEbene.Caption = "Ebene"
        Me.gcolEbene.FieldName = "Ebene"
        Me.gcolEbene.Format.FormatString = "N0"
        Me.gcolEbene.Format.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.gcolEbene.Name = "gcolEbene"
        Me.gcolEbene.OptionsColumn.AllowEdit = False
        Me.gcolEbene.OptionsColumn.ReadOnly = True
        Me.gcolEbene.Width = 86
        '
        'BarManager1
        '
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.brMain, Me.Bar3})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.btnSchließen, Me.btnAktualisieren, Me.ckMitKanban, Me.BarButtonItem4, Me.ckMitOberbaugruppe, Me.ckMasterDetailAnsicht, Me.BarStaticItem1, Me.datVon, Me.txtVon, Me.BarStaticItem3, Me.datBis, Me.txtBis, Me.BarButtonItem1, Me.BarStaticItem2, Me.chkLagerbestandAnzeigen, Me.chkLegendeAnzeigen, Me.BarButtonItem2, Me.BarButtonItem3, Me.BarButtonItem5, Me.btnDruckNurFehlteile, Me.BarSubItem1, Me.btnDruckNettoFehlteile, Me.btnAbteilungen, Me.chkDruckModal})
        Me.BarManager1.MaxItemId = 34
        Me.BarManager1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.cbAlteKommplanVersion, Me.RepositoryItemDateEdit1, Me.RepositoryItemDateEdit2})
        Me.BarManager1.StatusBar = Me.Bar3
        '
        'brMain
        '
        Me.brMain.BarName = "Befehle"
        Me.brMain.DockCol = 0
        Me.brMain.DockRow = 0
        Me.brMain.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.brMain.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.btnSchließen, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(Me.BarSubItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItem2, True), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItem3), New DevExpress.XtraBars.LinkPersistInfo(Me.BarStaticItem1, True), New DevExpress.XtraBars.LinkPersistInfo(Me.datVon), New DevExpress.XtraBars.LinkPersistInfo(Me.txtVon), New DevExpress.XtraBars.LinkPersistInfo(Me.BarStaticItem3), New DevExpress.XtraBars.LinkPersistInfo(Me.datBis), New DevExpress.XtraBars.LinkPersistInfo(Me.txtBis), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.chkLagerbestandAnzeigen, True), New DevExpress.XtraBars.LinkPersistInfo(Me.chkLegendeAnzeigen), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItem5, True)})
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
        'BarSubItem1
        '
        Me.BarSubItem1.Caption = "Druckvorschau"
        Me.BarSubItem1.Id = 29
        Me.BarSubItem1.ImageOptions.Image = My.Resources.Resources.printer_view
        Me.BarSubItem1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.btnDruckNettoFehlteile), New DevExpress.XtraBars.LinkPersistInfo(Me.btnDruckNurFehlteile), New DevExpress.XtraBars.LinkPersistInfo(Me.chkDruckModal, True), New DevExpress.XtraBars.LinkPersistInfo(Me.btnAbteilungen, True)})
        Me.BarSubItem1.Name = "BarSubItem1"
        Me.BarSubItem1.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'btnDruckNettoFehlteile
        '
        Me.btnDruckNettoFehlteile.Caption = "Netto-Fehlteile"
        Me.btnDruckNettoFehlteile.Id = 30
        Me.btnDruckNettoFehlteile.ImageOptions.Image = My.Resources.Resources.printer
        Me.btnDruckNettoFehlteile.Name = "btnDruckNettoFehlteile"
        '
        'btnDruckNurFehlteile
        '
        Me.btnDruckNurFehlteile.Caption = "Nur Fehlteile"
        Me.btnDruckNurFehlteile.Id = 27
        Me.btnDruckNurFehlteile.ImageOptions.Image = My.Resources.Resources.printer
        Me.btnDruckNurFehlteile.Name = "btnDruckNurFehlteile"
        Me.btnDruckNurFehlteile.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'btnAbteilungen
        '
        Me.btnAbteilungen.Caption = "Abteilungen verwalten..."
        Me.btnAbteilungen.Id = 32
        Me.btnAbteilungen.ImageOptions.Image = My.Resources.Resources.components
        Me.btnAbteilungen.Name = "btnAbteilungen"
        '
        'BarButtonItem2
        '
        Me.BarButtonItem2.Caption = "Baugruppe ausklappen"
        Me.BarButtonItem2.Id = 24
        Me.BarButtonItem2.ImageOptions.Image = My.Resources.Resources.selection_down
        Me.BarButtonItem2.ItemShortcut = New DevExpress.XtraBars.BarShortcut(CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys))
        Me.BarButtonItem2.Name = "BarButtonItem2"
        '
        'BarButtonItem3
        '
        Me.BarButtonItem3.Caption = "Baugruppe einklappen"
        Me.BarButtonItem3.Id = 25
        Me.BarButtonItem3.ImageOptions.Image = My.Resources.Resources.selection_up
        Me.BarButtonItem3.ItemShortcut = New DevExpress.XtraBars.BarShortcut(CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.E), System.Windows.Forms.Keys))
        Me.BarButtonItem3.Name = "BarButtonItem3"
        '
        'BarStaticItem1
        '
        Me.BarStaticItem1.Caption = "Liefertermin von:"
        Me.BarStaticItem1.Id = 14
        Me.BarStaticItem1.Name = "BarStaticItem1"
        '
        'datVon
        '
        Me.datVon.Caption = "Bestätigter Termin von..."
        Me.datVon.Edit = Me.RepositoryItemDateEdit1
        Me.datVon.EditWidth = 81
        Me.datVon.Id = 15
        Me.datVon.Name = "datVon"
        '
        'RepositoryItemDateEdit1
        '
        Me.RepositoryItemDateEdit1.AutoHeight = False
        Me.RepositoryItemDateEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemDateEdit1.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.RepositoryItemDateEdit1.Name = "RepositoryItemDateEdit1"
        Me.RepositoryItemDateEdit1.ShowWeekNumbers = True
        '
        'txtVon
        '
        Me.txtVon.Caption = "(KW)"
        Me.txtVon.Id = 16
        Me.txtVon.Name = "txtVon"
        '
        'BarStaticItem3
        '
        Me.BarStaticItem3.Caption = "   bis:"
        Me.BarStaticItem3.Id = 17
        Me.BarStaticItem3.Name = "BarStaticItem3"
        '
        'datBis
        '
        Me.datBis.Caption = "Bestätigter Termin bis..."
        Me.datBis.Edit = Me.RepositoryItemDateEdit2
        Me.datBis.EditWidth = 81
        Me.datBis.Id = 18
        Me.datBis.Name = "datBis"
        '
        'RepositoryItemDateEdit2
        '
        Me.RepositoryItemDateEdit2.AutoHeight = False
        Me.RepositoryItemDateEdit2.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemDateEdit2.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.RepositoryItemDateEdit2.Name = "RepositoryItemDateEdit2"
        Me.RepositoryItemDateEdit2.ShowWeekNumbers = True
        '
        'txtBis
        '
        Me.txtBis.Caption = "(KW)"
        Me.txtBis.Id = 19
        Me.txtBis.Name = "txtBis"
        '
        'BarButtonItem1
        '
        Me.BarButtonItem1.Caption = "Neu laden"
        Me.BarButtonItem1.Id = 20
        Me.BarButtonItem1.ImageOptions.Image = My.Resources.Resources.refresh
        Me.BarButtonItem1.Name = "BarButtonItem1"
        Me.BarButtonItem1.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'chkLagerbestandAnzeigen
        '
        Me.chkLagerbestandAnzeigen.BindableChecked = True
        Me.chkLagerbestandAnzeigen.Caption = "Lagerbestand Zukunft anzeigen"
        Me.chkLagerbestandAnzeigen.Checked = True
        Me.chkLagerbestandAnzeigen.Id = 22
        Me.chkLagerbestandAnzeigen.Name = "chkLagerbestandAnzeigen"
        '
        'chkLegendeAnzeigen
        '
        Me.chkLegendeAnzeigen.BindableChecked = True
        Me.chkLegendeAnzeigen.Caption = "Legende anzeigen"
        Me.chkLegendeAnzeigen.Checked = True
        Me.chkLegendeAnzeigen.Id = 23
        Me.chkLegendeAnzeigen.Name = "chkLegendeAnzeigen"
        '
        'BarButtonItem5
        '
        Me.BarButtonItem5.Caption = "Layout speichern"
        Me.BarButtonItem5.Id = 26
        Me.BarButtonItem5.ImageOptions.Image = My.Resources.Resources.column_preferences
        Me.BarButtonItem5.Name = "BarButtonItem5"
        Me.BarButtonItem5.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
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
        Me.barDockControlTop.Size = New System.Drawing.Size(1327, 28)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 1028)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(1327, 28)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 28)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 1000)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(1327, 28)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 1000)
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
        'tlAuftrag
        '
        Me.tlAuftrag.Columns.AddRange(New DevExpress.XtraTreeList.Columns.TreeListColumn() {Me.gcolAuftragsnummer, Me.gcolAuftragsposition, Me.gcolKundennummer, Me.gcolKundenname, Me.gcolArtikelnummer, Me.gcolBezeichnung1, Me.gcolBezeichnung2, Me.gcolBezeichnung3, Me.gcolParentID, Me.gcolEbene, Me.gcolID, Me.gcolKommissionierungslager, Me.gcolPosition, Me.gcolKennzeichen, Me.gcolKommission, Me.gcolAuftragsmenge, Me.gcolAblieferung, Me.gcolBestellstatus, Me.gcolLiefertermin, Me.gcolGewTermin, Me.gcolBestTermin, Me.gcolKommStatus, Me.gcolLieferterminBest, Me.gcolArtikelart, Me.gcolFertigungsschritte, Me.gcolPlanWK, Me.gcolFehlteile, Me.gcolAuftragsdatum, Me.gcolKeinLager, Me.gcolRückstand, Me.gcolFehlteilKommLager, Me.gcolNettoFehlteile, Me.gcolMengeKommLager, Me.gcolEntnahme, Me.gcolOB, Me.gcolErledigt})
        Me.tlAuftrag.Cursor = System.Windows.Forms.Cursors.Default
        Me.tlAuftrag.CustomizationFormBounds = New System.Drawing.Rectangle(1670, 774, 250, 200)
        Me.tlAuftrag.Dock = System.Windows.Forms.DockStyle.Fill
        StyleFormatCondition1.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        StyleFormatCondition1.Appearance.Options.UseFont = True
        StyleFormatCondition1.ApplyToRow = True
        StyleFormatCondition1.Column = Me.gcolParentID
        StyleFormatCondition1.Condition = DevExpress.XtraGrid.FormatConditionEnum.Equal
        StyleFormatCondition1.Value1 = ""
        StyleFormatCondition2.Appearance.ForeColor = System.Drawing.Color.Red
        StyleFormatCondition2.Appearance.Options.UseForeColor = True
        StyleFormatCondition2.ApplyToRow = True
        StyleFormatCondition2.Column = Me.gcolFehlteile
        StyleFormatCondition2.Condition = DevExpress.XtraGrid.FormatConditionEnum.Greater
        StyleFormatCondition2.Value1 = 0.0R
        StyleFormatCondition3.Appearance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        StyleFormatCondition3.Appearance.Options.UseForeColor = True
        StyleFormatCondition3.ApplyToRow = True
        StyleFormatCondition3.Column = Me.gcolAuftragsmenge
        StyleFormatCondition3.Condition = DevExpress.XtraGrid.FormatConditionEnum.Equal
        StyleFormatCondition3.Value1 = 0.0R
        StyleFormatCondition4.Appearance.ForeColor = System.Drawing.Color.Blue
        StyleFormatCondition4.Appearance.Options.UseForeColor = True
        StyleFormatCondition4.ApplyToRow = True
        StyleFormatCondition4.Column = Me.gcolKeinLager
        StyleFormatCondition4.Condition = DevExpress.XtraGrid.FormatConditionEnum.Equal
        StyleFormatCondition4.Value1 = CType(1, Short)
        StyleFormatCondition5.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        StyleFormatCondition5.Appearance.ForeColor = System.Drawing.Color.White
        StyleFormatCondition5.Appearance.Options.UseBackColor = True
        StyleFormatCondition5.Appearance.Options.UseForeColor = True
        StyleFormatCondition5.Column = Me.gcolNettoFehlteile
        StyleFormatCondition5.Condition = DevExpress.XtraGrid.FormatConditionEnum.Greater
        StyleFormatCondition5.Value1 = 0.0R
        Me.tlAuftrag.FormatConditions.AddRange(New DevExpress.XtraTreeList.StyleFormatConditions.StyleFormatCondition() {StyleFormatCondition1, StyleFormatCondition2, StyleFormatCondition3, StyleFormatCondition4, StyleFormatCondition5})
        Me.tlAuftrag.Location = New System.Drawing.Point(4, 4)
        Me.tlAuftrag.Name = "tlAuftrag"
        Me.tlAuftrag.OptionsBehavior.Editable = False
        Me.tlAuftrag.OptionsBehavior.PopulateServiceColumns = True
        Me.tlAuftrag.OptionsFilter.ShowAllValuesInFilterPopup = True
        Me.tlAuftrag.OptionsView.AutoWidth = False
        Me.tlAuftrag.OptionsView.EnableAppearanceEvenRow = True
        Me.tlAuftrag.OptionsView.EnableAppearanceOddRow = True
        Me.tlAuftrag.OptionsView.ShowAutoFilterRow = True
        Me.tlAuftrag.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.repKennzeichen, Me.repBestellstatus, Me.repFertigungsstatus, Me.repKommStatus, Me.repFertigungsschritte, Me.repKeinLager})
        Me.tlAuftrag.Size = New System.Drawing.Size(1073, 725)
        Me.tlAuftrag.TabIndex = 5
        '
        'gcolAuftragsnummer
        '
        Me.gcolAuftragsnummer.Caption = "Auftragsnummer"
        Me.gcolAuftragsnummer.FieldName = "Auftragsnummer"
        Me.gcolAuftragsnummer.Fixed = DevExpress.XtraTreeList.Columns.FixedStyle.Left
        Me.gcolAuftragsnummer.Name = "gcolAuftragsnummer"
        Me.gcolAuftragsnummer.OptionsColumn.AllowEdit = False
        Me.gcolAuftragsnummer.OptionsColumn.ReadOnly = True
        Me.gcolAuftragsnummer.Visible = True
        Me.gcolAuftragsnummer.VisibleIndex = 0
        Me.gcolAuftragsnummer.Width = 90
        '
        'gcolAuftragsposition
        '
        Me.gcolAuftragsposition.AppearanceCell.Options.UseTextOptions = True
        Me.gcolAuftragsposition.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.gcolAuftragsposition.Caption = "AP    (Auftragsposition)"
        Me.gcolAuftragsposition.FieldName = "Auftragsposition"
        Me.gcolAuftragsposition.Fixed = DevExpress.XtraTreeList.Columns.FixedStyle.Left
        Me.gcolAuftragsposition.Format.FormatString = "N0"
        Me.gcolAuftragsposition.Format.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.gcolAuftragsposition.Name = "gcolAuftragsposition"
        Me.gcolAuftragsposition.OptionsColumn.AllowEdit = False
        Me.gcolAuftragsposition.OptionsColumn.ReadOnly = True
        Me.gcolAuftragsposition.Visible = True
        Me.gcolAuftragsposition.VisibleIndex = 1
        Me.gcolAuftragsposition.Width = 42
        '
        'gcolKundennummer
        '
        Me.gcolKundennummer.Caption = "Kundennummer"
        Me.gcolKundennummer.FieldName = "Kundennummer"
        Me.gcolKundennummer.Fixed = DevExpress.XtraTreeList.Columns.FixedStyle.Left
        Me.gcolKundennummer.Name = "gcolKundennummer"
        Me.gcolKundennummer.OptionsColumn.AllowEdit = False
        Me.gcolKundennummer.OptionsColumn.ReadOnly = True
        Me.gcolKundennummer.Visible = True
        Me.gcolKundennummer.VisibleIndex = 2
        Me.gcolKundennummer.Width = 86
        '
        'gcolKundenname
        '
        Me.gcolKundenname.Caption = "Kundenname"
        Me.gcolKundenname.FieldName = "Kundenname"
        Me.gcolKundenname.Fixed = DevExpress.XtraTreeList.Columns.FixedStyle.Left
        Me.gcolKundenname.Name = "gcolKundenname"
        Me.gcolKundenname.OptionsColumn.AllowEdit = False
        Me.gcolKundenname.OptionsColumn.ReadOnly = True
        Me.gcolKundenname.Visible = True
        Me.gcolKundenname.VisibleIndex = 3
        Me.gcolKundenname.Width = 109
        '
        'gcolArtikelnummer
        '
        Me.gcolArtikelnummer.Caption = "Artikelnummer"
        Me.gcolArtikelnummer.FieldName = "Artikelnummer"
        Me.gcolArtikelnummer.Fixed = DevExpress.XtraTreeList.Columns.FixedStyle.Left
        Me.gcolArtikelnummer.Name = "gcolArtikelnummer"
        Me.gcolArtikelnummer.OptionsColumn.AllowEdit = False
        Me.gcolArtikelnummer.OptionsColumn.ReadOnly = True
        Me.gcolArtikelnummer.Visible = True
        Me.gcolArtikelnummer.VisibleIndex = 4
        Me.gcolArtikelnummer.Width = 78
        '
        'gcolBezeichnung1
        '
        Me.gcolBezeichnung1.Caption = "Bezeichnung1"
        Me.gcolBezeichnung1.FieldName = "Bezeichnung1"
        Me.gcolBezeichnung1.Fixed = DevExpress.XtraTreeList.Columns.FixedStyle.Left
        Me.gcolBezeichnung1.Name = "gcolBezeichnung1"
        Me.gcolBezeichnung1.OptionsColumn.AllowEdit = False
        Me.gcolBezeichnung1.OptionsColumn.ReadOnly = True
        Me.gcolBezeichnung1.Visible = True
        Me.gcolBezeichnung1.VisibleIndex = 5
        Me.gcolBezeichnung1.Width = 99
        '
        'gcolBezeichnung2
        '
        Me.gcolBezeichnung2.Caption = "Bezeichnung2"
        Me.gcolBezeichnung2.FieldName = "Bezeichnung2"
        Me.gcolBezeichnung2.Fixed = DevExpress.XtraTreeList.Columns.FixedStyle.Left
        Me.gcolBezeichnung2.Name = "gcolBezeichnung2"
        Me.gcolBezeichnung2.OptionsColumn.AllowEdit = False
        Me.gcolBezeichnung2.OptionsColumn.ReadOnly = True
        Me.gcolBezeichnung2.Visible = True
        Me.gcolBezeichnung2.VisibleIndex = 6
        Me.gcolBezeichnung2.Width = 95
        '
        'gcolBezeichnung3
        '
        Me.gcolBezeichnung3.Caption = "Bezeichnung3"
        Me.gcolBezeichnung3.FieldName = "Bezeichnung3"
        Me.gcolBezeichnung3.Name = "gcolBezeichnung3"
        Me.gcolBezeichnung3.OptionsColumn.AllowEdit = False
        Me.gcolBezeichnung3.OptionsColumn.ReadOnly = True
        Me.gcolBezeichnung3.Width = 123
        '
        'gcolID
        '
        Me.gcolID.Caption = "ID"
        Me.gcolID.FieldName = "ID"
        Me.gcolID.Name = "gcolID"
        Me.gcolID.OptionsColumn.AllowEdit = False
        Me.gcolID.OptionsColumn.ReadOnly = True
        Me.gcolID.Width = 86
        '
        'gcolKommissionierungslager
        '
        Me.gcolKommissionierungslager.Caption = "Kommissionierungslager"
        Me.gcolKommissionierungslager.FieldName = "Lagerort"
        Me.gcolKommissionierungslager.Name = "gcolKommissionierungslager"
        Me.gcolKommissionierungslager.OptionsColumn.AllowEdit = False
        Me.gcolKommissionierungslager.OptionsColumn.ReadOnly = True
        Me.gcolKommissionierungslager.Visible = True
        Me.gcolKommissionierungslager.VisibleIndex = 14
        Me.gcolKommissionierungslager.Width = 123
        '
        'gcolPosition
        '
        Me.gcolPosition.Caption = "Position"
        Me.gcolPosition.FieldName = "Position"
        Me.gcolPosition.Format.FormatString = "N0"
        Me.gcolPosition.Format.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.gcolPosition.Name = "gcolPosition"
        Me.gcolPosition.OptionsColumn.AllowEdit = False
        Me.gcolPosition.OptionsColumn.ReadOnly = True
        Me.gcolPosition.Width = 47
        '
        'gcolKennzeichen
        '
        Me.gcolKennzeichen.Caption = "Kennzeichen"
        Me.gcolKennzeichen.ColumnEdit = Me.repKennzeichen
        Me.gcolKennzeichen.FieldName = "Kennzeichen"
        Me.gcolKennzeichen.Name = "gcolKennzeichen"
        Me.gcolKennzeichen.OptionsColumn.AllowEdit = False
        Me.gcolKennzeichen.OptionsColumn.ReadOnly = True
        Me.gcolKennzeichen.Visible = True
        Me.gcolKennzeichen.VisibleIndex = 9
        Me.gcolKennzeichen.Width = 70
        '
        'repKennzeichen
        '
        Me.repKennzeichen.AutoHeight = False
        Me.repKennzeichen.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo, "", -1, True, False, False, EditorButtonImageOptions1, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject1, SerializableAppearanceObject2, SerializableAppearanceObject3, SerializableAppearanceObject4, "", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.Default)})
        Me.repKennzeichen.GlyphAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.repKennzeichen.Items.AddRange(New DevExpress.XtraEditors.Controls.ImageComboBoxItem() {New DevExpress.XtraEditors.Controls.ImageComboBoxItem(" ", -1, -1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Unvollständig", 1, 0), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Vollständig", 2, 1)})
        Me.repKennzeichen.LargeImages = Me.icKennzeichen
        Me.repKennzeichen.Name = "repKennzeichen"
        Me.repKennzeichen.SmallImages = Me.icKennzeichen
        '
        'icKennzeichen
        '
        Me.icKennzeichen.ImageStream = CType(resources.GetObject("icKennzeichen.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.icKennzeichen.Images.SetKeyName(0, "warning.png")
        Me.icKennzeichen.Images.SetKeyName(1, "check2.png")
        '
        'gcolKommission
        '
        Me.gcolKommission.Caption = "Kommission"
        Me.gcolKommission.FieldName = "Kommission"
        Me.gcolKommission.Name = "gcolKommission"
        Me.gcolKommission.OptionsColumn.AllowEdit = False
        Me.gcolKommission.OptionsColumn.ReadOnly = True
        Me.gcolKommission.Width = 86
        '
        'gcolAblieferung
        '
        Me.gcolAblieferung.Caption = "Ablieferung"
        Me.gcolAblieferung.FieldName = "Ablieferung"
        Me.gcolAblieferung.Format.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.gcolAblieferung.Name = "gcolAblieferung"
        Me.gcolAblieferung.OptionsColumn.AllowEdit = False
        Me.gcolAblieferung.OptionsColumn.ReadOnly = True
        Me.gcolAblieferung.Width = 85
        '
        'gcolBestellstatus
        '
        Me.gcolBestellstatus.Caption = "Bestellstatus"
        Me.gcolBestellstatus.ColumnEdit = Me.repBestellstatus
        Me.gcolBestellstatus.FieldName = "Bestellstatus"
        Me.gcolBestellstatus.Name = "gcolBestellstatus"
        Me.gcolBestellstatus.OptionsColumn.AllowEdit = False
        Me.gcolBestellstatus.OptionsColumn.ReadOnly = True
        Me.gcolBestellstatus.Visible = True
        Me.gcolBestellstatus.VisibleIndex = 16
        Me.gcolBestellstatus.Width = 71
        '
        'repBestellstatus
        '
        Me.repBestellstatus.AutoHeight = False
        Me.repBestellstatus.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo, "", -1, True, False, False, EditorButtonImageOptions2, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject5, SerializableAppearanceObject6, SerializableAppearanceObject7, SerializableAppearanceObject8, "", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.Default)})
        Me.repBestellstatus.GlyphAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.repBestellstatus.Items.AddRange(New DevExpress.XtraEditors.Controls.ImageComboBoxItem() {New DevExpress.XtraEditors.Controls.ImageComboBoxItem(" ", 0, -1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Bestellung vorhanden", 1, 0), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Bestellung erledigt", 2, 1)})
        Me.repBestellstatus.LargeImages = Me.icBestellstatus
        Me.repBestellstatus.Name = "repBestellstatus"
        Me.repBestellstatus.SmallImages = Me.icBestellstatus
        '
        'icBestellstatus
        '
        Me.icBestellstatus.ImageStream = CType(resources.GetObject("icBestellstatus.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.icBestellstatus.Images.SetKeyName(0, "box_closed_add.png")
        Me.icBestellstatus.Images.SetKeyName(1, "box_preferences.png")
        '
        'gcolLiefertermin
        '
        Me.gcolLiefertermin.Caption = "Liefertermin"
        Me.gcolLiefertermin.FieldName = "Liefertermin"
        Me.gcolLiefertermin.Format.FormatString = "d"
        Me.gcolLiefertermin.Format.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.gcolLiefertermin.Name = "gcolLiefertermin"
        Me.gcolLiefertermin.OptionsColumn.AllowEdit = False
        Me.gcolLiefertermin.OptionsColumn.ReadOnly = True
        Me.gcolLiefertermin.SortOrder = System.Windows.Forms.SortOrder.Ascending
        Me.gcolLiefertermin.Visible = True
        Me.gcolLiefertermin.VisibleIndex = 21
        Me.gcolLiefertermin.Width = 67
        '
        'gcolGewTermin
        '
        Me.gcolGewTermin.Caption = "gew. Termin"
        Me.gcolGewTermin.FieldName = "gew_Termin"
        Me.gcolGewTermin.Name = "gcolGewTermin"
        Me.gcolGewTermin.OptionsColumn.AllowEdit = False
        Me.gcolGewTermin.OptionsColumn.ReadOnly = True
        Me.gcolGewTermin.Visible = True
        Me.gcolGewTermin.VisibleIndex = 19
        Me.gcolGewTermin.Width = 69
        '
        'gcolBestTermin
        '
        Me.gcolBestTermin.Caption = "best. Termin"
        Me.gcolBestTermin.FieldName = "best_Termin"
        Me.gcolBestTermin.Name = "gcolBestTermin"
        Me.gcolBestTermin.OptionsColumn.AllowEdit = False
        Me.gcolBestTermin.OptionsColumn.ReadOnly = True
        Me.gcolBestTermin.Visible = True
        Me.gcolBestTermin.VisibleIndex = 20
        Me.gcolBestTermin.Width = 70
        '
        'gcolKommStatus
        '
        Me.gcolKommStatus.Caption = "Status Kommissionierung"
        Me.gcolKommStatus.ColumnEdit = Me.repKommStatus
        Me.gcolKommStatus.FieldName = "KommStatus"
        Me.gcolKommStatus.Name = "gcolKommStatus"
        Me.gcolKommStatus.OptionsColumn.AllowEdit = False
        Me.gcolKommStatus.OptionsColumn.ReadOnly = True
        Me.gcolKommStatus.Visible = True
        Me.gcolKommStatus.VisibleIndex = 13
        Me.gcolKommStatus.Width = 128
        '
        'repKommStatus
        '
        Me.repKommStatus.AutoHeight = False
        Me.repKommStatus.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo, "", -1, True, False, False, EditorButtonImageOptions3, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject9, SerializableAppearanceObject10, SerializableAppearanceObject11, SerializableAppearanceObject12, "", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.Default)})
        Me.repKommStatus.GlyphAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.repKommStatus.Items.AddRange(New DevExpress.XtraEditors.Controls.ImageComboBoxItem() {New DevExpress.XtraEditors.Controls.ImageComboBoxItem(" ", -1, -1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("nicht begonnen", 0, 0), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("begonnen", 1, 1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("abgeschlossen", 2, 2)})
        Me.repKommStatus.LargeImages = Me.icStatus
        Me.repKommStatus.Name = "repKommStatus"
        Me.repKommStatus.SmallImages = Me.icStatus
        '
        'icStatus
        '
        Me.icStatus.ImageStream = CType(resources.GetObject("icStatus.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        '
        'gcolLieferterminBest
        '
        Me.gcolLieferterminBest.Caption = "Liefertermin Best."
        Me.gcolLieferterminBest.FieldName = "Liefertermin_Best"
        Me.gcolLieferterminBest.Format.FormatString = "d"
        Me.gcolLieferterminBest.Format.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.gcolLieferterminBest.Name = "gcolLieferterminBest"
        Me.gcolLieferterminBest.OptionsColumn.AllowEdit = False
        Me.gcolLieferterminBest.OptionsColumn.ReadOnly = True
        Me.gcolLieferterminBest.Visible = True
        Me.gcolLieferterminBest.VisibleIndex = 17
        Me.gcolLieferterminBest.Width = 95
        '
        'gcolArtikelart
        '
        Me.gcolArtikelart.Caption = "Artikelart"
        Me.gcolArtikelart.FieldName = "Art"
        Me.gcolArtikelart.Name = "gcolArtikelart"
        Me.gcolArtikelart.OptionsColumn.AllowEdit = False
        Me.gcolArtikelart.OptionsColumn.ReadOnly = True
        '
        'gcolFertigungsschritte
        '
        Me.gcolFertigungsschritte.Caption = "Fertigungsstatus"
        Me.gcolFertigungsschritte.ColumnEdit = Me.repFertigungsschritte
        Me.gcolFertigungsschritte.FieldName = "Fertigungsschritte"
        Me.gcolFertigungsschritte.Name = "gcolFertigungsschritte"
        Me.gcolFertigungsschritte.OptionsColumn.AllowEdit = False
        Me.gcolFertigungsschritte.OptionsColumn.ReadOnly = True
        Me.gcolFertigungsschritte.Visible = True
        Me.gcolFertigungsschritte.VisibleIndex = 22
        Me.gcolFertigungsschritte.Width = 97
        '
        'repFertigungsschritte
        '
        Me.repFertigungsschritte.AutoHeight = False
        Me.repFertigungsschritte.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo, "", -1, True, False, False, EditorButtonImageOptions4, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject13, SerializableAppearanceObject14, SerializableAppearanceObject15, SerializableAppearanceObject16, "", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.Default)})
        Me.repFertigungsschritte.GlyphAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.repFertigungsschritte.Items.AddRange(New DevExpress.XtraEditors.Controls.ImageComboBoxItem() {New DevExpress.XtraEditors.Controls.ImageComboBoxItem(" ", -1, -1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Keine Abteilung geplant", 10, 7), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Einige Abteilungen geplant", 11, 8), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Alle Abteilungen geplant", 12, 6), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Kein Auftrag begonnen", 20, 0), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Nicht alle Aufträge begonnen", 21, 1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Alle Aufträge begonnen", 22, 2), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Einige Aufträge abgeschlossen", 23, 3), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Alle Aufträge abgeschlossen", 24, 4), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Keine Aufträge vorhanden", 99, 5)})
        Me.repFertigungsschritte.LargeImages = Me.icFertigungsschritte
        Me.repFertigungsschritte.Name = "repFertigungsschritte"
        Me.repFertigungsschritte.SmallImages = Me.icFertigungsschritte
        '
        'icFertigungsschritte
        '
        Me.icFertigungsschritte.ImageStream = CType(resources.GetObject("icFertigungsschritte.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.icFertigungsschritte.Images.SetKeyName(0, "nav_plain_red.png")
        Me.icFertigungsschritte.Images.SetKeyName(1, "nav_plain_yellow.png")
        Me.icFertigungsschritte.Images.SetKeyName(2, "nav_plain_blue.png")
        Me.icFertigungsschritte.Images.SetKeyName(3, "nav_plain_green.png")
        Me.icFertigungsschritte.Images.SetKeyName(4, "check.png")
        Me.icFertigungsschritte.Images.SetKeyName(5, "unknown.png")
        Me.icFertigungsschritte.Images.SetKeyName(6, "component_green.png")
        Me.icFertigungsschritte.Images.SetKeyName(7, "component_red.png")
        Me.icFertigungsschritte.Images.SetKeyName(8, "component_yellow.png")
        '
        'gcolPlanWK
        '
        Me.gcolPlanWK.Caption = "PlanKW Artikel"
        Me.gcolPlanWK.FieldName = "PlanKW"
        Me.gcolPlanWK.Name = "gcolPlanWK"
        Me.gcolPlanWK.OptionsColumn.AllowEdit = False
        Me.gcolPlanWK.OptionsColumn.ReadOnly = True
        Me.gcolPlanWK.Visible = True
        Me.gcolPlanWK.VisibleIndex = 18
        Me.gcolPlanWK.Width = 79
        '
        'gcolAuftragsdatum
        '
        Me.gcolAuftragsdatum.Caption = "Auftragsdatum"
        Me.gcolAuftragsdatum.FieldName = "Auftragsdatum"
        Me.gcolAuftragsdatum.Format.FormatString = "d"
        Me.gcolAuftragsdatum.Format.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.gcolAuftragsdatum.Name = "gcolAuftragsdatum"
        Me.gcolAuftragsdatum.OptionsColumn.AllowEdit = False
        Me.gcolAuftragsdatum.OptionsColumn.ReadOnly = True
        '
        'gcolRückstand
        '
        Me.gcolRückstand.Caption = "Rückstand"
        Me.gcolRückstand.FieldName = "Rückstand"
        Me.gcolRückstand.Format.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.gcolRückstand.Name = "gcolRückstand"
        Me.gcolRückstand.OptionsColumn.AllowEdit = False
        Me.gcolRückstand.OptionsColumn.ReadOnly = True
        Me.gcolRückstand.Visible = True
        Me.gcolRückstand.VisibleIndex = 8
        Me.gcolRückstand.Width = 60
        '
        'gcolFehlteilKommLager
        '
        Me.gcolFehlteilKommLager.Caption = "Fehlteile aus KommLager"
        Me.gcolFehlteilKommLager.FieldName = "FehlteilKommLager"
        Me.gcolFehlteilKommLager.Name = "gcolFehlteilKommLager"
        Me.gcolFehlteilKommLager.OptionsColumn.AllowEdit = False
        Me.gcolFehlteilKommLager.OptionsColumn.ReadOnly = True
        Me.gcolFehlteilKommLager.Visible = True
        Me.gcolFehlteilKommLager.VisibleIndex = 12
        Me.gcolFehlteilKommLager.Width = 128
        '
        'gcolMengeKommLager
        '
        Me.gcolMengeKommLager.Caption = "Menge KommLager"
        Me.gcolMengeKommLager.FieldName = "MengeKommlager"
        Me.gcolMengeKommLager.Format.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.gcolMengeKommLager.Name = "gcolMengeKommLager"
        Me.gcolMengeKommLager.OptionsColumn.AllowEdit = False
        Me.gcolMengeKommLager.OptionsColumn.ReadOnly = True
        Me.gcolMengeKommLager.Visible = True
        Me.gcolMengeKommLager.VisibleIndex = 15
        Me.gcolMengeKommLager.Width = 100
        '
        'gcolEntnahme
        '
        Me.gcolEntnahme.Caption = "Entnahme"
        Me.gcolEntnahme.FieldName = "Entnahme"
        Me.gcolEntnahme.Format.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.gcolEntnahme.Name = "gcolEntnahme"
        Me.gcolEntnahme.OptionsColumn.AllowEdit = False
        Me.gcolEntnahme.OptionsColumn.ReadOnly = True
        '
        'gcolOB
        '
        Me.gcolOB.Caption = "OB"
        Me.gcolOB.FieldName = "OB"
        Me.gcolOB.Name = "gcolOB"
        Me.gcolOB.OptionsColumn.AllowEdit = False
        Me.gcolOB.OptionsColumn.ReadOnly = True
        '
        'gcolErledigt
        '
        Me.gcolErledigt.Caption = "Erledigt"
        Me.gcolErledigt.FieldName = "Erledigt"
        Me.gcolErledigt.Name = "gcolErledigt"
        '
        'repFertigungsstatus
        '
        Me.repFertigungsstatus.AutoHeight = False
        Me.repFertigungsstatus.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo, "", -1, True, False, False, EditorButtonImageOptions5, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject17, SerializableAppearanceObject18, SerializableAppearanceObject19, SerializableAppearanceObject20, "", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.Default)})
        Me.repFertigungsstatus.GlyphAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.repFertigungsstatus.Items.AddRange(New DevExpress.XtraEditors.Controls.ImageComboBoxItem() {New DevExpress.XtraEditors.Controls.ImageComboBoxItem(" ", -1, -1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Kein Auftrag geplant", 0, 0), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Einige Aufträge geplant", 1, 1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Alle Aufträge geplant", 2, 2), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Keine Aufträge vorhanden", 99, 3)})
        Me.repFertigungsstatus.LargeImages = Me.icFertigungsstatus
        Me.repFertigungsstatus.Name = "repFertigungsstatus"
        Me.repFertigungsstatus.SmallImages = Me.icFertigungsstatus
        '
        'icFertigungsstatus
        '
        Me.icFertigungsstatus.ImageStream = CType(resources.GetObject("icFertigungsstatus.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.icFertigungsstatus.Images.SetKeyName(0, "component_red.png")
        Me.icFertigungsstatus.Images.SetKeyName(1, "component_yellow.png")
        Me.icFertigungsstatus.Images.SetKeyName(2, "component_green.png")
        Me.icFertigungsstatus.Images.SetKeyName(3, "unknown.png")
        '
        'SplitContainerControl1
        '
        Me.SplitContainerControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainerControl1.FixedPanel = DevExpress.XtraEditors.SplitFixedPanel.Panel2
        Me.SplitContainerControl1.Horizontal = False
        Me.SplitContainerControl1.Location = New System.Drawing.Point(4, 4)
        Me.SplitContainerControl1.Name = "SplitContainerControl1"
        '
        'SplitContainerControl1.Panel1
        '
        Me.SplitContainerControl1.Panel1.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.Simple
        Me.SplitContainerControl1.Panel1.Controls.Add(Me.panelLegende)
        Me.SplitContainerControl1.Panel1.MinSize = 54
        Me.SplitContainerControl1.Panel1.Padding = New System.Windows.Forms.Padding(2)
        Me.SplitContainerControl1.Panel1.ShowCaption = True
        Me.SplitContainerControl1.Panel1.Text = "Fehlteile"
        '
        'SplitContainerControl1.Panel2
        '
        Me.SplitContainerControl1.Panel2.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.Simple
        Me.SplitContainerControl1.Panel2.Controls.Add(Me.SplitContainerControl3)
        Me.SplitContainerControl1.Panel2.MinSize = 34
        Me.SplitContainerControl1.Panel2.Padding = New System.Windows.Forms.Padding(4)
        Me.SplitContainerControl1.Panel2.Text = "Lagerbestand Zukunft"
        Me.SplitContainerControl1.ShowCaption = True
        Me.SplitContainerControl1.Size = New System.Drawing.Size(1089, 988)
        Me.SplitContainerControl1.SplitterPosition = 221
        Me.SplitContainerControl1.TabIndex = 10
        Me.SplitContainerControl1.Text = "SplitContainerControl2"
        '
        'panelLegende
        '
        Me.panelLegende.Controls.Add(Me.tlAuftrag)
        Me.panelLegende.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelLegende.Location = New System.Drawing.Point(2, 2)
        Me.panelLegende.Name = "panelLegende"
        Me.panelLegende.Padding = New System.Windows.Forms.Padding(4)
        Me.panelLegende.Size = New System.Drawing.Size(1081, 733)
        Me.panelLegende.TabIndex = 4
        '
        'SplitContainerControl3
        '
        Me.SplitContainerControl3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainerControl3.FixedPanel = DevExpress.XtraEditors.SplitFixedPanel.None
        Me.SplitContainerControl3.Location = New System.Drawing.Point(4, 4)
        Me.SplitContainerControl3.Name = "SplitContainerControl3"
        '
        'SplitContainerControl3.Panel1
        '
        Me.SplitContainerControl3.Panel1.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.Simple
        Me.SplitContainerControl3.Panel1.Controls.Add(Me.gcFehlteile)
        Me.SplitContainerControl3.Panel1.Padding = New System.Windows.Forms.Padding(4)
        Me.SplitContainerControl3.Panel1.ShowCaption = True
        Me.SplitContainerControl3.Panel1.Text = "Lagerbestand Zukunft"
        '
        'SplitContainerControl3.Panel2
        '
        Me.SplitContainerControl3.Panel2.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.Simple
        Me.SplitContainerControl3.Panel2.Controls.Add(Me.gcNettoFehlteile)
        Me.SplitContainerControl3.Panel2.Padding = New System.Windows.Forms.Padding(4)
        Me.SplitContainerControl3.Panel2.ShowCaption = True
        Me.SplitContainerControl3.Panel2.Text = "Netto-Fehlteile"
        Me.SplitContainerControl3.Size = New System.Drawing.Size(1075, 207)
        Me.SplitContainerControl3.SplitterPosition = 542
        Me.SplitContainerControl3.TabIndex = 11
        Me.SplitContainerControl3.Text = "SplitContainerControl3"
        '
        'gcFehlteile
        '
        Me.gcFehlteile.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gcFehlteile.Location = New System.Drawing.Point(4, 4)
        Me.gcFehlteile.MainView = Me.gvFehlteile
        Me.gcFehlteile.Name = "gcFehlteile"
        Me.gcFehlteile.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.repBasis, Me.repRelevanz})
        Me.gcFehlteile.Size = New System.Drawing.Size(530, 175)
        Me.gcFehlteile.TabIndex = 10
        Me.gcFehlteile.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvFehlteile})
        '
        'gvFehlteile
        '
        Me.gvFehlteile.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.gfDatum, Me.gfArt, Me.gfBestellung, Me.gfAuftrag, Me.gfMenge})
        StyleFormatCondition6.Appearance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        StyleFormatCondition6.Appearance.Options.UseForeColor = True
        StyleFormatCondition6.ApplyToRow = True
        StyleFormatCondition6.Column = Me.gfMenge
        StyleFormatCondition6.Condition = DevExpress.XtraGrid.FormatConditionEnum.Greater
        StyleFormatCondition6.Value1 = 0.0R
        StyleFormatCondition7.Appearance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        StyleFormatCondition7.Appearance.Options.UseForeColor = True
        StyleFormatCondition7.ApplyToRow = True
        StyleFormatCondition7.Column = Me.gfMenge
        StyleFormatCondition7.Condition = DevExpress.XtraGrid.FormatConditionEnum.Less
        StyleFormatCondition7.Value1 = 0.0R
        StyleFormatCondition8.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        StyleFormatCondition8.Appearance.Options.UseBackColor = True
        StyleFormatCondition8.ApplyToRow = True
        StyleFormatCondition8.Column = Me.gfArt
        StyleFormatCondition8.Condition = DevExpress.XtraGrid.FormatConditionEnum.Equal
        StyleFormatCondition8.Value1 = "Benötigte Auftragsmenge"
        StyleFormatCondition9.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        StyleFormatCondition9.Appearance.Options.UseBackColor = True
        StyleFormatCondition9.ApplyToRow = True
        StyleFormatCondition9.Column = Me.gfArt
        StyleFormatCondition9.Condition = DevExpress.XtraGrid.FormatConditionEnum.Expression
        StyleFormatCondition9.Expression = "Contains([Art], 'Auf KommLager')"
        Me.gvFehlteile.FormatConditions.AddRange(New DevExpress.XtraGrid.StyleFormatCondition() {StyleFormatCondition6, StyleFormatCondition7, StyleFormatCondition8, StyleFormatCondition9})
        Me.gvFehlteile.GridControl = Me.gcFehlteile
        Me.gvFehlteile.Name = "gvFehlteile"
        Me.gvFehlteile.OptionsBehavior.Editable = False
        Me.gvFehlteile.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.gvFehlteile.OptionsSelection.EnableAppearanceFocusedRow = False
        Me.gvFehlteile.OptionsView.EnableAppearanceEvenRow = True
        Me.gvFehlteile.OptionsView.EnableAppearanceOddRow = True
        Me.gvFehlteile.OptionsView.ShowFooter = True
        Me.gvFehlteile.OptionsView.ShowGroupPanel = False
        Me.gvFehlteile.SortInfo.AddRange(New DevExpress.XtraGrid.Columns.GridColumnSortInfo() {New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.gfDatum, DevExpress.Data.ColumnSortOrder.Ascending), New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.gfAuftrag, DevExpress.Data.ColumnSortOrder.Ascending)})
        '
        'gfDatum
        '
        Me.gfDatum.Caption = "Datum"
        Me.gfDatum.DisplayFormat.FormatString = "d"
        Me.gfDatum.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.gfDatum.FieldName = "Datum"
        Me.gfDatum.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.gfDatum.Name = "gfDatum"
        Me.gfDatum.SortMode = DevExpress.XtraGrid.ColumnSortMode.Value
        Me.gfDatum.Visible = True
        Me.gfDatum.VisibleIndex = 0
        '
        'gfBestellung
        '
        Me.gfBestellung.Caption = "Bestellung"
        Me.gfBestellung.FieldName = "Bestellung"
        Me.gfBestellung.Name = "gfBestellung"
        Me.gfBestellung.Visible = True
        Me.gfBestellung.VisibleIndex = 2
        '
        'gfAuftrag
        '
        Me.gfAuftrag.Caption = "Auftrag"
        Me.gfAuftrag.FieldName = "Auftrag"
        Me.gfAuftrag.Name = "gfAuftrag"
        Me.gfAuftrag.SortMode = DevExpress.XtraGrid.ColumnSortMode.Value
        Me.gfAuftrag.Visible = True
        Me.gfAuftrag.VisibleIndex = 3
        '
        'repBasis
        '
        Me.repBasis.AutoHeight = False
        Me.repBasis.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.repBasis.Items.AddRange(New DevExpress.XtraEditors.Controls.ImageComboBoxItem() {New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Tagesdatum", 0, -1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Liefertermin", 1, -1)})
        Me.repBasis.Name = "repBasis"
        '
        'repRelevanz
        '
        Me.repRelevanz.AutoHeight = False
        Me.repRelevanz.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.repRelevanz.Items.AddRange(New DevExpress.XtraEditors.Controls.ImageComboBoxItem() {New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Keine", 0, -1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Bestellung", 1, -1)})
        Me.repRelevanz.Name = "repRelevanz"
        '
        'gcNettoFehlteile
        '
        Me.gcNettoFehlteile.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gcNettoFehlteile.Location = New System.Drawing.Point(4, 4)
        Me.gcNettoFehlteile.MainView = Me.gvNettoFehlteile
        Me.gcNettoFehlteile.Name = "gcNettoFehlteile"
        Me.gcNettoFehlteile.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemImageComboBox1, Me.RepositoryItemImageComboBox2})
        Me.gcNettoFehlteile.Size = New System.Drawing.Size(515, 175)
        Me.gcNettoFehlteile.TabIndex = 11
        Me.gcNettoFehlteile.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvNettoFehlteile})
        '
        'gvNettoFehlteile
        '
        Me.gvNettoFehlteile.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.gvNDatum, Me.gvNArt, Me.gvNBestellung, Me.gvNAuftrag, Me.gvNenge})
        StyleFormatCondition10.Appearance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        StyleFormatCondition10.Appearance.Options.UseForeColor = True
        StyleFormatCondition10.ApplyToRow = True
        StyleFormatCondition10.Column = Me.gvNenge
        StyleFormatCondition10.Condition = DevExpress.XtraGrid.FormatConditionEnum.Greater
        StyleFormatCondition10.Value1 = 0.0R
        StyleFormatCondition11.Appearance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        StyleFormatCondition11.Appearance.Options.UseForeColor = True
        StyleFormatCondition11.ApplyToRow = True
        StyleFormatCondition11.Column = Me.gvNenge
        StyleFormatCondition11.Condition = DevExpress.XtraGrid.FormatConditionEnum.Less
        StyleFormatCondition11.Value1 = 0.0R
        StyleFormatCondition12.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        StyleFormatCondition12.Appearance.Options.UseBackColor = True
        StyleFormatCondition12.ApplyToRow = True
        StyleFormatCondition12.Column = Me.gvNArt
        StyleFormatCondition12.Condition = DevExpress.XtraGrid.FormatConditionEnum.Equal
        StyleFormatCondition12.Value1 = "Benötigte Auftragsmenge"
        StyleFormatCondition13.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        StyleFormatCondition13.Appearance.Options.UseBackColor = True
        StyleFormatCondition13.ApplyToRow = True
        StyleFormatCondition13.Column = Me.gvNArt
        StyleFormatCondition13.Condition = DevExpress.XtraGrid.FormatConditionEnum.Expression
        StyleFormatCondition13.Expression = "Contains([Art], 'Auf KommLager')"
        Me.gvNettoFehlteile.FormatConditions.AddRange(New DevExpress.XtraGrid.StyleFormatCondition() {StyleFormatCondition10, StyleFormatCondition11, StyleFormatCondition12, StyleFormatCondition13})
        Me.gvNettoFehlteile.GridControl = Me.gcNettoFehlteile
        Me.gvNettoFehlteile.Name = "gvNettoFehlteile"
        Me.gvNettoFehlteile.OptionsBehavior.Editable = False
        Me.gvNettoFehlteile.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.gvNettoFehlteile.OptionsSelection.EnableAppearanceFocusedRow = False
        Me.gvNettoFehlteile.OptionsView.EnableAppearanceEvenRow = True
        Me.gvNettoFehlteile.OptionsView.EnableAppearanceOddRow = True
        Me.gvNettoFehlteile.OptionsView.ShowFooter = True
        Me.gvNettoFehlteile.OptionsView.ShowGroupPanel = False
        Me.gvNettoFehlteile.SortInfo.AddRange(New DevExpress.XtraGrid.Columns.GridColumnSortInfo() {New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.gvNDatum, DevExpress.Data.ColumnSortOrder.Ascending), New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.gvNAuftrag, DevExpress.Data.ColumnSortOrder.Ascending)})
        '
        'gvNDatum
        '
        Me.gvNDatum.Caption = "Datum"
        Me.gvNDatum.DisplayFormat.FormatString = "d"
        Me.gvNDatum.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.gvNDatum.FieldName = "Datum"
        Me.gvNDatum.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.gvNDatum.Name = "gvNDatum"
        Me.gvNDatum.SortMode = DevExpress.XtraGrid.ColumnSortMode.Value
        Me.gvNDatum.Visible = True
        Me.gvNDatum.VisibleIndex = 0
        '
        'gvNBestellung
        '
        Me.gvNBestellung.Caption = "Bestellung"
        Me.gvNBestellung.FieldName = "Bestellung"
        Me.gvNBestellung.Name = "gvNBestellung"
        '
        'gvNAuftrag
        '
        Me.gvNAuftrag.Caption = "Auftrag"
        Me.gvNAuftrag.FieldName = "Auftrag"
        Me.gvNAuftrag.Name = "gvNAuftrag"
        Me.gvNAuftrag.SortMode = DevExpress.XtraGrid.ColumnSortMode.Value
        Me.gvNAuftrag.Visible = True
        Me.gvNAuftrag.VisibleIndex = 2
        '
        'RepositoryItemImageComboBox1
        '
        Me.RepositoryItemImageComboBox1.AutoHeight = False
        Me.RepositoryItemImageComboBox1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemImageComboBox1.Items.AddRange(New DevExpress.XtraEditors.Controls.ImageComboBoxItem() {New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Tagesdatum", 0, -1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Liefertermin", 1, -1)})
        Me.RepositoryItemImageComboBox1.Name = "RepositoryItemImageComboBox1"
        '
        'RepositoryItemImageComboBox2
        '
        Me.RepositoryItemImageComboBox2.AutoHeight = False
        Me.RepositoryItemImageComboBox2.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemImageComboBox2.Items.AddRange(New DevExpress.XtraEditors.Controls.ImageComboBoxItem() {New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Keine", 0, -1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Bestellung", 1, -1)})
        Me.RepositoryItemImageComboBox2.Name = "RepositoryItemImageComboBox2"
        '
        'SplitContainerControl2
        '
        Me.SplitContainerControl2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainerControl2.FixedPanel = DevExpress.XtraEditors.SplitFixedPanel.Panel2
        Me.SplitContainerControl2.Location = New System.Drawing.Point(0, 28)
        Me.SplitContainerControl2.Name = "SplitContainerControl2"
        '
        'SplitContainerControl2.Panel1
        '
        Me.SplitContainerControl2.Panel1.Controls.Add(Me.Panel1)
        Me.SplitContainerControl2.Panel1.MinSize = 54
        Me.SplitContainerControl2.Panel1.Padding = New System.Windows.Forms.Padding(2)
        Me.SplitContainerControl2.Panel1.Text = "SplitContainerControl2_Panel1"
        '
        'SplitContainerControl2.Panel2
        '
        Me.SplitContainerControl2.Panel2.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.Simple
        Me.SplitContainerControl2.Panel2.Controls.Add(Me.grpTermine)
        Me.SplitContainerControl2.Panel2.Controls.Add(Me.GroupControl3)
        Me.SplitContainerControl2.Panel2.Controls.Add(Me.GroupControl2)
        Me.SplitContainerControl2.Panel2.Controls.Add(Me.grpKommStatus)
        Me.SplitContainerControl2.Panel2.Controls.Add(Me.grpKennzeichen)
        Me.SplitContainerControl2.Panel2.MinSize = 34
        Me.SplitContainerControl2.Panel2.Padding = New System.Windows.Forms.Padding(8)
        Me.SplitContainerControl2.Panel2.ShowCaption = True
        Me.SplitContainerControl2.Panel2.Text = "Legende"
        Me.SplitContainerControl2.ShowCaption = True
        Me.SplitContainerControl2.Size = New System.Drawing.Size(1327, 1000)
        Me.SplitContainerControl2.SplitterPosition = 220
        Me.SplitContainerControl2.TabIndex = 15
        Me.SplitContainerControl2.Text = "SplitContainerControl2"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.SplitContainerControl1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(2, 2)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Padding = New System.Windows.Forms.Padding(4)
        Me.Panel1.Size = New System.Drawing.Size(1097, 996)
        Me.Panel1.TabIndex = 4
        '
        'grpTermine
        '
        Me.grpTermine.Controls.Add(Me.LabelControl11)
        Me.grpTermine.Controls.Add(Me.LabelControl10)
        Me.grpTermine.Controls.Add(Me.LabelControl9)
        Me.grpTermine.Controls.Add(Me.LabelControl8)
        Me.grpTermine.Controls.Add(Me.LabelControl7)
        Me.grpTermine.Controls.Add(Me.LabelControl6)
        Me.grpTermine.Controls.Add(Me.LabelControl5)
        Me.grpTermine.Controls.Add(Me.LabelControl12)
        Me.grpTermine.Dock = System.Windows.Forms.DockStyle.Top
        Me.grpTermine.Location = New System.Drawing.Point(8, 599)
        Me.grpTermine.Name = "grpTermine"
        Me.grpTermine.Padding = New System.Windows.Forms.Padding(4)
        Me.grpTermine.Size = New System.Drawing.Size(200, 213)
        Me.grpTermine.TabIndex = 9
        Me.grpTermine.Text = "Farben"
        '
        'LabelControl11
        '
        Me.LabelControl11.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.LabelControl11.Appearance.ForeColor = System.Drawing.Color.Blue
        Me.LabelControl11.Appearance.Options.UseBackColor = True
        Me.LabelControl11.Appearance.Options.UseForeColor = True
        Me.LabelControl11.Appearance.Options.UseTextOptions = True
        Me.LabelControl11.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.LabelControl11.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.LabelControl11.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.LabelControl11.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.LabelControl11.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.LabelControl11.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.LabelControl11.Location = New System.Drawing.Point(6, 123)
        Me.LabelControl11.Name = "LabelControl11"
        Me.LabelControl11.Size = New System.Drawing.Size(188, 21)
        Me.LabelControl11.TabIndex = 8
        Me.LabelControl11.Text = "KanBan-Artikel"
        '
        'LabelControl10
        '
        Me.LabelControl10.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.LabelControl10.Appearance.ForeColor = System.Drawing.Color.Purple
        Me.LabelControl10.Appearance.Options.UseBackColor = True
        Me.LabelControl10.Appearance.Options.UseForeColor = True
        Me.LabelControl10.Appearance.Options.UseTextOptions = True
        Me.LabelControl10.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.LabelControl10.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.LabelControl10.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.LabelControl10.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.LabelControl10.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.LabelControl10.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.LabelControl10.Location = New System.Drawing.Point(6, 144)
        Me.LabelControl10.Name = "LabelControl10"
        Me.LabelControl10.Size = New System.Drawing.Size(188, 21)
        Me.LabelControl10.TabIndex = 7
        Me.LabelControl10.Text = "Auftragsmenge 0"
        '
        'LabelControl9
        '
        Me.LabelControl9.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.LabelControl9.Appearance.ForeColor = System.Drawing.Color.Red
        Me.LabelControl9.Appearance.Options.UseBackColor = True
        Me.LabelControl9.Appearance.Options.UseForeColor = True
        Me.LabelControl9.Appearance.Options.UseTextOptions = True
        Me.LabelControl9.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.LabelControl9.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.LabelControl9.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.LabelControl9.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.LabelControl9.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.LabelControl9.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.LabelControl9.Location = New System.Drawing.Point(6, 165)
        Me.LabelControl9.Name = "LabelControl9"
        Me.LabelControl9.Size = New System.Drawing.Size(188, 21)
        Me.LabelControl9.TabIndex = 6
        Me.LabelControl9.Text = "Fehlteile vorhanden"
        '
        'LabelControl8
        '
        Me.LabelControl8.Appearance.BackColor = System.Drawing.Color.DarkGreen
        Me.LabelControl8.Appearance.ForeColor = System.Drawing.Color.White
        Me.LabelControl8.Appearance.Options.UseBackColor = True
        Me.LabelControl8.Appearance.Options.UseForeColor = True
        Me.LabelControl8.Appearance.Options.UseTextOptions = True
        Me.LabelControl8.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.LabelControl8.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.LabelControl8.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.LabelControl8.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.LabelControl8.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelControl8.Location = New System.Drawing.Point(6, 89)
        Me.LabelControl8.Name = "LabelControl8"
        Me.LabelControl8.Size = New System.Drawing.Size(188, 21)
        Me.LabelControl8.TabIndex = 5
        Me.LabelControl8.Text = "Termin in der Zukunft"
        '
        'LabelControl7
        '
        Me.LabelControl7.Appearance.BackColor = System.Drawing.Color.Blue
        Me.LabelControl7.Appearance.ForeColor = System.Drawing.Color.White
        Me.LabelControl7.Appearance.Options.UseBackColor = True
        Me.LabelControl7.Appearance.Options.UseForeColor = True
        Me.LabelControl7.Appearance.Options.UseTextOptions = True
        Me.LabelControl7.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.LabelControl7.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.LabelControl7.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.LabelControl7.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.LabelControl7.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelControl7.Location = New System.Drawing.Point(6, 68)
        Me.LabelControl7.Name = "LabelControl7"
        Me.LabelControl7.Size = New System.Drawing.Size(188, 21)
        Me.LabelControl7.TabIndex = 4
        Me.LabelControl7.Text = "Termin morgen / nächste Woche"
        '
        'LabelControl6
        '
        Me.LabelControl6.Appearance.BackColor = System.Drawing.Color.Yellow
        Me.LabelControl6.Appearance.ForeColor = System.Drawing.Color.Black
        Me.LabelControl6.Appearance.Options.UseBackColor = True
        Me.LabelControl6.Appearance.Options.UseForeColor = True
        Me.LabelControl6.Appearance.Options.UseTextOptions = True
        Me.LabelControl6.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.LabelControl6.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.LabelControl6.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.LabelControl6.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.LabelControl6.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelControl6.Location = New System.Drawing.Point(6, 47)
        Me.LabelControl6.Name = "LabelControl6"
        Me.LabelControl6.Size = New System.Drawing.Size(188, 21)
        Me.LabelControl6.TabIndex = 3
        Me.LabelControl6.Text = "Termine heute / in dieser Woche"
        '
        'LabelControl5
        '
        Me.LabelControl5.Appearance.BackColor = System.Drawing.Color.Red
        Me.LabelControl5.Appearance.ForeColor = System.Drawing.Color.White
        Me.LabelControl5.Appearance.Options.UseBackColor = True
        Me.LabelControl5.Appearance.Options.UseForeColor = True
        Me.LabelControl5.Appearance.Options.UseTextOptions = True
        Me.LabelControl5.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.LabelControl5.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.LabelControl5.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.LabelControl5.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.LabelControl5.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelControl5.Location = New System.Drawing.Point(6, 26)
        Me.LabelControl5.Name = "LabelControl5"
        Me.LabelControl5.Size = New System.Drawing.Size(188, 21)
        Me.LabelControl5.TabIndex = 2
        Me.LabelControl5.Text = "Termin in der Vergangenheit"
        '
        'LabelControl12
        '
        Me.LabelControl12.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.LabelControl12.Appearance.ForeColor = System.Drawing.Color.White
        Me.LabelControl12.Appearance.Options.UseBackColor = True
        Me.LabelControl12.Appearance.Options.UseForeColor = True
        Me.LabelControl12.Appearance.Options.UseTextOptions = True
        Me.LabelControl12.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.LabelControl12.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.LabelControl12.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.LabelControl12.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.LabelControl12.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.LabelControl12.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.LabelControl12.Location = New System.Drawing.Point(6, 186)
        Me.LabelControl12.Name = "LabelControl12"
        Me.LabelControl12.Size = New System.Drawing.Size(188, 21)
        Me.LabelControl12.TabIndex = 9
        Me.LabelControl12.Text = "Netto-Fehlteile vorhanden"
        '
        'GroupControl3
        '
        Me.GroupControl3.AppearanceCaption.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupControl3.AppearanceCaption.Options.UseFont = True
        Me.GroupControl3.Controls.Add(Me.ImageListBoxControl5)
        Me.GroupControl3.Controls.Add(Me.LabelControl4)
        Me.GroupControl3.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupControl3.Location = New System.Drawing.Point(8, 493)
        Me.GroupControl3.Name = "GroupControl3"
        Me.GroupControl3.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupControl3.Size = New System.Drawing.Size(200, 106)
        Me.GroupControl3.TabIndex = 8
        Me.GroupControl3.Text = "Bestellstatus"
        '
        'ImageListBoxControl5
        '
        Me.ImageListBoxControl5.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ImageListBoxControl5.ImageList = Me.icBestellstatus
        ImageListBoxItemImageOptions1.ImageIndex = 0
        ImageListBoxItemImageOptions2.ImageIndex = 1
        Me.ImageListBoxControl5.Items.AddRange(New DevExpress.XtraEditors.Controls.ImageListBoxItem() {New DevExpress.XtraEditors.Controls.ImageListBoxItem("Bestellung vorhanden", "", ImageListBoxItemImageOptions1, Nothing), New DevExpress.XtraEditors.Controls.ImageListBoxItem("Bestellung erledigt", "", ImageListBoxItemImageOptions2, Nothing)})
        Me.ImageListBoxControl5.Location = New System.Drawing.Point(6, 62)
        Me.ImageListBoxControl5.Name = "ImageListBoxControl5"
        Me.ImageListBoxControl5.SelectionMode = System.Windows.Forms.SelectionMode.None
        Me.ImageListBoxControl5.Size = New System.Drawing.Size(188, 38)
        Me.ImageListBoxControl5.TabIndex = 2
        '
        'LabelControl4
        '
        Me.LabelControl4.Appearance.Options.UseTextOptions = True
        Me.LabelControl4.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.LabelControl4.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.LabelControl4.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelControl4.Location = New System.Drawing.Point(6, 26)
        Me.LabelControl4.Name = "LabelControl4"
        Me.LabelControl4.Size = New System.Drawing.Size(188, 35)
        Me.LabelControl4.TabIndex = 1
        Me.LabelControl4.Text = "Sind oder waren Bestellungen zum Auftrag vorhanden?"
        '
        'GroupControl2
        '
        Me.GroupControl2.AppearanceCaption.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupControl2.AppearanceCaption.Options.UseFont = True
        Me.GroupControl2.Controls.Add(Me.ImageListBoxControl4)
        Me.GroupControl2.Controls.Add(Me.LabelControl3)
        Me.GroupControl2.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupControl2.Location = New System.Drawing.Point(8, 271)
        Me.GroupControl2.Name = "GroupControl2"
        Me.GroupControl2.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupControl2.Size = New System.Drawing.Size(200, 222)
        Me.GroupControl2.TabIndex = 7
        Me.GroupControl2.Text = "Fertigungsstatus"
        '
        'ImageListBoxControl4
        '
        Me.ImageListBoxControl4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ImageListBoxControl4.ImageList = Me.icFertigungsschritte
        ImageListBoxItemImageOptions3.ImageIndex = 7
        ImageListBoxItemImageOptions4.ImageIndex = 8
        ImageListBoxItemImageOptions5.ImageIndex = 6
        ImageListBoxItemImageOptions6.ImageIndex = 1
        ImageListBoxItemImageOptions7.ImageIndex = 2
        ImageListBoxItemImageOptions8.ImageIndex = 3
        ImageListBoxItemImageOptions9.ImageIndex = 4
        ImageListBoxItemImageOptions10.ImageIndex = 5
        Me.ImageListBoxControl4.Items.AddRange(New DevExpress.XtraEditors.Controls.ImageListBoxItem() {New DevExpress.XtraEditors.Controls.ImageListBoxItem("Keine Abteilungen geplant", "", ImageListBoxItemImageOptions3, Nothing), New DevExpress.XtraEditors.Controls.ImageListBoxItem("Einige Abteilungen geplant", "", ImageListBoxItemImageOptions4, Nothing), New DevExpress.XtraEditors.Controls.ImageListBoxItem("Alle Abteilungen geplant", "", ImageListBoxItemImageOptions5, Nothing), New DevExpress.XtraEditors.Controls.ImageListBoxItem("Nicht alle Aufträge begonnen", "", ImageListBoxItemImageOptions6, Nothing), New DevExpress.XtraEditors.Controls.ImageListBoxItem("Alle Aufträge begonnen", "", ImageListBoxItemImageOptions7, Nothing), New DevExpress.XtraEditors.Controls.ImageListBoxItem("Einige Aufträge abgeschlossen", "", ImageListBoxItemImageOptions8, Nothing), New DevExpress.XtraEditors.Controls.ImageListBoxItem("Alle Aufträge abgeschlossen", "", ImageListBoxItemImageOptions9, Nothing), New DevExpress.XtraEditors.Controls.ImageListBoxItem("Keine Aufträge vorhanden", "", ImageListBoxItemImageOptions10, Nothing)})
        Me.ImageListBoxControl4.Location = New System.Drawing.Point(6, 64)
        Me.ImageListBoxControl4.Name = "ImageListBoxControl4"
        Me.ImageListBoxControl4.SelectionMode = System.Windows.Forms.SelectionMode.None
        Me.ImageListBoxControl4.Size = New System.Drawing.Size(188, 152)
        Me.ImageListBoxControl4.TabIndex = 2
        '
        'LabelControl3
        '
        Me.LabelControl3.Appearance.Options.UseTextOptions = True
        Me.LabelControl3.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.LabelControl3.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.LabelControl3.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelControl3.Location = New System.Drawing.Point(6, 26)
        Me.LabelControl3.Name = "LabelControl3"
        Me.LabelControl3.Size = New System.Drawing.Size(188, 38)
        Me.LabelControl3.TabIndex = 1
        Me.LabelControl3.Text = "Status der Fertigung für einzelne Artikel/Aufträge."
        '
        'grpKommStatus
        '
        Me.grpKommStatus.AppearanceCaption.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpKommStatus.AppearanceCaption.Options.UseFont = True
        Me.grpKommStatus.Controls.Add(Me.ImageListBoxControl2)
        Me.grpKommStatus.Controls.Add(Me.LabelControl1)
        Me.grpKommStatus.Dock = System.Windows.Forms.DockStyle.Top
        Me.grpKommStatus.Location = New System.Drawing.Point(8, 114)
        Me.grpKommStatus.Name = "grpKommStatus"
        Me.grpKommStatus.Padding = New System.Windows.Forms.Padding(4)
        Me.grpKommStatus.Size = New System.Drawing.Size(200, 157)
        Me.grpKommStatus.TabIndex = 5
        Me.grpKommStatus.Text = "Status Kommissionierung"
        '
        'ImageListBoxControl2
        '
        Me.ImageListBoxControl2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ImageListBoxControl2.ImageList = Me.icStatus
        ImageListBoxItemImageOptions11.ImageIndex = 0
        ImageListBoxItemImageOptions12.ImageIndex = 1
        ImageListBoxItemImageOptions13.ImageIndex = 2
        Me.ImageListBoxControl2.Items.AddRange(New DevExpress.XtraEditors.Controls.ImageListBoxItem() {New DevExpress.XtraEditors.Controls.ImageListBoxItem("nicht begonnen", "", ImageListBoxItemImageOptions11, Nothing), New DevExpress.XtraEditors.Controls.ImageListBoxItem("begonnen", "", ImageListBoxItemImageOptions12, Nothing), New DevExpress.XtraEditors.Controls.ImageListBoxItem("abgeschlossen", "", ImageListBoxItemImageOptions13, Nothing)})
        Me.ImageListBoxControl2.Location = New System.Drawing.Point(6, 89)
        Me.ImageListBoxControl2.Name = "ImageListBoxControl2"
        Me.ImageListBoxControl2.SelectionMode = System.Windows.Forms.SelectionMode.None
        Me.ImageListBoxControl2.Size = New System.Drawing.Size(188, 62)
        Me.ImageListBoxControl2.TabIndex = 2
        '
        'LabelControl1
        '
        Me.LabelControl1.Appearance.Options.UseTextOptions = True
        Me.LabelControl1.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.LabelControl1.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.LabelControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelControl1.Location = New System.Drawing.Point(6, 26)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(188, 60)
        Me.LabelControl1.TabIndex = 1
        Me.LabelControl1.Text = "Kummulierter Status der Kommissionierung." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Überprüft werden Lagerbuchungen auf " &
    "das zugewiesenen Komm-Lager."
        '
        'grpKennzeichen
        '
        Me.grpKennzeichen.AppearanceCaption.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpKennzeichen.AppearanceCaption.Options.UseFont = True
        Me.grpKennzeichen.Controls.Add(Me.ImageListBoxControl1)
        Me.grpKennzeichen.Controls.Add(Me.lblAuftragsnummer)
        Me.grpKennzeichen.Dock = System.Windows.Forms.DockStyle.Top
        Me.grpKennzeichen.Location = New System.Drawing.Point(8, 8)
        Me.grpKennzeichen.Name = "grpKennzeichen"
        Me.grpKennzeichen.Padding = New System.Windows.Forms.Padding(4)
        Me.grpKennzeichen.Size = New System.Drawing.Size(200, 106)
        Me.grpKennzeichen.TabIndex = 4
        Me.grpKennzeichen.Text = "Kennzeichen"
        '
        'ImageListBoxControl1
        '
        Me.ImageListBoxControl1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ImageListBoxControl1.ImageList = Me.icKennzeichen
        ImageListBoxItemImageOptions14.ImageIndex = 0
        ImageListBoxItemImageOptions15.ImageIndex = 1
        Me.ImageListBoxControl1.Items.AddRange(New DevExpress.XtraEditors.Controls.ImageListBoxItem() {New DevExpress.XtraEditors.Controls.ImageListBoxItem("Unvollständig", "", ImageListBoxItemImageOptions14, Nothing), New DevExpress.XtraEditors.Controls.ImageListBoxItem("Vollständig", "", ImageListBoxItemImageOptions15, Nothing)})
        Me.ImageListBoxControl1.Location = New System.Drawing.Point(6, 62)
        Me.ImageListBoxControl1.Name = "ImageListBoxControl1"
        Me.ImageListBoxControl1.SelectionMode = System.Windows.Forms.SelectionMode.None
        Me.ImageListBoxControl1.Size = New System.Drawing.Size(188, 38)
        Me.ImageListBoxControl1.TabIndex = 2
        '
        'lblAuftragsnummer
        '
        Me.lblAuftragsnummer.Appearance.Options.UseTextOptions = True
        Me.lblAuftragsnummer.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.lblAuftragsnummer.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.lblAuftragsnummer.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblAuftragsnummer.Location = New System.Drawing.Point(6, 26)
        Me.lblAuftragsnummer.Name = "lblAuftragsnummer"
        Me.lblAuftragsnummer.Size = New System.Drawing.Size(188, 35)
        Me.lblAuftragsnummer.TabIndex = 1
        Me.lblAuftragsnummer.Text = "Status der Kommissionierung für den Artikel."
        '
        'DefaultLookAndFeel1
        '
        Me.DefaultLookAndFeel1.LookAndFeel.SkinName = "Money Twins"
        '
        'chkDruckModal
        '
        Me.chkDruckModal.Caption = "Verschieben der Druckvorschau in den Hintergrund erlauben"
        Me.chkDruckModal.Id = 33
        Me.chkDruckModal.Name = "chkDruckModal"
        '
        'frmFehlteilliste
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1327, 1056)
        Me.Controls.Add(Me.SplitContainerControl2)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmFehlteilliste"
        Me.Text = "Fehlteilliste"
        CType(Me.repKeinLager, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemDateEdit1.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemDateEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemDateEdit2.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemDateEdit2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbAlteKommplanVersion, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tlAuftrag, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.repKennzeichen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.icKennzeichen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.repBestellstatus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.icBestellstatus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.repKommStatus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.icStatus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.repFertigungsschritte, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.icFertigungsschritte, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.repFertigungsstatus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.icFertigungsstatus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SplitContainerControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerControl1.ResumeLayout(False)
        Me.panelLegende.ResumeLayout(False)
        CType(Me.SplitContainerControl3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerControl3.ResumeLayout(False)
        CType(Me.gcFehlteile, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvFehlteile, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.repBasis, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.repRelevanz, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gcNettoFehlteile, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvNettoFehlteile, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemImageComboBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemImageComboBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SplitContainerControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerControl2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        CType(Me.grpTermine, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpTermine.ResumeLayout(False)
        CType(Me.GroupControl3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl3.ResumeLayout(False)
        CType(Me.ImageListBoxControl5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl2.ResumeLayout(False)
        CType(Me.ImageListBoxControl4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grpKommStatus, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpKommStatus.ResumeLayout(False)
        CType(Me.ImageListBoxControl2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grpKennzeichen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpKennzeichen.ResumeLayout(False)
        CType(Me.ImageListBoxControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
