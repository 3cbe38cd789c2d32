<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmNoLizenz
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNoLizenz))
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.SB_DemoTime_Start = New DevExpress.XtraEditors.SimpleButton()
        Me.SB_Liz_eingeben = New DevExpress.XtraEditors.SimpleButton()
        Me.LC_Infos = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.SB_Troubleshooting = New DevExpress.XtraEditors.SimpleButton()
        Me.SB_LoggedInUsers = New DevExpress.XtraEditors.SimpleButton()
        Me.btnSchließen = New DevExpress.XtraEditors.SimpleButton()
        Me.SuspendLayout()
        '
        'LabelControl2
        '
        Me.LabelControl2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl2.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.LabelControl2.Appearance.Options.UseFont = True
        Me.LabelControl2.Appearance.Options.UseTextOptions = True
        Me.LabelControl2.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.LabelControl2.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.LabelControl2.Location = New System.Drawing.Point(12, 53)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(397, 21)
        Me.LabelControl2.TabIndex = 1
        Me.LabelControl2.Text = "Sie haben nun folgende Möglichkeiten:"
        '
        'SB_DemoTime_Start
        '
        Me.SB_DemoTime_Start.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SB_DemoTime_Start.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.SB_DemoTime_Start.Appearance.Options.UseFont = True
        Me.SB_DemoTime_Start.Location = New System.Drawing.Point(37, 80)
        Me.SB_DemoTime_Start.Name = "SB_DemoTime_Start"
        Me.SB_DemoTime_Start.Size = New System.Drawing.Size(344, 35)
        Me.SB_DemoTime_Start.TabIndex = 2
        Me.SB_DemoTime_Start.Text = "Testzeitraum (1 Monat) starten"
        '
        'SB_Liz_eingeben
        '
        Me.SB_Liz_eingeben.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SB_Liz_eingeben.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.SB_Liz_eingeben.Appearance.Options.UseFont = True
        Me.SB_Liz_eingeben.Location = New System.Drawing.Point(37, 125)
        Me.SB_Liz_eingeben.Name = "SB_Liz_eingeben"
        Me.SB_Liz_eingeben.Size = New System.Drawing.Size(344, 35)
        Me.SB_Liz_eingeben.TabIndex = 3
        Me.SB_Liz_eingeben.Text = "Lizenzierung (Lizenzdatei einlesen)"
        '
        'LC_Infos
        '
        Me.LC_Infos.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LC_Infos.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.LC_Infos.Appearance.Options.UseFont = True
        Me.LC_Infos.Appearance.Options.UseTextOptions = True
        Me.LC_Infos.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.LC_Infos.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.LC_Infos.Location = New System.Drawing.Point(12, 172)
        Me.LC_Infos.Name = "LC_Infos"
        Me.LC_Infos.Size = New System.Drawing.Size(381, 222)
        Me.LC_Infos.TabIndex = 4
        Me.LC_Infos.Text = resources.GetString("LC_Infos.Text")
        '
        'LabelControl1
        '
        Me.LabelControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl1.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.LabelControl1.Appearance.Options.UseFont = True
        Me.LabelControl1.Appearance.Options.UseTextOptions = True
        Me.LabelControl1.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.LabelControl1.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.LabelControl1.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.LabelControl1.Location = New System.Drawing.Point(12, 6)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(381, 43)
        Me.LabelControl1.TabIndex = 22
        Me.LabelControl1.Text = "Standard Text Standard Text Standard Text" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Standard Text Standar" &
    "d Text Standard Text"
        '
        'SB_Troubleshooting
        '
        Me.SB_Troubleshooting.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.SB_Troubleshooting.Appearance.Options.UseTextOptions = True
        Me.SB_Troubleshooting.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.SB_Troubleshooting.ImageOptions.Image = Global.ValbeRix.My.Resources.Resources.doctor
        Me.SB_Troubleshooting.Location = New System.Drawing.Point(95, 402)
        Me.SB_Troubleshooting.Name = "SB_Troubleshooting"
        Me.SB_Troubleshooting.Size = New System.Drawing.Size(139, 48)
        Me.SB_Troubleshooting.TabIndex = 24
        Me.SB_Troubleshooting.Text = "Problemanalyse (Admin)"
        Me.SB_Troubleshooting.Visible = False
        '
        'SB_LoggedInUsers
        '
        Me.SB_LoggedInUsers.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.SB_LoggedInUsers.ImageOptions.Image = CType(resources.GetObject("SB_LoggedInUsers.ImageOptions.Image"), System.Drawing.Image)
        Me.SB_LoggedInUsers.Location = New System.Drawing.Point(12, 402)
        Me.SB_LoggedInUsers.Name = "SB_LoggedInUsers"
        Me.SB_LoggedInUsers.Size = New System.Drawing.Size(155, 48)
        Me.SB_LoggedInUsers.TabIndex = 23
        Me.SB_LoggedInUsers.Text = "Angemeldete Benutzer"
        Me.SB_LoggedInUsers.Visible = False
        '
        'btnSchließen
        '
        Me.btnSchließen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSchließen.ImageOptions.Image = CType(resources.GetObject("btnSchließen.ImageOptions.Image"), System.Drawing.Image)
        Me.btnSchließen.Location = New System.Drawing.Point(289, 402)
        Me.btnSchließen.Name = "btnSchließen"
        Me.btnSchließen.Size = New System.Drawing.Size(104, 48)
        Me.btnSchließen.TabIndex = 21
        Me.btnSchließen.Text = "Schließen"
        '
        'frmNoLizenz
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(405, 462)
        Me.ControlBox = False
        Me.Controls.Add(Me.SB_Troubleshooting)
        Me.Controls.Add(Me.SB_LoggedInUsers)
        Me.Controls.Add(Me.LabelControl1)
        Me.Controls.Add(Me.btnSchließen)
        Me.Controls.Add(Me.LC_Infos)
        Me.Controls.Add(Me.SB_Liz_eingeben)
        Me.Controls.Add(Me.SB_DemoTime_Start)
        Me.Controls.Add(Me.LabelControl2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmNoLizenz"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Keine gültige Lizenz gefunden"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents SB_DemoTime_Start As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SB_Liz_eingeben As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LC_Infos As DevExpress.XtraEditors.LabelControl
    Friend WithEvents btnSchließen As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents SB_LoggedInUsers As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SB_Troubleshooting As DevExpress.XtraEditors.SimpleButton
End Class
