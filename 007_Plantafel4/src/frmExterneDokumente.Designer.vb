<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmExterneDokumente
    Inherits DevExpress.XtraEditors.XtraForm

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmExterneDokumente))
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar1 = New DevExpress.XtraBars.Bar()
        Me.btnClose = New DevExpress.XtraBars.BarButtonItem()
        Me.Bar3 = New DevExpress.XtraBars.Bar()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.xtcExtDok = New DevExpress.XtraTab.XtraTabControl()
        Me.xtpArtikel = New DevExpress.XtraTab.XtraTabPage()
        Me.gcArtikel = New DevExpress.XtraGrid.GridControl()
        Me.gvArtikel = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.AgcolBezeichnung = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.AgcolDatei = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.AgcolPfad = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.itmArt_Pfad = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.AgcolBenutzer = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.AgcolDatum = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.xtpKunde = New DevExpress.XtraTab.XtraTabPage()
        Me.gcKunde = New DevExpress.XtraGrid.GridControl()
        Me.gvKunde = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.KgcolBezeichnung = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.KgcolDatei = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.KgcolPfad = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemButtonEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.KgcolBenutzer = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.KgcolDatum = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.xtpFormular = New DevExpress.XtraTab.XtraTabPage()
        Me.gcFormulare = New DevExpress.XtraGrid.GridControl()
        Me.gvFormulare = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.FgcolBezeichnung = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.FgcolDatei = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.FgcolPfad = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemButtonEdit2 = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.FgcolBenutzer = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.FgcolDatum = New DevExpress.XtraGrid.Columns.GridColumn()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.xtcExtDok, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.xtcExtDok.SuspendLayout()
        Me.xtpArtikel.SuspendLayout()
        CType(Me.gcArtikel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvArtikel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.itmArt_Pfad, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.xtpKunde.SuspendLayout()
        CType(Me.gcKunde, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvKunde, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemButtonEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.xtpFormular.SuspendLayout()
        CType(Me.gcFormulare, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvFormulare, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemButtonEdit2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BarManager1
        '
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar1, Me.Bar3})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.btnClose})
        Me.BarManager1.MaxItemId = 1
        Me.BarManager1.StatusBar = Me.Bar3
        '
        'Bar1
        '
        Me.Bar1.BarName = "Befehle"
        Me.Bar1.DockCol = 0
        Me.Bar1.DockRow = 0
        Me.Bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.btnClose)})
        Me.Bar1.OptionsBar.UseWholeRow = True
        Me.Bar1.Text = "Befehle"
        '
        'btnClose
        '
        Me.btnClose.Caption = "Schließen"
        Me.btnClose.Id = 0
        Me.btnClose.ImageOptions.Image = CType(resources.GetObject("btnClose.ImageOptions.Image"), System.Drawing.Image)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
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
        Me.barDockControlTop.Size = New System.Drawing.Size(951, 26)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 558)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(951, 22)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 26)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 532)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(951, 26)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 532)
        '
        'xtcExtDok
        '
        Me.xtcExtDok.Dock = System.Windows.Forms.DockStyle.Fill
        Me.xtcExtDok.Location = New System.Drawing.Point(0, 26)
        Me.xtcExtDok.Name = "xtcExtDok"
        Me.xtcExtDok.SelectedTabPage = Me.xtpArtikel
        Me.xtcExtDok.Size = New System.Drawing.Size(951, 532)
        Me.xtcExtDok.TabIndex = 4
        Me.xtcExtDok.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.xtpArtikel, Me.xtpKunde, Me.xtpFormular})
        '
        'xtpArtikel
        '
        Me.xtpArtikel.Controls.Add(Me.gcArtikel)
        Me.xtpArtikel.Name = "xtpArtikel"
        Me.xtpArtikel.Size = New System.Drawing.Size(949, 509)
        Me.xtpArtikel.Text = "Artikel"
        '
        'gcArtikel
        '
        Me.gcArtikel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gcArtikel.Location = New System.Drawing.Point(0, 0)
        Me.gcArtikel.MainView = Me.gvArtikel
        Me.gcArtikel.MenuManager = Me.BarManager1
        Me.gcArtikel.Name = "gcArtikel"
        Me.gcArtikel.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.itmArt_Pfad})
        Me.gcArtikel.Size = New System.Drawing.Size(949, 509)
        Me.gcArtikel.TabIndex = 0
        Me.gcArtikel.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvArtikel})
        '
        'gvArtikel
        '
        Me.gvArtikel.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.AgcolBezeichnung, Me.AgcolDatei, Me.AgcolPfad, Me.AgcolBenutzer, Me.AgcolDatum})
        Me.gvArtikel.GridControl = Me.gcArtikel
        Me.gvArtikel.Name = "gvArtikel"
        Me.gvArtikel.OptionsBehavior.ReadOnly = True
        Me.gvArtikel.OptionsView.ColumnAutoWidth = False
        Me.gvArtikel.OptionsView.EnableAppearanceEvenRow = True
        Me.gvArtikel.OptionsView.EnableAppearanceOddRow = True
        Me.gvArtikel.OptionsView.ShowAutoFilterRow = True
        Me.gvArtikel.OptionsView.ShowGroupPanel = False
        '
        'AgcolBezeichnung
        '
        Me.AgcolBezeichnung.Caption = "Bezeichnung"
        Me.AgcolBezeichnung.FieldName = "Bezeichnung"
        Me.AgcolBezeichnung.Name = "AgcolBezeichnung"
        Me.AgcolBezeichnung.Visible = True
        Me.AgcolBezeichnung.VisibleIndex = 0
        '
        'AgcolDatei
        '
        Me.AgcolDatei.AppearanceCell.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AgcolDatei.AppearanceCell.Options.UseFont = True
        Me.AgcolDatei.Caption = "Datei"
        Me.AgcolDatei.FieldName = "Datei"
        Me.AgcolDatei.Name = "AgcolDatei"
        Me.AgcolDatei.Visible = True
        Me.AgcolDatei.VisibleIndex = 1
        '
        'AgcolPfad
        '
        Me.AgcolPfad.Caption = "Pfad"
        Me.AgcolPfad.ColumnEdit = Me.itmArt_Pfad
        Me.AgcolPfad.FieldName = "Pfad"
        Me.AgcolPfad.Name = "AgcolPfad"
        Me.AgcolPfad.ShowButtonMode = DevExpress.XtraGrid.Views.Base.ShowButtonModeEnum.ShowAlways
        Me.AgcolPfad.Visible = True
        Me.AgcolPfad.VisibleIndex = 2
        '
        'itmArt_Pfad
        '
        Me.itmArt_Pfad.AutoHeight = False
        Me.itmArt_Pfad.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.itmArt_Pfad.Name = "itmArt_Pfad"
        '
        'AgcolBenutzer
        '
        Me.AgcolBenutzer.Caption = "Benutzer"
        Me.AgcolBenutzer.FieldName = "Benutzer"
        Me.AgcolBenutzer.Name = "AgcolBenutzer"
        Me.AgcolBenutzer.Visible = True
        Me.AgcolBenutzer.VisibleIndex = 3
        '
        'AgcolDatum
        '
        Me.AgcolDatum.Caption = "Datum"
        Me.AgcolDatum.DisplayFormat.FormatString = "d"
        Me.AgcolDatum.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.AgcolDatum.FieldName = "Datum"
        Me.AgcolDatum.Name = "AgcolDatum"
        Me.AgcolDatum.Visible = True
        Me.AgcolDatum.VisibleIndex = 4
        '
        'xtpKunde
        '
        Me.xtpKunde.Controls.Add(Me.gcKunde)
        Me.xtpKunde.Name = "xtpKunde"
        Me.xtpKunde.Size = New System.Drawing.Size(943, 500)
        Me.xtpKunde.Text = "Kunde"
        '
        'gcKunde
        '
        Me.gcKunde.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gcKunde.Location = New System.Drawing.Point(0, 0)
        Me.gcKunde.MainView = Me.gvKunde
        Me.gcKunde.MenuManager = Me.BarManager1
        Me.gcKunde.Name = "gcKunde"
        Me.gcKunde.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemButtonEdit1})
        Me.gcKunde.Size = New System.Drawing.Size(943, 500)
        Me.gcKunde.TabIndex = 1
        Me.gcKunde.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvKunde})
        '
        'gvKunde
        '
        Me.gvKunde.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.KgcolBezeichnung, Me.KgcolDatei, Me.KgcolPfad, Me.KgcolBenutzer, Me.KgcolDatum})
        Me.gvKunde.GridControl = Me.gcKunde
        Me.gvKunde.Name = "gvKunde"
        Me.gvKunde.OptionsBehavior.ReadOnly = True
        Me.gvKunde.OptionsView.ColumnAutoWidth = False
        Me.gvKunde.OptionsView.EnableAppearanceEvenRow = True
        Me.gvKunde.OptionsView.EnableAppearanceOddRow = True
        Me.gvKunde.OptionsView.ShowAutoFilterRow = True
        Me.gvKunde.OptionsView.ShowGroupPanel = False
        '
        'KgcolBezeichnung
        '
        Me.KgcolBezeichnung.Caption = "Bezeichnung"
        Me.KgcolBezeichnung.FieldName = "Bezeichnung"
        Me.KgcolBezeichnung.Name = "KgcolBezeichnung"
        Me.KgcolBezeichnung.Visible = True
        Me.KgcolBezeichnung.VisibleIndex = 0
        '
        'KgcolDatei
        '
        Me.KgcolDatei.AppearanceCell.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KgcolDatei.AppearanceCell.Options.UseFont = True
        Me.KgcolDatei.Caption = "Datei"
        Me.KgcolDatei.FieldName = "Datei"
        Me.KgcolDatei.Name = "KgcolDatei"
        Me.KgcolDatei.Visible = True
        Me.KgcolDatei.VisibleIndex = 1
        '
        'KgcolPfad
        '
        Me.KgcolPfad.Caption = "Pfad"
        Me.KgcolPfad.ColumnEdit = Me.RepositoryItemButtonEdit1
        Me.KgcolPfad.FieldName = "Pfad"
        Me.KgcolPfad.Name = "KgcolPfad"
        Me.KgcolPfad.ShowButtonMode = DevExpress.XtraGrid.Views.Base.ShowButtonModeEnum.ShowAlways
        Me.KgcolPfad.Visible = True
        Me.KgcolPfad.VisibleIndex = 2
        '
        'RepositoryItemButtonEdit1
        '
        Me.RepositoryItemButtonEdit1.AutoHeight = False
        Me.RepositoryItemButtonEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.RepositoryItemButtonEdit1.Name = "RepositoryItemButtonEdit1"
        '
        'KgcolBenutzer
        '
        Me.KgcolBenutzer.Caption = "Benutzer"
        Me.KgcolBenutzer.FieldName = "Benutzer"
        Me.KgcolBenutzer.Name = "KgcolBenutzer"
        Me.KgcolBenutzer.Visible = True
        Me.KgcolBenutzer.VisibleIndex = 3
        '
        'KgcolDatum
        '
        Me.KgcolDatum.Caption = "Datum"
        Me.KgcolDatum.DisplayFormat.FormatString = "d"
        Me.KgcolDatum.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.KgcolDatum.FieldName = "Datum"
        Me.KgcolDatum.Name = "KgcolDatum"
        Me.KgcolDatum.Visible = True
        Me.KgcolDatum.VisibleIndex = 4
        '
        'xtpFormular
        '
        Me.xtpFormular.Controls.Add(Me.gcFormulare)
        Me.xtpFormular.Name = "xtpFormular"
        Me.xtpFormular.Size = New System.Drawing.Size(943, 500)
        Me.xtpFormular.Text = "Formular"
        '
        'gcFormulare
        '
        Me.gcFormulare.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gcFormulare.Location = New System.Drawing.Point(0, 0)
        Me.gcFormulare.MainView = Me.gvFormulare
        Me.gcFormulare.MenuManager = Me.BarManager1
        Me.gcFormulare.Name = "gcFormulare"
        Me.gcFormulare.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemButtonEdit2})
        Me.gcFormulare.Size = New System.Drawing.Size(943, 500)
        Me.gcFormulare.TabIndex = 1
        Me.gcFormulare.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvFormulare})
        '
        'gvFormulare
        '
        Me.gvFormulare.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.FgcolBezeichnung, Me.FgcolDatei, Me.FgcolPfad, Me.FgcolBenutzer, Me.FgcolDatum})
        Me.gvFormulare.GridControl = Me.gcFormulare
        Me.gvFormulare.Name = "gvFormulare"
        Me.gvFormulare.OptionsBehavior.ReadOnly = True
        Me.gvFormulare.OptionsView.ColumnAutoWidth = False
        Me.gvFormulare.OptionsView.EnableAppearanceEvenRow = True
        Me.gvFormulare.OptionsView.EnableAppearanceOddRow = True
        Me.gvFormulare.OptionsView.ShowAutoFilterRow = True
        Me.gvFormulare.OptionsView.ShowGroupPanel = False
        '
        'FgcolBezeichnung
        '
        Me.FgcolBezeichnung.Caption = "Bezeichnung"
        Me.FgcolBezeichnung.FieldName = "Bezeichnung"
        Me.FgcolBezeichnung.Name = "FgcolBezeichnung"
        Me.FgcolBezeichnung.Visible = True
        Me.FgcolBezeichnung.VisibleIndex = 0
        '
        'FgcolDatei
        '
        Me.FgcolDatei.AppearanceCell.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FgcolDatei.AppearanceCell.Options.UseFont = True
        Me.FgcolDatei.Caption = "Datei"
        Me.FgcolDatei.FieldName = "Datei"
        Me.FgcolDatei.Name = "FgcolDatei"
        Me.FgcolDatei.Visible = True
        Me.FgcolDatei.VisibleIndex = 1
        '
        'FgcolPfad
        '
        Me.FgcolPfad.Caption = "Pfad"
        Me.FgcolPfad.ColumnEdit = Me.RepositoryItemButtonEdit2
        Me.FgcolPfad.FieldName = "Pfad"
        Me.FgcolPfad.Name = "FgcolPfad"
        Me.FgcolPfad.ShowButtonMode = DevExpress.XtraGrid.Views.Base.ShowButtonModeEnum.ShowAlways
        Me.FgcolPfad.Visible = True
        Me.FgcolPfad.VisibleIndex = 2
        '
        'RepositoryItemButtonEdit2
        '
        Me.RepositoryItemButtonEdit2.AutoHeight = False
        Me.RepositoryItemButtonEdit2.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.RepositoryItemButtonEdit2.Name = "RepositoryItemButtonEdit2"
        '
        'FgcolBenutzer
        '
        Me.FgcolBenutzer.Caption = "Benutzer"
        Me.FgcolBenutzer.FieldName = "Benutzer"
        Me.FgcolBenutzer.Name = "FgcolBenutzer"
        Me.FgcolBenutzer.Visible = True
        Me.FgcolBenutzer.VisibleIndex = 3
        '
        'FgcolDatum
        '
        Me.FgcolDatum.Caption = "Datum"
        Me.FgcolDatum.DisplayFormat.FormatString = "d"
        Me.FgcolDatum.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.FgcolDatum.FieldName = "Datum"
        Me.FgcolDatum.Name = "FgcolDatum"
        Me.FgcolDatum.Visible = True
        Me.FgcolDatum.VisibleIndex = 4
        '
        'frmExterneDokumente
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(951, 580)
        Me.Controls.Add(Me.xtcExtDok)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmExterneDokumente"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Externe Dokumente"
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.xtcExtDok, System.ComponentModel.ISupportInitialize).EndInit()
        Me.xtcExtDok.ResumeLayout(False)
        Me.xtpArtikel.ResumeLayout(False)
        CType(Me.gcArtikel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvArtikel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.itmArt_Pfad, System.ComponentModel.ISupportInitialize).EndInit()
        Me.xtpKunde.ResumeLayout(False)
        CType(Me.gcKunde, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvKunde, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemButtonEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.xtpFormular.ResumeLayout(False)
        CType(Me.gcFormulare, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvFormulare, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemButtonEdit2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar1 As DevExpress.XtraBars.Bar
    Friend WithEvents btnClose As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents Bar3 As DevExpress.XtraBars.Bar
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents xtcExtDok As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents xtpArtikel As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents xtpKunde As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents gcArtikel As DevExpress.XtraGrid.GridControl
    Friend WithEvents gvArtikel As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents AgcolBezeichnung As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents AgcolPfad As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents itmArt_Pfad As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents AgcolBenutzer As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents AgcolDatum As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents xtpFormular As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents AgcolDatei As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gcKunde As DevExpress.XtraGrid.GridControl
    Friend WithEvents gvKunde As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents KgcolBezeichnung As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents KgcolDatei As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents KgcolPfad As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemButtonEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents KgcolBenutzer As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents KgcolDatum As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gcFormulare As DevExpress.XtraGrid.GridControl
    Friend WithEvents gvFormulare As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents FgcolBezeichnung As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents FgcolDatei As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents FgcolPfad As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemButtonEdit2 As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents FgcolBenutzer As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents FgcolDatum As DevExpress.XtraGrid.Columns.GridColumn
End Class
