<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmResultList
    Inherits DevExpress.XtraEditors.XtraForm

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.gcResult = New DevExpress.XtraGrid.GridControl()
        Me.gvResult = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colProgrammBezeichnung = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colAnzahlUser = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colErgebnis = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.PanelControl1 = New DevExpress.XtraEditors.PanelControl()
        Me.btnSchließen = New DevExpress.XtraEditors.SimpleButton()
        CType(Me.gcResult, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvResult, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelControl1.SuspendLayout()
        Me.SuspendLayout()
        'gcResult
        Me.gcResult.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gcResult.MainView = Me.gvResult
        Me.gcResult.Name = "gcResult"
        Me.gcResult.Size = New System.Drawing.Size(700, 300)
        Me.gcResult.TabIndex = 0
        Me.gcResult.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvResult})
        'gvResult
        Me.gvResult.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colProgrammBezeichnung, Me.colAnzahlUser, Me.colErgebnis})
        Me.gvResult.GridControl = Me.gcResult
        Me.gvResult.Name = "gvResult"
        Me.gvResult.OptionsBehavior.Editable = False
        Me.gvResult.OptionsView.ShowGroupPanel = False
        'colProgrammBezeichnung
        Me.colProgrammBezeichnung.Caption = "Modul"
        Me.colProgrammBezeichnung.FieldName = "ProgrammBezeichnung"
        Me.colProgrammBezeichnung.Name = "colProgrammBezeichnung"
        Me.colProgrammBezeichnung.Visible = True
        Me.colProgrammBezeichnung.VisibleIndex = 0
        Me.colProgrammBezeichnung.Width = 200
        'colAnzahlUser
        Me.colAnzahlUser.Caption = "Anzahl User"
        Me.colAnzahlUser.FieldName = "AnzahlUser"
        Me.colAnzahlUser.Name = "colAnzahlUser"
        Me.colAnzahlUser.Visible = True
        Me.colAnzahlUser.VisibleIndex = 1
        Me.colAnzahlUser.Width = 90
        'colErgebnis
        Me.colErgebnis.Caption = "Ergebnis"
        Me.colErgebnis.FieldName = "Ergebnis"
        Me.colErgebnis.Name = "colErgebnis"
        Me.colErgebnis.Visible = True
        Me.colErgebnis.VisibleIndex = 2
        Me.colErgebnis.Width = 400
        'PanelControl1
        Me.PanelControl1.Controls.Add(Me.btnSchließen)
        Me.PanelControl1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelControl1.Name = "PanelControl1"
        Me.PanelControl1.Size = New System.Drawing.Size(700, 58)
        Me.PanelControl1.TabIndex = 1
        'btnSchließen
        Me.btnSchließen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSchließen.Location = New System.Drawing.Point(591, 5)
        Me.btnSchließen.Name = "btnSchließen"
        Me.btnSchließen.Size = New System.Drawing.Size(104, 48)
        Me.btnSchließen.TabIndex = 0
        Me.btnSchließen.Text = "Schließen"
        'frmResultList
        Me.ClientSize = New System.Drawing.Size(700, 358)
        Me.Controls.Add(Me.gcResult)
        Me.Controls.Add(Me.PanelControl1)
        Me.Name = "frmResultList"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Ergebnis der Lizenzierung"
        CType(Me.gcResult, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvResult, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelControl1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gcResult As DevExpress.XtraGrid.GridControl
    Friend WithEvents gvResult As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colProgrammBezeichnung As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colAnzahlUser As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colErgebnis As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents PanelControl1 As DevExpress.XtraEditors.PanelControl
    Friend WithEvents btnSchließen As DevExpress.XtraEditors.SimpleButton
End Class
