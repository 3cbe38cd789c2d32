<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStatus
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmStatus))
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar2 = New DevExpress.XtraBars.Bar()
        Me.btnSchließen = New DevExpress.XtraBars.BarButtonItem()
        Me.btnSpeichern = New DevExpress.XtraBars.BarButtonItem()
        Me.btnHinzufügen = New DevExpress.XtraBars.BarButtonItem()
        Me.btnLöschen = New DevExpress.XtraBars.BarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.gvStatus = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.gcolID = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcolStatus = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.gcStatus = New DevExpress.XtraGrid.GridControl()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gcStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BarManager1
        '
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar2})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.btnSchließen, Me.btnSpeichern, Me.btnHinzufügen, Me.btnLöschen})
        Me.BarManager1.MainMenu = Me.Bar2
        Me.BarManager1.MaxItemId = 4
        '
        'Bar2
        '
        Me.Bar2.BarName = "Main menu"
        Me.Bar2.DockCol = 0
        Me.Bar2.DockRow = 0
        Me.Bar2.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar2.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.btnSchließen, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.btnSpeichern, "", True, True, True, 0, Nothing, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.btnHinzufügen, "", True, True, True, 0, Nothing, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.btnLöschen, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph)})
        Me.Bar2.OptionsBar.MultiLine = True
        Me.Bar2.OptionsBar.UseWholeRow = True
        Me.Bar2.Text = "Main menu"
        '
        'btnSchließen
        '
        Me.btnSchließen.Caption = "Schließen"
        Me.btnSchließen.Glyph = CType(resources.GetObject("btnSchließen.Glyph"), System.Drawing.Image)
        Me.btnSchließen.Id = 0
        Me.btnSchließen.Name = "btnSchließen"
        '
        'btnSpeichern
        '
        Me.btnSpeichern.Caption = "Speichern"
        Me.btnSpeichern.Glyph = CType(resources.GetObject("btnSpeichern.Glyph"), System.Drawing.Image)
        Me.btnSpeichern.Id = 1
        Me.btnSpeichern.Name = "btnSpeichern"
        '
        'btnHinzufügen
        '
        Me.btnHinzufügen.Caption = "Neuer Status"
        Me.btnHinzufügen.Glyph = CType(resources.GetObject("btnHinzufügen.Glyph"), System.Drawing.Image)
        Me.btnHinzufügen.Id = 2
        Me.btnHinzufügen.Name = "btnHinzufügen"
        '
        'btnLöschen
        '
        Me.btnLöschen.Caption = "Löschen"
        Me.btnLöschen.Glyph = CType(resources.GetObject("btnLöschen.Glyph"), System.Drawing.Image)
        Me.btnLöschen.Id = 3
        Me.btnLöschen.Name = "btnLöschen"
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Size = New System.Drawing.Size(292, 60)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 273)
        Me.barDockControlBottom.Size = New System.Drawing.Size(292, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 60)
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 213)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(292, 60)
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 213)
        '
        'gvStatus
        '
        Me.gvStatus.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.gcolID, Me.gcolStatus})
        Me.gvStatus.GridControl = Me.gcStatus
        Me.gvStatus.Name = "gvStatus"
        Me.gvStatus.OptionsCustomization.AllowFilter = False
        Me.gvStatus.OptionsCustomization.AllowGroup = False
        Me.gvStatus.OptionsView.ShowGroupPanel = False
        '
        'gcolID
        '
        Me.gcolID.Caption = "ID"
        Me.gcolID.FieldName = "ID"
        Me.gcolID.Name = "gcolID"
        '
        'gcolStatus
        '
        Me.gcolStatus.Caption = "Status"
        Me.gcolStatus.FieldName = "Status"
        Me.gcolStatus.Name = "gcolStatus"
        Me.gcolStatus.Visible = True
        Me.gcolStatus.VisibleIndex = 0
        '
        'gcStatus
        '
        Me.gcStatus.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gcStatus.EmbeddedNavigator.Buttons.CancelEdit.Visible = False
        Me.gcStatus.EmbeddedNavigator.Buttons.Edit.Enabled = False
        Me.gcStatus.EmbeddedNavigator.Buttons.Edit.Visible = False
        Me.gcStatus.EmbeddedNavigator.Buttons.Remove.Tag = ""
        Me.gcStatus.EmbeddedNavigator.Buttons.Remove.Visible = False
        Me.gcStatus.Location = New System.Drawing.Point(0, 60)
        Me.gcStatus.MainView = Me.gvStatus
        Me.gcStatus.MenuManager = Me.BarManager1
        Me.gcStatus.Name = "gcStatus"
        Me.gcStatus.Size = New System.Drawing.Size(292, 213)
        Me.gcStatus.TabIndex = 4
        Me.gcStatus.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvStatus})
        '
        'frmStatus
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(292, 273)
        Me.Controls.Add(Me.gcStatus)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximumSize = New System.Drawing.Size(300, 300)
        Me.MinimumSize = New System.Drawing.Size(300, 300)
        Me.Name = "frmStatus"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Statusverwaltung"
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvStatus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gcStatus, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar2 As DevExpress.XtraBars.Bar
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents btnSchließen As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnSpeichern As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents gcStatus As DevExpress.XtraGrid.GridControl
    Friend WithEvents gvStatus As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents btnHinzufügen As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnLöschen As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents gcolID As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents gcolStatus As DevExpress.XtraGrid.Columns.GridColumn
End Class
