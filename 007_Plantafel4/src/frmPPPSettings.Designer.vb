<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPPPSettings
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPPPSettings))
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar2 = New DevExpress.XtraBars.Bar()
        Me.btnSchließen = New DevExpress.XtraBars.BarButtonItem()
        Me.btnSpeichern = New DevExpress.XtraBars.BarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.btnPPPPfad = New DevExpress.XtraEditors.ButtonEdit()
        Me.gcPPPPfad = New DevExpress.XtraEditors.GroupControl()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnPPPPfad.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gcPPPPfad, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gcPPPPfad.SuspendLayout()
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
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.btnSchließen, Me.btnSpeichern})
        Me.BarManager1.MainMenu = Me.Bar2
        Me.BarManager1.MaxItemId = 2
        '
        'Bar2
        '
        Me.Bar2.BarName = "Hauptmenü"
        Me.Bar2.DockCol = 0
        Me.Bar2.DockRow = 0
        Me.Bar2.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar2.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.btnSchließen), New DevExpress.XtraBars.LinkPersistInfo(Me.btnSpeichern)})
        Me.Bar2.OptionsBar.MultiLine = True
        Me.Bar2.OptionsBar.UseWholeRow = True
        Me.Bar2.Text = "Hauptmenü"
        '
        'btnSchließen
        '
        Me.btnSchließen.Caption = "Schließen"
        Me.btnSchließen.Glyph = CType(resources.GetObject("btnSchließen.Glyph"), System.Drawing.Image)
        Me.btnSchließen.Id = 0
        Me.btnSchließen.Name = "btnSchließen"
        Me.btnSchließen.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'btnSpeichern
        '
        Me.btnSpeichern.Caption = "Speichern"
        Me.btnSpeichern.Glyph = CType(resources.GetObject("btnSpeichern.Glyph"), System.Drawing.Image)
        Me.btnSpeichern.Id = 1
        Me.btnSpeichern.Name = "btnSpeichern"
        Me.btnSpeichern.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Size = New System.Drawing.Size(292, 26)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 69)
        Me.barDockControlBottom.Size = New System.Drawing.Size(292, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 26)
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 43)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(292, 26)
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 43)
        '
        'btnPPPPfad
        '
        Me.btnPPPPfad.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnPPPPfad.Location = New System.Drawing.Point(2, 21)
        Me.btnPPPPfad.MenuManager = Me.BarManager1
        Me.btnPPPPfad.Name = "btnPPPPfad"
        Me.btnPPPPfad.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.btnPPPPfad.Size = New System.Drawing.Size(288, 20)
        Me.btnPPPPfad.TabIndex = 4
        '
        'gcPPPPfad
        '
        Me.gcPPPPfad.Controls.Add(Me.btnPPPPfad)
        Me.gcPPPPfad.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gcPPPPfad.Location = New System.Drawing.Point(0, 26)
        Me.gcPPPPfad.Name = "gcPPPPfad"
        Me.gcPPPPfad.Size = New System.Drawing.Size(292, 43)
        Me.gcPPPPfad.TabIndex = 5
        Me.gcPPPPfad.Text = "Pfad der PPP.exe"
        '
        'frmPPPSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(292, 69)
        Me.Controls.Add(Me.gcPPPPfad)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmPPPSettings"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "PPP Pfad"
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnPPPPfad.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gcPPPPfad, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gcPPPPfad.ResumeLayout(False)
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
    Friend WithEvents btnPPPPfad As DevExpress.XtraEditors.ButtonEdit
    Friend WithEvents gcPPPPfad As DevExpress.XtraEditors.GroupControl
End Class
