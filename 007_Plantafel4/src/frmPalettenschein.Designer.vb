<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPalettenschein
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPalettenschein))
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar2 = New DevExpress.XtraBars.Bar()
        Me.btnSchließen = New DevExpress.XtraBars.BarButtonItem()
        Me.btnSpeichern = New DevExpress.XtraBars.BarButtonItem()
        Me.btnRefresh = New DevExpress.XtraBars.BarButtonItem()
        Me.Bar3 = New DevExpress.XtraBars.Bar()
        Me.btnProgress = New DevExpress.XtraBars.BarEditItem()
        Me.repProgress = New DevExpress.XtraEditors.Repository.RepositoryItemProgressBar()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.RepositoryItemTextEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
        Me.repLaden = New DevExpress.XtraEditors.Repository.RepositoryItemMarqueeProgressBar()
        Me.RepositoryItemMarqueeProgressBar1 = New DevExpress.XtraEditors.Repository.RepositoryItemMarqueeProgressBar()
        Me.gcPaletten = New DevExpress.XtraGrid.GridControl()
        Me.gvPaletten = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.gcolPalettenschein = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcolArtikelnummer = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcolPalettenscheinmenge = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcolReserviert = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.repReserviert = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.gcolReserviert_Für = New DevExpress.XtraGrid.Columns.GridColumn()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.repProgress, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemTextEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.repLaden, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemMarqueeProgressBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gcPaletten, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvPaletten, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.repReserviert, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BarManager1
        '
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar2, Me.Bar3})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.btnSchließen, Me.btnSpeichern, Me.btnRefresh, Me.btnProgress})
        Me.BarManager1.MainMenu = Me.Bar2
        Me.BarManager1.MaxItemId = 8
        Me.BarManager1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemTextEdit1, Me.repLaden, Me.RepositoryItemMarqueeProgressBar1, Me.repProgress})
        Me.BarManager1.StatusBar = Me.Bar3
        '
        'Bar2
        '
        Me.Bar2.BarName = "Main menu"
        Me.Bar2.DockCol = 0
        Me.Bar2.DockRow = 0
        Me.Bar2.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar2.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.btnSchließen, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.btnSpeichern, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.btnRefresh, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph)})
        Me.Bar2.OptionsBar.MultiLine = True
        Me.Bar2.OptionsBar.UseWholeRow = True
        Me.Bar2.Text = "Main menu"
        '
        'btnSchließen
        '
        Me.btnSchließen.Caption = "Schließen"
        Me.btnSchließen.Id = 2
        Me.btnSchließen.ImageOptions.Image = CType(resources.GetObject("btnSchließen.ImageOptions.Image"), System.Drawing.Image)
        Me.btnSchließen.Name = "btnSchließen"
        '
        'btnSpeichern
        '
        Me.btnSpeichern.Caption = "Speichern"
        Me.btnSpeichern.Id = 3
        Me.btnSpeichern.ImageOptions.Image = CType(resources.GetObject("btnSpeichern.ImageOptions.Image"), System.Drawing.Image)
        Me.btnSpeichern.Name = "btnSpeichern"
        '
        'btnRefresh
        '
        Me.btnRefresh.Caption = "Laden"
        Me.btnRefresh.Id = 6
        Me.btnRefresh.ImageOptions.Image = CType(resources.GetObject("btnRefresh.ImageOptions.Image"), System.Drawing.Image)
        Me.btnRefresh.Name = "btnRefresh"
        '
        'Bar3
        '
        Me.Bar3.BarName = "Status bar"
        Me.Bar3.CanDockStyle = DevExpress.XtraBars.BarCanDockStyle.Bottom
        Me.Bar3.DockCol = 0
        Me.Bar3.DockRow = 0
        Me.Bar3.DockStyle = DevExpress.XtraBars.BarDockStyle.Bottom
        Me.Bar3.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.btnProgress, DevExpress.XtraBars.BarItemPaintStyle.Caption)})
        Me.Bar3.OptionsBar.AllowQuickCustomization = False
        Me.Bar3.OptionsBar.DrawDragBorder = False
        Me.Bar3.OptionsBar.UseWholeRow = True
        Me.Bar3.Text = "Status bar"
        '
        'btnProgress
        '
        Me.btnProgress.Caption = "Progress"
        Me.btnProgress.Edit = Me.repProgress
        Me.btnProgress.EditValue = "0"
        Me.btnProgress.Id = 7
        Me.btnProgress.Name = "btnProgress"
        '
        'repProgress
        '
        Me.repProgress.Name = "repProgress"
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.BarManager1
        Me.barDockControlTop.Size = New System.Drawing.Size(646, 28)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 453)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(646, 24)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 28)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 425)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(646, 28)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 425)
        '
        'RepositoryItemTextEdit1
        '
        Me.RepositoryItemTextEdit1.AutoHeight = False
        Me.RepositoryItemTextEdit1.Name = "RepositoryItemTextEdit1"
        '
        'repLaden
        '
        Me.repLaden.Name = "repLaden"
        '
        'RepositoryItemMarqueeProgressBar1
        '
        Me.RepositoryItemMarqueeProgressBar1.Name = "RepositoryItemMarqueeProgressBar1"
        '
        'gcPaletten
        '
        Me.gcPaletten.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gcPaletten.Location = New System.Drawing.Point(0, 28)
        Me.gcPaletten.MainView = Me.gvPaletten
        Me.gcPaletten.MenuManager = Me.BarManager1
        Me.gcPaletten.Name = "gcPaletten"
        Me.gcPaletten.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.repReserviert})
        Me.gcPaletten.Size = New System.Drawing.Size(646, 425)
        Me.gcPaletten.TabIndex = 4
        Me.gcPaletten.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvPaletten})
        '
        'gvPaletten
        '
        Me.gvPaletten.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.gcolPalettenschein, Me.gcolArtikelnummer, Me.gcolPalettenscheinmenge, Me.gcolReserviert, Me.gcolReserviert_Für})
        Me.gvPaletten.GridControl = Me.gcPaletten
        Me.gvPaletten.Name = "gvPaletten"
        Me.gvPaletten.OptionsView.ShowAutoFilterRow = True
        Me.gvPaletten.OptionsView.ShowGroupPanel = False
        '
        'gcolPalettenschein
        '
        Me.gcolPalettenschein.Caption = "Palettenschein"
        Me.gcolPalettenschein.FieldName = "Palettenschein"
        Me.gcolPalettenschein.Name = "gcolPalettenschein"
        Me.gcolPalettenschein.OptionsColumn.AllowEdit = False
        Me.gcolPalettenschein.Visible = True
        Me.gcolPalettenschein.VisibleIndex = 0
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
        'gcolPalettenscheinmenge
        '
        Me.gcolPalettenscheinmenge.Caption = "Palettenscheinmenge"
        Me.gcolPalettenscheinmenge.FieldName = "Palettenscheinmenge"
        Me.gcolPalettenscheinmenge.Name = "gcolPalettenscheinmenge"
        Me.gcolPalettenscheinmenge.OptionsColumn.AllowEdit = False
        Me.gcolPalettenscheinmenge.Visible = True
        Me.gcolPalettenscheinmenge.VisibleIndex = 2
        '
        'gcolReserviert
        '
        Me.gcolReserviert.Caption = "Reserviert"
        Me.gcolReserviert.ColumnEdit = Me.repReserviert
        Me.gcolReserviert.FieldName = "Reserviert"
        Me.gcolReserviert.Name = "gcolReserviert"
        Me.gcolReserviert.Visible = True
        Me.gcolReserviert.VisibleIndex = 3
        '
        'repReserviert
        '
        Me.repReserviert.AutoHeight = False
        Me.repReserviert.Name = "repReserviert"
        Me.repReserviert.NullStyle = DevExpress.XtraEditors.Controls.StyleIndeterminate.Unchecked
        Me.repReserviert.ValueChecked = "True"
        Me.repReserviert.ValueUnchecked = "False"
        '
        'gcolReserviert_Für
        '
        Me.gcolReserviert_Für.Caption = "Reserviert Für"
        Me.gcolReserviert_Für.FieldName = "Reserviert_Für"
        Me.gcolReserviert_Für.Name = "gcolReserviert_Für"
        Me.gcolReserviert_Für.OptionsColumn.AllowEdit = False
        Me.gcolReserviert_Für.Visible = True
        Me.gcolReserviert_Für.VisibleIndex = 4
        '
        'frmPalettenschein
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(646, 477)
        Me.Controls.Add(Me.gcPaletten)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximumSize = New System.Drawing.Size(654, 505)
        Me.MinimumSize = New System.Drawing.Size(646, 492)
        Me.Name = "frmPalettenschein"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Reservierung Palettenschein"
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.repProgress, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemTextEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.repLaden, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemMarqueeProgressBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gcPaletten, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvPaletten, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.repReserviert, System.ComponentModel.ISupportInitialize).EndInit()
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
    Friend WithEvents btnSchließen As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnSpeichern As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents repLaden As DevExpress.XtraEditors.Repository.RepositoryItemMarqueeProgressBar
    Friend WithEvents RepositoryItemTextEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
    Friend WithEvents gcPaletten As DevExpress.XtraGrid.GridControl
    Friend WithEvents gvPaletten As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents RepositoryItemMarqueeProgressBar1 As DevExpress.XtraEditors.Repository.RepositoryItemMarqueeProgressBar
    Friend WithEvents gcolPalettenschein As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gcolArtikelnummer As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gcolPalettenscheinmenge As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gcolReserviert As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents repReserviert As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents gcolReserviert_Für As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents btnRefresh As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnProgress As DevExpress.XtraBars.BarEditItem
    Friend WithEvents repProgress As DevExpress.XtraEditors.Repository.RepositoryItemProgressBar
End Class
