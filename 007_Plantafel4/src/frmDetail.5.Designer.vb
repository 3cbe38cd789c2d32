Partial Class frmDetail
    Inherits DevExpress.XtraEditors.XtraForm

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart5()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDetail))
        Dim StyleFormatCondition2 As DevExpress.XtraGrid.StyleFormatCondition = New DevExpress.XtraGrid.StyleFormatCondition()
        Me.gbProdAuftr_Bemerkungen.Name = "gbProdAuftr_Bemerkungen"
        Me.gbProdAuftr_Bemerkungen.VisibleIndex = 3
        Me.gbProdAuftr_Bemerkungen.Width = 350
        '
        'gcolProdAuft_Bemerkungen1
        '
        Me.gcolProdAuft_Bemerkungen1.Caption = "Bemerkungen1"
        Me.gcolProdAuft_Bemerkungen1.FieldName = "Bemerkungen1"
        Me.gcolProdAuft_Bemerkungen1.Name = "gcolProdAuft_Bemerkungen1"
        Me.gcolProdAuft_Bemerkungen1.OptionsColumn.AllowEdit = False
        Me.gcolProdAuft_Bemerkungen1.OptionsColumn.ReadOnly = True
        Me.gcolProdAuft_Bemerkungen1.Visible = True
        Me.gcolProdAuft_Bemerkungen1.Width = 175
        '
        'gcolProdAuft_Bemerkungen2
        '
        Me.gcolProdAuft_Bemerkungen2.Caption = "Bemerkungen2"
        Me.gcolProdAuft_Bemerkungen2.FieldName = "Bemerkungen2"
        Me.gcolProdAuft_Bemerkungen2.Name = "gcolProdAuft_Bemerkungen2"
        Me.gcolProdAuft_Bemerkungen2.OptionsColumn.AllowEdit = False
        Me.gcolProdAuft_Bemerkungen2.OptionsColumn.ReadOnly = True
        Me.gcolProdAuft_Bemerkungen2.Visible = True
        Me.gcolProdAuft_Bemerkungen2.Width = 175
        '
        'gcolProdAuft_Bemerkungen3
        '
        Me.gcolProdAuft_Bemerkungen3.Caption = "Bemerkungen3"
        Me.gcolProdAuft_Bemerkungen3.FieldName = "Bemerkungen3"
        Me.gcolProdAuft_Bemerkungen3.Name = "gcolProdAuft_Bemerkungen3"
        Me.gcolProdAuft_Bemerkungen3.OptionsColumn.AllowEdit = False
        Me.gcolProdAuft_Bemerkungen3.OptionsColumn.ReadOnly = True
        Me.gcolProdAuft_Bemerkungen3.RowIndex = 1
        Me.gcolProdAuft_Bemerkungen3.Visible = True
        Me.gcolProdAuft_Bemerkungen3.Width = 350
        '
        'gcolProdAuft_Bezeichnung_Englisch
        '
        Me.gcolProdAuft_Bezeichnung_Englisch.Caption = "Bezeichnung_Englisch"
        Me.gcolProdAuft_Bezeichnung_Englisch.ColumnEdit = Me.repMemoTexte
        Me.gcolProdAuft_Bezeichnung_Englisch.FieldName = "Bezeichnung_Englisch"
        Me.gcolProdAuft_Bezeichnung_Englisch.Name = "gcolProdAuft_Bezeichnung_Englisch"
        Me.gcolProdAuft_Bezeichnung_Englisch.OptionsColumn.AllowEdit = False
        Me.gcolProdAuft_Bezeichnung_Englisch.OptionsColumn.ReadOnly = True
        Me.gcolProdAuft_Bezeichnung_Englisch.Visible = True
        '
        'gcolProdAuft_Bezeichnung_Französisch
        '
        Me.gcolProdAuft_Bezeichnung_Französisch.Caption = "Bezeichnung_Französisch"
        Me.gcolProdAuft_Bezeichnung_Französisch.ColumnEdit = Me.repMemoTexte
        Me.gcolProdAuft_Bezeichnung_Französisch.FieldName = "Bezeichnung_Französisch"
        Me.gcolProdAuft_Bezeichnung_Französisch.Name = "gcolProdAuft_Bezeichnung_Französisch"
        Me.gcolProdAuft_Bezeichnung_Französisch.OptionsColumn.AllowEdit = False
        Me.gcolProdAuft_Bezeichnung_Französisch.OptionsColumn.ReadOnly = True
        Me.gcolProdAuft_Bezeichnung_Französisch.Visible = True
        '
        'gcol_Relevanz
        '
        Me.gcol_Relevanz.Caption = "Relevanz"
        Me.gcol_Relevanz.ColumnEdit = Me.repRelevanz
        Me.gcol_Relevanz.FieldName = "Relevanz"
        Me.gcol_Relevanz.Name = "gcol_Relevanz"
        Me.gcol_Relevanz.Visible = True
        Me.gcol_Relevanz.VisibleIndex = 4
        Me.gcol_Relevanz.Width = 360
        '
        'repRelevanz
        '
        Me.repRelevanz.AutoHeight = False
        Me.repRelevanz.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.repRelevanz.Items.AddRange(New DevExpress.XtraEditors.Controls.ImageComboBoxItem() {New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Keine", 0, -1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Bestellung", 1, -1)})
        Me.repRelevanz.Name = "repRelevanz"
        '
        'lcMain
        '
        Me.lcMain.Controls.Add(Me.gTermine)
        Me.lcMain.Controls.Add(Me.gDetailansicht)
        Me.lcMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lcMain.Location = New System.Drawing.Point(0, 26)
        Me.lcMain.Name = "lcMain"
        Me.lcMain.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Drawing.Rectangle(794, 358, 250, 350)
        Me.lcMain.OptionsView.UseDefaultDragAndDropRendering = False
        Me.lcMain.Root = Me.lcgMain
        Me.lcMain.Size = New System.Drawing.Size(1128, 540)
        Me.lcMain.TabIndex = 4
        Me.lcMain.Text = "LayoutControl1"
        '
        'gTermine
        '
        Me.gTermine.Location = New System.Drawing.Point(25, 45)
        Me.gTermine.MainView = Me.gvTermine
        Me.gTermine.Name = "gTermine"
        Me.gTermine.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.repBasis, Me.repRelevanz})
        Me.gTermine.Size = New System.Drawing.Size(1078, 145)
        Me.gTermine.TabIndex = 9
        Me.gTermine.UseEmbeddedNavigator = True
        Me.gTermine.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvTermine})
        '
        'gvTermine
        '
        Me.gvTermine.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.gcol_Bezeichnung, Me.gcol_Basis, Me.gcol_BasisDatum, Me.gcol_ErgebnisDatum, Me.gcol_PlusMinusTage, Me.gcol_Relevanz, Me.gcol_Sortierung})
        StyleFormatCondition2.Appearance.BackColor = System.Drawing.Color.LightSkyBlue
        StyleFormatCondition2.Appearance.Options.UseBackColor = True
        StyleFormatCondition2.ApplyToRow = True
        StyleFormatCondition2.Column = Me.gcol_Relevanz
        StyleFormatCondition2.Condition = DevExpress.XtraGrid.FormatConditionEnum.Equal
        StyleFormatCondition2.Value1 = 1
        Me.gvTermine.FormatConditions.AddRange(New DevExpress.XtraGrid.StyleFormatCondition() {StyleFormatCondition2})
        Me.gvTermine.GridControl = Me.gTermine
        Me.gvTermine.Name = "gvTermine"
        Me.gvTermine.OptionsBehavior.Editable = False
        Me.gvTermine.OptionsCustomization.AllowFilter = False
        Me.gvTermine.OptionsCustomization.AllowGroup = False
        Me.gvTermine.OptionsCustomization.AllowSort = False
        Me.gvTermine.OptionsView.ShowGroupPanel = False
        Me.gvTermine.SortInfo.AddRange(New DevExpress.XtraGrid.Columns.GridColumnSortInfo() {New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.gcol_Sortierung, DevExpress.Data.ColumnSortOrder.Ascending)})
        '
        'gcol_Bezeichnung
        '
        Me.gcol_Bezeichnung.Caption = "Bezeichnung"
        Me.gcol_Bezeichnung.FieldName = "Bezeichnung"
        Me.gcol_Bezeichnung.Name = "gcol_Bezeichnung"
        Me.gcol_Bezeichnung.Visible = True
        Me.gcol_Bezeichnung.VisibleIndex = 0
        Me.gcol_Bezeichnung.Width = 330
        '
        'gcol_Basis
        '
        Me.gcol_Basis.Caption = "Basis"
        Me.gcol_Basis.ColumnEdit = Me.repBasis
        Me.gcol_Basis.FieldName = "Basis"
        Me.gcol_Basis.Name = "gcol_Basis"
        Me.gcol_Basis.Visible = True
        Me.gcol_Basis.VisibleIndex = 1
        Me.gcol_Basis.Width = 248
        '
        'repBasis
        '
        Me.repBasis.AutoHeight = False
        Me.repBasis.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.repBasis.Items.AddRange(New DevExpress.XtraEditors.Controls.ImageComboBoxItem() {New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Tagesdatum", 0, -1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Liefertermin", 1, -1)})
        Me.repBasis.Name = "repBasis"
        '
        'gcol_BasisDatum
        '
        Me.gcol_BasisDatum.Caption = "Liefertermin / Tagesdatum"
        Me.gcol_BasisDatum.FieldName = "BasisDatum"
        Me.gcol_BasisDatum.Name = "gcol_BasisDatum"
        Me.gcol_BasisDatum.Visible = True
        Me.gcol_BasisDatum.VisibleIndex = 2
        Me.gcol_BasisDatum.Width = 357
        '
        'gcol_ErgebnisDatum
        '
        Me.gcol_ErgebnisDatum.Caption = "Stichtag"
        Me.gcol_ErgebnisDatum.FieldName = "ErgebnisDatum"
        Me.gcol_ErgebnisDatum.Name = "gcol_ErgebnisDatum"
        Me.gcol_ErgebnisDatum.Visible = True
        Me.gcol_ErgebnisDatum.VisibleIndex = 3
        Me.gcol_ErgebnisDatum.Width = 357
        '
        'gcol_PlusMinusTage
        '
        Me.gcol_PlusMinusTage.Caption = "Basis +/- X Tage"
        Me.gcol_PlusMinusTage.FieldName = "PlusMinusTage"
        Me.gcol_PlusMinusTage.Name = "gcol_PlusMinusTage"
        '
        'gcol_Sortierung
        '
        Me.gcol_Sortierung.Caption = "Sortierung"
        Me.gcol_Sortierung.FieldName = "Sortierung"
        Me.gcol_Sortierung.Name = "gcol_Sortierung"
        '
        'lcgMain
        '
        Me.lcgMain.CustomizationFormText = "LayoutControlGroup1"
        Me.lcgMain.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.lcgMain.GroupBordersVisible = False
        Me.lcgMain.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.lciDetailansicht, Me.lcgTermine, Me.SplitterItem1})
        Me.lcgMain.Name = "Root"
        Me.lcgMain.Size = New System.Drawing.Size(1128, 540)
        Me.lcgMain.TextVisible = False
        '
        'lciDetailansicht
        '
        Me.lciDetailansicht.Control = Me.gDetailansicht
        Me.lciDetailansicht.CustomizationFormText = "LayoutControlItem1"
        Me.lciDetailansicht.Location = New System.Drawing.Point(0, 201)
        Me.lciDetailansicht.Name = "lciDetailansicht"
        Me.lciDetailansicht.Size = New System.Drawing.Size(1108, 319)
        Me.lciDetailansicht.TextSize = New System.Drawing.Size(0, 0)
        Me.lciDetailansicht.TextVisible = False
        '
        'lcgTermine
        '
        Me.lcgTermine.CustomizationFormText = "Variable Termine"
        Me.lcgTermine.ExpandButtonVisible = True
        Me.lcgTermine.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.lciTermine})
        Me.lcgTermine.Location = New System.Drawing.Point(0, 0)
        Me.lcgTermine.Name = "lcgTermine"
        Me.lcgTermine.Size = New System.Drawing.Size(1108, 195)
        Me.lcgTermine.Text = "Variable Termine"
        '
        'lciTermine
        '
        Me.lciTermine.Control = Me.gTermine
        Me.lciTermine.CustomizationFormText = "lciTermine"
        Me.lciTermine.Location = New System.Drawing.Point(0, 0)
        Me.lciTermine.MaxSize = New System.Drawing.Size(0, 150)
        Me.lciTermine.MinSize = New System.Drawing.Size(1, 1)
        Me.lciTermine.Name = "lciTermine"
        Me.lciTermine.Size = New System.Drawing.Size(1082, 149)
        Me.lciTermine.SizeConstraintsType = DevExpress.XtraLayout.SizeConstraintsType.Custom
        Me.lciTermine.TextSize = New System.Drawing.Size(0, 0)
        Me.lciTermine.TextVisible = False
        '
        'SplitterItem1
        '
        Me.SplitterItem1.AllowHotTrack = True
        Me.SplitterItem1.CustomizationFormText = "SplitterItem1"
        Me.SplitterItem1.Location = New System.Drawing.Point(0, 195)
        Me.SplitterItem1.Name = "SplitterItem1"
        Me.SplitterItem1.Size = New System.Drawing.Size(1108, 6)
        '
        'icRückstand
        '
        Me.icRückstand.ImageStream = CType(resources.GetObject("icRückstand.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        '
        'Bar1
        '
        Me.Bar1.BarName = "Befehle"
        Me.Bar1.DockCol = 0
        Me.Bar1.DockRow = 1
        Me.Bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar1.OptionsBar.MultiLine = True
        Me.Bar1.OptionsBar.UseWholeRow = True
        Me.Bar1.Text = "Befehle"
        '
        'frmDetail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1128, 588)
        Me.Controls.Add(Me.lcMain)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmDetail"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Detailansicht"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.gvArtikel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.repMemoTexte, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.repKommStatus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.icKommProgress, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.repFertigungsstatus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.icStatus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gDetailansicht, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvDetailansicht, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.repKW, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.repBasiswert, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.repFSStatus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.icAbteilung, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.repLagertyp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.icLagerTyp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.repEbene, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.repHatBestellungen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.icBestellungen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.repHatProduktionsaufträge, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.icProduktionsaufträge, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.repHatLagerbestand, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.icLagerbestand, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvBestand, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvLagerbestand, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvFertigungsdaten, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvFertigungsdaten_Fehlteile, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvBestellungen_Verkaufsprodukt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvBestellungen_Fehlteile, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvFehlteile, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvFertigungsschritte, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvProduktionsauftrag, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.repRelevanz, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lcMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.lcMain.ResumeLayout(False)
        CType(Me.gTermine, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvTermine, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.repBasis, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lcgMain, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciDetailansicht, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lcgTermine, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciTermine, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SplitterItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.icRückstand, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
