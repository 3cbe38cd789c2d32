<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmVariableTermine
    Inherits DevExpress.XtraEditors.XtraForm

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmVariableTermine))
        Me.gTermine = New DevExpress.XtraGrid.GridControl()
        Me.gvTermine = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.gcol_Bezeichnung = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcol_Basis = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.repBasis = New DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox()
        Me.gcol_BasisDatum = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcol_ErgebnisDatum = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcol_Typ = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcol_PlusMinusTage = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcol_Relevanz = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.repRelevanz = New DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox()
        Me.gcol_Sortierung = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.btnAbbrechen = New DevExpress.XtraEditors.SimpleButton()
        Me.btnSave = New DevExpress.XtraEditors.SimpleButton()
        CType(Me.gTermine, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvTermine, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.repBasis, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.repRelevanz, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gTermine
        '
        Me.gTermine.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gTermine.Location = New System.Drawing.Point(0, 0)
        Me.gTermine.MainView = Me.gvTermine
        Me.gTermine.Name = "gTermine"
        Me.gTermine.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.repBasis, Me.repRelevanz})
        Me.gTermine.Size = New System.Drawing.Size(842, 443)
        Me.gTermine.TabIndex = 0
        Me.gTermine.UseEmbeddedNavigator = True
        Me.gTermine.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvTermine})
        '
        'gvTermine
        '
        Me.gvTermine.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.gcol_Bezeichnung, Me.gcol_Basis, Me.gcol_BasisDatum, Me.gcol_ErgebnisDatum, Me.gcol_Typ, Me.gcol_PlusMinusTage, Me.gcol_Relevanz, Me.gcol_Sortierung})
        Me.gvTermine.GridControl = Me.gTermine
        Me.gvTermine.Name = "gvTermine"
        Me.gvTermine.SortInfo.AddRange(New DevExpress.XtraGrid.Columns.GridColumnSortInfo() {New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.gcol_Sortierung, DevExpress.Data.ColumnSortOrder.Ascending)})
        '
        'gcol_Bezeichnung
        '
        Me.gcol_Bezeichnung.Caption = "Bezeichnung"
        Me.gcol_Bezeichnung.FieldName = "Bezeichnung"
        Me.gcol_Bezeichnung.Name = "gcol_Bezeichnung"
        Me.gcol_Bezeichnung.Visible = True
        Me.gcol_Bezeichnung.VisibleIndex = 0
        '
        'gcol_Basis
        '
        Me.gcol_Basis.Caption = "Basis"
        Me.gcol_Basis.ColumnEdit = Me.repBasis
        Me.gcol_Basis.FieldName = "Basis"
        Me.gcol_Basis.Name = "gcol_Basis"
        Me.gcol_Basis.Visible = True
        Me.gcol_Basis.VisibleIndex = 1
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
        Me.gcol_BasisDatum.Caption = "BasisDatum"
        Me.gcol_BasisDatum.FieldName = "BasisDatum"
        Me.gcol_BasisDatum.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.gcol_BasisDatum.Name = "gcol_BasisDatum"
        '
        'gcol_ErgebnisDatum
        '
        Me.gcol_ErgebnisDatum.Caption = "ErgebnisDatum"
        Me.gcol_ErgebnisDatum.FieldName = "ErgebnisDatum"
        Me.gcol_ErgebnisDatum.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.gcol_ErgebnisDatum.Name = "gcol_ErgebnisDatum"
        '
        'gcol_Typ
        '
        Me.gcol_Typ.Caption = "Typ"
        Me.gcol_Typ.FieldName = "Typ"
        Me.gcol_Typ.Name = "gcol_Typ"
        Me.gcol_Typ.Visible = True
        Me.gcol_Typ.VisibleIndex = 2
        '
        'gcol_PlusMinusTage
        '
        Me.gcol_PlusMinusTage.Caption = "Basis +/- X Tage"
        Me.gcol_PlusMinusTage.FieldName = "PlusMinusTage"
        Me.gcol_PlusMinusTage.Name = "gcol_PlusMinusTage"
        Me.gcol_PlusMinusTage.Visible = True
        Me.gcol_PlusMinusTage.VisibleIndex = 3
        '
        'gcol_Relevanz
        '
        Me.gcol_Relevanz.Caption = "Relevanz"
        Me.gcol_Relevanz.ColumnEdit = Me.repRelevanz
        Me.gcol_Relevanz.FieldName = "Relevanz"
        Me.gcol_Relevanz.Name = "gcol_Relevanz"
        Me.gcol_Relevanz.Visible = True
        Me.gcol_Relevanz.VisibleIndex = 4
        '
        'repRelevanz
        '
        Me.repRelevanz.AutoHeight = False
        Me.repRelevanz.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.repRelevanz.Items.AddRange(New DevExpress.XtraEditors.Controls.ImageComboBoxItem() {New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Keine", 0, -1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Bestellung", 1, -1)})
        Me.repRelevanz.Name = "repRelevanz"
        '
        'gcol_Sortierung
        '
        Me.gcol_Sortierung.Caption = "Sortierung"
        Me.gcol_Sortierung.FieldName = "Sortierung"
        Me.gcol_Sortierung.Name = "gcol_Sortierung"
        Me.gcol_Sortierung.Visible = True
        Me.gcol_Sortierung.VisibleIndex = 5
        '
        'btnAbbrechen
        '
        Me.btnAbbrechen.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnAbbrechen.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.btnAbbrechen.Location = New System.Drawing.Point(0, 466)
        Me.btnAbbrechen.Name = "btnAbbrechen"
        Me.btnAbbrechen.Size = New System.Drawing.Size(842, 23)
        Me.btnAbbrechen.TabIndex = 2
        Me.btnAbbrechen.Text = "Abbrechen"
        '
        'btnSave
        '
        Me.btnSave.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnSave.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.btnSave.Location = New System.Drawing.Point(0, 443)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(842, 23)
        Me.btnSave.TabIndex = 3
        Me.btnSave.Text = "Speichern"
        '
        'frmVariableTermine
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(842, 489)
        Me.Controls.Add(Me.gTermine)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnAbbrechen)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmVariableTermine"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Variable Termine"
        CType(Me.gTermine, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvTermine, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.repBasis, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.repRelevanz, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents gTermine As DevExpress.XtraGrid.GridControl
    Friend WithEvents gvTermine As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents btnAbbrechen As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnSave As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents gcol_Bezeichnung As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gcol_Basis As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents repBasis As DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox
    Friend WithEvents gcol_BasisDatum As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gcol_ErgebnisDatum As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gcol_PlusMinusTage As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gcol_Relevanz As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents repRelevanz As DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox
    Friend WithEvents gcol_Sortierung As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gcol_Typ As DevExpress.XtraGrid.Columns.GridColumn
End Class
