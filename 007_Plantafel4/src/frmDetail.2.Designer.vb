Partial Class frmDetail
    Inherits DevExpress.XtraEditors.XtraForm

    'Wird vom Windows Form-Designer benötigt.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart2()
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(frmDetail))
        Dim gridLevelNode1 As DevExpress.XtraGrid.GridLevelNode = New DevExpress.XtraGrid.GridLevelNode()
        Dim gridLevelNode2 As DevExpress.XtraGrid.GridLevelNode = New DevExpress.XtraGrid.GridLevelNode()
        Dim gridLevelNode3 As DevExpress.XtraGrid.GridLevelNode = New DevExpress.XtraGrid.GridLevelNode()
        Dim gridLevelNode4 As DevExpress.XtraGrid.GridLevelNode = New DevExpress.XtraGrid.GridLevelNode()
        Dim gridLevelNode5 As DevExpress.XtraGrid.GridLevelNode = New DevExpress.XtraGrid.GridLevelNode()
        Dim gridLevelNode6 As DevExpress.XtraGrid.GridLevelNode = New DevExpress.XtraGrid.GridLevelNode()
        Dim gridLevelNode7 As DevExpress.XtraGrid.GridLevelNode = New DevExpress.XtraGrid.GridLevelNode()
        Dim gridLevelNode8 As DevExpress.XtraGrid.GridLevelNode = New DevExpress.XtraGrid.GridLevelNode()
        Dim gridLevelNode9 As DevExpress.XtraGrid.GridLevelNode = New DevExpress.XtraGrid.GridLevelNode()
        Dim gridLevelNode10 As DevExpress.XtraGrid.GridLevelNode = New DevExpress.XtraGrid.GridLevelNode()
        Me.gcolArtikel_Fertigungsstatus.Width = 151
        Me.repFertigungsstatus.AutoHeight = False
        Me.repFertigungsstatus.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.repFertigungsstatus.Items.AddRange(New DevExpress.XtraEditors.Controls.ImageComboBoxItem() {New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Keine Fertigung", 0, 0), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Fertigung nicht begonnen", 1, 1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Fertigung begonnen", 2, 2), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Fertigung abgeschlossen", 3, 3)})
        Me.repFertigungsstatus.LargeImages = Me.icStatus
        Me.repFertigungsstatus.Name = "repFertigungsstatus"
        Me.repFertigungsstatus.SmallImages = Me.icStatus
        Me.icStatus.ImageStream = CType(resources.GetObject("icStatus.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.icStatus.Images.SetKeyName(0, "navigate_minus.png")
        Me.gcolArtikel_MyKey.Caption = "MyKey"
        Me.gcolArtikel_MyKey.FieldName = "MyKey"
        Me.gcolArtikel_MyKey.Name = "gcolArtikel_MyKey"
        Me.gcolArtikel_MyKey.OptionsColumn.AllowEdit = False
        Me.gcolArtikel_MyKey.OptionsColumn.ReadOnly = True
        Me.gcolArtikel_Bezeichnung_Englisch.Caption = "Bezeichnung_Englisch"
        Me.gcolArtikel_Bezeichnung_Englisch.ColumnEdit = Me.repMemoTexte
        Me.gcolArtikel_Bezeichnung_Englisch.FieldName = "Bezeichnung_Englisch"
        Me.gcolArtikel_Bezeichnung_Englisch.Name = "gcolArtikel_Bezeichnung_Englisch"
        Me.gcolArtikel_Bezeichnung_Englisch.OptionsColumn.AllowEdit = False
        Me.gcolArtikel_Bezeichnung_Englisch.OptionsColumn.ReadOnly = True
        Me.gcolArtikel_Bezeichnung_Englisch.Visible = True
        Me.gcolArtikel_Bezeichnung_Englisch.Width = 113
        Me.gcolArtikel_Bezeichnung_Französisch.Caption = "Bezeichnung_Französisch"
        Me.gcolArtikel_Bezeichnung_Französisch.ColumnEdit = Me.repMemoTexte
        Me.gcolArtikel_Bezeichnung_Französisch.FieldName = "Bezeichnung_Französisch"
        Me.gcolArtikel_Bezeichnung_Französisch.Name = "gcolArtikel_Bezeichnung_Französisch"
        Me.gcolArtikel_Bezeichnung_Französisch.OptionsColumn.AllowEdit = False
        Me.gcolArtikel_Bezeichnung_Französisch.OptionsColumn.ReadOnly = True
        Me.gcolArtikel_Bezeichnung_Französisch.Visible = True
        Me.gcolArtikel_Bezeichnung_Französisch.Width = 131
        Me.gDetailansicht.EmbeddedNavigator.Buttons.Append.Enabled = False
        Me.gDetailansicht.EmbeddedNavigator.Buttons.Append.Visible = False
        Me.gDetailansicht.EmbeddedNavigator.Buttons.CancelEdit.Enabled = False
        Me.gDetailansicht.EmbeddedNavigator.Buttons.CancelEdit.Visible = False
        Me.gDetailansicht.EmbeddedNavigator.Buttons.Edit.Enabled = False
        Me.gDetailansicht.EmbeddedNavigator.Buttons.Edit.Visible = False
        Me.gDetailansicht.EmbeddedNavigator.Buttons.EndEdit.Enabled = False
        Me.gDetailansicht.EmbeddedNavigator.Buttons.EndEdit.Visible = False
        Me.gDetailansicht.EmbeddedNavigator.Buttons.Remove.Enabled = False
        Me.gDetailansicht.EmbeddedNavigator.Buttons.Remove.Visible = False
        gridLevelNode1.LevelTemplate = Me.gvArtikel
        gridLevelNode2.LevelTemplate = Me.gvFertigungsdaten
        gridLevelNode2.RelationName = "Fertigungsdaten"
        gridLevelNode3.LevelTemplate = Me.gvBestellungen_Verkaufsprodukt
        gridLevelNode3.RelationName = "Verkaufsprodukt_Bestellungen"
        gridLevelNode4.LevelTemplate = Me.gvBestand
        gridLevelNode4.RelationName = "Bestand"
        gridLevelNode5.LevelTemplate = Me.gvFehlteile
        gridLevelNode6.LevelTemplate = Me.gvFertigungsdaten_Fehlteile
        gridLevelNode6.RelationName = "Fehlteil_Fertigungsdaten"
        gridLevelNode7.LevelTemplate = Me.gvBestellungen_Fehlteile
        gridLevelNode7.RelationName = "Fehlteil_Bestellungen"
        gridLevelNode8.LevelTemplate = Me.gvProduktionsauftrag
        gridLevelNode9.LevelTemplate = Me.gvFertigungsschritte
        gridLevelNode9.RelationName = "Fertigungsschritte"
        gridLevelNode8.Nodes.AddRange(New DevExpress.XtraGrid.GridLevelNode() {gridLevelNode9})
        gridLevelNode8.RelationName = "Produktionsauftrag"
        gridLevelNode10.LevelTemplate = Me.gvLagerbestand
        gridLevelNode10.RelationName = "Lagerbestand"
        gridLevelNode5.Nodes.AddRange(New DevExpress.XtraGrid.GridLevelNode() {gridLevelNode6, gridLevelNode7, gridLevelNode8, gridLevelNode10})
        gridLevelNode5.RelationName = "Fehlteile"
        gridLevelNode1.Nodes.AddRange(New DevExpress.XtraGrid.GridLevelNode() {gridLevelNode2, gridLevelNode3, gridLevelNode4, gridLevelNode5})
        gridLevelNode1.RelationName = "Artikel"
        Me.gDetailansicht.LevelTree.Nodes.AddRange(New DevExpress.XtraGrid.GridLevelNode() {gridLevelNode1})
        Me.gDetailansicht.Location = New System.Drawing.Point(12, 213)
        Me.gDetailansicht.MainView = Me.gvDetailansicht
        Me.gDetailansicht.MenuManager = Me.BarManager1
        Me.gDetailansicht.Name = "gDetailansicht"
        Me.gDetailansicht.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.repFSStatus, Me.repLagertyp, Me.repKommStatus, Me.repEbene, Me.repMemoTexte, Me.repKW, Me.repFertigungsstatus, Me.repHatBestellungen, Me.repHatProduktionsaufträge, Me.repHatLagerbestand})
        Me.gDetailansicht.Size = New System.Drawing.Size(1104, 315)
        Me.gDetailansicht.TabIndex = 4
        Me.gDetailansicht.UseEmbeddedNavigator = True
        Me.gDetailansicht.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvDetailansicht, Me.gvBestand, Me.gvLagerbestand, Me.gvFertigungsdaten, Me.gvFertigungsdaten_Fehlteile, Me.gvBestellungen_Verkaufsprodukt, Me.gvBestellungen_Fehlteile, Me.gvFehlteile, Me.gvFertigungsschritte, Me.gvProduktionsauftrag, Me.gvArtikel})
        '
        'gvDetailansicht
        '
        Me.gvDetailansicht.Appearance.GroupPanel.BackColor = System.Drawing.Color.PaleGreen
        Me.gvDetailansicht.Appearance.GroupPanel.Options.UseBackColor = True
        Me.gvDetailansicht.Appearance.HeaderPanel.BackColor = System.Drawing.Color.PaleGreen
        Me.gvDetailansicht.Appearance.HeaderPanel.Options.UseBackColor = True
        Me.gvDetailansicht.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.gcolDetail_Auftragsnummer, Me.gcolDetail_Auftragsposition, Me.gcolDetail_Kommission, Me.gcolDetail_Kundennummer, Me.gcolDetail_Kundenname, Me.gcolDetail_WunschKW, Me.gcolDetail_LieferKW, Me.gcolDetail_Liefertermin})
        Me.gvDetailansicht.DetailHeight = 1200
        Me.gvDetailansicht.GridControl = Me.gDetailansicht
        Me.gvDetailansicht.Name = "gvDetailansicht"
        Me.gvDetailansicht.OptionsBehavior.AutoExpandAllGroups = True
        Me.gvDetailansicht.OptionsDetail.SmartDetailExpandButtonMode = DevExpress.XtraGrid.Views.Grid.DetailExpandButtonMode.CheckAllDetails
        Me.gvDetailansicht.OptionsPrint.PrintDetails = True
        Me.gvDetailansicht.PaintStyleName = "UltraFlat"
        '
        'gcolDetail_Auftragsnummer
        '
        Me.gcolDetail_Auftragsnummer.Caption = "Auftragsnummer"
        Me.gcolDetail_Auftragsnummer.FieldName = "Auftragsnummer"
        Me.gcolDetail_Auftragsnummer.Name = "gcolDetail_Auftragsnummer"
        Me.gcolDetail_Auftragsnummer.OptionsColumn.AllowEdit = False
        Me.gcolDetail_Auftragsnummer.OptionsColumn.ReadOnly = True
        Me.gcolDetail_Auftragsnummer.Visible = True
        Me.gcolDetail_Auftragsnummer.VisibleIndex = 0
        '
        'gcolDetail_Auftragsposition
        '
        Me.gcolDetail_Auftragsposition.Caption = "Auftragsposition"
        Me.gcolDetail_Auftragsposition.FieldName = "Auftragsposition"
        Me.gcolDetail_Auftragsposition.Name = "gcolDetail_Auftragsposition"
        Me.gcolDetail_Auftragsposition.OptionsColumn.AllowEdit = False
        Me.gcolDetail_Auftragsposition.OptionsColumn.ReadOnly = True
        Me.gcolDetail_Auftragsposition.Visible = True
        Me.gcolDetail_Auftragsposition.VisibleIndex = 1
        '
        'gcolDetail_Kommission
        '
        Me.gcolDetail_Kommission.Caption = "Kommission"
        Me.gcolDetail_Kommission.FieldName = "Kommission"
        Me.gcolDetail_Kommission.Name = "gcolDetail_Kommission"
        Me.gcolDetail_Kommission.OptionsColumn.AllowEdit = False
        Me.gcolDetail_Kommission.OptionsColumn.ReadOnly = True
        Me.gcolDetail_Kommission.Visible = True
        Me.gcolDetail_Kommission.VisibleIndex = 2
        '
        'gcolDetail_Kundennummer
        '
        Me.gcolDetail_Kundennummer.Caption = "Kundennummer"
        Me.gcolDetail_Kundennummer.FieldName = "Kundennummer"
        Me.gcolDetail_Kundennummer.Name = "gcolDetail_Kundennummer"
        Me.gcolDetail_Kundennummer.OptionsColumn.AllowEdit = False
        Me.gcolDetail_Kundennummer.OptionsColumn.ReadOnly = True
        Me.gcolDetail_Kundennummer.Visible = True
        Me.gcolDetail_Kundennummer.VisibleIndex = 3
        '
        'gcolDetail_Kundenname
        '
        Me.gcolDetail_Kundenname.Caption = "Kundenname"
        Me.gcolDetail_Kundenname.FieldName = "Kundenname"
        Me.gcolDetail_Kundenname.Name = "gcolDetail_Kundenname"
        Me.gcolDetail_Kundenname.OptionsColumn.AllowEdit = False
        Me.gcolDetail_Kundenname.OptionsColumn.ReadOnly = True
        Me.gcolDetail_Kundenname.Visible = True
        Me.gcolDetail_Kundenname.VisibleIndex = 4
        '
        'gcolDetail_WunschKW
        '
        Me.gcolDetail_WunschKW.Caption = "WunschKW"
        Me.gcolDetail_WunschKW.ColumnEdit = Me.repKW
        Me.gcolDetail_WunschKW.FieldName = "WunschKW"
        Me.gcolDetail_WunschKW.Name = "gcolDetail_WunschKW"
        Me.gcolDetail_WunschKW.OptionsColumn.AllowEdit = False
        Me.gcolDetail_WunschKW.OptionsColumn.ReadOnly = True
        Me.gcolDetail_WunschKW.Visible = True
        Me.gcolDetail_WunschKW.VisibleIndex = 5
        '
        'repKW
        '
        Me.repKW.AutoHeight = False
        Me.repKW.Mask.EditMask = "\d\d\d\d/\d\d"
        Me.repKW.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.RegEx
        Me.repKW.Mask.UseMaskAsDisplayFormat = True
        Me.repKW.Name = "repKW"
        Me.repKW.ReadOnly = True
        '
        'gcolDetail_LieferKW
        '
        Me.gcolDetail_LieferKW.Caption = "LieferKW"
        Me.gcolDetail_LieferKW.ColumnEdit = Me.repKW
        Me.gcolDetail_LieferKW.FieldName = "LieferKW"
        Me.gcolDetail_LieferKW.Name = "gcolDetail_LieferKW"
        Me.gcolDetail_LieferKW.OptionsColumn.AllowEdit = False
        Me.gcolDetail_LieferKW.OptionsColumn.ReadOnly = True
        Me.gcolDetail_LieferKW.Visible = True
        Me.gcolDetail_LieferKW.VisibleIndex = 6
        '
        'gcolDetail_Liefertermin
        '
        Me.gcolDetail_Liefertermin.Caption = "Liefertermin"
        Me.gcolDetail_Liefertermin.FieldName = "Liefertermin"
        Me.gcolDetail_Liefertermin.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.gcolDetail_Liefertermin.Name = "gcolDetail_Liefertermin"
        Me.gcolDetail_Liefertermin.OptionsColumn.AllowEdit = False
        Me.gcolDetail_Liefertermin.OptionsColumn.ReadOnly = True
        Me.gcolDetail_Liefertermin.Visible = True
        Me.gcolDetail_Liefertermin.VisibleIndex = 7
        '
        'BarManager1
        '
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar3, Me.bMenü})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.btnClose, Me.btnRefresh, Me.btnResetLayout, Me.btnEinstellungen, Me.ckKANBAN, Me.ckAUFTRAGSMENGENULL, Me.btnPrint, Me.BarSubItem1, Me.beiBasiswert})
        Me.BarManager1.MaxItemId = 9
        Me.BarManager1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.repBasiswert})
        Me.BarManager1.StatusBar = Me.Bar3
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
        'bMenü
        '
        Me.bMenü.BarName = "Menü"
        Me.bMenü.DockCol = 0
        Me.bMenü.DockRow = 0
        Me.bMenü.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.bMenü.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.btnClose, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.btnRefresh, "", True, True, True, 0, Nothing, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.btnPrint, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.btnResetLayout, "", True, True, True, 0, Nothing, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(Me.btnEinstellungen, True)})
        Me.bMenü.OptionsBar.MultiLine = True
        Me.bMenü.OptionsBar.UseWholeRow = True
        Me.bMenü.Text = "Menü"
        '
        'btnClose
        '
        Me.btnClose.Caption = "Schließen"
        Me.btnClose.Id = 0
        Me.btnClose.ImageOptions.Image = My.Resources.Resources.door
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
        Me.btnPrint.Id = 6
        Me.btnPrint.ImageOptions.Image = My.Resources.Resources.printer
        Me.btnPrint.Name = "btnPrint"
        '
        'btnResetLayout
        '
        Me.btnResetLayout.Caption = "Layout zurücksetzen"
        Me.btnResetLayout.Id = 2
        Me.btnResetLayout.ImageOptions.Image = My.Resources.Resources.layout_center
        Me.btnResetLayout.Name = "btnResetLayout"
        '
        'btnEinstellungen
        '
        Me.btnEinstellungen.Caption = "Einstellungen"
        Me.btnEinstellungen.Id = 3
        Me.btnEinstellungen.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.ckKANBAN), New DevExpress.XtraBars.LinkPersistInfo(Me.ckAUFTRAGSMENGENULL), New DevExpress.XtraBars.LinkPersistInfo(Me.BarSubItem1)})
        Me.btnEinstellungen.Name = "btnEinstellungen"
        '
        'ckKANBAN
        '
        Me.ckKANBAN.Caption = "KANBAN-Artikel anzeigen"
        Me.ckKANBAN.Id = 4
        Me.ckKANBAN.Name = "ckKANBAN"
        '
        'ckAUFTRAGSMENGENULL
        '
        Me.ckAUFTRAGSMENGENULL.Caption = "Positionen mit Auftragsmenge 0 anzeigen"
        Me.ckAUFTRAGSMENGENULL.Id = 5
        Me.ckAUFTRAGSMENGENULL.Name = "ckAUFTRAGSMENGENULL"
        '
        'BarSubItem1
        '
        Me.BarSubItem1.Caption = "Basiswert für Fehlteilfertigung"
        Me.BarSubItem1.Id = 7
        Me.BarSubItem1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.beiBasiswert)})
        Me.BarSubItem1.Name = "BarSubItem1"
        '
        'beiBasiswert
        '
        Me.beiBasiswert.Caption = "Basiswert"
        Me.beiBasiswert.Edit = Me.repBasiswert
        Me.beiBasiswert.EditHeight = 80
        Me.beiBasiswert.EditValue = False
        Me.beiBasiswert.EditWidth = 260
        Me.beiBasiswert.Id = 8
        Me.beiBasiswert.Name = "beiBasiswert"
        '
        'repBasiswert
        '
        Me.repBasiswert.Items.AddRange(New DevExpress.XtraEditors.Controls.RadioGroupItem() {New DevExpress.XtraEditors.Controls.RadioGroupItem(False, "Fertigungsschritte des Fehlteils"), New DevExpress.XtraEditors.Controls.RadioGroupItem(True, "Dem Fehlteil zugeordneten Produktionsaufträge")})
        Me.repBasiswert.Name = "repBasiswert"
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.BarManager1
        Me.barDockControlTop.Size = New System.Drawing.Size(1128, 26)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 566)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(1128, 22)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 26)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 540)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(1128, 26)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 540)
        '
        'repFSStatus
        '
        Me.repFSStatus.AutoHeight = False
        Me.repFSStatus.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.repFSStatus.Items.AddRange(New DevExpress.XtraEditors.Controls.ImageComboBoxItem() {New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Ausstehend", 1, 0), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Begonnnen", 2, 1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Fertig", 3, 2)})
        Me.repFSStatus.LargeImages = Me.icAbteilung
        Me.repFSStatus.Name = "repFSStatus"
        Me.repFSStatus.ReadOnly = True
        Me.repFSStatus.SmallImages = Me.icAbteilung
        Me.icAbteilung.ImageStream = CType(resources.GetObject("icAbteilung.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        '
        'repLagertyp
        '
        Me.repLagertyp.AutoHeight = False
        Me.repLagertyp.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.repLagertyp.Items.AddRange(New DevExpress.XtraEditors.Controls.ImageComboBoxItem() {New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Lager", "1", 0), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Produktionslager", "2", 2), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Ausschusslager", "3", 1)})
        Me.repLagertyp.LargeImages = Me.icLagerTyp
        Me.repLagertyp.Name = "repLagertyp"
        Me.repLagertyp.ReadOnly = True
        Me.repLagertyp.SmallImages = Me.icLagerTyp
        Me.icLagerTyp.ImageStream = CType(resources.GetObject("icLagerTyp.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.icLagerTyp.Images.SetKeyName(0, "box.png")
        Me.icLagerTyp.Images.SetKeyName(1, "garbage.png")
        Me.icLagerTyp.Images.SetKeyName(2, "gear.png")
        '
        'repEbene
        '
        Me.repEbene.Maximum = 10
        Me.repEbene.Name = "repEbene"
        Me.repEbene.PercentView = False
        Me.repEbene.ProgressViewStyle = DevExpress.XtraEditors.Controls.ProgressViewStyle.Solid
        Me.repEbene.ReadOnly = True
        Me.repEbene.ShowTitle = True
        Me.repEbene.Step = 1
        '
        'repHatBestellungen
        '
        Me.repHatBestellungen.AutoHeight = False
        Me.repHatBestellungen.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.repHatBestellungen.Items.AddRange(New DevExpress.XtraEditors.Controls.ImageComboBoxItem() {New DevExpress.XtraEditors.Controls.ImageComboBoxItem("", 0, -1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Bestellungen vorhanden", 1, 1)})
        Me.repHatBestellungen.LargeImages = Me.icBestellungen
        Me.repHatBestellungen.Name = "repHatBestellungen"
        Me.repHatBestellungen.SmallImages = Me.icBestellungen
        Me.icBestellungen.ImageStream = CType(resources.GetObject("icBestellungen.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.icBestellungen.Images.SetKeyName(0, "navigate_minus.png")
        Me.icBestellungen.Images.SetKeyName(1, "component_yellow.png")
        '
        'repHatProduktionsaufträge
        '
        Me.repHatProduktionsaufträge.AutoHeight = False
        Me.repHatProduktionsaufträge.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.repHatProduktionsaufträge.Items.AddRange(New DevExpress.XtraEditors.Controls.ImageComboBoxItem() {New DevExpress.XtraEditors.Controls.ImageComboBoxItem("", 0, -1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Produktionsaufträge  vorhanden", 1, 1)})
        Me.repHatProduktionsaufträge.LargeImages = Me.icProduktionsaufträge
        Me.repHatProduktionsaufträge.Name = "repHatProduktionsaufträge"
        Me.repHatProduktionsaufträge.SmallImages = Me.icProduktionsaufträge
        Me.icProduktionsaufträge.ImageStream = CType(resources.GetObject("icProduktionsaufträge.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.icProduktionsaufträge.Images.SetKeyName(0, "navigate_minus.png")
        Me.icProduktionsaufträge.Images.SetKeyName(1, "gear.png")
        '
        'repHatLagerbestand
        '
        Me.repHatLagerbestand.AutoHeight = False
        Me.repHatLagerbestand.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.repHatLagerbestand.Items.AddRange(New DevExpress.XtraEditors.Controls.ImageComboBoxItem() {New DevExpress.XtraEditors.Controls.ImageComboBoxItem("", 0, -1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Lagerbestand vorhanden", 1, 1)})
        Me.repHatLagerbestand.LargeImages = Me.icLagerbestand
        Me.repHatLagerbestand.Name = "repHatLagerbestand"
        Me.repHatLagerbestand.SmallImages = Me.icLagerbestand
        Me.icLagerbestand.ImageStream = CType(resources.GetObject("icLagerbestand.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.icLagerbestand.Images.SetKeyName(0, "navigate_minus.png")
        Me.icLagerbestand.Images.SetKeyName(1, "box.png")
        '
        'gvBestand
        '
        Me.gvBestand.Appearance.GroupPanel.BackColor = System.Drawing.Color.BurlyWood
        Me.gvBestand.Appearance.GroupPanel.Options.UseBackColor = True
        Me.gvBestand.Appearance.HeaderPanel.BackColor = System.Drawing.Color.BurlyWood
        Me.gvBestand.Appearance.HeaderPanel.Options.UseBackColor = True
        Me.gvBestand.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.gcolBestand_Artikelnummer, Me.gcolBestand_Lagerort, Me.gcolBestand_Chargennummer, Me.gcolBestand_Menge, Me.gcolBestand_Lagertyp, Me.gcolBestand_Bemerkung})
        Me.gvBestand.DetailHeight = 1200
        Me.gvBestand.GridControl = Me.gDetailansicht
        Me.gvBestand.Name = "gvBestand"
        Me.gvBestand.OptionsBehavior.AutoExpandAllGroups = True
        Me.gvBestand.OptionsPrint.PrintDetails = True
        Me.gvBestand.OptionsView.ShowGroupedColumns = True
        Me.gvBestand.PaintStyleName = "UltraFlat"
        '
        'gcolBestand_Artikelnummer
        '
        Me.gcolBestand_Artikelnummer.Caption = "Artikelnummer"
        Me.gcolBestand_Artikelnummer.FieldName = "Artikelnummer"
        Me.gcolBestand_Artikelnummer.Name = "gcolBestand_Artikelnummer"
        Me.gcolBestand_Artikelnummer.OptionsColumn.AllowEdit = False
        Me.gcolBestand_Artikelnummer.OptionsColumn.ReadOnly = True
        Me.gcolBestand_Artikelnummer.Visible = True
        Me.gcolBestand_Artikelnummer.VisibleIndex = 0
        '
        'gcolBestand_Lagerort
        '
        Me.gcolBestand_Lagerort.Caption = "Lagerort"
        Me.gcolBestand_Lagerort.FieldName = "Lagerort"
        Me.gcolBestand_Lagerort.Name = "gcolBestand_Lagerort"
        Me.gcolBestand_Lagerort.OptionsColumn.AllowEdit = False
        Me.gcolBestand_Lagerort.OptionsColumn.ReadOnly = True
        Me.gcolBestand_Lagerort.Visible = True
        Me.gcolBestand_Lagerort.VisibleIndex = 1
        '
        'gcolBestand_Chargennummer
        '
        Me.gcolBestand_Chargennummer.Caption = "Chargennummer"
        Me.gcolBestand_Chargennummer.FieldName = "Chargennummer"
        Me.gcolBestand_Chargennummer.Name = "gcolBestand_Chargennummer"
        Me.gcolBestand_Chargennummer.OptionsColumn.AllowEdit = False
        Me.gcolBestand_Chargennummer.OptionsColumn.ReadOnly = True
        Me.gcolBestand_Chargennummer.Visible = True
        Me.gcolBestand_Chargennummer.VisibleIndex = 2
        '
        'gcolBestand_Menge
        '
        Me.gcolBestand_Menge.Caption = "Menge"
        Me.gcolBestand_Menge.DisplayFormat.FormatString = "n3"
        Me.gcolBestand_Menge.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.gcolBestand_Menge.FieldName = "Menge"
        Me.gcolBestand_Menge.Name = "gcolBestand_Menge"
        Me.gcolBestand_Menge.OptionsColumn.AllowEdit = False
        Me.gcolBestand_Menge.OptionsColumn.ReadOnly = True
        Me.gcolBestand_Menge.Visible = True
        Me.gcolBestand_Menge.VisibleIndex = 3
        '
        'gcolBestand_Lagertyp
        '
        Me.gcolBestand_Lagertyp.Caption = "Lagertyp"
        Me.gcolBestand_Lagertyp.ColumnEdit = Me.repLagertyp
        Me.gcolBestand_Lagertyp.FieldName = "Lagertyp"
        Me.gcolBestand_Lagertyp.Name = "gcolBestand_Lagertyp"
        Me.gcolBestand_Lagertyp.OptionsColumn.AllowEdit = False
        Me.gcolBestand_Lagertyp.OptionsColumn.ReadOnly = True
        Me.gcolBestand_Lagertyp.Visible = True
        Me.gcolBestand_Lagertyp.VisibleIndex = 4
        '
        'gcolBestand_Bemerkung
        '
        Me.gcolBestand_Bemerkung.Caption = "Bemerkung"
        Me.gcolBestand_Bemerkung.FieldName = "Bemerkung"
        Me.gcolBestand_Bemerkung.Name = "gcolBestand_Bemerkung"
        Me.gcolBestand_Bemerkung.OptionsColumn.AllowEdit = False
        Me.gcolBestand_Bemerkung.OptionsColumn.ReadOnly = True
        Me.gcolBestand_Bemerkung.Visible = True
        Me.gcolBestand_Bemerkung.VisibleIndex = 5
        '
        'gvLagerbestand
        '
        Me.gvLagerbestand.Appearance.GroupPanel.BackColor = System.Drawing.Color.BurlyWood
        Me.gvLagerbestand.Appearance.GroupPanel.Options.UseBackColor = True
        Me.gvLagerbestand.Appearance.HeaderPanel.BackColor = System.Drawing.Color.BurlyWood
        Me.gvLagerbestand.Appearance.HeaderPanel.Options.UseBackColor = True
        Me.gvLagerbestand.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.gcolLager_Artikelnummer, Me.gcolLager_Lagerort, Me.gcolLager_Chargennummer, Me.gcolLager_Menge, Me.gcolLager_Lagertyp, Me.gcolLager_Bemerkung})
        Me.gvLagerbestand.DetailHeight = 1200
        Me.gvLagerbestand.GridControl = Me.gDetailansicht
        Me.gvLagerbestand.Name = "gvLagerbestand"
        Me.gvLagerbestand.OptionsBehavior.AutoExpandAllGroups = True
        Me.gvLagerbestand.OptionsPrint.PrintDetails = True
        Me.gvLagerbestand.OptionsView.ShowGroupedColumns = True
        Me.gvLagerbestand.PaintStyleName = "UltraFlat"
        '
        'gcolLager_Artikelnummer
        '
        Me.gcolLager_Artikelnummer.Caption = "Artikelnummer"
        Me.gcolLager_Artikelnummer.FieldName = "Artikelnummer"
        Me.gcolLager_Artikelnummer.Name = "gcolLager_Artikelnummer"
        Me.gcolLager_Artikelnummer.OptionsColumn.AllowEdit = False
        Me.gcolLager_Artikelnummer.OptionsColumn.ReadOnly = True
        Me.gcolLager_Artikelnummer.Visible = True
        Me.gcolLager_Artikelnummer.VisibleIndex = 0
        '
        'gcolLager_Lagerort
        '
        Me.gcolLager_Lagerort.Caption = "Lagerort"
        Me.gcolLager_Lagerort.FieldName = "Lagerort"
        Me.gcolLager_Lagerort.Name = "gcolLager_Lagerort"
        Me.gcolLager_Lagerort.OptionsColumn.AllowEdit = False
        Me.gcolLager_Lagerort.OptionsColumn.ReadOnly = True
        Me.gcolLager_Lagerort.Visible = True
        Me.gcolLager_Lagerort.VisibleIndex = 1
        '
        'gcolLager_Chargennummer
        '
        Me.gcolLager_Chargennummer.Caption = "Chargennummer"
        Me.gcolLager_Chargennummer.FieldName = "Chargennummer"
        Me.gcolLager_Chargennummer.Name = "gcolLager_Chargennummer"
        Me.gcolLager_Chargennummer.OptionsColumn.AllowEdit = False
        Me.gcolLager_Chargennummer.OptionsColumn.ReadOnly = True
        Me.gcolLager_Chargennummer.Visible = True
        Me.gcolLager_Chargennummer.VisibleIndex = 2
        '
        'gcolLager_Menge
        '
        Me.gcolLager_Menge.Caption = "Menge"
        Me.gcolLager_Menge.DisplayFormat.FormatString = "n3"
        Me.gcolLager_Menge.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.gcolLager_Menge.FieldName = "Menge"
        Me.gcolLager_Menge.Name = "gcolLager_Menge"
        Me.gcolLager_Menge.OptionsColumn.AllowEdit = False
        Me.gcolLager_Menge.OptionsColumn.ReadOnly = True
        Me.gcolLager_Menge.Visible = True
        Me.gcolLager_Menge.VisibleIndex = 3
        '
        'gcolLager_Lagertyp
        '
        Me.gcolLager_Lagertyp.Caption = "Lagertyp"
        Me.gcolLager_Lagertyp.ColumnEdit = Me.repLagertyp
        Me.gcolLager_Lagertyp.FieldName = "Lagertyp"
        Me.gcolLager_Lagertyp.Name = "gcolLager_Lagertyp"
        Me.gcolLager_Lagertyp.OptionsColumn.AllowEdit = False
        Me.gcolLager_Lagertyp.OptionsColumn.ReadOnly = True
        Me.gcolLager_Lagertyp.Visible = True
        Me.gcolLager_Lagertyp.VisibleIndex = 4
        '
        'gcolLager_Bemerkung
        '
        Me.gcolLager_Bemerkung.Caption = "Bemerkung"
        Me.gcolLager_Bemerkung.FieldName = "Bemerkung"
        Me.gcolLager_Bemerkung.Name = "gcolLager_Bemerkung"
        Me.gcolLager_Bemerkung.OptionsColumn.AllowEdit = False
        Me.gcolLager_Bemerkung.OptionsColumn.ReadOnly = True
        Me.gcolLager_Bemerkung.Visible = True
        Me.gcolLager_Bemerkung.VisibleIndex = 5
        '
        'gvFertigungsdaten
        '
        Me.gvFertigungsdaten.Appearance.BandPanel.BackColor = System.Drawing.Color.Gainsboro
        Me.gvFertigungsdaten.Appearance.BandPanel.Options.UseBackColor = True
        Me.gvFertigungsdaten.Appearance.GroupPanel.BackColor = System.Drawing.Color.Gainsboro
        Me.gvFertigungsdaten.Appearance.GroupPanel.Options.UseBackColor = True
        Me.gvFertigungsdaten.Appearance.HeaderPanel.BackColor = System.Drawing.Color.Gainsboro
        Me.gvFertigungsdaten.Appearance.HeaderPanel.Options.UseBackColor = True
        Me.gvFertigungsdaten.Bands.AddRange(New DevExpress.XtraGrid.Views.BandedGrid.GridBand() {Me.gbFertDat_Auftragsdaten, Me.gbFertDat_Fertigungsschritte, Me.gbFertDat_Status})
        Me.gvFertigungsdaten.Columns.AddRange(New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn() {Me.gcolFertDat_Auftragsnummer, Me.gcolFertDat_Auftragsposition, Me.gcolFertDat_Position, Me.gcolFertDat_Artikelnummer, Me.gcolFertDat_Auftragsmenge, Me.gcolFertDat_FS_Nr, Me.gcolFertDat_FS_Bezeichnung, Me.gcolFertDat_FS_Definition, Me.gcolFertDat_Anzahl, Me.gcolFertDat_Status})
        Me.gvFertigungsdaten.DetailHeight = 1200
        Me.gvFertigungsdaten.GridControl = Me.gDetailansicht
        Me.gvFertigungsdaten.Name = "gvFertigungsdaten"
        Me.gvFertigungsdaten.OptionsBehavior.AutoExpandAllGroups = True
        Me.gvFertigungsdaten.OptionsPrint.PrintDetails = True
        Me.gvFertigungsdaten.PaintStyleName = "UltraFlat"
        Me.gvFertigungsdaten.SortInfo.AddRange(New DevExpress.XtraGrid.Columns.GridColumnSortInfo() {New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.gcolFertDat_FS_Nr, DevExpress.Data.ColumnSortOrder.Ascending)})
        '
        'gbFertDat_Auftragsdaten
        '
        Me.gbFertDat_Auftragsdaten.Caption = "Auftragsdaten"
        Me.gbFertDat_Auftragsdaten.Columns.Add(Me.gcolFertDat_Auftragsnummer)
        Me.gbFertDat_Auftragsdaten.Columns.Add(Me.gcolFertDat_Auftragsposition)
        Me.gbFertDat_Auftragsdaten.Columns.Add(Me.gcolFertDat_Position)
        Me.gbFertDat_Auftragsdaten.Columns.Add(Me.gcolFertDat_Artikelnummer)
        Me.gbFertDat_Auftragsdaten.Name = "gbFertDat_Auftragsdaten"
        Me.gbFertDat_Auftragsdaten.Visible = False
        Me.gbFertDat_Auftragsdaten.VisibleIndex = -1
        Me.gbFertDat_Auftragsdaten.Width = 440
        '
        'gcolFertDat_Auftragsnummer
        '
        Me.gcolFertDat_Auftragsnummer.Caption = "Auftragsnummer"
        Me.gcolFertDat_Auftragsnummer.FieldName = "Auftragsnummer"
        Me.gcolFertDat_Auftragsnummer.Name = "gcolFertDat_Auftragsnummer"
        Me.gcolFertDat_Auftragsnummer.OptionsColumn.AllowEdit = False
        Me.gcolFertDat_Auftragsnummer.OptionsColumn.ReadOnly = True
        Me.gcolFertDat_Auftragsnummer.Visible = True
        Me.gcolFertDat_Auftragsnummer.Width = 108
        '
        'gcolFertDat_Auftragsposition
        '
        Me.gcolFertDat_Auftragsposition.Caption = "Auftragsposition"
        Me.gcolFertDat_Auftragsposition.FieldName = "Auftragsposition"
        Me.gcolFertDat_Auftragsposition.Name = "gcolFertDat_Auftragsposition"
        Me.gcolFertDat_Auftragsposition.OptionsColumn.AllowEdit = False
        Me.gcolFertDat_Auftragsposition.OptionsColumn.ReadOnly = True
        Me.gcolFertDat_Auftragsposition.Visible = True
        Me.gcolFertDat_Auftragsposition.Width = 111
        '
        'gcolFertDat_Position
        '
        Me.gcolFertDat_Position.Caption = "Position"
        Me.gcolFertDat_Position.FieldName = "Position"
        Me.gcolFertDat_Position.Name = "gcolFertDat_Position"
        Me.gcolFertDat_Position.OptionsColumn.AllowEdit = False
        Me.gcolFertDat_Position.OptionsColumn.ReadOnly = True
        Me.gcolFertDat_Position.Visible = True
        Me.gcolFertDat_Position.Width = 67
        '
        'gcolFertDat_Artikelnummer
        '
        Me.gcolFertDat_Artikelnummer.Caption = "Artikelnummer"
        Me.gcolFertDat_Artikelnummer.FieldName = "Artikelnummer"
        Me.gcolFertDat_Artikelnummer.Name = "gcolFertDat_Artikelnummer"
        Me.gcolFertDat_Artikelnummer.OptionsColumn.AllowEdit = False
        Me.gcolFertDat_Artikelnummer.OptionsColumn.ReadOnly = True
        Me.gcolFertDat_Artikelnummer.Visible = True
        Me.gcolFertDat_Artikelnummer.Width = 154
        '
        'gbFertDat_Fertigungsschritte
        '
        Me.gbFertDat_Fertigungsschritte.Caption = "Fertigungsschritte"
        Me.gbFertDat_Fertigungsschritte.Columns.Add(Me.gcolFertDat_FS_Nr)
        Me.gbFertDat_Fertigungsschritte.Columns.Add(Me.gcolFertDat_FS_Bezeichnung)
        Me.gbFertDat_Fertigungsschritte.Columns.Add(Me.gcolFertDat_FS_Definition)
        Me.gbFertDat_Fertigungsschritte.Name = "gbFertDat_Fertigungsschritte"
        Me.gbFertDat_Fertigungsschritte.VisibleIndex = 0
        Me.gbFertDat_Fertigungsschritte.Width = 480
        '
        'gcolFertDat_FS_Nr
        '
        Me.gcolFertDat_FS_Nr.Caption = "FS_Nr"
        Me.gcolFertDat_FS_Nr.FieldName = "FS_Nr"
        Me.gcolFertDat_FS_Nr.Name = "gcolFertDat_FS_Nr"
        Me.gcolFertDat_FS_Nr.OptionsColumn.AllowEdit = False
        Me.gcolFertDat_FS_Nr.OptionsColumn.ReadOnly = True
        Me.gcolFertDat_FS_Nr.Visible = True
        Me.gcolFertDat_FS_Nr.Width = 69
        '
        'gcolFertDat_FS_Bezeichnung
        '
        Me.gcolFertDat_FS_Bezeichnung.Caption = "Fertigungsschritt"
        Me.gcolFertDat_FS_Bezeichnung.FieldName = "FS_Bezeichnung"
        Me.gcolFertDat_FS_Bezeichnung.Name = "gcolFertDat_FS_Bezeichnung"
        Me.gcolFertDat_FS_Bezeichnung.OptionsColumn.AllowEdit = False
        Me.gcolFertDat_FS_Bezeichnung.OptionsColumn.ReadOnly = True
        Me.gcolFertDat_FS_Bezeichnung.Visible = True
        Me.gcolFertDat_FS_Bezeichnung.Width = 242
        '
        'gcolFertDat_FS_Definition
        '
        Me.gcolFertDat_FS_Definition.Caption = "Definition"
        Me.gcolFertDat_FS_Definition.ColumnEdit = Me.repMemoTexte
        Me.gcolFertDat_FS_Definition.FieldName = "FS_Definition"
        Me.gcolFertDat_FS_Definition.Name = "gcolFertDat_FS_Definition"
        Me.gcolFertDat_FS_Definition.OptionsColumn.AllowEdit = False
        Me.gcolFertDat_FS_Definition.OptionsColumn.ReadOnly = True
        Me.gcolFertDat_FS_Definition.Visible = True
        Me.gcolFertDat_FS_Definition.Width = 169
        '
        'gbFertDat_Status
        '
        Me.gbFertDat_Status.Caption = "Status"
        Me.gbFertDat_Status.Columns.Add(Me.gcolFertDat_Auftragsmenge)
        Me.gbFertDat_Status.Columns.Add(Me.gcolFertDat_Anzahl)
        Me.gbFertDat_Status.Columns.Add(Me.gcolFertDat_Status)
        Me.gbFertDat_Status.Name = "gbFertDat_Status"
        Me.gbFertDat_Status.VisibleIndex = 1
        Me.gbFertDat_Status.Width = 400
        '
        'gcolFertDat_Auftragsmenge
        '
        Me.gcolFertDat_Auftragsmenge.Caption = "Auftragsmenge"
        Me.gcolFertDat_Auftragsmenge.DisplayFormat.FormatString = "n3"
        Me.gcolFertDat_Auftragsmenge.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.gcolFertDat_Auftragsmenge.FieldName = "Auftragsmenge"
        Me.gcolFertDat_Auftragsmenge.Name = "gcolFertDat_Auftragsmenge"
        Me.gcolFertDat_Auftragsmenge.OptionsColumn.AllowEdit = False
        Me.gcolFertDat_Auftragsmenge.OptionsColumn.ReadOnly = True
        Me.gcolFertDat_Auftragsmenge.Visible = True
        Me.gcolFertDat_Auftragsmenge.Width = 132
        '
        'gcolFertDat_Anzahl
        '
        Me.gcolFertDat_Anzahl.Caption = "Anzahl"
        Me.gcolFertDat_Anzahl.DisplayFormat.FormatString = "n3"
        Me.gcolFertDat_Anzahl.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.gcolFertDat_Anzahl.FieldName = "_Anzahl"
        Me.gcolFertDat_Anzahl.Name = "gcolFertDat_Anzahl"
        Me.gcolFertDat_Anzahl.OptionsColumn.AllowEdit = False
        Me.gcolFertDat_Anzahl.OptionsColumn.ReadOnly = True
        Me.gcolFertDat_Anzahl.Visible = True
        Me.gcolFertDat_Anzahl.Width = 132
        '
        'gcolFertDat_Status
        '
        Me.gcolFertDat_Status.Caption = "Status"
        Me.gcolFertDat_Status.ColumnEdit = Me.repFSStatus
        Me.gcolFertDat_Status.FieldName = "Status"
        Me.gcolFertDat_Status.Name = "gcolFertDat_Status"
        Me.gcolFertDat_Status.OptionsColumn.AllowEdit = False
        Me.gcolFertDat_Status.OptionsColumn.ReadOnly = True
        Me.gcolFertDat_Status.Visible = True
        Me.gcolFertDat_Status.Width = 136
        '
        'gvFertigungsdaten_Fehlteile
        '
        Me.gvFertigungsdaten_Fehlteile.Appearance.BandPanel.BackColor = System.Drawing.Color.Gainsboro
        Me.gvFertigungsdaten_Fehlteile.Appearance.BandPanel.Options.UseBackColor = True
        Me.gvFertigungsdaten_Fehlteile.Appearance.GroupPanel.BackColor = System.Drawing.Color.Gainsboro
        Me.gvFertigungsdaten_Fehlteile.Appearance.GroupPanel.Options.UseBackColor = True
        Me.gvFertigungsdaten_Fehlteile.Appearance.HeaderPanel.BackColor = System.Drawing.Color.Gainsboro
        Me.gvFertigungsdaten_Fehlteile.Appearance.HeaderPanel.Options.UseBackColor = True
        Me.gvFertigungsdaten_Fehlteile.Bands.AddRange(New DevExpress.XtraGrid.Views.BandedGrid.GridBand() {Me.gbFertFehl_Auftragsdaten, Me.gbFertFehl_Fertigungsschritte, Me.gbFertFehl_Status})
        Me.gvFertigungsdaten_Fehlteile.Columns.AddRange(New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn() {Me.gcolFertFehl_Auftragsnummer, Me.gcolFertFehl_Auftragsposition, Me.gcolFertFehl_Position, Me.gcolFertFehl_Artikelnummer, Me.gcolFertFehl_Auftragsmenge, Me.gcolFertFehl_FS_Nr, Me.gcolFertFehl_FS_Bezeichnung, Me.gcolFertFehl_FS_Definition, Me.gcolFertFehl_Anzahl, Me.gcolFertFehl_Status})
        Me.gvFertigungsdaten_Fehlteile.DetailHeight = 1200
        Me.gvFertigungsdaten_Fehlteile.GridControl = Me.gDetailansicht
        Me.gvFertigungsdaten_Fehlteile.Name = "gvFertigungsdaten_Fehlteile"
        Me.gvFertigungsdaten_Fehlteile.OptionsBehavior.AutoExpandAllGroups = True
        Me.gvFertigungsdaten_Fehlteile.OptionsPrint.PrintDetails = True
        Me.gvFertigungsdaten_Fehlteile.PaintStyleName = "UltraFlat"
        Me.gvFertigungsdaten_Fehlteile.SortInfo.AddRange(New DevExpress.XtraGrid.Columns.GridColumnSortInfo() {New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.gcolFertFehl_FS_Nr, DevExpress.Data.ColumnSortOrder.Ascending)})
        '
        'gbFertFehl_Auftragsdaten
        '
        Me.gbFertFehl_Auftragsdaten.Caption = "Auftragsdaten"
        Me.gbFertFehl_Auftragsdaten.Columns.Add(Me.gcolFertFehl_Auftragsnummer)
        Me.gbFertFehl_Auftragsdaten.Columns.Add(Me.gcolFertFehl_Auftragsposition)
        Me.gbFertFehl_Auftragsdaten.Columns.Add(Me.gcolFertFehl_Position)
        Me.gbFertFehl_Auftragsdaten.Columns.Add(Me.gcolFertFehl_Artikelnummer)
        Me.gbFertFehl_Auftragsdaten.Name = "gbFertFehl_Auftragsdaten"
        Me.gbFertFehl_Auftragsdaten.Visible = False
        Me.gbFertFehl_Auftragsdaten.VisibleIndex = -1
        Me.gbFertFehl_Auftragsdaten.Width = 440
        '
        'gcolFertFehl_Auftragsnummer
        '
        Me.gcolFertFehl_Auftragsnummer.Caption = "Auftragsnummer"
        Me.gcolFertFehl_Auftragsnummer.FieldName = "Auftragsnummer"
        Me.gcolFertFehl_Auftragsnummer.Name = "gcolFertFehl_Auftragsnummer"
        Me.gcolFertFehl_Auftragsnummer.OptionsColumn.AllowEdit = False
        Me.gcolFertFehl_Auftragsnummer.OptionsColumn.ReadOnly = True
        Me.gcolFertFehl_Auftragsnummer.Visible = True
        Me.gcolFertFehl_Auftragsnummer.Width = 110
        '
        'gcolFertFehl_Auftragsposition
        '
        Me.gcolFertFehl_Auftragsposition.Caption = "Auftragsposition"
        Me.gcolFertFehl_Auftragsposition.FieldName = "Auftragsposition"
        Me.gcolFertFehl_Auftragsposition.Name = "gcolFertFehl_Auftragsposition"
        Me.gcolFertFehl_Auftragsposition.OptionsColumn.AllowEdit = False
        Me.gcolFertFehl_Auftragsposition.OptionsColumn.ReadOnly = True
        Me.gcolFertFehl_Auftragsposition.Visible = True
    End Sub
End Class
