Partial Class frmPlantafel
    Inherits DevExpress.XtraEditors.XtraForm

    'HINWEIS: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPlantafel))
        Me.timer = New System.Windows.Forms.Timer(Me.components)
        Me.icEmbeddedNavigator = New DevExpress.Utils.ImageCollection(Me.components)
        Me.icAbteilung = New DevExpress.Utils.ImageCollection(Me.components)
        Me.icStatus = New DevExpress.Utils.ImageCollection(Me.components)
        Me.timerStart = New System.Windows.Forms.Timer(Me.components)
        Me.icRückstand = New DevExpress.Utils.ImageCollection(Me.components)
        Me.SplitContainerControl1 = New DevExpress.XtraEditors.SplitContainerControl()
        Me.SplitContainerControl2 = New DevExpress.XtraEditors.SplitContainerControl()
        Me.panelLegende = New System.Windows.Forms.Panel()
        Me.lblGrün = New System.Windows.Forms.Label()
        Me.lblBlau = New System.Windows.Forms.Label()
        Me.lblGelb = New System.Windows.Forms.Label()
        Me.lblRot = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.lblLightGreen = New System.Windows.Forms.Label()
        Me.lblOrange = New System.Windows.Forms.Label()
        Me.groupLegendeRückstand = New DevExpress.XtraEditors.GroupControl()
        Me.lblRückstand = New System.Windows.Forms.Label()
        Me.lblKeinRückstand = New System.Windows.Forms.Label()
        Me.groupFtpSuccess = New DevExpress.XtraEditors.GroupControl()
        Me.lblIcon = New System.Windows.Forms.Label()
        Me.PanelZeit = New System.Windows.Forms.Panel()
        Me.panelUhrzeit = New System.Windows.Forms.Panel()
        Me.lblUhrzeit = New System.Windows.Forms.Label()
        Me.lblUhrzeitText = New System.Windows.Forms.Label()
        Me.panelDatum = New System.Windows.Forms.Panel()
        Me.lblDatum = New System.Windows.Forms.Label()
        Me.lblDatumText = New System.Windows.Forms.Label()
        Me.panelCount = New System.Windows.Forms.Panel()
        Me.lblSchließen = New System.Windows.Forms.Label()
        Me.lblCount = New System.Windows.Forms.Label()
        Me.lblSekunden = New System.Windows.Forms.Label()
        Me.lblCloseFtpSuccess = New System.Windows.Forms.Label()
        Me.groupFTP = New DevExpress.XtraEditors.GroupControl()
        Me.panelFingerprint = New System.Windows.Forms.Panel()
        Me.teFingerprint = New DevExpress.XtraEditors.TextEdit()
        Me.lblFingerprint = New System.Windows.Forms.Label()
        Me.lblHelp = New System.Windows.Forms.Label()
        Me.panelPfad = New System.Windows.Forms.Panel()
        Me.tePfad = New DevExpress.XtraEditors.TextEdit()
        Me.lblPfad = New System.Windows.Forms.Label()
        Me.panelKennwort = New System.Windows.Forms.Panel()
        Me.teKennwort = New DevExpress.XtraEditors.TextEdit()
        Me.lblKennwort = New System.Windows.Forms.Label()
        Me.panelBenutzer = New System.Windows.Forms.Panel()
        Me.teBenutzer = New DevExpress.XtraEditors.TextEdit()
        Me.lblBenutzer = New System.Windows.Forms.Label()
        Me.panelPort = New System.Windows.Forms.Panel()
        Me.sePort = New DevExpress.XtraEditors.SpinEdit()
        Me.lblPort = New System.Windows.Forms.Label()
        Me.panelServer = New System.Windows.Forms.Panel()
        Me.teServer = New DevExpress.XtraEditors.TextEdit()
        Me.lblServer = New System.Windows.Forms.Label()
        Me.panelVerwenden = New System.Windows.Forms.Panel()
        Me.ceVerwenden = New DevExpress.XtraEditors.CheckEdit()
        Me.lblSpeichern = New System.Windows.Forms.Label()
        Me.lblAbbrechen = New System.Windows.Forms.Label()
        Me.gcPlantafel = New DevExpress.XtraGrid.GridControl()
        Me.gvPlantafel = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.repBestellungen = New DevExpress.XtraEditors.Repository.RepositoryItemGridLookUpEdit()
        Me.repViewBestellungen = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.gcolBelegnummer = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.btnBestellungShortView = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.gcolLieferant = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcolArtikelnummer = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcolBestellmenge = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcolZugeteilteMenge = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcolRückstand = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcolGeliefert = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.repPalettenscheine = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.panelProgressBar = New System.Windows.Forms.Panel()
        Me.pbRefreshData = New DevExpress.XtraEditors.ProgressBarControl()
        Me.lblProgressBar = New System.Windows.Forms.Label()
        Me.lblBearbeitungsmodus = New DevExpress.XtraEditors.LabelControl()
        Me.ListBoxControl1 = New DevExpress.XtraEditors.ListBoxControl()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.btnSpeichern = New DevExpress.XtraEditors.SimpleButton()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.btnLöschen = New DevExpress.XtraEditors.SimpleButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnZurücksetzen = New DevExpress.XtraEditors.SimpleButton()
        Me.timerClose = New System.Windows.Forms.Timer(Me.components)
        Me.cmsAlarm = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiAlarmAusschalten = New System.Windows.Forms.ToolStripMenuItem()
        Me.DefaultLookAndFeel1 = New DevExpress.LookAndFeel.DefaultLookAndFeel(Me.components)
        Me.nbFavos = New DevExpress.XtraNavBar.NavBarControl()
        Me.nbgHauptfunktionen = New DevExpress.XtraNavBar.NavBarGroup()
        Me.nbiAktualisieren = New DevExpress.XtraNavBar.NavBarItem()
        Me.nbiPrint = New DevExpress.XtraNavBar.NavBarItem()
        Me.nbiExcl = New DevExpress.XtraNavBar.NavBarItem()
        Me.nbiShowIntern = New DevExpress.XtraNavBar.NavBarItem()
        Me.nbiAlarm = New DevExpress.XtraNavBar.NavBarItem()
        Me.nbiHier = New DevExpress.XtraNavBar.NavBarItem()
        Me.nbiExDok = New DevExpress.XtraNavBar.NavBarItem()
        Me.nbiTerminÄnderungsProtokoll = New DevExpress.XtraNavBar.NavBarItem()
        Me.nbiLegend = New DevExpress.XtraNavBar.NavBarItem()
        Me.nbiDetailansicht = New DevExpress.XtraNavBar.NavBarItem()
        Me.nbiKommissionsplan = New DevExpress.XtraNavBar.NavBarItem()
        Me.nbiVersandmodus = New DevExpress.XtraNavBar.NavBarItem()
        Me.nbiFertigungspapiereDrucken = New DevExpress.XtraNavBar.NavBarItem()
        Me.nbiFehlteillisteAnzeigen = New DevExpress.XtraNavBar.NavBarItem()
        Me.nbgLayout = New DevExpress.XtraNavBar.NavBarGroup()
        Me.nbiGroupPanel = New DevExpress.XtraNavBar.NavBarItem()
        Me.nbiShowFilter = New DevExpress.XtraNavBar.NavBarItem()
        Me.nbiShowHeader = New DevExpress.XtraNavBar.NavBarItem()
        Me.nbiShowColumnChoose = New DevExpress.XtraNavBar.NavBarItem()
        Me.nbiColumnAutoWidth = New DevExpress.XtraNavBar.NavBarItem()
        Me.nbiShowLayoutbox = New DevExpress.XtraNavBar.NavBarItem()
        Me.nbiExpandAll = New DevExpress.XtraNavBar.NavBarItem()
        Me.nbiColapsAll = New DevExpress.XtraNavBar.NavBarItem()
        Me.nbiGewicht = New DevExpress.XtraNavBar.NavBarItem()
        Me.nbiColors = New DevExpress.XtraNavBar.NavBarItem()
        Me.nbgVerwaltung = New DevExpress.XtraNavBar.NavBarGroup()
        Me.nbiShowStatAdmin = New DevExpress.XtraNavBar.NavBarItem()
        Me.nbiLanguage = New DevExpress.XtraNavBar.NavBarItem()
        Me.nbiFTP = New DevExpress.XtraNavBar.NavBarItem()
        Me.nbiLicens = New DevExpress.XtraNavBar.NavBarItem()
        Me.nbiPPP = New DevExpress.XtraNavBar.NavBarItem()
        Me.nbiVariablerTermin = New DevExpress.XtraNavBar.NavBarItem()
        Me.nbiFertigungspapiereDesigner = New DevExpress.XtraNavBar.NavBarItem()
        Me.nbgFavos = New DevExpress.XtraNavBar.NavBarGroup()
        Me.nbiSaveFavos = New DevExpress.XtraNavBar.NavBarItem()
        Me.nbiDeleteFavos = New DevExpress.XtraNavBar.NavBarItem()
        CType(Me.icEmbeddedNavigator, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.icAbteilung, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.icStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.icRückstand, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainerControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerControl1.SuspendLayout()
        CType(Me.SplitContainerControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerControl2.SuspendLayout()
        Me.panelLegende.SuspendLayout()
        Me.Panel4.SuspendLayout()
        CType(Me.groupLegendeRückstand, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.groupLegendeRückstand.SuspendLayout()
        CType(Me.groupFtpSuccess, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.groupFtpSuccess.SuspendLayout()
        Me.PanelZeit.SuspendLayout()
        Me.panelUhrzeit.SuspendLayout()
        Me.panelDatum.SuspendLayout()
        Me.panelCount.SuspendLayout()
        CType(Me.groupFTP, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.groupFTP.SuspendLayout()
        Me.panelFingerprint.SuspendLayout()
        CType(Me.teFingerprint.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelPfad.SuspendLayout()
        CType(Me.tePfad.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelKennwort.SuspendLayout()
        CType(Me.teKennwort.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelBenutzer.SuspendLayout()
        CType(Me.teBenutzer.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelPort.SuspendLayout()
        CType(Me.sePort.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelServer.SuspendLayout()
        CType(Me.teServer.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelVerwenden.SuspendLayout()
        CType(Me.ceVerwenden.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gcPlantafel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvPlantafel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.repBestellungen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.repViewBestellungen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnBestellungShortView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.repPalettenscheine, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelProgressBar.SuspendLayout()
        CType(Me.pbRefreshData.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ListBoxControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsAlarm.SuspendLayout()
        CType(Me.nbFavos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'timer
        '
        Me.timer.Interval = 300000
        '
        'icEmbeddedNavigator
        '
        Me.icEmbeddedNavigator.ImageStream = CType(resources.GetObject("icEmbeddedNavigator.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.icEmbeddedNavigator.Images.SetKeyName(28, "table_selection_block.png")
        Me.icEmbeddedNavigator.Images.SetKeyName(29, "bookmark.png")
        Me.icEmbeddedNavigator.Images.SetKeyName(30, "document_lock.png")
        Me.icEmbeddedNavigator.Images.SetKeyName(31, "box.png")
        Me.icEmbeddedNavigator.Images.SetKeyName(32, "colors.png")
        Me.icEmbeddedNavigator.Images.SetKeyName(33, "box_delete.png")
        Me.icEmbeddedNavigator.Images.SetKeyName(34, "recycle_preferences.png")
        Me.icEmbeddedNavigator.Images.SetKeyName(35, "text_tree.png")
        Me.icEmbeddedNavigator.Images.SetKeyName(36, "Excel_16x16.bmp")
        Me.icEmbeddedNavigator.Images.SetKeyName(37, "note_pinned.png")
        '
        'icAbteilung
        '
        Me.icAbteilung.ImageStream = CType(resources.GetObject("icAbteilung.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        '
        'icStatus
        '
        Me.icStatus.ImageStream = CType(resources.GetObject("icStatus.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        '
        'timerStart
        '
        Me.timerStart.Interval = 750
        '
        'icRückstand
        '
        Me.icRückstand.ImageStream = CType(resources.GetObject("icRückstand.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        '
        'SplitContainerControl1
        '
        Me.SplitContainerControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainerControl1.FixedPanel = DevExpress.XtraEditors.SplitFixedPanel.Panel2
        Me.SplitContainerControl1.Location = New System.Drawing.Point(47, 4)
        Me.SplitContainerControl1.Name = "SplitContainerControl1"
        '
        'SplitContainerControl1.Panel1
        '
        Me.SplitContainerControl1.Panel1.Controls.Add(Me.SplitContainerControl2)
        Me.SplitContainerControl1.Panel1.Padding = New System.Windows.Forms.Padding(2)
        Me.SplitContainerControl1.Panel1.Text = "SplitContainerControl1_Panel1"
        '
        'SplitContainerControl1.Panel2
        '
        Me.SplitContainerControl1.Panel2.Controls.Add(Me.ListBoxControl1)
        Me.SplitContainerControl1.Panel2.Controls.Add(Me.Panel3)
        Me.SplitContainerControl1.Panel2.Controls.Add(Me.btnSpeichern)
        Me.SplitContainerControl1.Panel2.Controls.Add(Me.Panel2)
        Me.SplitContainerControl1.Panel2.Controls.Add(Me.btnLöschen)
        Me.SplitContainerControl1.Panel2.Controls.Add(Me.Panel1)
        Me.SplitContainerControl1.Panel2.Controls.Add(Me.btnZurücksetzen)
        Me.SplitContainerControl1.Panel2.MinSize = 120
        Me.SplitContainerControl1.Panel2.Padding = New System.Windows.Forms.Padding(2)
        Me.SplitContainerControl1.Panel2.Text = "SplitContainerControl1_Panel2"
        Me.SplitContainerControl1.Size = New System.Drawing.Size(1041, 530)
        Me.SplitContainerControl1.SplitterPosition = 120
        Me.SplitContainerControl1.TabIndex = 2
        Me.SplitContainerControl1.Text = "SplitContainerControl1"
        '
        'SplitContainerControl2
        '
        Me.SplitContainerControl2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainerControl2.Horizontal = False
        Me.SplitContainerControl2.Location = New System.Drawing.Point(2, 2)
        Me.SplitContainerControl2.Name = "SplitContainerControl2"
        '
        'SplitContainerControl2.Panel1
        '
        Me.SplitContainerControl2.Panel1.Controls.Add(Me.panelLegende)
        Me.SplitContainerControl2.Panel1.Controls.Add(Me.groupLegendeRückstand)
        Me.SplitContainerControl2.Panel1.MinSize = 54
        Me.SplitContainerControl2.Panel1.Padding = New System.Windows.Forms.Padding(2)
        Me.SplitContainerControl2.Panel1.Text = "SplitContainerControl2_Panel1"
        '
        'SplitContainerControl2.Panel2
        '
        Me.SplitContainerControl2.Panel2.Controls.Add(Me.groupFtpSuccess)
        Me.SplitContainerControl2.Panel2.Controls.Add(Me.groupFTP)
        Me.SplitContainerControl2.Panel2.Controls.Add(Me.gcPlantafel)
        Me.SplitContainerControl2.Panel2.Controls.Add(Me.panelProgressBar)
        Me.SplitContainerControl2.Panel2.Controls.Add(Me.lblBearbeitungsmodus)
        Me.SplitContainerControl2.Panel2.MinSize = 34
        Me.SplitContainerControl2.Panel2.Padding = New System.Windows.Forms.Padding(2)
        Me.SplitContainerControl2.Panel2.Text = "SplitContainerControl2_Panel2"
        Me.SplitContainerControl2.Size = New System.Drawing.Size(911, 526)
        Me.SplitContainerControl2.SplitterPosition = 54
        Me.SplitContainerControl2.TabIndex = 3
        Me.SplitContainerControl2.Text = "SplitContainerControl2"
        '
        'panelLegende
        '
        Me.panelLegende.Controls.Add(Me.lblGrün)
        Me.panelLegende.Controls.Add(Me.lblBlau)
        Me.panelLegende.Controls.Add(Me.lblGelb)
        Me.panelLegende.Controls.Add(Me.lblRot)
        Me.panelLegende.Controls.Add(Me.Panel4)
        Me.panelLegende.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelLegende.Location = New System.Drawing.Point(2, 2)
        Me.panelLegende.Name = "panelLegende"
        Me.panelLegende.Padding = New System.Windows.Forms.Padding(0, 0, 4, 0)
        Me.panelLegende.Size = New System.Drawing.Size(685, 50)
        Me.panelLegende.TabIndex = 4
        '
        'lblGrün
        '
        Me.lblGrün.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblGrün.ForeColor = System.Drawing.Color.Navy
        Me.lblGrün.Location = New System.Drawing.Point(525, 0)
        Me.lblGrün.Name = "lblGrün"
        Me.lblGrün.Size = New System.Drawing.Size(156, 26)
        Me.lblGrün.TabIndex = 4
        Me.lblGrün.Text = "Termin liegt in der Zukunft"
        Me.lblGrün.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblBlau
        '
        Me.lblBlau.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblBlau.ForeColor = System.Drawing.Color.Navy
        Me.lblBlau.Location = New System.Drawing.Point(350, 0)
        Me.lblBlau.Name = "lblBlau"
        Me.lblBlau.Size = New System.Drawing.Size(175, 26)
        Me.lblBlau.TabIndex = 3
        Me.lblBlau.Text = "Termin liegt in der nächsten Woche"
        Me.lblBlau.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblGelb
        '
        Me.lblGelb.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblGelb.ForeColor = System.Drawing.Color.Navy
        Me.lblGelb.Location = New System.Drawing.Point(175, 0)
        Me.lblGelb.Name = "lblGelb"
        Me.lblGelb.Size = New System.Drawing.Size(175, 26)
        Me.lblGelb.TabIndex = 2
        Me.lblGelb.Text = "Termin liegt in dieser Woche"
        Me.lblGelb.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblRot
        '
        Me.lblRot.BackColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.lblRot.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblRot.ForeColor = System.Drawing.Color.Navy
        Me.lblRot.Location = New System.Drawing.Point(0, 0)
        Me.lblRot.Name = "lblRot"
        Me.lblRot.Size = New System.Drawing.Size(175, 26)
        Me.lblRot.TabIndex = 1
        Me.lblRot.Text = "Termin wurde bereits überschritten"
        Me.lblRot.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.lblLightGreen)
        Me.Panel4.Controls.Add(Me.lblOrange)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel4.Location = New System.Drawing.Point(0, 26)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Padding = New System.Windows.Forms.Padding(0, 4, 0, 0)
        Me.Panel4.Size = New System.Drawing.Size(681, 24)
        Me.Panel4.TabIndex = 5
        '
        'lblLightGreen
        '
        Me.lblLightGreen.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblLightGreen.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblLightGreen.ForeColor = System.Drawing.Color.Black
        Me.lblLightGreen.Location = New System.Drawing.Point(336, 4)
        Me.lblLightGreen.Name = "lblLightGreen"
        Me.lblLightGreen.Size = New System.Drawing.Size(345, 20)
        Me.lblLightGreen.TabIndex = 3
        Me.lblLightGreen.Text = "Geplanter Termin wird eingehalten"
        Me.lblLightGreen.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblOrange
        '
        Me.lblOrange.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblOrange.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblOrange.ForeColor = System.Drawing.Color.White
        Me.lblOrange.Location = New System.Drawing.Point(0, 4)
        Me.lblOrange.Name = "lblOrange"
        Me.lblOrange.Size = New System.Drawing.Size(336, 20)
        Me.lblOrange.TabIndex = 2
        Me.lblOrange.Text = "Geplanter Termin wird überschritten"
        Me.lblOrange.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'groupLegendeRückstand
        '
        Me.groupLegendeRückstand.Controls.Add(Me.lblRückstand)
        Me.groupLegendeRückstand.Controls.Add(Me.lblKeinRückstand)
        Me.groupLegendeRückstand.Dock = System.Windows.Forms.DockStyle.Right
        Me.groupLegendeRückstand.Location = New System.Drawing.Point(687, 2)
        Me.groupLegendeRückstand.Name = "groupLegendeRückstand"
        Me.groupLegendeRückstand.Padding = New System.Windows.Forms.Padding(2)
        Me.groupLegendeRückstand.Size = New System.Drawing.Size(222, 50)
        Me.groupLegendeRückstand.TabIndex = 6
        Me.groupLegendeRückstand.Text = "Rückstand"
        '
        'lblRückstand
        '
        Me.lblRückstand.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblRückstand.ForeColor = System.Drawing.Color.Navy
        Me.lblRückstand.Image = CType(resources.GetObject("lblRückstand.Image"), System.Drawing.Image)
        Me.lblRückstand.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblRückstand.Location = New System.Drawing.Point(112, 24)
        Me.lblRückstand.Name = "lblRückstand"
        Me.lblRückstand.Size = New System.Drawing.Size(100, 22)
        Me.lblRückstand.TabIndex = 2
        Me.lblRückstand.Text = "Rückstand       "
        Me.lblRückstand.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblKeinRückstand
        '
        Me.lblKeinRückstand.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblKeinRückstand.ForeColor = System.Drawing.Color.Navy
        Me.lblKeinRückstand.Image = CType(resources.GetObject("lblKeinRückstand.Image"), System.Drawing.Image)
        Me.lblKeinRückstand.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblKeinRückstand.Location = New System.Drawing.Point(4, 24)
        Me.lblKeinRückstand.Name = "lblKeinRückstand"
        Me.lblKeinRückstand.Size = New System.Drawing.Size(108, 22)
        Me.lblKeinRückstand.TabIndex = 1
        Me.lblKeinRückstand.Text = "      Kein Rückstand"
        Me.lblKeinRückstand.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'groupFtpSuccess
        '
        Me.groupFtpSuccess.AppearanceCaption.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.groupFtpSuccess.AppearanceCaption.Options.UseFont = True
        Me.groupFtpSuccess.Controls.Add(Me.lblIcon)
        Me.groupFtpSuccess.Controls.Add(Me.PanelZeit)
        Me.groupFtpSuccess.Controls.Add(Me.panelCount)
        Me.groupFtpSuccess.Controls.Add(Me.lblCloseFtpSuccess)
        Me.groupFtpSuccess.Location = New System.Drawing.Point(452, 79)
        Me.groupFtpSuccess.Name = "groupFtpSuccess"
        Me.groupFtpSuccess.Padding = New System.Windows.Forms.Padding(4, 4, 4, 0)
        Me.groupFtpSuccess.Size = New System.Drawing.Size(292, 99)
        Me.groupFtpSuccess.TabIndex = 4
        Me.groupFtpSuccess.Text = "Upload erfolgreich"
        Me.groupFtpSuccess.Visible = False
        '
        'lblIcon
        '
        Me.lblIcon.Dock = System.Windows.Forms.DockStyle.Right
        Me.lblIcon.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIcon.ForeColor = System.Drawing.Color.Navy
        Me.lblIcon.Image = CType(resources.GetObject("lblIcon.Image"), System.Drawing.Image)
        Me.lblIcon.Location = New System.Drawing.Point(238, 26)
        Me.lblIcon.Name = "lblIcon"
        Me.lblIcon.Size = New System.Drawing.Size(48, 47)
        Me.lblIcon.TabIndex = 7
        Me.lblIcon.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PanelZeit
        '
        Me.PanelZeit.Controls.Add(Me.panelUhrzeit)
        Me.PanelZeit.Controls.Add(Me.panelDatum)
        Me.PanelZeit.Dock = System.Windows.Forms.DockStyle.Left
        Me.PanelZeit.Location = New System.Drawing.Point(6, 26)
        Me.PanelZeit.Name = "PanelZeit"
        Me.PanelZeit.Size = New System.Drawing.Size(112, 47)
        Me.PanelZeit.TabIndex = 6
        '
        'panelUhrzeit
        '
        Me.panelUhrzeit.Controls.Add(Me.lblUhrzeit)
        Me.panelUhrzeit.Controls.Add(Me.lblUhrzeitText)
        Me.panelUhrzeit.Dock = System.Windows.Forms.DockStyle.Top
        Me.panelUhrzeit.Location = New System.Drawing.Point(0, 24)
        Me.panelUhrzeit.Name = "panelUhrzeit"
        Me.panelUhrzeit.Padding = New System.Windows.Forms.Padding(0, 0, 0, 4)
        Me.panelUhrzeit.Size = New System.Drawing.Size(112, 24)
        Me.panelUhrzeit.TabIndex = 3
        '
        'lblUhrzeit
        '
        Me.lblUhrzeit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblUhrzeit.ForeColor = System.Drawing.Color.Navy
        Me.lblUhrzeit.Location = New System.Drawing.Point(44, 0)
        Me.lblUhrzeit.Name = "lblUhrzeit"
        Me.lblUhrzeit.Size = New System.Drawing.Size(68, 20)
        Me.lblUhrzeit.TabIndex = 0
        Me.lblUhrzeit.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblUhrzeitText
        '
        Me.lblUhrzeitText.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblUhrzeitText.ForeColor = System.Drawing.Color.Navy
        Me.lblUhrzeitText.Location = New System.Drawing.Point(0, 0)
        Me.lblUhrzeitText.Name = "lblUhrzeitText"
        Me.lblUhrzeitText.Size = New System.Drawing.Size(44, 20)
        Me.lblUhrzeitText.TabIndex = 1
        Me.lblUhrzeitText.Text = "Uhrzeit:"
        Me.lblUhrzeitText.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelDatum
        '
        Me.panelDatum.Controls.Add(Me.lblDatum)
        Me.panelDatum.Controls.Add(Me.lblDatumText)
        Me.panelDatum.Dock = System.Windows.Forms.DockStyle.Top
        Me.panelDatum.Location = New System.Drawing.Point(0, 0)
        Me.panelDatum.Name = "panelDatum"
        Me.panelDatum.Padding = New System.Windows.Forms.Padding(0, 0, 0, 4)
        Me.panelDatum.Size = New System.Drawing.Size(112, 24)
        Me.panelDatum.TabIndex = 2
        '
        'lblDatum
        '
        Me.lblDatum.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblDatum.ForeColor = System.Drawing.Color.Navy
        Me.lblDatum.Location = New System.Drawing.Point(44, 0)
        Me.lblDatum.Name = "lblDatum"
        Me.lblDatum.Size = New System.Drawing.Size(68, 20)
        Me.lblDatum.TabIndex = 0
        Me.lblDatum.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDatumText
        '
        Me.lblDatumText.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblDatumText.ForeColor = System.Drawing.Color.Navy
        Me.lblDatumText.Location = New System.Drawing.Point(0, 0)
        Me.lblDatumText.Name = "lblDatumText"
        Me.lblDatumText.Size = New System.Drawing.Size(44, 20)
        Me.lblDatumText.TabIndex = 1
        Me.lblDatumText.Text = "Datum:"
        Me.lblDatumText.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelCount
        '
        Me.panelCount.Controls.Add(Me.lblSchließen)
        Me.panelCount.Controls.Add(Me.lblCount)
        Me.panelCount.Controls.Add(Me.lblSekunden)
        Me.panelCount.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.panelCount.Location = New System.Drawing.Point(6, 73)
        Me.panelCount.Name = "panelCount"
        Me.panelCount.Padding = New System.Windows.Forms.Padding(0, 0, 0, 4)
        Me.panelCount.Size = New System.Drawing.Size(280, 24)
        Me.panelCount.TabIndex = 5
        '
        'lblSchließen
        '
        Me.lblSchließen.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblSchließen.ForeColor = System.Drawing.Color.Navy
        Me.lblSchließen.Location = New System.Drawing.Point(0, 0)
        Me.lblSchließen.Name = "lblSchließen"
        Me.lblSchließen.Size = New System.Drawing.Size(204, 20)
        Me.lblSchließen.TabIndex = 1
        Me.lblSchließen.Text = "Zeit bis zum automatischen Schließen:"
        Me.lblSchließen.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCount
        '
        Me.lblCount.Dock = System.Windows.Forms.DockStyle.Right
        Me.lblCount.ForeColor = System.Drawing.Color.Navy
        Me.lblCount.Location = New System.Drawing.Point(204, 0)
        Me.lblCount.Name = "lblCount"
        Me.lblCount.Size = New System.Drawing.Size(20, 20)
        Me.lblCount.TabIndex = 0
        Me.lblCount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSekunden
        '
        Me.lblSekunden.Dock = System.Windows.Forms.DockStyle.Right
        Me.lblSekunden.ForeColor = System.Drawing.Color.Navy
        Me.lblSekunden.Location = New System.Drawing.Point(224, 0)
        Me.lblSekunden.Name = "lblSekunden"
        Me.lblSekunden.Size = New System.Drawing.Size(56, 20)
        Me.lblSekunden.TabIndex = 2
        Me.lblSekunden.Text = "Sekunden"
        Me.lblSekunden.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCloseFtpSuccess
        '
        Me.lblCloseFtpSuccess.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCloseFtpSuccess.Image = CType(resources.GetObject("lblCloseFtpSuccess.Image"), System.Drawing.Image)
        Me.lblCloseFtpSuccess.Location = New System.Drawing.Point(275, 3)
        Me.lblCloseFtpSuccess.Name = "lblCloseFtpSuccess"
        Me.lblCloseFtpSuccess.Size = New System.Drawing.Size(16, 16)
        Me.lblCloseFtpSuccess.TabIndex = 4
        '
        'groupFTP
        '
        Me.groupFTP.AppearanceCaption.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.groupFTP.AppearanceCaption.Options.UseFont = True
        Me.groupFTP.Controls.Add(Me.panelFingerprint)
        Me.groupFTP.Controls.Add(Me.lblHelp)
        Me.groupFTP.Controls.Add(Me.panelPfad)
        Me.groupFTP.Controls.Add(Me.panelKennwort)
        Me.groupFTP.Controls.Add(Me.panelBenutzer)
        Me.groupFTP.Controls.Add(Me.panelPort)
        Me.groupFTP.Controls.Add(Me.panelServer)
        Me.groupFTP.Controls.Add(Me.panelVerwenden)
        Me.groupFTP.Controls.Add(Me.lblSpeichern)
        Me.groupFTP.Controls.Add(Me.lblAbbrechen)
        Me.groupFTP.Location = New System.Drawing.Point(17, 130)
        Me.groupFTP.Name = "groupFTP"
        Me.groupFTP.Padding = New System.Windows.Forms.Padding(4, 4, 4, 0)
        Me.groupFTP.Size = New System.Drawing.Size(284, 200)
        Me.groupFTP.TabIndex = 3
        Me.groupFTP.Text = "Zugangsdaten für FTP-Server"
        Me.groupFTP.Visible = False
        '
        'panelFingerprint
        '
        Me.panelFingerprint.Controls.Add(Me.teFingerprint)
        Me.panelFingerprint.Controls.Add(Me.lblFingerprint)
        Me.panelFingerprint.Dock = System.Windows.Forms.DockStyle.Top
        Me.panelFingerprint.Location = New System.Drawing.Point(6, 168)
        Me.panelFingerprint.Name = "panelFingerprint"
        Me.panelFingerprint.Padding = New System.Windows.Forms.Padding(0, 0, 0, 4)
        Me.panelFingerprint.Size = New System.Drawing.Size(272, 24)
        Me.panelFingerprint.TabIndex = 11
        '
        'teFingerprint
        '
        Me.teFingerprint.Dock = System.Windows.Forms.DockStyle.Fill
        Me.teFingerprint.Enabled = False
        Me.teFingerprint.Location = New System.Drawing.Point(100, 0)
        Me.teFingerprint.Name = "teFingerprint"
        Me.teFingerprint.Size = New System.Drawing.Size(172, 20)
        Me.teFingerprint.TabIndex = 1
        '
        'lblFingerprint
        '
        Me.lblFingerprint.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblFingerprint.ForeColor = System.Drawing.Color.Navy
        Me.lblFingerprint.Location = New System.Drawing.Point(0, 0)
        Me.lblFingerprint.Name = "lblFingerprint"
        Me.lblFingerprint.Size = New System.Drawing.Size(100, 20)
        Me.lblFingerprint.TabIndex = 0
        Me.lblFingerprint.Text = "Fingerprint"
        Me.lblFingerprint.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblHelp
        '
        Me.lblHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblHelp.BackColor = System.Drawing.Color.FromArgb(CType(CType(169, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.lblHelp.Image = CType(resources.GetObject("lblHelp.Image"), System.Drawing.Image)
        Me.lblHelp.Location = New System.Drawing.Point(231, 3)
        Me.lblHelp.Name = "lblHelp"
        Me.lblHelp.Size = New System.Drawing.Size(16, 16)
        Me.lblHelp.TabIndex = 10
        '
        'panelPfad
        '
        Me.panelPfad.Controls.Add(Me.tePfad)
        Me.panelPfad.Controls.Add(Me.lblPfad)
        Me.panelPfad.Dock = System.Windows.Forms.DockStyle.Top
        Me.panelPfad.Location = New System.Drawing.Point(6, 144)
        Me.panelPfad.Name = "panelPfad"
        Me.panelPfad.Padding = New System.Windows.Forms.Padding(0, 0, 0, 4)
        Me.panelPfad.Size = New System.Drawing.Size(272, 24)
        Me.panelPfad.TabIndex = 9
        '
        'tePfad
        '
        Me.tePfad.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tePfad.Enabled = False
        Me.tePfad.Location = New System.Drawing.Point(100, 0)
        Me.tePfad.Name = "tePfad"
        Me.tePfad.Size = New System.Drawing.Size(172, 20)
        Me.tePfad.TabIndex = 1
        '
        'lblPfad
        '
        Me.lblPfad.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblPfad.ForeColor = System.Drawing.Color.Navy
        Me.lblPfad.Location = New System.Drawing.Point(0, 0)
        Me.lblPfad.Name = "lblPfad"
        Me.lblPfad.Size = New System.Drawing.Size(100, 20)
        Me.lblPfad.TabIndex = 0
        Me.lblPfad.Text = "Pfad"
        Me.lblPfad.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelKennwort
        '
        Me.panelKennwort.Controls.Add(Me.teKennwort)
        Me.panelKennwort.Controls.Add(Me.lblKennwort)
        Me.panelKennwort.Dock = System.Windows.Forms.DockStyle.Top
        Me.panelKennwort.Location = New System.Drawing.Point(6, 120)
        Me.panelKennwort.Name = "panelKennwort"
        Me.panelKennwort.Padding = New System.Windows.Forms.Padding(0, 0, 0, 4)
        Me.panelKennwort.Size = New System.Drawing.Size(272, 24)
        Me.panelKennwort.TabIndex = 3
        '
        'teKennwort
        '
        Me.teKennwort.Dock = System.Windows.Forms.DockStyle.Fill
        Me.teKennwort.Enabled = False
        Me.teKennwort.Location = New System.Drawing.Point(100, 0)
        Me.teKennwort.Name = "teKennwort"
        Me.teKennwort.Properties.PasswordChar = Global.Microsoft.VisualBasic.ChrW(8226)
        Me.teKennwort.Size = New System.Drawing.Size(172, 20)
        Me.teKennwort.TabIndex = 1
        '
        'lblKennwort
        '
        Me.lblKennwort.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblKennwort.ForeColor = System.Drawing.Color.Navy
        Me.lblKennwort.Location = New System.Drawing.Point(0, 0)
        Me.lblKennwort.Name = "lblKennwort"
        Me.lblKennwort.Size = New System.Drawing.Size(100, 20)
        Me.lblKennwort.TabIndex = 0
        Me.lblKennwort.Text = "Kennwort"
        Me.lblKennwort.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelBenutzer
        '
        Me.panelBenutzer.Controls.Add(Me.teBenutzer)
        Me.panelBenutzer.Controls.Add(Me.lblBenutzer)
        Me.panelBenutzer.Dock = System.Windows.Forms.DockStyle.Top
        Me.panelBenutzer.Location = New System.Drawing.Point(6, 96)
        Me.panelBenutzer.Name = "panelBenutzer"
        Me.panelBenutzer.Padding = New System.Windows.Forms.Padding(0, 0, 0, 4)
        Me.panelBenutzer.Size = New System.Drawing.Size(272, 24)
        Me.panelBenutzer.TabIndex = 2
        '
        'teBenutzer
        '
        Me.teBenutzer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.teBenutzer.Enabled = False
        Me.teBenutzer.Location = New System.Drawing.Point(100, 0)
        Me.teBenutzer.Name = "teBenutzer"
        Me.teBenutzer.Size = New System.Drawing.Size(172, 20)
        Me.teBenutzer.TabIndex = 1
        '
        'lblBenutzer
        '
        Me.lblBenutzer.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblBenutzer.ForeColor = System.Drawing.Color.Navy
        Me.lblBenutzer.Location = New System.Drawing.Point(0, 0)
        Me.lblBenutzer.Name = "lblBenutzer"
        Me.lblBenutzer.Size = New System.Drawing.Size(100, 20)
        Me.lblBenutzer.TabIndex = 0
        Me.lblBenutzer.Text = "Benutzername"
        Me.lblBenutzer.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelPort
        '
        Me.panelPort.Controls.Add(Me.sePort)
        Me.panelPort.Controls.Add(Me.lblPort)
        Me.panelPort.Dock = System.Windows.Forms.DockStyle.Top
        Me.panelPort.Location = New System.Drawing.Point(6, 72)
        Me.panelPort.Name = "panelPort"
        Me.panelPort.Padding = New System.Windows.Forms.Padding(0, 0, 0, 4)
        Me.panelPort.Size = New System.Drawing.Size(272, 24)
        Me.panelPort.TabIndex = 1
        '
        'sePort
        '
        Me.sePort.Dock = System.Windows.Forms.DockStyle.Left
        Me.sePort.EditValue = New Decimal(New Integer() {21, 0, 0, 0})
        Me.sePort.Enabled = False
        Me.sePort.Location = New System.Drawing.Point(100, 0)
        Me.sePort.Name = "sePort"
        Me.sePort.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.sePort.Properties.IsFloatValue = False
        Me.sePort.Properties.Mask.EditMask = "N00"
        Me.sePort.Properties.MaxValue = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.sePort.Properties.MinValue = New Decimal(New Integer() {1, 0, 0, 0})
        Me.sePort.Size = New System.Drawing.Size(56, 20)
        Me.sePort.TabIndex = 1
        '
        'lblPort
        '
        Me.lblPort.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblPort.ForeColor = System.Drawing.Color.Navy
        Me.lblPort.Location = New System.Drawing.Point(0, 0)
        Me.lblPort.Name = "lblPort"
        Me.lblPort.Size = New System.Drawing.Size(100, 20)
        Me.lblPort.TabIndex = 0
        Me.lblPort.Text = "Port"
        Me.lblPort.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelServer
        '
        Me.panelServer.Controls.Add(Me.teServer)
        Me.panelServer.Controls.Add(Me.lblServer)
        Me.panelServer.Dock = System.Windows.Forms.DockStyle.Top
        Me.panelServer.Location = New System.Drawing.Point(6, 48)
        Me.panelServer.Name = "panelServer"
        Me.panelServer.Padding = New System.Windows.Forms.Padding(0, 0, 0, 4)
        Me.panelServer.Size = New System.Drawing.Size(272, 24)
        Me.panelServer.TabIndex = 0
        '
        'teServer
        '
        Me.teServer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.teServer.Enabled = False
        Me.teServer.Location = New System.Drawing.Point(100, 0)
        Me.teServer.Name = "teServer"
        Me.teServer.Size = New System.Drawing.Size(172, 20)
        Me.teServer.TabIndex = 1
        '
        'lblServer
        '
        Me.lblServer.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblServer.ForeColor = System.Drawing.Color.Navy
        Me.lblServer.Location = New System.Drawing.Point(0, 0)
        Me.lblServer.Name = "lblServer"
        Me.lblServer.Size = New System.Drawing.Size(100, 20)
        Me.lblServer.TabIndex = 0
        Me.lblServer.Text = "Server"
        Me.lblServer.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelVerwenden
        '
        Me.panelVerwenden.Controls.Add(Me.ceVerwenden)
        Me.panelVerwenden.Dock = System.Windows.Forms.DockStyle.Top
        Me.panelVerwenden.Location = New System.Drawing.Point(6, 26)
        Me.panelVerwenden.Name = "panelVerwenden"
        Me.panelVerwenden.Size = New System.Drawing.Size(272, 22)
        Me.panelVerwenden.TabIndex = 8
        '
        'ceVerwenden
        '
        Me.ceVerwenden.Dock = System.Windows.Forms.DockStyle.Top
        Me.ceVerwenden.Location = New System.Drawing.Point(0, 0)
        Me.ceVerwenden.Name = "ceVerwenden"
        Me.ceVerwenden.Properties.Appearance.ForeColor = System.Drawing.Color.Navy
        Me.ceVerwenden.Properties.Appearance.Options.UseForeColor = True
        Me.ceVerwenden.Properties.Caption = "Daten auf FTP-Server hochladen"
        Me.ceVerwenden.Size = New System.Drawing.Size(272, 19)
        Me.ceVerwenden.TabIndex = 7
        '
        'lblSpeichern
        '
        Me.lblSpeichern.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSpeichern.Image = CType(resources.GetObject("lblSpeichern.Image"), System.Drawing.Image)
        Me.lblSpeichern.Location = New System.Drawing.Point(249, 3)
        Me.lblSpeichern.Name = "lblSpeichern"
        Me.lblSpeichern.Size = New System.Drawing.Size(16, 16)
        Me.lblSpeichern.TabIndex = 5
        '
        'lblAbbrechen
        '
        Me.lblAbbrechen.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblAbbrechen.Image = CType(resources.GetObject("lblAbbrechen.Image"), System.Drawing.Image)
        Me.lblAbbrechen.Location = New System.Drawing.Point(267, 3)
        Me.lblAbbrechen.Name = "lblAbbrechen"
        Me.lblAbbrechen.Size = New System.Drawing.Size(16, 16)
        Me.lblAbbrechen.TabIndex = 4
        '
        'gcPlantafel
        '
        Me.gcPlantafel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gcPlantafel.EmbeddedNavigator.Appearance.ForeColor = System.Drawing.Color.Navy
        Me.gcPlantafel.EmbeddedNavigator.Appearance.Options.UseForeColor = True
        Me.gcPlantafel.EmbeddedNavigator.Buttons.Append.Tag = "Append"
        Me.gcPlantafel.EmbeddedNavigator.Buttons.Append.Visible = False
        Me.gcPlantafel.EmbeddedNavigator.Buttons.CancelEdit.Tag = "CancelEdit"
        Me.gcPlantafel.EmbeddedNavigator.Buttons.CancelEdit.Visible = False
        Me.gcPlantafel.EmbeddedNavigator.Buttons.Edit.Tag = "Edit"
        Me.gcPlantafel.EmbeddedNavigator.Buttons.Edit.Visible = False
        Me.gcPlantafel.EmbeddedNavigator.Buttons.EnabledAutoRepeat = False
        Me.gcPlantafel.EmbeddedNavigator.Buttons.EndEdit.Tag = "EndEdit"
        Me.gcPlantafel.EmbeddedNavigator.Buttons.EndEdit.Visible = False
        Me.gcPlantafel.EmbeddedNavigator.Buttons.First.ImageIndex = 1
        Me.gcPlantafel.EmbeddedNavigator.Buttons.First.Tag = "First"
        Me.gcPlantafel.EmbeddedNavigator.Buttons.ImageList = Me.icEmbeddedNavigator
        Me.gcPlantafel.EmbeddedNavigator.Buttons.Last.ImageIndex = 6
        Me.gcPlantafel.EmbeddedNavigator.Buttons.Last.Tag = "Last"
        Me.gcPlantafel.EmbeddedNavigator.Buttons.Next.ImageIndex = 4
        Me.gcPlantafel.EmbeddedNavigator.Buttons.Next.Tag = "Next"
        Me.gcPlantafel.EmbeddedNavigator.Buttons.NextPage.ImageIndex = 5
        Me.gcPlantafel.EmbeddedNavigator.Buttons.NextPage.Tag = "NextPage"
        Me.gcPlantafel.EmbeddedNavigator.Buttons.Prev.ImageIndex = 3
        Me.gcPlantafel.EmbeddedNavigator.Buttons.Prev.Tag = "Prev"
        Me.gcPlantafel.EmbeddedNavigator.Buttons.PrevPage.ImageIndex = 2
        Me.gcPlantafel.EmbeddedNavigator.Buttons.PrevPage.Tag = "PrevPage"
        Me.gcPlantafel.EmbeddedNavigator.Buttons.Remove.Tag = "Remove"
        Me.gcPlantafel.EmbeddedNavigator.Buttons.Remove.Visible = False
        Me.gcPlantafel.EmbeddedNavigator.CustomButtons.AddRange(New DevExpress.XtraEditors.NavigatorCustomButton() {New DevExpress.XtraEditors.NavigatorCustomButton(0, 7, True, False, "Schließen", "Close"), New DevExpress.XtraEditors.NavigatorCustomButton(1, 8, True, False, "Maximieren", "Maximize"), New DevExpress.XtraEditors.NavigatorCustomButton(2, 9, True, False, "Minimieren", "Minimize"), New DevExpress.XtraEditors.NavigatorCustomButton(3, 0, True, True, "Aktualisieren", "Refresh"), New DevExpress.XtraEditors.NavigatorCustomButton(4, 16, True, True, "Gruppierungspanel anzeigen / verbergen", "Group"), New DevExpress.XtraEditors.NavigatorCustomButton(5, 22, True, True, "Spaltenbeschriftungen anzeigen / verbergen", "Header"), New DevExpress.XtraEditors.NavigatorCustomButton(6, 15, True, True, "Filterzeile anzeigen / verbergen", "Filter"), New DevExpress.XtraEditors.NavigatorCustomButton(7, 10, True, True, "Spaltenauswahl anzeigen / verbergen", "ColumnChooser"), New DevExpress.XtraEditors.NavigatorCustomButton(8, 17, True, True, "Spaltenbreite anpassen", "BestFitColumns"), New DevExpress.XtraEditors.NavigatorCustomButton(9, 18, True, True, "Layoutbox anzeigen / verbergen", "Layout"), New DevExpress.XtraEditors.NavigatorCustomButton(10, 19, True, True, "Alle Positionen aufklappen", "Expand"), New DevExpress.XtraEditors.NavigatorCustomButton(11, 20, True, True, "Alle Positionen zuklappen", "Collapse"), New DevExpress.XtraEditors.NavigatorCustomButton(12, 21, True, True, "Drucken", "Drucken"), New DevExpress.XtraEditors.NavigatorCustomButton(13, 23, True, True, "Farblegende anzeigen", "Farblegende"), New DevExpress.XtraEditors.NavigatorCustomButton(14, 24, True, True, "Sprache ändern", "Sprache"), New DevExpress.XtraEditors.NavigatorCustomButton(15, 26, True, True, "Zugangsdaten für FTP-Server", "FTP"), New DevExpress.XtraEditors.NavigatorCustomButton(16, 27, True, True, "Zeige alle die Alarm ausgelöst haben", "AlarmFilter"), New DevExpress.XtraEditors.NavigatorCustomButton(17, 28, True, True, "Interne Fertigungsaufträge anzeigen / ausblenden", "IntFert"), New DevExpress.XtraEditors.NavigatorCustomButton(18, 29, True, True, "Statusverwaltung öffnen", "StatVer"), New DevExpress.XtraEditors.NavigatorCustomButton(19, 30, True, True, "Lizenzieren", "User"), New DevExpress.XtraEditors.NavigatorCustomButton(20, 31, True, True, "Gewicht laden / nicht laden", "ShowWeight"), New DevExpress.XtraEditors.NavigatorCustomButton(21, 32, True, True, "Farben neu anpassen", "Colors"), New DevExpress.XtraEditors.NavigatorCustomButton(22, 34, True, True, "Produktionsplan pflegen", "PPP"), New DevExpress.XtraEditors.NavigatorCustomButton(23, 35, True, True, "Auftragsdaten/Hierarchie", "ADRH"), New DevExpress.XtraEditors.NavigatorCustomButton(24, 36, True, True, "Aktuelle Auftragsliste nach Excel exportieren", "EXCL"), New DevExpress.XtraEditors.NavigatorCustomButton(25, 37, True, True, "ExterneDokumente Anzeigen", "ExDok")})
        Me.gcPlantafel.EmbeddedNavigator.TextStringFormat = "Laufender Auftrag {0} von {1}"
        Me.gcPlantafel.Location = New System.Drawing.Point(2, 15)
        Me.gcPlantafel.MainView = Me.gvPlantafel
        Me.gcPlantafel.Name = "gcPlantafel"
        Me.gcPlantafel.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.repBestellungen, Me.repPalettenscheine})
        Me.gcPlantafel.Size = New System.Drawing.Size(907, 427)
        Me.gcPlantafel.TabIndex = 0
        Me.gcPlantafel.UseEmbeddedNavigator = True
        Me.gcPlantafel.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvPlantafel})
        '
        'gvPlantafel
        '
        Me.gvPlantafel.GridControl = Me.gcPlantafel
        Me.gvPlantafel.GroupSummary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridGroupSummaryItem(DevExpress.Data.SummaryItemType.Sum, "Menge", Nothing, "(Auftragsmenge: {0:n2})"), New DevExpress.XtraGrid.GridGroupSummaryItem(DevExpress.Data.SummaryItemType.Sum, "Restmenge", Nothing, "(Restmenge: {0:n2})"), New DevExpress.XtraGrid.GridGroupSummaryItem(DevExpress.Data.SummaryItemType.Sum, "Gewicht", Nothing, "(Gewicht: {0:n3})")})
        Me.gvPlantafel.Name = "gvPlantafel"
        Me.gvPlantafel.OptionsPrint.AutoWidth = False
        Me.gvPlantafel.OptionsView.ColumnAutoWidth = False
        Me.gvPlantafel.OptionsView.EnableAppearanceEvenRow = True
        Me.gvPlantafel.OptionsView.EnableAppearanceOddRow = True
        Me.gvPlantafel.OptionsView.ShowAutoFilterRow = True
        Me.gvPlantafel.OptionsView.ShowGroupedColumns = True
        '
        'repBestellungen
        '
        Me.repBestellungen.AutoHeight = False
        Me.repBestellungen.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.repBestellungen.Name = "repBestellungen"
        Me.repBestellungen.PopupView = Me.repViewBestellungen
        Me.repBestellungen.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.btnBestellungShortView})
        Me.repBestellungen.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        '
        'repViewBestellungen
        '
        Me.repViewBestellungen.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.gcolBelegnummer, Me.gcolLieferant, Me.gcolArtikelnummer, Me.gcolBestellmenge, Me.gcolZugeteilteMenge, Me.gcolRückstand, Me.gcolGeliefert})
        Me.repViewBestellungen.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.repViewBestellungen.Name = "repViewBestellungen"
        Me.repViewBestellungen.OptionsCustomization.AllowFilter = False
        Me.repViewBestellungen.OptionsCustomization.AllowGroup = False
        Me.repViewBestellungen.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.repViewBestellungen.OptionsSelection.EnableAppearanceFocusedRow = False
        Me.repViewBestellungen.OptionsView.ShowGroupPanel = False
        '
        'gcolBelegnummer
        '
        Me.gcolBelegnummer.Caption = "SV"
        Me.gcolBelegnummer.ColumnEdit = Me.btnBestellungShortView
        Me.gcolBelegnummer.FieldName = "Belegnummer"
        Me.gcolBelegnummer.Name = "gcolBelegnummer"
        Me.gcolBelegnummer.Visible = True
        Me.gcolBelegnummer.VisibleIndex = 6
        '
        'btnBestellungShortView
        '
        Me.btnBestellungShortView.AutoHeight = False
        Me.btnBestellungShortView.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.btnBestellungShortView.Name = "btnBestellungShortView"
        Me.btnBestellungShortView.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        '
        'gcolLieferant
        '
        Me.gcolLieferant.Caption = "Lieferant"
        Me.gcolLieferant.FieldName = "Lieferant"
        Me.gcolLieferant.Name = "gcolLieferant"
        Me.gcolLieferant.OptionsColumn.AllowEdit = False
        Me.gcolLieferant.Visible = True
        Me.gcolLieferant.VisibleIndex = 0
        '
        'gcolArtikelnummer
        '
        Me.gcolArtikelnummer.Caption = "Artikelnummer"
        Me.gcolArtikelnummer.FieldName = "Artikelnummer"
        Me.gcolArtikelnummer.Name = "gcolArtikelnummer"
        Me.gcolArtikelnummer.OptionsColumn.AllowEdit = False
        Me.gcolArtikelnummer.Visible = True
        Me.gcolArtikelnummer.VisibleIndex = 1
        '
        'gcolBestellmenge
        '
        Me.gcolBestellmenge.Caption = "Bestellmenge"
        Me.gcolBestellmenge.FieldName = "Bestellmenge"
        Me.gcolBestellmenge.Name = "gcolBestellmenge"
        Me.gcolBestellmenge.OptionsColumn.AllowEdit = False
        Me.gcolBestellmenge.Visible = True
        Me.gcolBestellmenge.VisibleIndex = 2
        '
        'gcolZugeteilteMenge
        '
        Me.gcolZugeteilteMenge.Caption = "Zugeteilte Menge"
        Me.gcolZugeteilteMenge.FieldName = "Zugeteilte Menge"
        Me.gcolZugeteilteMenge.Name = "gcolZugeteilteMenge"
        Me.gcolZugeteilteMenge.OptionsColumn.AllowEdit = False
        Me.gcolZugeteilteMenge.Visible = True
        Me.gcolZugeteilteMenge.VisibleIndex = 3
        '
        'gcolRückstand
        '
        Me.gcolRückstand.Caption = "Rückstand"
        Me.gcolRückstand.FieldName = "Rückstand"
        Me.gcolRückstand.Name = "gcolRückstand"
        Me.gcolRückstand.OptionsColumn.AllowEdit = False
        Me.gcolRückstand.Visible = True
        Me.gcolRückstand.VisibleIndex = 4
        '
        'gcolGeliefert
        '
        Me.gcolGeliefert.Caption = "Geliefert"
        Me.gcolGeliefert.FieldName = "Geliefert"
        Me.gcolGeliefert.Name = "gcolGeliefert"
        Me.gcolGeliefert.OptionsColumn.AllowEdit = False
        Me.gcolGeliefert.Visible = True
        Me.gcolGeliefert.VisibleIndex = 5
        '
        'repPalettenscheine
        '
        Me.repPalettenscheine.AutoHeight = False
        Me.repPalettenscheine.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(), New DevExpress.XtraEditors.Controls.EditorButton() With {.Caption = "Palettenschein"}})
        Me.repPalettenscheine.Name = "repPalettenscheine"
        Me.repPalettenscheine.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        '
        'panelProgressBar
        '
        Me.panelProgressBar.Controls.Add(Me.pbRefreshData)
        Me.panelProgressBar.Controls.Add(Me.lblProgressBar)
        Me.panelProgressBar.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.panelProgressBar.Location = New System.Drawing.Point(2, 442)
        Me.panelProgressBar.Name = "panelProgressBar"
        Me.panelProgressBar.Padding = New System.Windows.Forms.Padding(0, 4, 0, 0)
        Me.panelProgressBar.Size = New System.Drawing.Size(907, 22)
        Me.panelProgressBar.TabIndex = 2
        Me.panelProgressBar.Visible = False
        '
        'pbRefreshData
        '
        Me.pbRefreshData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pbRefreshData.Enabled = False
        Me.pbRefreshData.Location = New System.Drawing.Point(262, 4)
        Me.pbRefreshData.Name = "pbRefreshData"
        Me.pbRefreshData.Properties.Appearance.ForeColor = System.Drawing.Color.Navy
        Me.pbRefreshData.Properties.Maximum = 1
        Me.pbRefreshData.Properties.ShowTitle = True
        Me.pbRefreshData.Properties.Step = 1
        Me.pbRefreshData.Size = New System.Drawing.Size(645, 18)
        Me.pbRefreshData.TabIndex = 1
        Me.pbRefreshData.Visible = False
        '
        'lblProgressBar
        '
        Me.lblProgressBar.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblProgressBar.ForeColor = System.Drawing.Color.Navy
        Me.lblProgressBar.Location = New System.Drawing.Point(0, 4)
        Me.lblProgressBar.Name = "lblProgressBar"
        Me.lblProgressBar.Size = New System.Drawing.Size(262, 18)
        Me.lblProgressBar.TabIndex = 2
        Me.lblProgressBar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblProgressBar.Visible = False
        '
        'lblBearbeitungsmodus
        '
        Me.lblBearbeitungsmodus.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblBearbeitungsmodus.Appearance.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblBearbeitungsmodus.Appearance.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.lblBearbeitungsmodus.Appearance.Options.UseBackColor = True
        Me.lblBearbeitungsmodus.Appearance.Options.UseTextOptions = True
        Me.lblBearbeitungsmodus.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.lblBearbeitungsmodus.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.lblBearbeitungsmodus.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblBearbeitungsmodus.Location = New System.Drawing.Point(2, 2)
        Me.lblBearbeitungsmodus.Name = "lblBearbeitungsmodus"
        Me.lblBearbeitungsmodus.Size = New System.Drawing.Size(907, 13)
        Me.lblBearbeitungsmodus.TabIndex = 5
        Me.lblBearbeitungsmodus.Text = "Bearbeitungsmodus: Aus"
        '
        'ListBoxControl1
        '
        Me.ListBoxControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListBoxControl1.Location = New System.Drawing.Point(2, 2)
        Me.ListBoxControl1.Name = "ListBoxControl1"
        Me.ListBoxControl1.Size = New System.Drawing.Size(116, 406)
        Me.ListBoxControl1.TabIndex = 6
        '
        'Panel3
        '
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel3.Location = New System.Drawing.Point(2, 408)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(116, 4)
        Me.Panel3.TabIndex = 5
        '
        'btnSpeichern
        '
        Me.btnSpeichern.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.btnSpeichern.ImageOptions.Image = CType(resources.GetObject("btnSpeichern.ImageOptions.Image"), System.Drawing.Image)
        Me.btnSpeichern.Location = New System.Drawing.Point(2, 412)
        Me.btnSpeichern.Name = "btnSpeichern"
        Me.btnSpeichern.Size = New System.Drawing.Size(116, 36)
        Me.btnSpeichern.TabIndex = 4
        Me.btnSpeichern.Text = "Speichern"
        Me.btnSpeichern.ToolTip = "Die aktuellen Filter, Sortierung und Gruppierungen speichern"
        '
        'Panel2
        '
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(2, 448)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(116, 4)
        Me.Panel2.TabIndex = 3
        '
        'btnLöschen
        '
        Me.btnLöschen.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.btnLöschen.ImageOptions.Image = CType(resources.GetObject("btnLöschen.ImageOptions.Image"), System.Drawing.Image)
        Me.btnLöschen.Location = New System.Drawing.Point(2, 452)
        Me.btnLöschen.Name = "btnLöschen"
        Me.btnLöschen.Size = New System.Drawing.Size(116, 36)
        Me.btnLöschen.TabIndex = 2
        Me.btnLöschen.Text = "Löschen"
        Me.btnLöschen.ToolTip = "Das markierte Layout aus der Liste löschen"
        '
        'Panel1
        '
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(2, 488)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(116, 4)
        Me.Panel1.TabIndex = 1
        '
        'btnZurücksetzen
        '
        Me.btnZurücksetzen.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.btnZurücksetzen.ImageOptions.Image = CType(resources.GetObject("btnZurücksetzen.ImageOptions.Image"), System.Drawing.Image)
        Me.btnZurücksetzen.Location = New System.Drawing.Point(2, 492)
        Me.btnZurücksetzen.Name = "btnZurücksetzen"
        Me.btnZurücksetzen.Size = New System.Drawing.Size(116, 36)
        Me.btnZurücksetzen.TabIndex = 0
        Me.btnZurücksetzen.Text = "Zurücksetzen"
        Me.btnZurücksetzen.ToolTip = "Filter, Sortierung und Gruppierungen der Tabelle zurücksetzen"
        '
        'timerClose
        '
        Me.timerClose.Interval = 1000
        '
        'cmsAlarm
        '
        Me.cmsAlarm.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiAlarmAusschalten})
        Me.cmsAlarm.Name = "cmsAlarm"
        Me.cmsAlarm.Size = New System.Drawing.Size(167, 26)
        '
        'tsmiAlarmAusschalten
        '
        Me.tsmiAlarmAusschalten.Name = "tsmiAlarmAusschalten"
        Me.tsmiAlarmAusschalten.Size = New System.Drawing.Size(166, 22)
        Me.tsmiAlarmAusschalten.Text = "Alarm abschalten"
        '
        'DefaultLookAndFeel1
        '
        Me.DefaultLookAndFeel1.LookAndFeel.SkinName = "Money Twins"
        '
        'nbFavos
        '
        Me.nbFavos.ActiveGroup = Me.nbgHauptfunktionen
        Me.nbFavos.Dock = System.Windows.Forms.DockStyle.Left
        Me.nbFavos.Groups.AddRange(New DevExpress.XtraNavBar.NavBarGroup() {Me.nbgHauptfunktionen, Me.nbgLayout, Me.nbgVerwaltung, Me.nbgFavos})
        Me.nbFavos.Items.AddRange(New DevExpress.XtraNavBar.NavBarItem() {Me.nbiAktualisieren, Me.nbiGroupPanel, Me.nbiShowHeader, Me.nbiShowFilter, Me.nbiShowColumnChoose, Me.nbiColumnAutoWidth, Me.nbiShowLayoutbox, Me.nbiExpandAll, Me.nbiColapsAll, Me.nbiPrint, Me.nbiLegend, Me.nbiLanguage, Me.nbiFTP, Me.nbiAlarm, Me.nbiShowIntern, Me.nbiShowStatAdmin, Me.nbiLicens, Me.nbiGewicht, Me.nbiColors, Me.nbiPPP, Me.nbiHier, Me.nbiExcl, Me.nbiExDok, Me.nbiSaveFavos, Me.nbiDeleteFavos, Me.nbiDetailansicht, Me.nbiVariablerTermin, Me.nbiVersandmodus, Me.nbiFertigungspapiereDrucken, Me.nbiFertigungspapiereDesigner, Me.nbiKommissionsplan, Me.nbiFehlteillisteAnzeigen, Me.nbiTerminÄnderungsProtokoll})
        Me.nbFavos.Location = New System.Drawing.Point(4, 4)
        Me.nbFavos.Name = "nbFavos"
        Me.nbFavos.OptionsNavPane.ExpandedWidth = 152
        Me.nbFavos.OptionsNavPane.NavPaneState = DevExpress.XtraNavBar.NavPaneState.Collapsed
        Me.nbFavos.OptionsNavPane.PopupFormSize = New System.Drawing.Size(250, 250)
        Me.nbFavos.OptionsNavPane.ShowOverflowButton = False
        Me.nbFavos.PaintStyleKind = DevExpress.XtraNavBar.NavBarViewKind.NavigationPane
        Me.nbFavos.Size = New System.Drawing.Size(43, 530)
        Me.nbFavos.TabIndex = 3
        '
        'nbgHauptfunktionen
        '
        Me.nbgHauptfunktionen.Caption = "Hauptfunktionen"
        Me.nbgHauptfunktionen.Expanded = True
        Me.nbgHauptfunktionen.ImageOptions.SmallImage = My.Resources.Resources.components
        Me.nbgHauptfunktionen.ItemLinks.AddRange(New DevExpress.XtraNavBar.NavBarItemLink() {New DevExpress.XtraNavBar.NavBarItemLink(Me.nbiAktualisieren), New DevExpress.XtraNavBar.NavBarItemLink(Me.nbiPrint), New DevExpress.XtraNavBar.NavBarItemLink(Me.nbiExcl), New DevExpress.XtraNavBar.NavBarItemLink(Me.nbiShowIntern), New DevExpress.XtraNavBar.NavBarItemLink(Me.nbiAlarm), New DevExpress.XtraNavBar.NavBarItemLink(Me.nbiHier), New DevExpress.XtraNavBar.NavBarItemLink(Me.nbiExDok), New DevExpress.XtraNavBar.NavBarItemLink(Me.nbiTerminÄnderungsProtokoll), New DevExpress.XtraNavBar.NavBarItemLink(Me.nbiLegend), New DevExpress.XtraNavBar.NavBarItemLink(Me.nbiDetailansicht), New DevExpress.XtraNavBar.NavBarItemLink(Me.nbiKommissionsplan), New DevExpress.XtraNavBar.NavBarItemLink(Me.nbiVersandmodus), New DevExpress.XtraNavBar.NavBarItemLink(Me.nbiFertigungspapiereDrucken), New DevExpress.XtraNavBar.NavBarItemLink(Me.nbiFehlteillisteAnzeigen)})
        Me.nbgHauptfunktionen.Name = "nbgHauptfunktionen"
        '
        'nbiAktualisieren
        '
        Me.nbiAktualisieren.Caption = "Aktualisieren"
        Me.nbiAktualisieren.Hint = "Aktualisieren"
        Me.nbiAktualisieren.ImageOptions.SmallImage = My.Resources.Resources.refresh
        Me.nbiAktualisieren.Name = "nbiAktualisieren"
        Me.nbiAktualisieren.Tag = "Refresh"
        '
        'nbiPrint
        '
        Me.nbiPrint.Caption = "Drucken"
        Me.nbiPrint.Hint = "Drucken"
        Me.nbiPrint.ImageOptions.SmallImage = My.Resources.Resources.printer
        Me.nbiPrint.Name = "nbiPrint"
        Me.nbiPrint.Tag = "Drucken"
        '
        'nbiExcl
        '
        Me.nbiExcl.Caption = "Aktuelle Liste nach Excel"
        Me.nbiExcl.Hint = "Aktuelle Liste nach Excel"
        Me.nbiExcl.ImageOptions.SmallImage = My.Resources.Resources.Excel_16x16
        Me.nbiExcl.Name = "nbiExcl"
        Me.nbiExcl.Tag = "EXCL"
        '
        'nbiShowIntern
        '
        Me.nbiShowIntern.Caption = "Interne Fertigungsaufträge einblenden"
        Me.nbiShowIntern.Hint = "Interne Fertigungsaufträge einblenden"
        Me.nbiShowIntern.ImageOptions.SmallImage = My.Resources.Resources.table_selection_block
        Me.nbiShowIntern.Name = "nbiShowIntern"
        Me.nbiShowIntern.Tag = "IntFert"
        '
        'nbiAlarm
        '
        Me.nbiAlarm.Caption = "Zeige alle ausgelösten Alarme"
        Me.nbiAlarm.Hint = "Zeige alle ausgelösten Alarme"
        Me.nbiAlarm.ImageOptions.SmallImage = My.Resources.Resources.alarmclock
        Me.nbiAlarm.Name = "nbiAlarm"
        Me.nbiAlarm.Tag = "AlarmFilter"
        '
        'nbiHier
        '
        Me.nbiHier.Caption = "Auftragsdaten/Hierarchiebaum Anzeigen"
        Me.nbiHier.Hint = "Auftragsdaten/Hierarchiebaum Anzeigen"
        Me.nbiHier.ImageOptions.SmallImage = My.Resources.Resources.text_tree
        Me.nbiHier.Name = "nbiHier"
        Me.nbiHier.Tag = "ADRH"
        '
        'nbiExDok
        '
        Me.nbiExDok.Caption = "Externe Dokumente anzeigen"
        Me.nbiExDok.Hint = "Externe Dokumente anzeigen"
        Me.nbiExDok.ImageOptions.SmallImage = My.Resources.Resources.note_pinned
        Me.nbiExDok.Name = "nbiExDok"
        Me.nbiExDok.Tag = "ExDok"
        '
        'nbiTerminÄnderungsProtokoll
        '
        Me.nbiTerminÄnderungsProtokoll.Caption = "Terminänderungsprotokoll"
        Me.nbiTerminÄnderungsProtokoll.Hint = "nbiTerminÄnderungsProtokoll"
        Me.nbiTerminÄnderungsProtokoll.ImageOptions.SmallImage = My.Resources.Resources.calendar_warning
        Me.nbiTerminÄnderungsProtokoll.Name = "nbiTerminÄnderungsProtokoll"
        Me.nbiTerminÄnderungsProtokoll.Tag = "TÄP"
        '
        'nbiLegend
        '
        Me.nbiLegend.Caption = "Farblegende anzeigen"
        Me.nbiLegend.Hint = "Farblegende anzeigen"
        Me.nbiLegend.ImageOptions.SmallImage = My.Resources.Resources.palette
        Me.nbiLegend.Name = "nbiLegend"
        Me.nbiLegend.Tag = "Farblegende"
        '
        'nbiDetailansicht
        '
        Me.nbiDetailansicht.Caption = "Detailansicht"
        Me.nbiDetailansicht.Hint = "Detailansicht"
        Me.nbiDetailansicht.ImageOptions.SmallImage = My.Resources.Resources.text_code_colored
        Me.nbiDetailansicht.Name = "nbiDetailansicht"
        Me.nbiDetailansicht.Tag = "Detailansicht"
        '
        'nbiKommissionsplan
        '
        Me.nbiKommissionsplan.Caption = "Kommissionsplan"
        Me.nbiKommissionsplan.Hint = "Kommissionsplan"
        Me.nbiKommissionsplan.ImageOptions.SmallImage = My.Resources.Resources.box_view_new
        Me.nbiKommissionsplan.Name = "nbiKommissionsplan"
        Me.nbiKommissionsplan.Tag = "Kommissionsplan"
        '
        'nbiVersandmodus
        '
        Me.nbiVersandmodus.Caption = "Versandmodus"
        Me.nbiVersandmodus.Hint = "Versandmodus"
        Me.nbiVersandmodus.ImageOptions.SmallImage = My.Resources.Resources.box_preferences
        Me.nbiVersandmodus.Name = "nbiVersandmodus"
        Me.nbiVersandmodus.Tag = "Versandmodus"
        '
        'nbiFertigungspapiereDrucken
        '
        Me.nbiFertigungspapiereDrucken.Caption = "Fertigungspapiere drucken"
        Me.nbiFertigungspapiereDrucken.Hint = "Fertigungspapiere drucken"
        Me.nbiFertigungspapiereDrucken.ImageOptions.SmallImage = My.Resources.Resources.printer
        Me.nbiFertigungspapiereDrucken.Name = "nbiFertigungspapiereDrucken"
        Me.nbiFertigungspapiereDrucken.Tag = "FertigungspapiereDrucken"
        '
        'nbiFehlteillisteAnzeigen
        '
        Me.nbiFehlteillisteAnzeigen.Caption = "Fehlteilliste"
        Me.nbiFehlteillisteAnzeigen.Hint = "Fehlteilliste anzeigen"
        Me.nbiFehlteillisteAnzeigen.ImageOptions.SmallImage = My.Resources.Resources.gear_preferences
        Me.nbiFehlteillisteAnzeigen.Name = "nbiFehlteillisteAnzeigen"
        Me.nbiFehlteillisteAnzeigen.Tag = "FehlteillisteAnzeigen"
        '
        'nbgLayout
        '
        Me.nbgLayout.Caption = "Layoutfunktionen"
        Me.nbgLayout.ImageOptions.SmallImage = My.Resources.Resources.layout_vertical
        Me.nbgLayout.ItemLinks.AddRange(New DevExpress.XtraNavBar.NavBarItemLink() {New DevExpress.XtraNavBar.NavBarItemLink(Me.nbiGroupPanel), New DevExpress.XtraNavBar.NavBarItemLink(Me.nbiShowFilter), New DevExpress.XtraNavBar.NavBarItemLink(Me.nbiShowHeader), New DevExpress.XtraNavBar.NavBarItemLink(Me.nbiShowColumnChoose), New DevExpress.XtraNavBar.NavBarItemLink(Me.nbiColumnAutoWidth), New DevExpress.XtraNavBar.NavBarItemLink(Me.nbiShowLayoutbox), New DevExpress.XtraNavBar.NavBarItemLink(Me.nbiExpandAll), New DevExpress.XtraNavBar.NavBarItemLink(Me.nbiColapsAll), New DevExpress.XtraNavBar.NavBarItemLink(Me.nbiGewicht), New DevExpress.XtraNavBar.NavBarItemLink(Me.nbiColors)})
        Me.nbgLayout.Name = "nbgLayout"
        '
        'nbiGroupPanel
        '
        Me.nbiGroupPanel.Caption = "Gruppierpanel anzeigen"
        Me.nbiGroupPanel.Hint = "Gruppierpanel anzeigen"
        Me.nbiGroupPanel.ImageOptions.SmallImage = My.Resources.Resources.element_preferences
        Me.nbiGroupPanel.Name = "nbiGroupPanel"
        Me.nbiGroupPanel.Tag = "Group"
        '
        'nbiShowFilter
        '
        Me.nbiShowFilter.Caption = "Filterzeile anzeigen"
        Me.nbiShowFilter.Hint = "Filterzeile anzeigen"
        Me.nbiShowFilter.ImageOptions.SmallImage = My.Resources.Resources.funnel_preferences
        Me.nbiShowFilter.Name = "nbiShowFilter"
        Me.nbiShowFilter.Tag = "Filter"
        '
        'nbiShowHeader
        '
        Me.nbiShowHeader.Caption = "Spaltenbeschriftung anzeigen"
        Me.nbiShowHeader.Hint = "Spaltenbeschriftung anzeigen"
        Me.nbiShowHeader.ImageOptions.SmallImage = My.Resources.Resources.row_preferences
        Me.nbiShowHeader.Name = "nbiShowHeader"
        Me.nbiShowHeader.Tag = "Header"
        '
        'nbiShowColumnChoose
        '
        Me.nbiShowColumnChoose.Caption = "Spaltenauswahl anzeigen"
        Me.nbiShowColumnChoose.Hint = "Spaltenauswahl anzeigen"
        Me.nbiShowColumnChoose.ImageOptions.SmallImage = My.Resources.Resources.column_preferences
        Me.nbiShowColumnChoose.Name = "nbiShowColumnChoose"
        Me.nbiShowColumnChoose.Tag = "ColumnChooser"
        '
        'nbiColumnAutoWidth
        '
        Me.nbiColumnAutoWidth.Caption = "Spaltenbreite anpassen"
        Me.nbiColumnAutoWidth.Hint = "Spaltenbreite anpassen"
        Me.nbiColumnAutoWidth.ImageOptions.SmallImage = My.Resources.Resources.layout_horizontal
        Me.nbiColumnAutoWidth.Name = "nbiColumnAutoWidth"
        Me.nbiColumnAutoWidth.Tag = "BestFitColumns"
        '
        'nbiShowLayoutbox
        '
        Me.nbiShowLayoutbox.Caption = "Layoutbox anzeigen"
        Me.nbiShowLayoutbox.Hint = "Layoutbox anzeigen"
        Me.nbiShowLayoutbox.ImageOptions.SmallImage = My.Resources.Resources.window_sidebar
        Me.nbiShowLayoutbox.Name = "nbiShowLayoutbox"
        Me.nbiShowLayoutbox.Tag = "Layout"
        '
        'nbiExpandAll
        '
        Me.nbiExpandAll.Caption = "Alle Positionen aufklappen"
        Me.nbiExpandAll.Hint = "Alle Positionen aufklappen"
        Me.nbiExpandAll.ImageOptions.SmallImage = My.Resources.Resources.selection_down
        Me.nbiExpandAll.Name = "nbiExpandAll"
        Me.nbiExpandAll.Tag = "Expand"
        '
        'nbiColapsAll
        '
        Me.nbiColapsAll.Caption = "Alle Positionen zuklappen"
        Me.nbiColapsAll.Hint = "Alle Positionen zuklappen"
        Me.nbiColapsAll.ImageOptions.SmallImage = My.Resources.Resources.selection_up
        Me.nbiColapsAll.Name = "nbiColapsAll"
        Me.nbiColapsAll.Tag = "Collapse"
        '
        'nbiGewicht
        '
        Me.nbiGewicht.Caption = "Gewichte laden oder nicht laden"
        Me.nbiGewicht.Hint = "Gewichte laden oder nicht laden"
        Me.nbiGewicht.ImageOptions.SmallImage = My.Resources.Resources.box
        Me.nbiGewicht.Name = "nbiGewicht"
        Me.nbiGewicht.Tag = "ShowWeight"
        '
        'nbiColors
        '
        Me.nbiColors.Caption = "Farben neu anpassen"
        Me.nbiColors.Hint = "Farben neu anpassen"
        Me.nbiColors.ImageOptions.SmallImage = My.Resources.Resources.colors
        Me.nbiColors.Name = "nbiColors"
        Me.nbiColors.Tag = "Colors"
        '
        'nbgVerwaltung
        '
        Me.nbgVerwaltung.Caption = "Verwaltung"
        Me.nbgVerwaltung.ImageOptions.SmallImage = My.Resources.Resources.server
        Me.nbgVerwaltung.ItemLinks.AddRange(New DevExpress.XtraNavBar.NavBarItemLink() {New DevExpress.XtraNavBar.NavBarItemLink(Me.nbiShowStatAdmin), New DevExpress.XtraNavBar.NavBarItemLink(Me.nbiLanguage), New DevExpress.XtraNavBar.NavBarItemLink(Me.nbiFTP), New DevExpress.XtraNavBar.NavBarItemLink(Me.nbiLicens), New DevExpress.XtraNavBar.NavBarItemLink(Me.nbiPPP), New DevExpress.XtraNavBar.NavBarItemLink(Me.nbiVariablerTermin), New DevExpress.XtraNavBar.NavBarItemLink(Me.nbiFertigungspapiereDesigner)})
        Me.nbgVerwaltung.Name = "nbgVerwaltung"
        '
        'nbiShowStatAdmin
        '
        Me.nbiShowStatAdmin.Caption = "Statusverwaltung öffnen"
        Me.nbiShowStatAdmin.Hint = "Statusverwaltung öffnen"
        Me.nbiShowStatAdmin.ImageOptions.SmallImage = My.Resources.Resources.bookmark
        Me.nbiShowStatAdmin.Name = "nbiShowStatAdmin"
        Me.nbiShowStatAdmin.Tag = "StatVer"
        '
        'nbiLanguage
        '
        Me.nbiLanguage.Caption = "Sprache ändern"
        Me.nbiLanguage.Hint = "Sprache ändern"
        Me.nbiLanguage.ImageOptions.SmallImage = My.Resources.Resources.flag_germany
        Me.nbiLanguage.Name = "nbiLanguage"
        Me.nbiLanguage.Tag = "Sprache"
        '
        'nbiFTP
        '
        Me.nbiFTP.Caption = "Zugangsdaten für FTP Server"
        Me.nbiFTP.Hint = "Zugangsdaten für FTP Server"
        Me.nbiFTP.ImageOptions.SmallImage = My.Resources.Resources.server_lock
        Me.nbiFTP.Name = "nbiFTP"
        Me.nbiFTP.Tag = "FTP"
        '
        'nbiLicens
        '
        Me.nbiLicens.Caption = "Lizenzieren"
        Me.nbiLicens.Hint = "Lizenzieren"
        Me.nbiLicens.ImageOptions.SmallImage = My.Resources.Resources.document_lock
        Me.nbiLicens.Name = "nbiLicens"
        Me.nbiLicens.Tag = "User"
        '
        'nbiPPP
        '
        Me.nbiPPP.Caption = "Produktionsplanpflegen"
        Me.nbiPPP.Hint = "Produktionsplanpflegen"
        Me.nbiPPP.ImageOptions.SmallImage = My.Resources.Resources.recycle
        Me.nbiPPP.Name = "nbiPPP"
        Me.nbiPPP.Tag = "PPP"
        '
        'nbiVariablerTermin
        '
        Me.nbiVariablerTermin.Caption = "Variable Termine"
        Me.nbiVariablerTermin.Hint = "Variable Termine"
        Me.nbiVariablerTermin.ImageOptions.SmallImage = My.Resources.Resources.calendar_preferences
        Me.nbiVariablerTermin.Name = "nbiVariablerTermin"
        Me.nbiVariablerTermin.Tag = "VariablerTermin"
        '
        'nbiFertigungspapiereDesigner
        '
        Me.nbiFertigungspapiereDesigner.Caption = "Fertigungspapiere Designer"
        Me.nbiFertigungspapiereDesigner.Hint = "Fertigungspapiere Designer"
        Me.nbiFertigungspapiereDesigner.ImageOptions.SmallImage = My.Resources.Resources.element_edit
        Me.nbiFertigungspapiereDesigner.Name = "nbiFertigungspapiereDesigner"
        Me.nbiFertigungspapiereDesigner.Tag = "FertigungspapiereDesigner"
        '
        'nbgFavos
        '
        Me.nbgFavos.Caption = "Favoriten"
        Me.nbgFavos.ImageOptions.SmallImage = My.Resources.Resources.star_yellow
        Me.nbgFavos.ItemLinks.AddRange(New DevExpress.XtraNavBar.NavBarItemLink() {New DevExpress.XtraNavBar.NavBarItemLink(Me.nbiSaveFavos), New DevExpress.XtraNavBar.NavBarItemLink(Me.nbiDeleteFavos)})
        Me.nbgFavos.Name = "nbgFavos"
        '
        'nbiSaveFavos
        '
        Me.nbiSaveFavos.Caption = "Favoriten speichern"
        Me.nbiSaveFavos.Hint = "Favoriten speichern"
        Me.nbiSaveFavos.ImageOptions.SmallImage = My.Resources.Resources.star_yellow_floppy_disk
        Me.nbiSaveFavos.Name = "nbiSaveFavos"
        Me.nbiSaveFavos.Tag = "SaveFavos"
        '
        'nbiDeleteFavos
        '
        Me.nbiDeleteFavos.Caption = "Favoriten löschen"
        Me.nbiDeleteFavos.Hint = "Favoriten löschen"
        Me.nbiDeleteFavos.ImageOptions.SmallImage = My.Resources.Resources.star_yellow_delete
        Me.nbiDeleteFavos.Name = "nbiDeleteFavos"
        Me.nbiDeleteFavos.Tag = "DelFavos"
        '
        'frmPlantafel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1092, 538)
        Me.Controls.Add(Me.SplitContainerControl1)
        Me.Controls.Add(Me.nbFavos)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmPlantafel"
        Me.Padding = New System.Windows.Forms.Padding(4)
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Plantafel"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.icEmbeddedNavigator, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.icAbteilung, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.icStatus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.icRückstand, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SplitContainerControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerControl1.ResumeLayout(False)
        CType(Me.SplitContainerControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerControl2.ResumeLayout(False)
        Me.panelLegende.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        CType(Me.groupLegendeRückstand, System.ComponentModel.ISupportInitialize).EndInit()
        Me.groupLegendeRückstand.ResumeLayout(False)
        CType(Me.groupFtpSuccess, System.ComponentModel.ISupportInitialize).EndInit()
        Me.groupFtpSuccess.ResumeLayout(False)
        Me.PanelZeit.ResumeLayout(False)
        Me.panelUhrzeit.ResumeLayout(False)
        Me.panelDatum.ResumeLayout(False)
        Me.panelCount.ResumeLayout(False)
        CType(Me.groupFTP, System.ComponentModel.ISupportInitialize).EndInit()
        Me.groupFTP.ResumeLayout(False)
        Me.panelFingerprint.ResumeLayout(False)
        CType(Me.teFingerprint.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelPfad.ResumeLayout(False)
        CType(Me.tePfad.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelKennwort.ResumeLayout(False)
        CType(Me.teKennwort.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelBenutzer.ResumeLayout(False)
        CType(Me.teBenutzer.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelPort.ResumeLayout(False)
        CType(Me.sePort.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelServer.ResumeLayout(False)
        CType(Me.teServer.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelVerwenden.ResumeLayout(False)
        CType(Me.ceVerwenden.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gcPlantafel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvPlantafel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.repBestellungen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.repViewBestellungen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnBestellungShortView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.repPalettenscheine, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelProgressBar.ResumeLayout(False)
        CType(Me.pbRefreshData.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ListBoxControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsAlarm.ResumeLayout(False)
        CType(Me.nbFavos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
