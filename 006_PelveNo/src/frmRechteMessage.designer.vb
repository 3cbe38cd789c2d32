<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmRechteMessage
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRechteMessage))
        Me.panelMain = New System.Windows.Forms.Panel()
        Me.lblMessage = New System.Windows.Forms.Label()
        Me.panelBottom = New System.Windows.Forms.Panel()
        Me.panelLeft = New System.Windows.Forms.Panel()
        Me.pbIcon = New System.Windows.Forms.PictureBox()
        Me.panelRight = New System.Windows.Forms.Panel()
        Me.btn3 = New DevExpress.XtraEditors.SimpleButton()
        Me.btn2 = New DevExpress.XtraEditors.SimpleButton()
        Me.btn1 = New DevExpress.XtraEditors.SimpleButton()
        Me.DefaultLookAndFeel = New DevExpress.LookAndFeel.DefaultLookAndFeel(Me.components)
        Me.ImageListBig = New System.Windows.Forms.ImageList(Me.components)
        Me.groupCaption = New DevExpress.XtraEditors.GroupControl()
        Me.panelMain.SuspendLayout()
        Me.panelBottom.SuspendLayout()
        Me.panelLeft.SuspendLayout()
        CType(Me.pbIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelRight.SuspendLayout()
        CType(Me.groupCaption, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.groupCaption.SuspendLayout()
        Me.SuspendLayout()
        '
        'panelMain
        '
        Me.panelMain.Controls.Add(Me.lblMessage)
        Me.panelMain.Controls.Add(Me.panelBottom)
        Me.panelMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelMain.Location = New System.Drawing.Point(10, 30)
        Me.panelMain.Name = "panelMain"
        Me.panelMain.Size = New System.Drawing.Size(384, 152)
        Me.panelMain.TabIndex = 0
        '
        'lblMessage
        '
        Me.lblMessage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblMessage.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMessage.ForeColor = System.Drawing.Color.Navy
        Me.lblMessage.Location = New System.Drawing.Point(0, 0)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(384, 96)
        Me.lblMessage.TabIndex = 1
        Me.lblMessage.Text = "Message"
        Me.lblMessage.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'panelBottom
        '
        Me.panelBottom.Controls.Add(Me.panelLeft)
        Me.panelBottom.Controls.Add(Me.panelRight)
        Me.panelBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.panelBottom.Location = New System.Drawing.Point(0, 96)
        Me.panelBottom.Name = "panelBottom"
        Me.panelBottom.Padding = New System.Windows.Forms.Padding(0, 8, 0, 0)
        Me.panelBottom.Size = New System.Drawing.Size(384, 56)
        Me.panelBottom.TabIndex = 0
        '
        'panelLeft
        '
        Me.panelLeft.Controls.Add(Me.pbIcon)
        Me.panelLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.panelLeft.Location = New System.Drawing.Point(0, 8)
        Me.panelLeft.Name = "panelLeft"
        Me.panelLeft.Size = New System.Drawing.Size(48, 48)
        Me.panelLeft.TabIndex = 1
        '
        'pbIcon
        '
        Me.pbIcon.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pbIcon.Location = New System.Drawing.Point(0, 0)
        Me.pbIcon.Name = "pbIcon"
        Me.pbIcon.Size = New System.Drawing.Size(48, 48)
        Me.pbIcon.TabIndex = 0
        Me.pbIcon.TabStop = False
        '
        'panelRight
        '
        Me.panelRight.Controls.Add(Me.btn3)
        Me.panelRight.Controls.Add(Me.btn2)
        Me.panelRight.Controls.Add(Me.btn1)
        Me.panelRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.panelRight.Location = New System.Drawing.Point(48, 8)
        Me.panelRight.Name = "panelRight"
        Me.panelRight.Size = New System.Drawing.Size(336, 48)
        Me.panelRight.TabIndex = 0
        '
        'btn3
        '
        Me.btn3.Enabled = False
        Me.btn3.Image = CType(resources.GetObject("btn3.Image"), System.Drawing.Image)
        Me.btn3.Location = New System.Drawing.Point(232, 0)
        Me.btn3.Name = "btn3"
        Me.btn3.Size = New System.Drawing.Size(104, 48)
        Me.btn3.TabIndex = 2
        Me.btn3.Text = "btn3"
        '
        'btn2
        '
        Me.btn2.Enabled = False
        Me.btn2.Image = CType(resources.GetObject("btn2.Image"), System.Drawing.Image)
        Me.btn2.Location = New System.Drawing.Point(120, 0)
        Me.btn2.Name = "btn2"
        Me.btn2.Size = New System.Drawing.Size(104, 48)
        Me.btn2.TabIndex = 1
        Me.btn2.Text = "btn2"
        '
        'btn1
        '
        Me.btn1.Enabled = False
        Me.btn1.Image = CType(resources.GetObject("btn1.Image"), System.Drawing.Image)
        Me.btn1.Location = New System.Drawing.Point(8, 0)
        Me.btn1.Name = "btn1"
        Me.btn1.Size = New System.Drawing.Size(104, 48)
        Me.btn1.TabIndex = 0
        Me.btn1.Text = "btn1"
        '
        'DefaultLookAndFeel
        '
        Me.DefaultLookAndFeel.LookAndFeel.SkinName = "Money Twins"
        '
        'ImageListBig
        '
        Me.ImageListBig.ImageStream = CType(resources.GetObject("ImageListBig.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListBig.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListBig.Images.SetKeyName(0, "warning.png")
        Me.ImageListBig.Images.SetKeyName(1, "information.png")
        Me.ImageListBig.Images.SetKeyName(2, "about.png")
        Me.ImageListBig.Images.SetKeyName(3, "disk_yellow.png")
        Me.ImageListBig.Images.SetKeyName(4, "disk_green.png")
        Me.ImageListBig.Images.SetKeyName(5, "disk_blue.png")
        Me.ImageListBig.Images.SetKeyName(6, "disk_blue_error.png")
        Me.ImageListBig.Images.SetKeyName(7, "disk_blue_information.png")
        Me.ImageListBig.Images.SetKeyName(8, "disk_blue_ok.png")
        Me.ImageListBig.Images.SetKeyName(9, "disk_blue_warning.png")
        Me.ImageListBig.Images.SetKeyName(10, "disk_blue_window.png")
        Me.ImageListBig.Images.SetKeyName(11, "disks.png")
        Me.ImageListBig.Images.SetKeyName(12, "door.png")
        Me.ImageListBig.Images.SetKeyName(13, "door2.png")
        Me.ImageListBig.Images.SetKeyName(14, "exit.png")
        Me.ImageListBig.Images.SetKeyName(15, "error.png")
        '
        'groupCaption
        '
        Me.groupCaption.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.groupCaption.Appearance.Options.UseBackColor = True
        Me.groupCaption.AppearanceCaption.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.groupCaption.AppearanceCaption.Options.UseFont = True
        Me.groupCaption.Controls.Add(Me.panelMain)
        Me.groupCaption.Dock = System.Windows.Forms.DockStyle.Fill
        Me.groupCaption.Location = New System.Drawing.Point(0, 0)
        Me.groupCaption.Name = "groupCaption"
        Me.groupCaption.Padding = New System.Windows.Forms.Padding(8)
        Me.groupCaption.Size = New System.Drawing.Size(404, 192)
        Me.groupCaption.TabIndex = 1
        Me.groupCaption.Text = "Caption"
        '
        'frmRechteMessage
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(404, 192)
        Me.Controls.Add(Me.groupCaption)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(404, 192)
        Me.Name = "frmRechteMessage"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Caption"
        Me.panelMain.ResumeLayout(False)
        Me.panelBottom.ResumeLayout(False)
        Me.panelLeft.ResumeLayout(False)
        CType(Me.pbIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelRight.ResumeLayout(False)
        CType(Me.groupCaption, System.ComponentModel.ISupportInitialize).EndInit()
        Me.groupCaption.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents panelMain As Panel
    Friend WithEvents panelBottom As Panel
    Friend WithEvents panelLeft As Panel
    Friend WithEvents pbIcon As PictureBox
    Friend WithEvents panelRight As Panel
    Friend WithEvents btn1 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents lblMessage As Label
    Friend WithEvents btn2 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btn3 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents DefaultLookAndFeel As DevExpress.LookAndFeel.DefaultLookAndFeel
    Friend WithEvents ImageListBig As ImageList
    Friend WithEvents groupCaption As DevExpress.XtraEditors.GroupControl
End Class
