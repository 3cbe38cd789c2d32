<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBestellungShortView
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBestellungShortView))
        Me.gvBestelldaten = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridView()
        Me.gbPositionsdaten = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.gcolBelegnummer = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolPosition = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolArtikelnummer = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolBestelltext1 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.repBestelltext = New DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit()
        Me.gcolBestelltext2 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolBestelltext3 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolBestelltext4 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gbText = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.gcolBestelltext = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gbTermine = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.gcolGeplanterTermin = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolGeplanteKW = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolBestätigterTermin = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolBestätigteKW = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gbMengen = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.gcolBestellmenge = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolRückstand = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcBestellung = New DevExpress.XtraGrid.GridControl()
        Me.gvKopfdaten = New DevExpress.XtraGrid.Views.BandedGrid.AdvBandedGridView()
        Me.gbBestellung = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.gcolKBelegnummer = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolKBelegdatum = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gbLieferant = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.gcolKName1 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolKName2 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolKStraße = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolKLand1 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolKPostleitzahl = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gcolKOrt = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar2 = New DevExpress.XtraBars.Bar()
        Me.btnClose = New DevExpress.XtraBars.BarButtonItem()
        Me.Bar3 = New DevExpress.XtraBars.Bar()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        CType(Me.gvBestelldaten, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.repBestelltext, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gcBestellung, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvKopfdaten, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gvBestelldaten
        '
        Me.gvBestelldaten.Bands.AddRange(New DevExpress.XtraGrid.Views.BandedGrid.GridBand() {Me.gbPositionsdaten, Me.gbText, Me.gbTermine, Me.gbMengen})
        Me.gvBestelldaten.Columns.AddRange(New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn() {Me.gcolBelegnummer, Me.gcolPosition, Me.gcolArtikelnummer, Me.gcolBestelltext1, Me.gcolBestelltext2, Me.gcolBestelltext3, Me.gcolBestelltext4, Me.gcolBestellmenge, Me.gcolRückstand, Me.gcolGeplanterTermin, Me.gcolGeplanteKW, Me.gcolBestätigterTermin, Me.gcolBestätigteKW, Me.gcolBestelltext})
        Me.gvBestelldaten.DetailHeight = 600
        Me.gvBestelldaten.GridControl = Me.gcBestellung
        Me.gvBestelldaten.Name = "gvBestelldaten"
        Me.gvBestelldaten.OptionsBehavior.Editable = False
        Me.gvBestelldaten.OptionsFind.AlwaysVisible = True
        Me.gvBestelldaten.OptionsView.RowAutoHeight = True
        '
        'gbPositionsdaten
        '
        Me.gbPositionsdaten.Caption = "Positionsdaten"
        Me.gbPositionsdaten.Columns.Add(Me.gcolBelegnummer)
        Me.gbPositionsdaten.Columns.Add(Me.gcolPosition)
        Me.gbPositionsdaten.Columns.Add(Me.gcolArtikelnummer)
        Me.gbPositionsdaten.Columns.Add(Me.gcolBestelltext1)
        Me.gbPositionsdaten.Columns.Add(Me.gcolBestelltext2)
        Me.gbPositionsdaten.Columns.Add(Me.gcolBestelltext3)
        Me.gbPositionsdaten.Columns.Add(Me.gcolBestelltext4)
        Me.gbPositionsdaten.Name = "gbPositionsdaten"
        Me.gbPositionsdaten.Width = 205
        '
        'gcolBelegnummer
        '
        Me.gcolBelegnummer.Caption = "Belegnummer"
        Me.gcolBelegnummer.FieldName = "Belegnummer"
        Me.gcolBelegnummer.Name = "gcolBelegnummer"
        '
        'gcolPosition
        '
        Me.gcolPosition.Caption = "Position"
        Me.gcolPosition.FieldName = "Position"
        Me.gcolPosition.Name = "gcolPosition"
        Me.gcolPosition.Visible = True
        Me.gcolPosition.Width = 61
        '
        'gcolArtikelnummer
        '
        Me.gcolArtikelnummer.Caption = "Artikelnummer"
        Me.gcolArtikelnummer.FieldName = "Artikelnummer"
        Me.gcolArtikelnummer.Name = "gcolArtikelnummer"
        Me.gcolArtikelnummer.Visible = True
        Me.gcolArtikelnummer.Width = 144
        '
        'gcolBestelltext1
        '
        Me.gcolBestelltext1.Caption = "Bestelltext1"
        Me.gcolBestelltext1.ColumnEdit = Me.repBestelltext
        Me.gcolBestelltext1.FieldName = "Bestelltext1"
        Me.gcolBestelltext1.Name = "gcolBestelltext1"
        Me.gcolBestelltext1.Width = 330
        '
        'repBestelltext
        '
        Me.repBestelltext.Name = "repBestelltext"
        '
        'gcolBestelltext2
        '
        Me.gcolBestelltext2.Caption = "Bestelltext2"
        Me.gcolBestelltext2.ColumnEdit = Me.repBestelltext
        Me.gcolBestelltext2.FieldName = "Bestelltext2"
        Me.gcolBestelltext2.Name = "gcolBestelltext2"
        Me.gcolBestelltext2.Width = 330
        '
        'gcolBestelltext3
        '
        Me.gcolBestelltext3.Caption = "Bestelltext3"
        Me.gcolBestelltext3.ColumnEdit = Me.repBestelltext
        Me.gcolBestelltext3.FieldName = "Bestelltext3"
        Me.gcolBestelltext3.Name = "gcolBestelltext3"
        Me.gcolBestelltext3.Width = 330
        '
        'gcolBestelltext4
        '
        Me.gcolBestelltext4.Caption = "Bestelltext4"
        Me.gcolBestelltext4.ColumnEdit = Me.repBestelltext
        Me.gcolBestelltext4.FieldName = "Bestelltext4"
        Me.gcolBestelltext4.Name = "gcolBestelltext4"
        Me.gcolBestelltext4.Width = 330
        '
        'gbText
        '
        Me.gbText.Caption = "Text"
        Me.gbText.Columns.Add(Me.gcolBestelltext)
        Me.gbText.Name = "gbText"
        Me.gbText.Width = 346
        '
        'gcolBestelltext
        '
        Me.gcolBestelltext.Caption = "Bestelltext"
        Me.gcolBestelltext.ColumnEdit = Me.repBestelltext
        Me.gcolBestelltext.FieldName = "Text_Bestellung"
        Me.gcolBestelltext.Name = "gcolBestelltext"
        Me.gcolBestelltext.Visible = True
        Me.gcolBestelltext.Width = 346
        '
        'gbTermine
        '
        Me.gbTermine.Caption = "Termine"
        Me.gbTermine.Columns.Add(Me.gcolGeplanterTermin)
        Me.gbTermine.Columns.Add(Me.gcolGeplanteKW)
        Me.gbTermine.Columns.Add(Me.gcolBestätigterTermin)
        Me.gbTermine.Columns.Add(Me.gcolBestätigteKW)
        Me.gbTermine.Name = "gbTermine"
        Me.gbTermine.Width = 471
        '
        'gcolGeplanterTermin
        '
        Me.gcolGeplanterTermin.Caption = "Geplanter Termin"
        Me.gcolGeplanterTermin.FieldName = "GTermin"
        Me.gcolGeplanterTermin.Name = "gcolGeplanterTermin"
        Me.gcolGeplanterTermin.Visible = True
        Me.gcolGeplanterTermin.Width = 137
        '
        'gcolGeplanteKW
        '
        Me.gcolGeplanteKW.Caption = "Geplante KW"
        Me.gcolGeplanteKW.FieldName = "GTerminKW"
        Me.gcolGeplanteKW.Name = "gcolGeplanteKW"
        Me.gcolGeplanteKW.Visible = True
        Me.gcolGeplanteKW.Width = 108
        '
        'gcolBestätigterTermin
        '
        Me.gcolBestätigterTermin.Caption = "Bestätigter Termin"
        Me.gcolBestätigterTermin.FieldName = "BTermin"
        Me.gcolBestätigterTermin.Name = "gcolBestätigterTermin"
        Me.gcolBestätigterTermin.Visible = True
        Me.gcolBestätigterTermin.Width = 134
        '
        'gcolBestätigteKW
        '
        Me.gcolBestätigteKW.Caption = "Bestätigte KW"
        Me.gcolBestätigteKW.FieldName = "BTerminKW"
        Me.gcolBestätigteKW.Name = "gcolBestätigteKW"
        Me.gcolBestätigteKW.Visible = True
        Me.gcolBestätigteKW.Width = 92
        '
        'gbMengen
        '
        Me.gbMengen.Caption = "Mengen"
        Me.gbMengen.Columns.Add(Me.gcolBestellmenge)
        Me.gbMengen.Columns.Add(Me.gcolRückstand)
        Me.gbMengen.Name = "gbMengen"
        Me.gbMengen.Width = 225
        '
        'gcolBestellmenge
        '
        Me.gcolBestellmenge.Caption = "Bestellmenge"
        Me.gcolBestellmenge.FieldName = "Bestellmenge"
        Me.gcolBestellmenge.Name = "gcolBestellmenge"
        Me.gcolBestellmenge.Visible = True
        Me.gcolBestellmenge.Width = 125
        '
        'gcolRückstand
        '
        Me.gcolRückstand.Caption = "Rückstand"
        Me.gcolRückstand.FieldName = "Rückstand"
        Me.gcolRückstand.Name = "gcolRückstand"
        Me.gcolRückstand.Visible = True
        Me.gcolRückstand.Width = 100
        '
        'gcBestellung
        '
        Me.gcBestellung.Dock = System.Windows.Forms.DockStyle.Fill
        GridLevelNode1.LevelTemplate = Me.gvBestelldaten
        GridLevelNode1.RelationName = "Bestelldaten"
        Me.gcBestellung.LevelTree.Nodes.AddRange(New DevExpress.XtraGrid.GridLevelNode() {GridLevelNode1})
        Me.gcBestellung.Location = New System.Drawing.Point(0, 26)
        Me.gcBestellung.MainView = Me.gvKopfdaten
        Me.gcBestellung.MenuManager = Me.BarManager1
        Me.gcBestellung.Name = "gcBestellung"
        Me.gcBestellung.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.repBestelltext})
        Me.gcBestellung.Size = New System.Drawing.Size(1190, 691)
        Me.gcBestellung.TabIndex = 4
        Me.gcBestellung.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvKopfdaten, Me.gvBestelldaten})
        '
        'gvKopfdaten
        '
        Me.gvKopfdaten.Bands.AddRange(New DevExpress.XtraGrid.Views.BandedGrid.GridBand() {Me.gbBestellung, Me.gbLieferant})
        Me.gvKopfdaten.Columns.AddRange(New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn() {Me.gcolKBelegnummer, Me.gcolKBelegdatum, Me.gcolKName1, Me.gcolKName2, Me.gcolKStraße, Me.gcolKLand1, Me.gcolKPostleitzahl, Me.gcolKOrt})
        Me.gvKopfdaten.DetailHeight = 900
        Me.gvKopfdaten.GridControl = Me.gcBestellung
        Me.gvKopfdaten.Name = "gvKopfdaten"
        Me.gvKopfdaten.OptionsBehavior.Editable = False
        Me.gvKopfdaten.OptionsCustomization.AllowGroup = False
        Me.gvKopfdaten.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.gvKopfdaten.OptionsSelection.EnableAppearanceFocusedRow = False
        Me.gvKopfdaten.OptionsView.ShowGroupPanel = False
        '
        'gbBestellung
        '
        Me.gbBestellung.Caption = "Bestellung"
        Me.gbBestellung.Columns.Add(Me.gcolKBelegnummer)
        Me.gbBestellung.Columns.Add(Me.gcolKBelegdatum)
        Me.gbBestellung.Name = "gbBestellung"
        Me.gbBestellung.Width = 550
        '
        'gcolKBelegnummer
        '
        Me.gcolKBelegnummer.Caption = "Belegnummer"
        Me.gcolKBelegnummer.FieldName = "Belegnummer"
        Me.gcolKBelegnummer.Name = "gcolKBelegnummer"
        Me.gcolKBelegnummer.Visible = True
        Me.gcolKBelegnummer.Width = 361
        '
        'gcolKBelegdatum
        '
        Me.gcolKBelegdatum.Caption = "Belegdatum"
        Me.gcolKBelegdatum.FieldName = "Belegdatum"
        Me.gcolKBelegdatum.Name = "gcolKBelegdatum"
        Me.gcolKBelegdatum.Visible = True
        Me.gcolKBelegdatum.Width = 189
        '
        'gbLieferant
        '
        Me.gbLieferant.Caption = "Lieferant"
        Me.gbLieferant.Columns.Add(Me.gcolKName1)
        Me.gbLieferant.Columns.Add(Me.gcolKName2)
        Me.gbLieferant.Columns.Add(Me.gcolKStraße)
        Me.gbLieferant.Columns.Add(Me.gcolKLand1)
        Me.gbLieferant.Columns.Add(Me.gcolKPostleitzahl)
        Me.gbLieferant.Columns.Add(Me.gcolKOrt)
        Me.gbLieferant.Name = "gbLieferant"
        Me.gbLieferant.Width = 550
        '
        'gcolKName1
        '
        Me.gcolKName1.Caption = "Name1"
        Me.gcolKName1.FieldName = "Name1"
        Me.gcolKName1.Name = "gcolKName1"
        Me.gcolKName1.Visible = True
        Me.gcolKName1.Width = 550
        '
        'gcolKName2
        '
        Me.gcolKName2.Caption = "Name2"
        Me.gcolKName2.FieldName = "Name2"
        Me.gcolKName2.Name = "gcolKName2"
        Me.gcolKName2.RowIndex = 1
        Me.gcolKName2.Visible = True
        Me.gcolKName2.Width = 550
        '
        'gcolKStraße
        '
        Me.gcolKStraße.Caption = "Straße"
        Me.gcolKStraße.FieldName = "Straße1"
        Me.gcolKStraße.Name = "gcolKStraße"
        Me.gcolKStraße.RowIndex = 2
        Me.gcolKStraße.Visible = True
        Me.gcolKStraße.Width = 550
        '
        'gcolKLand1
        '
        Me.gcolKLand1.Caption = "Land"
        Me.gcolKLand1.FieldName = "Land1"
        Me.gcolKLand1.Name = "gcolKLand1"
        Me.gcolKLand1.RowIndex = 3
        Me.gcolKLand1.Visible = True
        Me.gcolKLand1.Width = 139
        '
        'gcolKPostleitzahl
        '
        Me.gcolKPostleitzahl.Caption = "Postleitzahl"
        Me.gcolKPostleitzahl.FieldName = "PLZ1"
        Me.gcolKPostleitzahl.Name = "gcolKPostleitzahl"
        Me.gcolKPostleitzahl.RowIndex = 3
        Me.gcolKPostleitzahl.Visible = True
        Me.gcolKPostleitzahl.Width = 143
        '
        'gcolKOrt
        '
        Me.gcolKOrt.Caption = "Ort"
        Me.gcolKOrt.FieldName = "Ort1"
        Me.gcolKOrt.Name = "gcolKOrt"
        Me.gcolKOrt.RowIndex = 3
        Me.gcolKOrt.Visible = True
        Me.gcolKOrt.Width = 268
        '
        'BarManager1
        '
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar2, Me.Bar3})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.btnClose})
        Me.BarManager1.MainMenu = Me.Bar2
        Me.BarManager1.MaxItemId = 2
        Me.BarManager1.StatusBar = Me.Bar3
        '
        'Bar2
        '
        Me.Bar2.BarName = "Hauptmenü"
        Me.Bar2.DockCol = 0
        Me.Bar2.DockRow = 0
        Me.Bar2.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar2.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.btnClose, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph)})
        Me.Bar2.OptionsBar.MultiLine = True
        Me.Bar2.OptionsBar.UseWholeRow = True
        Me.Bar2.Text = "Hauptmenü"
        '
        'btnClose
        '
        Me.btnClose.Caption = "Schließen"
        Me.btnClose.Glyph = CType(resources.GetObject("btnClose.Glyph"), System.Drawing.Image)
        Me.btnClose.Id = 0
        Me.btnClose.Name = "btnClose"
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
        Me.barDockControlTop.Size = New System.Drawing.Size(1190, 26)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 717)
        Me.barDockControlBottom.Size = New System.Drawing.Size(1190, 22)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 26)
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 691)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(1190, 26)
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 691)
        '
        'frmBestellungShortView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1190, 739)
        Me.Controls.Add(Me.gcBestellung)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmBestellungShortView"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Bestellung Kurzansicht"
        CType(Me.gvBestelldaten, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.repBestelltext, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gcBestellung, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvKopfdaten, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar2 As DevExpress.XtraBars.Bar
    Friend WithEvents btnClose As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents Bar3 As DevExpress.XtraBars.Bar
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents gcBestellung As DevExpress.XtraGrid.GridControl
    Friend WithEvents gvKopfdaten As DevExpress.XtraGrid.Views.BandedGrid.AdvBandedGridView
    Friend WithEvents gcolKBelegnummer As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents gcolKBelegdatum As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents gcolKName1 As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents gcolKName2 As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents gcolKStraße As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents gcolKLand1 As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents gcolKPostleitzahl As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents gcolKOrt As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents gbBestellung As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents gbLieferant As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents repBestelltext As DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit
    Friend WithEvents gvBestelldaten As DevExpress.XtraGrid.Views.BandedGrid.BandedGridView
    Friend WithEvents gbPositionsdaten As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents gcolBelegnummer As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents gcolPosition As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents gcolArtikelnummer As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents gcolBestelltext1 As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents gcolBestelltext2 As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents gcolBestelltext3 As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents gcolBestelltext4 As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents gbText As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents gcolBestelltext As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents gbTermine As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents gcolGeplanterTermin As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents gcolGeplanteKW As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents gcolBestätigterTermin As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents gcolBestätigteKW As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents gbMengen As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents gcolBestellmenge As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents gcolRückstand As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
End Class
