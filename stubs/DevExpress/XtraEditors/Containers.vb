' Stand-in for DevExpress DevExpress.XtraEditors (the control suite cannot be had here): panel, group box and split container as plain WinForms panels.
Imports System.ComponentModel
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Controls

Namespace DevExpress.XtraEditors

Public Class PanelControl
    Inherits Panel
    Implements ISupportInitialize

    Public ReadOnly Property Appearance As New AppearanceObject
    ''' <summary>
    ''' Stored only, so the frame drawn never changes with it. In DevExpress, NoBorder, Simple and
    ''' the other styles change the border.
    ''' </summary>
    Public Shadows Property BorderStyle As BorderStyles
    Public Property ToolTip As String

    Public Overridable Sub BeginInit() Implements ISupportInitialize.BeginInit
    End Sub

    Public Overridable Sub EndInit() Implements ISupportInitialize.EndInit
    End Sub

    Protected Overrides Sub OnCreateControl()
        MyBase.OnCreateControl()
        ' Appearance is applied once, when the control is created, so later changes to it do not
        ' show. DevExpress repaints on each change.
        Appearance.ApplyTo(Me)
    End Sub

End Class

Public Class GroupControl
    Inherits PanelControl

    Private _showCaption As Boolean = True

    Public ReadOnly Property AppearanceCaption As New AppearanceObject

    Public Property ShowCaption As Boolean
        Get
            Return _showCaption
        End Get
        Set(value As Boolean)
            _showCaption = value
            PerformLayout()
            Invalidate()
        End Set
    End Property

    Protected ReadOnly Property CaptionHeight As Integer
        Get
            Return If(_showCaption, CaptionFont.Height + 6, 0)
        End Get
    End Property

    Private ReadOnly Property CaptionFont As Font
        Get
            Return If(AppearanceCaption.Font, Font)
        End Get
    End Property

    ' The caption takes the top strip; docked children start below it.
    Public Overrides ReadOnly Property DisplayRectangle As Rectangle
        Get
            Dim r As Rectangle = MyBase.DisplayRectangle
            Dim h As Integer = CaptionHeight
            Return New Rectangle(r.X, r.Y + h, r.Width, Math.Max(0, r.Height - h))
        End Get
    End Property

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)
        If Not _showCaption Then Return
        Dim r As New Rectangle(0, 0, Width, CaptionHeight)
        Using b As New SolidBrush(If(AppearanceCaption.BackColor = Color.Empty, SystemColors.ControlLight, AppearanceCaption.BackColor))
            e.Graphics.FillRectangle(b, r)
        End Using
        TextRenderer.DrawText(e.Graphics, Text, CaptionFont, New Rectangle(4, 0, Width - 8, r.Height), If(AppearanceCaption.ForeColor = Color.Empty, ForeColor, AppearanceCaption.ForeColor), TextFormatFlags.VerticalCenter Or TextFormatFlags.Left Or TextFormatFlags.EndEllipsis)
        e.Graphics.DrawRectangle(SystemPens.ControlDark, 0, 0, Width - 1, Height - 1)
    End Sub

    Protected Overrides Sub OnTextChanged(e As EventArgs)
        MyBase.OnTextChanged(e)
        Invalidate()
    End Sub

End Class

Public Class SplitGroupPanel
    Inherits GroupControl

    ''' <summary>
    ''' Stored but never read here, so the layout does not keep a panel at least this size.
    ''' DevExpress enforces it.
    ''' </summary>
    Public Property MinSize As Integer

    Public Sub New()
        ShowCaption = False
    End Sub

End Class

Public Class SplitContainerControl
    Inherits GroupControl

    Private Const SplitterSize As Integer = 5
    Private _horizontal As Boolean = True
    Private _splitterPosition As Integer = 100
    Private _fixedPanel As SplitFixedPanel = SplitFixedPanel.Panel1
    Private _panelVisibility As SplitPanelVisibility = SplitPanelVisibility.Both

    Public ReadOnly Property Panel1 As New SplitGroupPanel
    Public ReadOnly Property Panel2 As New SplitGroupPanel

    Public Sub New()
        ShowCaption = False
        Controls.Add(Panel1)
        Controls.Add(Panel2)
    End Sub

    ' True: Panel1 left of Panel2; False: Panel1 above Panel2.
    Public Property Horizontal As Boolean
        Get
            Return _horizontal
        End Get
        Set(value As Boolean)
            _horizontal = value
            PerformLayout()
        End Set
    End Property

    ' Size of the fixed panel (Panel2 when FixedPanel = Panel2, else Panel1).
    Public Property SplitterPosition As Integer
        Get
            Return _splitterPosition
        End Get
        Set(value As Integer)
            _splitterPosition = value
            PerformLayout()
        End Set
    End Property

    Public Property FixedPanel As SplitFixedPanel
        Get
            Return _fixedPanel
        End Get
        Set(value As SplitFixedPanel)
            _fixedPanel = value
            PerformLayout()
        End Set
    End Property

    Public Property PanelVisibility As SplitPanelVisibility
        Get
            Return _panelVisibility
        End Get
        Set(value As SplitPanelVisibility)
            _panelVisibility = value
            PerformLayout()
        End Set
    End Property

    Protected Overrides Sub OnLayout(e As LayoutEventArgs)
        MyBase.OnLayout(e)
        LayoutPanels()
    End Sub

    Private Sub LayoutPanels()
        If Panel1 Is Nothing OrElse Panel2 Is Nothing Then Return
        Dim r As Rectangle = DisplayRectangle
        Dim show1 As Boolean = _panelVisibility <> SplitPanelVisibility.Panel2
        Dim show2 As Boolean = _panelVisibility <> SplitPanelVisibility.Panel1
        Panel1.Visible = show1
        Panel2.Visible = show2
        If Not show2 Then Panel1.Bounds = r : Return
        If Not show1 Then Panel2.Bounds = r : Return
        ' There is no splitter to drag here, only a fixed 5-pixel gap, whereas in DevExpress the
        ' user can drag the splitter. FixedPanel None is laid out like Panel1; in DevExpress both
        ' panels then resize in proportion.
        Dim total As Integer = Math.Max(0, If(_horizontal, r.Width, r.Height) - SplitterSize)
        Dim pos As Integer = Math.Max(0, Math.Min(_splitterPosition, total))
        Dim first As Integer = If(_fixedPanel = SplitFixedPanel.Panel2, total - pos, pos)
        If _horizontal Then
            Panel1.Bounds = New Rectangle(r.X, r.Y, first, r.Height)
            Panel2.Bounds = New Rectangle(r.X + first + SplitterSize, r.Y, total - first, r.Height)
        Else
            Panel1.Bounds = New Rectangle(r.X, r.Y, r.Width, first)
            Panel2.Bounds = New Rectangle(r.X, r.Y + first + SplitterSize, r.Width, total - first)
        End If
    End Sub

End Class

End Namespace
