<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWWSLizenzierung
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmWWSLizenzierung))
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.txtKundennummer = New DevExpress.XtraEditors.TextEdit()
        Me.txtKundenname = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl3 = New DevExpress.XtraEditors.LabelControl()
        Me.txtCode1 = New DevExpress.XtraEditors.TextEdit()
        Me.txtCode2 = New DevExpress.XtraEditors.TextEdit()
        Me.txtCode3 = New DevExpress.XtraEditors.TextEdit()
        Me.txtCode4 = New DevExpress.XtraEditors.TextEdit()
        Me.txtCode5 = New DevExpress.XtraEditors.TextEdit()
        Me.txtCode6 = New DevExpress.XtraEditors.TextEdit()
        Me.txtCode8 = New DevExpress.XtraEditors.TextEdit()
        Me.txtCode7 = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl4 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl5 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl6 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl7 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl8 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl9 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl10 = New DevExpress.XtraEditors.LabelControl()
        Me.btnLizenzdatei = New DevExpress.XtraEditors.SimpleButton()
        Me.btnSchliessen = New DevExpress.XtraEditors.SimpleButton()
        Me.btnLizenzieren = New DevExpress.XtraEditors.SimpleButton()
        Me.LabelControl11 = New DevExpress.XtraEditors.LabelControl()
        CType(Me.txtKundennummer.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtKundenname.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCode1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCode2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCode3.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCode4.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCode5.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCode6.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCode8.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCode7.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LabelControl1
        '
        Me.LabelControl1.Appearance.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl1.Location = New System.Drawing.Point(23, 33)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(143, 23)
        Me.LabelControl1.TabIndex = 0
        Me.LabelControl1.Text = "Kundennummer:"
        '
        'LabelControl2
        '
        Me.LabelControl2.Appearance.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl2.Location = New System.Drawing.Point(185, 33)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(119, 23)
        Me.LabelControl2.TabIndex = 1
        Me.LabelControl2.Text = "Kundenname:"
        '
        'txtKundennummer
        '
        Me.txtKundennummer.EditValue = ""
        Me.txtKundennummer.Location = New System.Drawing.Point(23, 71)
        Me.txtKundennummer.Name = "txtKundennummer"
        Me.txtKundennummer.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtKundennummer.Properties.Appearance.Options.UseFont = True
        Me.txtKundennummer.Size = New System.Drawing.Size(143, 30)
        Me.txtKundennummer.TabIndex = 2
        '
        'txtKundenname
        '
        Me.txtKundenname.EditValue = ""
        Me.txtKundenname.Location = New System.Drawing.Point(185, 71)
        Me.txtKundenname.Name = "txtKundenname"
        Me.txtKundenname.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtKundenname.Properties.Appearance.Options.UseFont = True
        Me.txtKundenname.Size = New System.Drawing.Size(453, 30)
        Me.txtKundenname.TabIndex = 3
        '
        'LabelControl3
        '
        Me.LabelControl3.Appearance.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl3.Location = New System.Drawing.Point(23, 135)
        Me.LabelControl3.Name = "LabelControl3"
        Me.LabelControl3.Size = New System.Drawing.Size(97, 23)
        Me.LabelControl3.TabIndex = 4
        Me.LabelControl3.Text = "Lizenzcode:"
        '
        'txtCode1
        '
        Me.txtCode1.EditValue = ""
        Me.txtCode1.Location = New System.Drawing.Point(23, 178)
        Me.txtCode1.Name = "txtCode1"
        Me.txtCode1.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCode1.Properties.Appearance.Options.UseFont = True
        Me.txtCode1.Properties.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCode1.Properties.MaxLength = 6
        Me.txtCode1.Size = New System.Drawing.Size(80, 30)
        Me.txtCode1.TabIndex = 5
        '
        'txtCode2
        '
        Me.txtCode2.EditValue = ""
        Me.txtCode2.Location = New System.Drawing.Point(123, 178)
        Me.txtCode2.Name = "txtCode2"
        Me.txtCode2.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCode2.Properties.Appearance.Options.UseFont = True
        Me.txtCode2.Properties.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCode2.Properties.MaxLength = 6
        Me.txtCode2.Size = New System.Drawing.Size(80, 30)
        Me.txtCode2.TabIndex = 7
        '
        'txtCode3
        '
        Me.txtCode3.EditValue = ""
        Me.txtCode3.Location = New System.Drawing.Point(223, 178)
        Me.txtCode3.Name = "txtCode3"
        Me.txtCode3.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCode3.Properties.Appearance.Options.UseFont = True
        Me.txtCode3.Properties.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCode3.Properties.MaxLength = 6
        Me.txtCode3.Size = New System.Drawing.Size(80, 30)
        Me.txtCode3.TabIndex = 9
        '
        'txtCode4
        '
        Me.txtCode4.EditValue = ""
        Me.txtCode4.Location = New System.Drawing.Point(323, 178)
        Me.txtCode4.Name = "txtCode4"
        Me.txtCode4.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCode4.Properties.Appearance.Options.UseFont = True
        Me.txtCode4.Properties.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCode4.Properties.MaxLength = 4
        Me.txtCode4.Size = New System.Drawing.Size(55, 30)
        Me.txtCode4.TabIndex = 11
        '
        'txtCode5
        '
        Me.txtCode5.EditValue = ""
        Me.txtCode5.Location = New System.Drawing.Point(398, 178)
        Me.txtCode5.Name = "txtCode5"
        Me.txtCode5.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCode5.Properties.Appearance.Options.UseFont = True
        Me.txtCode5.Properties.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCode5.Properties.MaxLength = 4
        Me.txtCode5.Size = New System.Drawing.Size(55, 30)
        Me.txtCode5.TabIndex = 13
        '
        'txtCode6
        '
        Me.txtCode6.EditValue = ""
        Me.txtCode6.Location = New System.Drawing.Point(473, 178)
        Me.txtCode6.Name = "txtCode6"
        Me.txtCode6.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCode6.Properties.Appearance.Options.UseFont = True
        Me.txtCode6.Properties.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCode6.Properties.MaxLength = 3
        Me.txtCode6.Size = New System.Drawing.Size(45, 30)
        Me.txtCode6.TabIndex = 15
        '
        'txtCode8
        '
        Me.txtCode8.EditValue = ""
        Me.txtCode8.Location = New System.Drawing.Point(593, 178)
        Me.txtCode8.Name = "txtCode8"
        Me.txtCode8.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCode8.Properties.Appearance.Options.UseFont = True
        Me.txtCode8.Properties.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCode8.Properties.MaxLength = 3
        Me.txtCode8.Size = New System.Drawing.Size(45, 30)
        Me.txtCode8.TabIndex = 19
        '
        'txtCode7
        '
        Me.txtCode7.EditValue = ""
        Me.txtCode7.Location = New System.Drawing.Point(538, 178)
        Me.txtCode7.Name = "txtCode7"
        Me.txtCode7.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCode7.Properties.Appearance.Options.UseFont = True
        Me.txtCode7.Properties.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCode7.Properties.MaxLength = 2
        Me.txtCode7.Size = New System.Drawing.Size(35, 30)
        Me.txtCode7.TabIndex = 17
        '
        'LabelControl4
        '
        Me.LabelControl4.Appearance.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl4.Location = New System.Drawing.Point(110, 181)
        Me.LabelControl4.Name = "LabelControl4"
        Me.LabelControl4.Size = New System.Drawing.Size(7, 23)
        Me.LabelControl4.TabIndex = 6
        Me.LabelControl4.Text = "-"
        '
        'LabelControl5
        '
        Me.LabelControl5.Appearance.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl5.Location = New System.Drawing.Point(210, 181)
        Me.LabelControl5.Name = "LabelControl5"
        Me.LabelControl5.Size = New System.Drawing.Size(7, 23)
        Me.LabelControl5.TabIndex = 8
        Me.LabelControl5.Text = "-"
        '
        'LabelControl6
        '
        Me.LabelControl6.Appearance.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl6.Location = New System.Drawing.Point(310, 181)
        Me.LabelControl6.Name = "LabelControl6"
        Me.LabelControl6.Size = New System.Drawing.Size(7, 23)
        Me.LabelControl6.TabIndex = 10
        Me.LabelControl6.Text = "-"
        '
        'LabelControl7
        '
        Me.LabelControl7.Appearance.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl7.Location = New System.Drawing.Point(385, 181)
        Me.LabelControl7.Name = "LabelControl7"
        Me.LabelControl7.Size = New System.Drawing.Size(7, 23)
        Me.LabelControl7.TabIndex = 12
        Me.LabelControl7.Text = "-"
        '
        'LabelControl8
        '
        Me.LabelControl8.Appearance.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl8.Location = New System.Drawing.Point(460, 181)
        Me.LabelControl8.Name = "LabelControl8"
        Me.LabelControl8.Size = New System.Drawing.Size(7, 23)
        Me.LabelControl8.TabIndex = 14
        Me.LabelControl8.Text = "-"
        '
        'LabelControl9
        '
        Me.LabelControl9.Appearance.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl9.Location = New System.Drawing.Point(525, 181)
        Me.LabelControl9.Name = "LabelControl9"
        Me.LabelControl9.Size = New System.Drawing.Size(7, 23)
        Me.LabelControl9.TabIndex = 16
        Me.LabelControl9.Text = "-"
        '
        'LabelControl10
        '
        Me.LabelControl10.Appearance.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl10.Location = New System.Drawing.Point(580, 181)
        Me.LabelControl10.Name = "LabelControl10"
        Me.LabelControl10.Size = New System.Drawing.Size(7, 23)
        Me.LabelControl10.TabIndex = 18
        Me.LabelControl10.Text = "-"
        '
        'btnLizenzdatei
        '
        Me.btnLizenzdatei.Appearance.Options.UseTextOptions = True
        Me.btnLizenzdatei.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.btnLizenzdatei.Image = My.Resources.Resources.folder_lock
        Me.btnLizenzdatei.Location = New System.Drawing.Point(23, 246)
        Me.btnLizenzdatei.Name = "btnLizenzdatei"
        Me.btnLizenzdatei.Size = New System.Drawing.Size(104, 48)
        Me.btnLizenzdatei.TabIndex = 22
        Me.btnLizenzdatei.Text = "Lizenzdatei einlesen"
        '
        'btnSchliessen
        '
        Me.btnSchliessen.Image = My.Resources.Resources.delete
        Me.btnSchliessen.Location = New System.Drawing.Point(534, 246)
        Me.btnSchliessen.Name = "btnSchliessen"
        Me.btnSchliessen.Size = New System.Drawing.Size(104, 48)
        Me.btnSchliessen.TabIndex = 21
        Me.btnSchliessen.Text = "Schließen"
        '
        'btnLizenzieren
        '
        Me.btnLizenzieren.Image = My.Resources.Resources.lock_ok
        Me.btnLizenzieren.Location = New System.Drawing.Point(414, 246)
        Me.btnLizenzieren.Name = "btnLizenzieren"
        Me.btnLizenzieren.Size = New System.Drawing.Size(104, 48)
        Me.btnLizenzieren.TabIndex = 20
        Me.btnLizenzieren.Text = "Lizenzieren"
        '
        'LabelControl11
        '
        Me.LabelControl11.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl11.Location = New System.Drawing.Point(137, 145)
        Me.LabelControl11.Name = "LabelControl11"
        Me.LabelControl11.Size = New System.Drawing.Size(240, 13)
        Me.LabelControl11.TabIndex = 23
        Me.LabelControl11.Text = "(springt bei Eingabe automatisch ins nächste Feld)"
        '
        'frmWWSLizenzierung
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(662, 313)
        Me.Controls.Add(Me.LabelControl11)
        Me.Controls.Add(Me.btnLizenzdatei)
        Me.Controls.Add(Me.btnSchliessen)
        Me.Controls.Add(Me.btnLizenzieren)
        Me.Controls.Add(Me.LabelControl10)
        Me.Controls.Add(Me.LabelControl9)
        Me.Controls.Add(Me.LabelControl8)
        Me.Controls.Add(Me.LabelControl7)
        Me.Controls.Add(Me.LabelControl6)
        Me.Controls.Add(Me.LabelControl5)
        Me.Controls.Add(Me.LabelControl4)
        Me.Controls.Add(Me.txtCode7)
        Me.Controls.Add(Me.txtCode8)
        Me.Controls.Add(Me.txtCode6)
        Me.Controls.Add(Me.txtCode5)
        Me.Controls.Add(Me.txtCode4)
        Me.Controls.Add(Me.txtCode3)
        Me.Controls.Add(Me.txtCode2)
        Me.Controls.Add(Me.txtCode1)
        Me.Controls.Add(Me.LabelControl3)
        Me.Controls.Add(Me.txtKundenname)
        Me.Controls.Add(Me.txtKundennummer)
        Me.Controls.Add(Me.LabelControl2)
        Me.Controls.Add(Me.LabelControl1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(670, 340)
        Me.MinimumSize = New System.Drawing.Size(670, 340)
        Me.Name = "frmWWSLizenzierung"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "WWS-Lizenzierung"
        CType(Me.txtKundennummer.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtKundenname.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCode1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCode2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCode3.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCode4.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCode5.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCode6.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCode8.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCode7.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtKundennummer As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtKundenname As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl3 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtCode1 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtCode2 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtCode3 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtCode4 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtCode5 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtCode6 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtCode8 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtCode7 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl4 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl5 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl6 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl7 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl8 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl9 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl10 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents btnLizenzieren As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnSchliessen As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnLizenzdatei As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LabelControl11 As DevExpress.XtraEditors.LabelControl
End Class
