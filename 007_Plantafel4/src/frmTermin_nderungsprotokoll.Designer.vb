<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTerminänderungsprotokoll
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTerminänderungsprotokoll))
        Me.gcTerminänderungsprotokoll = New DevExpress.XtraGrid.GridControl()
        Me.gvTerminänderungsprotokoll = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.gcolÄnderungsdatum = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcolBenutzer = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcolAuftragsnummer = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcolPosition = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcolTerminart = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcolTerminalt = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcolTerminneu = New DevExpress.XtraGrid.Columns.GridColumn()
        CType(Me.gcTerminänderungsprotokoll, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvTerminänderungsprotokoll, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gcTerminänderungsprotokoll
        '
        Me.gcTerminänderungsprotokoll.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gcTerminänderungsprotokoll.Location = New System.Drawing.Point(0, 0)
        Me.gcTerminänderungsprotokoll.MainView = Me.gvTerminänderungsprotokoll
        Me.gcTerminänderungsprotokoll.Name = "gcTerminänderungsprotokoll"
        Me.gcTerminänderungsprotokoll.Size = New System.Drawing.Size(932, 396)
        Me.gcTerminänderungsprotokoll.TabIndex = 0
        Me.gcTerminänderungsprotokoll.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvTerminänderungsprotokoll})
        '
        'gvTerminänderungsprotokoll
        '
        Me.gvTerminänderungsprotokoll.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.gcolÄnderungsdatum, Me.gcolBenutzer, Me.gcolAuftragsnummer, Me.gcolPosition, Me.gcolTerminart, Me.gcolTerminalt, Me.gcolTerminneu})
        Me.gvTerminänderungsprotokoll.GridControl = Me.gcTerminänderungsprotokoll
        Me.gvTerminänderungsprotokoll.Name = "gvTerminänderungsprotokoll"
        Me.gvTerminänderungsprotokoll.OptionsView.AllowCellMerge = True
        Me.gvTerminänderungsprotokoll.OptionsView.EnableAppearanceEvenRow = True
        Me.gvTerminänderungsprotokoll.OptionsView.EnableAppearanceOddRow = True
        Me.gvTerminänderungsprotokoll.OptionsView.ShowAutoFilterRow = True
        Me.gvTerminänderungsprotokoll.OptionsView.ShowGroupPanel = False
        Me.gvTerminänderungsprotokoll.SortInfo.AddRange(New DevExpress.XtraGrid.Columns.GridColumnSortInfo() {New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.gcolÄnderungsdatum, DevExpress.Data.ColumnSortOrder.Ascending)})
        '
        'gcolÄnderungsdatum
        '
        Me.gcolÄnderungsdatum.Caption = "Änderungsdatum"
        Me.gcolÄnderungsdatum.DisplayFormat.FormatString = "dd.MM.yyyy HH:mm:ss"
        Me.gcolÄnderungsdatum.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.gcolÄnderungsdatum.FieldName = "Änderungsdatum"
        Me.gcolÄnderungsdatum.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.gcolÄnderungsdatum.Name = "gcolÄnderungsdatum"
        Me.gcolÄnderungsdatum.OptionsColumn.AllowEdit = False
        Me.gcolÄnderungsdatum.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.False
        Me.gcolÄnderungsdatum.OptionsColumn.ReadOnly = True
        Me.gcolÄnderungsdatum.Visible = True
        Me.gcolÄnderungsdatum.VisibleIndex = 3
        '
        'gcolBenutzer
        '
        Me.gcolBenutzer.Caption = "Benutzer"
        Me.gcolBenutzer.FieldName = "Benutzer"
        Me.gcolBenutzer.Name = "gcolBenutzer"
        Me.gcolBenutzer.OptionsColumn.AllowEdit = False
        Me.gcolBenutzer.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.True
        Me.gcolBenutzer.OptionsColumn.ReadOnly = True
        Me.gcolBenutzer.Visible = True
        Me.gcolBenutzer.VisibleIndex = 4
        '
        'gcolAuftragsnummer
        '
        Me.gcolAuftragsnummer.Caption = "Auftragsnummer"
        Me.gcolAuftragsnummer.FieldName = "Auftragsnummer"
        Me.gcolAuftragsnummer.Name = "gcolAuftragsnummer"
        Me.gcolAuftragsnummer.OptionsColumn.AllowEdit = False
        Me.gcolAuftragsnummer.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.True
        Me.gcolAuftragsnummer.OptionsColumn.ReadOnly = True
        Me.gcolAuftragsnummer.Visible = True
        Me.gcolAuftragsnummer.VisibleIndex = 0
        '
        'gcolPosition
        '
        Me.gcolPosition.Caption = "Position"
        Me.gcolPosition.FieldName = "Position"
        Me.gcolPosition.Name = "gcolPosition"
        Me.gcolPosition.OptionsColumn.AllowEdit = False
        Me.gcolPosition.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.True
        Me.gcolPosition.OptionsColumn.ReadOnly = True
        Me.gcolPosition.Visible = True
        Me.gcolPosition.VisibleIndex = 1
        '
        'gcolTerminart
        '
        Me.gcolTerminart.Caption = "Terminart"
        Me.gcolTerminart.FieldName = "Terminart"
        Me.gcolTerminart.Name = "gcolTerminart"
        Me.gcolTerminart.OptionsColumn.AllowEdit = False
        Me.gcolTerminart.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.True
        Me.gcolTerminart.OptionsColumn.ReadOnly = True
        Me.gcolTerminart.Visible = True
        Me.gcolTerminart.VisibleIndex = 2
        '
        'gcolTerminalt
        '
        Me.gcolTerminalt.Caption = "Alter Termin"
        Me.gcolTerminalt.DisplayFormat.FormatString = "dd.MM.yyyy HH:mm:ss"
        Me.gcolTerminalt.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.gcolTerminalt.FieldName = "Terminalt"
        Me.gcolTerminalt.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.gcolTerminalt.Name = "gcolTerminalt"
        Me.gcolTerminalt.OptionsColumn.AllowEdit = False
        Me.gcolTerminalt.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.True
        Me.gcolTerminalt.OptionsColumn.ReadOnly = True
        Me.gcolTerminalt.Visible = True
        Me.gcolTerminalt.VisibleIndex = 5
        '
        'gcolTerminneu
        '
        Me.gcolTerminneu.Caption = "Neuer Termin"
        Me.gcolTerminneu.DisplayFormat.FormatString = "dd.MM.yyyy HH:mm:ss"
        Me.gcolTerminneu.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.gcolTerminneu.FieldName = "Terminneu"
        Me.gcolTerminneu.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.gcolTerminneu.Name = "gcolTerminneu"
        Me.gcolTerminneu.OptionsColumn.AllowEdit = False
        Me.gcolTerminneu.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.True
        Me.gcolTerminneu.OptionsColumn.ReadOnly = True
        Me.gcolTerminneu.Visible = True
        Me.gcolTerminneu.VisibleIndex = 6
        '
        'frmTerminänderungsprotokoll
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(932, 396)
        Me.Controls.Add(Me.gcTerminänderungsprotokoll)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmTerminänderungsprotokoll"
        Me.Text = "Terminänderungsprotokoll"
        CType(Me.gcTerminänderungsprotokoll, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvTerminänderungsprotokoll, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents gcTerminänderungsprotokoll As DevExpress.XtraGrid.GridControl
    Friend WithEvents gvTerminänderungsprotokoll As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents gcolÄnderungsdatum As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gcolBenutzer As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gcolAuftragsnummer As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gcolPosition As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gcolTerminart As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gcolTerminalt As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gcolTerminneu As DevExpress.XtraGrid.Columns.GridColumn
End Class
