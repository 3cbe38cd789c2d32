<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPalettenliste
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPalettenliste))
        Dim StyleFormatCondition1 As DevExpress.XtraGrid.StyleFormatCondition = New DevExpress.XtraGrid.StyleFormatCondition()
        Me.gcolPal_Umbuchung = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.grepPal_Umbuchung = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar2 = New DevExpress.XtraBars.Bar()
        Me.btnClose = New DevExpress.XtraBars.BarButtonItem()
        Me.btnRefresh = New DevExpress.XtraBars.BarButtonItem()
        Me.btnPrint = New DevExpress.XtraBars.BarButtonItem()
        Me.btnLayoutReset = New DevExpress.XtraBars.BarButtonItem()
        Me.btnUmbuchungsprotokollDesigner = New DevExpress.XtraBars.BarButtonItem()
        Me.btnUmbuchungsprotokoll = New DevExpress.XtraBars.BarButtonItem()
        Me.Bar3 = New DevExpress.XtraBars.Bar()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.xtcPalettenliste = New DevExpress.XtraTab.XtraTabControl()
        Me.xtpPalettenliste = New DevExpress.XtraTab.XtraTabPage()
        Me.gPalettenliste = New DevExpress.XtraGrid.GridControl()
        Me.gvPalettenliste = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.gcolPal_Auftragsnummer = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcolPal_Auftragsposition = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcolPal_Palettenscheinnummer = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcolPal_Palettenscheinmenge = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcolPal_Kennzeichen = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcolPal_Kundennummer = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcolPal_Name1 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcolPal_Name2 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcolPal_Artikelnummer = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcolPal_Bezeichnung1 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcolPal_Bezeichnung2 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcolPal_Bezeichnung3 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcolPal_Lagerort = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcolPal_Lagermenge = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.xtpLagerbestand = New DevExpress.XtraTab.XtraTabPage()
        Me.gLagerbestand = New DevExpress.XtraGrid.GridControl()
        Me.gvLagerbestand = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.gcolLager_Lagerort = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcolLager_Charge = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcolLager_Lagermenge = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcolLager_Artikelnummer = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcolLager_Bezeichnung1 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcolLager_Bezeichnung2 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcolLager_Bezeichnung3 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcolLager_Auftragsnummer = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcolLager_Auftragsposition = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcolLager_Palettenscheinnummer = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcolLager_Palettenscheinmenge = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcolLager_Kennzeichen = New DevExpress.XtraGrid.Columns.GridColumn()
        CType(Me.grepPal_Umbuchung, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.xtcPalettenliste, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.xtcPalettenliste.SuspendLayout()
        Me.xtpPalettenliste.SuspendLayout()
        CType(Me.gPalettenliste, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvPalettenliste, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.xtpLagerbestand.SuspendLayout()
        CType(Me.gLagerbestand, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvLagerbestand, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gcolPal_Umbuchung
        '
        Me.gcolPal_Umbuchung.Caption = "Umbuchung"
        Me.gcolPal_Umbuchung.ColumnEdit = Me.grepPal_Umbuchung
        Me.gcolPal_Umbuchung.FieldName = "Umbuchung"
        Me.gcolPal_Umbuchung.Name = "gcolPal_Umbuchung"
        Me.gcolPal_Umbuchung.OptionsColumn.AllowEdit = False
        Me.gcolPal_Umbuchung.OptionsColumn.ReadOnly = True
        '
        'grepPal_Umbuchung
        '
        Me.grepPal_Umbuchung.AutoHeight = False
        Me.grepPal_Umbuchung.Name = "grepPal_Umbuchung"
        Me.grepPal_Umbuchung.ValueChecked = 1
        Me.grepPal_Umbuchung.ValueUnchecked = 0
        '
        'BarManager1
        '
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar2, Me.Bar3})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.btnClose, Me.btnRefresh, Me.btnLayoutReset, Me.btnPrint, Me.btnUmbuchungsprotokoll, Me.btnUmbuchungsprotokollDesigner})
        Me.BarManager1.MainMenu = Me.Bar2
        Me.BarManager1.MaxItemId = 6
        Me.BarManager1.StatusBar = Me.Bar3
        '
        'Bar2
        '
        Me.Bar2.BarName = "Hauptmenü"
        Me.Bar2.DockCol = 0
        Me.Bar2.DockRow = 0
        Me.Bar2.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar2.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.btnClose, "", True, True, True, 0, Nothing, DevExpress.XtraBars.BarItemPaintStyle.Standard), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.btnRefresh, "", True, True, True, 0, Nothing, DevExpress.XtraBars.BarItemPaintStyle.CaptionInMenu), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.btnPrint, DevExpress.XtraBars.BarItemPaintStyle.CaptionInMenu), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.btnLayoutReset, "", True, True, True, 0, Nothing, DevExpress.XtraBars.BarItemPaintStyle.CaptionInMenu), New DevExpress.XtraBars.LinkPersistInfo(Me.btnUmbuchungsprotokollDesigner, True), New DevExpress.XtraBars.LinkPersistInfo(Me.btnUmbuchungsprotokoll)})
        Me.Bar2.OptionsBar.MultiLine = True
        Me.Bar2.OptionsBar.UseWholeRow = True
        Me.Bar2.Text = "Hauptmenü"
        '
        'btnClose
        '
        Me.btnClose.Caption = "Schließen"
        Me.btnClose.Id = 0
        Me.btnClose.Name = "btnClose"
        '
        'btnRefresh
        '
        Me.btnRefresh.Caption = "Aktualisieren"
        Me.btnRefresh.Id = 1
        Me.btnRefresh.ImageOptions.Image = My.Resources.Resources.refresh
        Me.btnRefresh.Name = "btnRefresh"
        '
        'btnPrint
        '
        Me.btnPrint.Caption = "Drucken"
        Me.btnPrint.Id = 3
        Me.btnPrint.ImageOptions.Image = My.Resources.Resources.printer
        Me.btnPrint.Name = "btnPrint"
        '
        'btnLayoutReset
        '
        Me.btnLayoutReset.Caption = "Layout zurücksetzten"
        Me.btnLayoutReset.Id = 2
        Me.btnLayoutReset.ImageOptions.Image = My.Resources.Resources.recycle
        Me.btnLayoutReset.Name = "btnLayoutReset"
        '
        'btnUmbuchungsprotokollDesigner
        '
        Me.btnUmbuchungsprotokollDesigner.Caption = "Designer Umbuchungsprotokoll"
        Me.btnUmbuchungsprotokollDesigner.Id = 5
        Me.btnUmbuchungsprotokollDesigner.ImageOptions.Image = CType(resources.GetObject("btnUmbuchungsprotokollDesigner.ImageOptions.Image"), System.Drawing.Image)
        Me.btnUmbuchungsprotokollDesigner.Name = "btnUmbuchungsprotokollDesigner"
        '
        'btnUmbuchungsprotokoll
        '
        Me.btnUmbuchungsprotokoll.Caption = "Umbuchungsprotokoll"
        Me.btnUmbuchungsprotokoll.Id = 4
        Me.btnUmbuchungsprotokoll.ImageOptions.Image = CType(resources.GetObject("btnUmbuchungsprotokoll.ImageOptions.Image"), System.Drawing.Image)
        Me.btnUmbuchungsprotokoll.Name = "btnUmbuchungsprotokoll"
        Me.btnUmbuchungsprotokoll.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionInMenu
        '
        'Bar3
        '
        Me.Bar3.BarName = "Statusleiste"
        Me.Bar3.CanDockStyle = DevExpress.XtraBars.BarCanDockStyle.Bottom
        Me.Bar3.DockCol = 0
        Me.Bar3.DockRow = 0
        Me.Bar3.DockStyle = DevExpress.XtraBars.BarDockStyle.Bottom
        Me.Bar3.OptionsBar.AllowQuickCustomization = False
        Me.Bar3.OptionsBar.DrawDragBorder = False
        Me.Bar3.OptionsBar.UseWholeRow = True
        Me.Bar3.Text = "Statusleiste"
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.BarManager1
        Me.barDockControlTop.Size = New System.Drawing.Size(1422, 28)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 635)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(1422, 22)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 28)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 607)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(1422, 28)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 607)
        '
        'xtcPalettenliste
        '
        Me.xtcPalettenliste.Dock = System.Windows.Forms.DockStyle.Fill
        Me.xtcPalettenliste.Location = New System.Drawing.Point(0, 28)
        Me.xtcPalettenliste.Name = "xtcPalettenliste"
        Me.xtcPalettenliste.SelectedTabPage = Me.xtpPalettenliste
        Me.xtcPalettenliste.Size = New System.Drawing.Size(1422, 607)
        Me.xtcPalettenliste.TabIndex = 4
        Me.xtcPalettenliste.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.xtpPalettenliste, Me.xtpLagerbestand})
        '
        'xtpPalettenliste
        '
        Me.xtpPalettenliste.Controls.Add(Me.gPalettenliste)
        Me.xtpPalettenliste.Name = "xtpPalettenliste"
        Me.xtpPalettenliste.Size = New System.Drawing.Size(1420, 584)
        Me.xtpPalettenliste.Text = "Palettenliste"
        '
        'gPalettenliste
        '
        Me.gPalettenliste.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gPalettenliste.Location = New System.Drawing.Point(0, 0)
        Me.gPalettenliste.MainView = Me.gvPalettenliste
        Me.gPalettenliste.MenuManager = Me.BarManager1
        Me.gPalettenliste.Name = "gPalettenliste"
        Me.gPalettenliste.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.grepPal_Umbuchung})
        Me.gPalettenliste.Size = New System.Drawing.Size(1420, 584)
        Me.gPalettenliste.TabIndex = 0
        Me.gPalettenliste.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvPalettenliste})
        '
        'gvPalettenliste
        '
        Me.gvPalettenliste.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.gcolPal_Auftragsnummer, Me.gcolPal_Auftragsposition, Me.gcolPal_Palettenscheinnummer, Me.gcolPal_Palettenscheinmenge, Me.gcolPal_Kennzeichen, Me.gcolPal_Kundennummer, Me.gcolPal_Name1, Me.gcolPal_Name2, Me.gcolPal_Artikelnummer, Me.gcolPal_Bezeichnung1, Me.gcolPal_Bezeichnung2, Me.gcolPal_Bezeichnung3, Me.gcolPal_Lagerort, Me.gcolPal_Lagermenge, Me.gcolPal_Umbuchung})
        StyleFormatCondition1.Appearance.BackColor = System.Drawing.Color.White
        StyleFormatCondition1.Appearance.BackColor2 = System.Drawing.Color.CornflowerBlue
        StyleFormatCondition1.Appearance.ForeColor = System.Drawing.Color.Blue
        StyleFormatCondition1.Appearance.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        StyleFormatCondition1.Appearance.Options.UseBackColor = True
        StyleFormatCondition1.Appearance.Options.UseForeColor = True
        StyleFormatCondition1.ApplyToRow = True
        StyleFormatCondition1.Column = Me.gcolPal_Umbuchung
        StyleFormatCondition1.Condition = DevExpress.XtraGrid.FormatConditionEnum.Equal
        StyleFormatCondition1.Value1 = 1
        Me.gvPalettenliste.FormatConditions.AddRange(New DevExpress.XtraGrid.StyleFormatCondition() {StyleFormatCondition1})
        Me.gvPalettenliste.GridControl = Me.gPalettenliste
        Me.gvPalettenliste.Name = "gvPalettenliste"
        Me.gvPalettenliste.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.gvPalettenliste.OptionsSelection.EnableAppearanceFocusedRow = False
        Me.gvPalettenliste.OptionsSelection.EnableAppearanceHideSelection = False
        Me.gvPalettenliste.OptionsView.ColumnAutoWidth = False
        Me.gvPalettenliste.OptionsView.EnableAppearanceEvenRow = True
        Me.gvPalettenliste.OptionsView.EnableAppearanceOddRow = True
        Me.gvPalettenliste.OptionsView.ShowFooter = True
        '
        'gcolPal_Auftragsnummer
        '
        Me.gcolPal_Auftragsnummer.Caption = "Auftragsnummer"
        Me.gcolPal_Auftragsnummer.FieldName = "Auftragsnummer"
        Me.gcolPal_Auftragsnummer.Name = "gcolPal_Auftragsnummer"
        Me.gcolPal_Auftragsnummer.OptionsColumn.AllowEdit = False
        Me.gcolPal_Auftragsnummer.OptionsColumn.ReadOnly = True
        Me.gcolPal_Auftragsnummer.Visible = True
        Me.gcolPal_Auftragsnummer.VisibleIndex = 0
        Me.gcolPal_Auftragsnummer.Width = 118
        '
        'gcolPal_Auftragsposition
        '
        Me.gcolPal_Auftragsposition.Caption = "Auftragsposition"
        Me.gcolPal_Auftragsposition.FieldName = "Auftragsposition"
        Me.gcolPal_Auftragsposition.Name = "gcolPal_Auftragsposition"
        Me.gcolPal_Auftragsposition.OptionsColumn.AllowEdit = False
        Me.gcolPal_Auftragsposition.OptionsColumn.ReadOnly = True
        Me.gcolPal_Auftragsposition.Visible = True
        Me.gcolPal_Auftragsposition.VisibleIndex = 1
        Me.gcolPal_Auftragsposition.Width = 126
        '
        'gcolPal_Palettenscheinnummer
        '
        Me.gcolPal_Palettenscheinnummer.Caption = "Palettenscheinnummer"
        Me.gcolPal_Palettenscheinnummer.FieldName = "Palettenscheinnummer"
        Me.gcolPal_Palettenscheinnummer.Name = "gcolPal_Palettenscheinnummer"
        Me.gcolPal_Palettenscheinnummer.OptionsColumn.AllowEdit = False
        Me.gcolPal_Palettenscheinnummer.OptionsColumn.ReadOnly = True
        Me.gcolPal_Palettenscheinnummer.Visible = True
        Me.gcolPal_Palettenscheinnummer.VisibleIndex = 2
        Me.gcolPal_Palettenscheinnummer.Width = 132
        '
        'gcolPal_Palettenscheinmenge
        '
        Me.gcolPal_Palettenscheinmenge.Caption = "Palettenscheinmenge"
        Me.gcolPal_Palettenscheinmenge.FieldName = "Palettenscheinmenge"
        Me.gcolPal_Palettenscheinmenge.Name = "gcolPal_Palettenscheinmenge"
        Me.gcolPal_Palettenscheinmenge.OptionsColumn.AllowEdit = False
        Me.gcolPal_Palettenscheinmenge.OptionsColumn.ReadOnly = True
        Me.gcolPal_Palettenscheinmenge.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Sum)})
        Me.gcolPal_Palettenscheinmenge.Visible = True
        Me.gcolPal_Palettenscheinmenge.VisibleIndex = 3
        Me.gcolPal_Palettenscheinmenge.Width = 143
        '
        'gcolPal_Kennzeichen
        '
        Me.gcolPal_Kennzeichen.Caption = "Kennzeichen"
        Me.gcolPal_Kennzeichen.FieldName = "Kennzeichen"
        Me.gcolPal_Kennzeichen.Name = "gcolPal_Kennzeichen"
        Me.gcolPal_Kennzeichen.OptionsColumn.AllowEdit = False
        Me.gcolPal_Kennzeichen.OptionsColumn.ReadOnly = True
        Me.gcolPal_Kennzeichen.Visible = True
        Me.gcolPal_Kennzeichen.VisibleIndex = 4
        Me.gcolPal_Kennzeichen.Width = 93
        '
        'gcolPal_Kundennummer
        '
        Me.gcolPal_Kundennummer.Caption = "Kundennummer"
        Me.gcolPal_Kundennummer.FieldName = "Kundennummer"
        Me.gcolPal_Kundennummer.Name = "gcolPal_Kundennummer"
        Me.gcolPal_Kundennummer.OptionsColumn.AllowEdit = False
        Me.gcolPal_Kundennummer.OptionsColumn.ReadOnly = True
        Me.gcolPal_Kundennummer.Visible = True
        Me.gcolPal_Kundennummer.VisibleIndex = 5
        Me.gcolPal_Kundennummer.Width = 130
        '
        'gcolPal_Name1
        '
        Me.gcolPal_Name1.Caption = "Name1"
        Me.gcolPal_Name1.FieldName = "Name1"
        Me.gcolPal_Name1.Name = "gcolPal_Name1"
        Me.gcolPal_Name1.OptionsColumn.AllowEdit = False
        Me.gcolPal_Name1.OptionsColumn.ReadOnly = True
        Me.gcolPal_Name1.Visible = True
        Me.gcolPal_Name1.VisibleIndex = 6
        Me.gcolPal_Name1.Width = 161
        '
        'gcolPal_Name2
        '
        Me.gcolPal_Name2.Caption = "Name2"
        Me.gcolPal_Name2.FieldName = "Name2"
        Me.gcolPal_Name2.Name = "gcolPal_Name2"
        Me.gcolPal_Name2.OptionsColumn.AllowEdit = False
        Me.gcolPal_Name2.OptionsColumn.ReadOnly = True
        Me.gcolPal_Name2.Visible = True
        Me.gcolPal_Name2.VisibleIndex = 7
        Me.gcolPal_Name2.Width = 131
        '
        'gcolPal_Artikelnummer
        '
        Me.gcolPal_Artikelnummer.Caption = "Artikelnummer"
        Me.gcolPal_Artikelnummer.FieldName = "Artikelnummer"
        Me.gcolPal_Artikelnummer.Name = "gcolPal_Artikelnummer"
        Me.gcolPal_Artikelnummer.OptionsColumn.AllowEdit = False
        Me.gcolPal_Artikelnummer.OptionsColumn.ReadOnly = True
        Me.gcolPal_Artikelnummer.Visible = True
        Me.gcolPal_Artikelnummer.VisibleIndex = 8
        Me.gcolPal_Artikelnummer.Width = 137
        '
        'gcolPal_Bezeichnung1
        '
        Me.gcolPal_Bezeichnung1.Caption = "Bezeichnung1"
        Me.gcolPal_Bezeichnung1.FieldName = "Bezeichnung1"
        Me.gcolPal_Bezeichnung1.Name = "gcolPal_Bezeichnung1"
        Me.gcolPal_Bezeichnung1.OptionsColumn.AllowEdit = False
        Me.gcolPal_Bezeichnung1.OptionsColumn.ReadOnly = True
        Me.gcolPal_Bezeichnung1.Visible = True
        Me.gcolPal_Bezeichnung1.VisibleIndex = 9
        Me.gcolPal_Bezeichnung1.Width = 224
        '
        'gcolPal_Bezeichnung2
        '
        Me.gcolPal_Bezeichnung2.Caption = "Bezeichnung2"
        Me.gcolPal_Bezeichnung2.FieldName = "Bezeichnung2"
        Me.gcolPal_Bezeichnung2.Name = "gcolPal_Bezeichnung2"
        Me.gcolPal_Bezeichnung2.OptionsColumn.AllowEdit = False
        Me.gcolPal_Bezeichnung2.OptionsColumn.ReadOnly = True
        Me.gcolPal_Bezeichnung2.Visible = True
        Me.gcolPal_Bezeichnung2.VisibleIndex = 10
        Me.gcolPal_Bezeichnung2.Width = 230
        '
        'gcolPal_Bezeichnung3
        '
        Me.gcolPal_Bezeichnung3.Caption = "Bezeichnung3"
        Me.gcolPal_Bezeichnung3.FieldName = "Bezeichnung3"
        Me.gcolPal_Bezeichnung3.Name = "gcolPal_Bezeichnung3"
        Me.gcolPal_Bezeichnung3.OptionsColumn.AllowEdit = False
        Me.gcolPal_Bezeichnung3.OptionsColumn.ReadOnly = True
        Me.gcolPal_Bezeichnung3.Visible = True
        Me.gcolPal_Bezeichnung3.VisibleIndex = 11
        Me.gcolPal_Bezeichnung3.Width = 123
        '
        'gcolPal_Lagerort
        '
        Me.gcolPal_Lagerort.Caption = "Lagerort"
        Me.gcolPal_Lagerort.FieldName = "Lagerort"
        Me.gcolPal_Lagerort.Name = "gcolPal_Lagerort"
        Me.gcolPal_Lagerort.OptionsColumn.AllowEdit = False
        Me.gcolPal_Lagerort.OptionsColumn.ReadOnly = True
        Me.gcolPal_Lagerort.Visible = True
        Me.gcolPal_Lagerort.VisibleIndex = 12
        Me.gcolPal_Lagerort.Width = 112
        '
        'gcolPal_Lagermenge
        '
        Me.gcolPal_Lagermenge.Caption = "Lagermenge"
        Me.gcolPal_Lagermenge.FieldName = "Lagermenge"
        Me.gcolPal_Lagermenge.Name = "gcolPal_Lagermenge"
        Me.gcolPal_Lagermenge.OptionsColumn.AllowEdit = False
        Me.gcolPal_Lagermenge.OptionsColumn.ReadOnly = True
        Me.gcolPal_Lagermenge.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Sum)})
        Me.gcolPal_Lagermenge.Visible = True
        Me.gcolPal_Lagermenge.VisibleIndex = 13
        Me.gcolPal_Lagermenge.Width = 119
        '
        'xtpLagerbestand
        '
        Me.xtpLagerbestand.Controls.Add(Me.gLagerbestand)
        Me.xtpLagerbestand.Name = "xtpLagerbestand"
        Me.xtpLagerbestand.Size = New System.Drawing.Size(1414, 575)
        Me.xtpLagerbestand.Text = "Lagerbestand"
        '
        'gLagerbestand
        '
        Me.gLagerbestand.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gLagerbestand.Location = New System.Drawing.Point(0, 0)
        Me.gLagerbestand.MainView = Me.gvLagerbestand
        Me.gLagerbestand.MenuManager = Me.BarManager1
        Me.gLagerbestand.Name = "gLagerbestand"
        Me.gLagerbestand.Size = New System.Drawing.Size(1414, 575)
        Me.gLagerbestand.TabIndex = 0
        Me.gLagerbestand.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvLagerbestand})
        '
        'gvLagerbestand
        '
        Me.gvLagerbestand.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.gcolLager_Lagerort, Me.gcolLager_Charge, Me.gcolLager_Lagermenge, Me.gcolLager_Artikelnummer, Me.gcolLager_Bezeichnung1, Me.gcolLager_Bezeichnung2, Me.gcolLager_Bezeichnung3, Me.gcolLager_Auftragsnummer, Me.gcolLager_Auftragsposition, Me.gcolLager_Palettenscheinnummer, Me.gcolLager_Palettenscheinmenge, Me.gcolLager_Kennzeichen})
        Me.gvLagerbestand.GridControl = Me.gLagerbestand
        Me.gvLagerbestand.Name = "gvLagerbestand"
        Me.gvLagerbestand.OptionsView.ColumnAutoWidth = False
        Me.gvLagerbestand.OptionsView.EnableAppearanceEvenRow = True
        Me.gvLagerbestand.OptionsView.EnableAppearanceOddRow = True
        Me.gvLagerbestand.OptionsView.ShowFooter = True
        '
        'gcolLager_Lagerort
        '
        Me.gcolLager_Lagerort.Caption = "Lagerort"
        Me.gcolLager_Lagerort.FieldName = "Lagerort"
        Me.gcolLager_Lagerort.Name = "gcolLager_Lagerort"
        Me.gcolLager_Lagerort.OptionsColumn.AllowEdit = False
        Me.gcolLager_Lagerort.OptionsColumn.ReadOnly = True
        Me.gcolLager_Lagerort.Visible = True
        Me.gcolLager_Lagerort.VisibleIndex = 0
        Me.gcolLager_Lagerort.Width = 116
        '
        'gcolLager_Charge
        '
        Me.gcolLager_Charge.Caption = "Charge"
        Me.gcolLager_Charge.FieldName = "Charge"
        Me.gcolLager_Charge.Name = "gcolLager_Charge"
        Me.gcolLager_Charge.OptionsColumn.AllowEdit = False
        Me.gcolLager_Charge.OptionsColumn.ReadOnly = True
        Me.gcolLager_Charge.Visible = True
        Me.gcolLager_Charge.VisibleIndex = 1
        '
        'gcolLager_Lagermenge
        '
        Me.gcolLager_Lagermenge.Caption = "Lagermenge"
        Me.gcolLager_Lagermenge.FieldName = "Lagermenge"
        Me.gcolLager_Lagermenge.Name = "gcolLager_Lagermenge"
        Me.gcolLager_Lagermenge.OptionsColumn.AllowEdit = False
        Me.gcolLager_Lagermenge.OptionsColumn.ReadOnly = True
        Me.gcolLager_Lagermenge.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Sum)})
        Me.gcolLager_Lagermenge.Visible = True
        Me.gcolLager_Lagermenge.VisibleIndex = 2
        Me.gcolLager_Lagermenge.Width = 102
        '
        'gcolLager_Artikelnummer
        '
        Me.gcolLager_Artikelnummer.Caption = "Artikelnummer"
        Me.gcolLager_Artikelnummer.FieldName = "Artikelnummer"
        Me.gcolLager_Artikelnummer.Name = "gcolLager_Artikelnummer"
        Me.gcolLager_Artikelnummer.OptionsColumn.AllowEdit = False
        Me.gcolLager_Artikelnummer.OptionsColumn.ReadOnly = True
        Me.gcolLager_Artikelnummer.Visible = True
        Me.gcolLager_Artikelnummer.VisibleIndex = 3
        Me.gcolLager_Artikelnummer.Width = 115
        '
        'gcolLager_Bezeichnung1
        '
        Me.gcolLager_Bezeichnung1.Caption = "Bezeichnung1"
        Me.gcolLager_Bezeichnung1.FieldName = "Bezeichnung1"
        Me.gcolLager_Bezeichnung1.Name = "gcolLager_Bezeichnung1"
        Me.gcolLager_Bezeichnung1.OptionsColumn.AllowEdit = False
        Me.gcolLager_Bezeichnung1.OptionsColumn.ReadOnly = True
        Me.gcolLager_Bezeichnung1.Visible = True
        Me.gcolLager_Bezeichnung1.VisibleIndex = 4
        Me.gcolLager_Bezeichnung1.Width = 170
        '
        'gcolLager_Bezeichnung2
        '
        Me.gcolLager_Bezeichnung2.Caption = "Bezeichnung2"
        Me.gcolLager_Bezeichnung2.FieldName = "Bezeichnung2"
        Me.gcolLager_Bezeichnung2.Name = "gcolLager_Bezeichnung2"
        Me.gcolLager_Bezeichnung2.OptionsColumn.AllowEdit = False
        Me.gcolLager_Bezeichnung2.OptionsColumn.ReadOnly = True
        Me.gcolLager_Bezeichnung2.Visible = True
        Me.gcolLager_Bezeichnung2.VisibleIndex = 5
        Me.gcolLager_Bezeichnung2.Width = 200
        '
        'gcolLager_Bezeichnung3
        '
        Me.gcolLager_Bezeichnung3.Caption = "Bezeichnung3"
        Me.gcolLager_Bezeichnung3.FieldName = "Bezeichnung3"
        Me.gcolLager_Bezeichnung3.Name = "gcolLager_Bezeichnung3"
        Me.gcolLager_Bezeichnung3.OptionsColumn.AllowEdit = False
        Me.gcolLager_Bezeichnung3.OptionsColumn.ReadOnly = True
        Me.gcolLager_Bezeichnung3.Visible = True
        Me.gcolLager_Bezeichnung3.VisibleIndex = 6
        Me.gcolLager_Bezeichnung3.Width = 98
        '
        'gcolLager_Auftragsnummer
        '
        Me.gcolLager_Auftragsnummer.Caption = "Auftragsnummer"
        Me.gcolLager_Auftragsnummer.FieldName = "Auftragsnummer"
        Me.gcolLager_Auftragsnummer.Name = "gcolLager_Auftragsnummer"
        Me.gcolLager_Auftragsnummer.OptionsColumn.AllowEdit = False
        Me.gcolLager_Auftragsnummer.OptionsColumn.ReadOnly = True
        Me.gcolLager_Auftragsnummer.Visible = True
        Me.gcolLager_Auftragsnummer.VisibleIndex = 7
        Me.gcolLager_Auftragsnummer.Width = 128
        '
        'gcolLager_Auftragsposition
        '
        Me.gcolLager_Auftragsposition.Caption = "Auftragsposition"
        Me.gcolLager_Auftragsposition.FieldName = "Auftragsposition"
        Me.gcolLager_Auftragsposition.Name = "gcolLager_Auftragsposition"
        Me.gcolLager_Auftragsposition.OptionsColumn.AllowEdit = False
        Me.gcolLager_Auftragsposition.OptionsColumn.ReadOnly = True
        Me.gcolLager_Auftragsposition.Visible = True
        Me.gcolLager_Auftragsposition.VisibleIndex = 8
        Me.gcolLager_Auftragsposition.Width = 114
        '
        'gcolLager_Palettenscheinnummer
        '
        Me.gcolLager_Palettenscheinnummer.Caption = "Palettenscheinnummer"
        Me.gcolLager_Palettenscheinnummer.FieldName = "Palettenscheinnummer"
        Me.gcolLager_Palettenscheinnummer.Name = "gcolLager_Palettenscheinnummer"
        Me.gcolLager_Palettenscheinnummer.OptionsColumn.AllowEdit = False
        Me.gcolLager_Palettenscheinnummer.OptionsColumn.ReadOnly = True
        Me.gcolLager_Palettenscheinnummer.Visible = True
        Me.gcolLager_Palettenscheinnummer.VisibleIndex = 9
        Me.gcolLager_Palettenscheinnummer.Width = 133
        '
        'gcolLager_Palettenscheinmenge
        '
        Me.gcolLager_Palettenscheinmenge.Caption = "Palettenscheinmenge"
        Me.gcolLager_Palettenscheinmenge.FieldName = "Palettenscheinmenge"
        Me.gcolLager_Palettenscheinmenge.Name = "gcolLager_Palettenscheinmenge"
        Me.gcolLager_Palettenscheinmenge.OptionsColumn.AllowEdit = False
        Me.gcolLager_Palettenscheinmenge.OptionsColumn.ReadOnly = True
        Me.gcolLager_Palettenscheinmenge.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(DevExpress.Data.SummaryItemType.Sum)})
        Me.gcolLager_Palettenscheinmenge.Visible = True
        Me.gcolLager_Palettenscheinmenge.VisibleIndex = 10
        Me.gcolLager_Palettenscheinmenge.Width = 132
        '
        'gcolLager_Kennzeichen
        '
        Me.gcolLager_Kennzeichen.Caption = "Kennzeichen"
        Me.gcolLager_Kennzeichen.FieldName = "Kennzeichen"
        Me.gcolLager_Kennzeichen.Name = "gcolLager_Kennzeichen"
        Me.gcolLager_Kennzeichen.OptionsColumn.AllowEdit = False
        Me.gcolLager_Kennzeichen.OptionsColumn.ReadOnly = True
        Me.gcolLager_Kennzeichen.Visible = True
        Me.gcolLager_Kennzeichen.VisibleIndex = 11
        '
        'frmPalettenliste
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1422, 657)
        Me.Controls.Add(Me.xtcPalettenliste)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmPalettenliste"
        Me.Text = "frmPalettenliste"
        CType(Me.grepPal_Umbuchung, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.xtcPalettenliste, System.ComponentModel.ISupportInitialize).EndInit()
        Me.xtcPalettenliste.ResumeLayout(False)
        Me.xtpPalettenliste.ResumeLayout(False)
        CType(Me.gPalettenliste, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvPalettenliste, System.ComponentModel.ISupportInitialize).EndInit()
        Me.xtpLagerbestand.ResumeLayout(False)
        CType(Me.gLagerbestand, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvLagerbestand, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar2 As DevExpress.XtraBars.Bar
    Friend WithEvents Bar3 As DevExpress.XtraBars.Bar
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents btnClose As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnRefresh As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnLayoutReset As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents xtcPalettenliste As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents xtpPalettenliste As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents gPalettenliste As DevExpress.XtraGrid.GridControl
    Friend WithEvents gvPalettenliste As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents xtpLagerbestand As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents gLagerbestand As DevExpress.XtraGrid.GridControl
    Friend WithEvents gvLagerbestand As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents gcolLager_Lagerort As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gcolLager_Lagermenge As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gcolLager_Artikelnummer As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gcolLager_Bezeichnung1 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gcolLager_Bezeichnung2 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gcolLager_Bezeichnung3 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gcolLager_Auftragsnummer As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gcolLager_Auftragsposition As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gcolLager_Palettenscheinnummer As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gcolLager_Palettenscheinmenge As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gcolLager_Kennzeichen As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gcolPal_Auftragsnummer As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gcolPal_Auftragsposition As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gcolPal_Palettenscheinnummer As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gcolPal_Palettenscheinmenge As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gcolPal_Kennzeichen As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gcolPal_Kundennummer As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gcolPal_Name1 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gcolPal_Name2 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gcolPal_Artikelnummer As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gcolPal_Bezeichnung1 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gcolPal_Bezeichnung2 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gcolPal_Bezeichnung3 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gcolPal_Lagerort As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gcolPal_Lagermenge As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents btnPrint As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents gcolLager_Charge As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents btnUmbuchungsprotokollDesigner As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnUmbuchungsprotokoll As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents gcolPal_Umbuchung As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents grepPal_Umbuchung As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
End Class
