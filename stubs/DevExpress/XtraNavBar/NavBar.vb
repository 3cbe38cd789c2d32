' Stand-in for DevExpress DevExpress.XtraNavBar (the control suite cannot be had here): navigation bar.
' A plain panel: expanded, each group is a header button with one LinkLabel per link below it;
' collapsed (navigation pane), each group is a narrow button that pops up its links as a menu.
' Clicking a link, or NavBarItemLink.PerformClick(), raises LinkClicked with the link. A link dragged with the mouse
' onto another group's button is added to that group (drag and drop allowed, as the suite's default).
Imports DevExpress.Utils

Namespace DevExpress.XtraNavBar

Public Class NavBarControl
    Inherits System.Windows.Forms.Panel
    Implements System.ComponentModel.ISupportInitialize

    Private _Init As Integer
    Private _SchmaleBreite As Integer
    Friend ReadOnly Tipp As New ToolTip()

    Public Sub New()
        Groups = New NavGroupCollection(Me)
        AutoScroll = True
        BorderStyle = BorderStyle.FixedSingle
    End Sub

    Public ReadOnly Property OptionsNavPane As New OptionsNavPane(Me)
    ''' <summary>
    ''' Setting ActiveGroup after initialization neither rebuilds nor shows anything; only EndInit
    ''' reads it, to expand that group, whereas the DevExpress control switches the displayed group
    ''' when it changes.
    ''' </summary>
    Public Property ActiveGroup As NavBarGroup
    Public ReadOnly Property Groups As NavGroupCollection
    ''' <summary>
    ''' Items is a plain collection here: adding an item ties it to no control, and only links
    ''' placed in a group's ItemLinks are ever shown.
    ''' </summary>
    Public ReadOnly Property Items As New NavItemCollection
    Public Event LinkClicked As NavBarLinkEventHandler
    ''' <summary>
    ''' Only the NavigationPane value changes anything here: every other view is drawn as the same
    ''' list of buttons and link labels, unlike the distinct DevExpress paint styles.
    ''' </summary>
    Public Property PaintStyleKind As NavBarViewKind

    Public Overridable Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        _Init += 1
    End Sub
    Public Overridable Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        If _Init > 0 Then _Init -= 1
        If _Init = 0 Then
            If ActiveGroup IsNot Nothing Then ActiveGroup.Expanded = True
            Aufbauen()
        End If
    End Sub

    Friend Sub OnLinkClicked(link As NavBarItemLink)
        RaiseEvent LinkClicked(Me, New NavBarLinkEventArgs(link))
    End Sub

    Private ReadOnly Property Eingeklappt As Boolean
        Get
            Return PaintStyleKind = NavBarViewKind.NavigationPane AndAlso OptionsNavPane.NavPaneState = NavPaneState.Collapsed
        End Get
    End Property

#Region "Anzeige"
    ''' <summary>Rebuilds the buttons and links from the groups (after init, on state changes).</summary>
    Friend Sub Aufbauen()
        If _Init > 0 Then Return
        SuspendLayout()
        For Each g As NavBarGroup In Groups
            g.Ansichten.Clear()
            For Each l As NavBarItemLink In g.ItemLinks
                If l.Item IsNot Nothing Then l.Item.Ansichten.Clear()
            Next
        Next
        Dim alt As Control() = Controls.Cast(Of Control)().ToArray()
        Controls.Clear()
        For Each c As Control In alt
            c.Dispose()
        Next
        Dim y As Integer = 0
        Dim umschalten As New Button() With {.Text = If(Eingeklappt, ">>", "<<"), .Height = 22, .FlatStyle = FlatStyle.Flat}
        AddHandler umschalten.Click, Sub() OptionsNavPane.NavPaneState = If(Eingeklappt, NavPaneState.Expanded, NavPaneState.Collapsed)
        Platzieren(umschalten, y)
        If Eingeklappt Then
            If _SchmaleBreite = 0 Then _SchmaleBreite = Math.Max(Width, 40)
            Width = _SchmaleBreite
        ElseIf PaintStyleKind = NavBarViewKind.NavigationPane Then
            If _SchmaleBreite = 0 Then _SchmaleBreite = Math.Max(Width, 40)
            If OptionsNavPane.ExpandedWidth > 0 Then Width = OptionsNavPane.ExpandedWidth
        End If
        For Each g As NavBarGroup In Groups
            Dim gruppe As NavBarGroup = g
            Dim kopf As Control
            If Eingeklappt Then
                kopf = New SenkrechterKnopf() With {.Bild = g.ImageOptions.SmallImage, .Height = 28 + TextRenderer.MeasureText(g.Caption, Font).Width}
            Else
                kopf = New Button() With {.Height = 26, .TextAlign = ContentAlignment.MiddleLeft, .ImageAlign = ContentAlignment.MiddleLeft, .TextImageRelation = TextImageRelation.ImageBeforeText, .Image = g.ImageOptions.SmallImage}
            End If
            g.Melde(kopf, Tipp)
            If Eingeklappt Then
                AddHandler kopf.Click, Sub() ZeigeMenue(gruppe, kopf)
            Else
                AddHandler kopf.Click, Sub()
                                           ActiveGroup = gruppe
                                           gruppe.Expanded = Not gruppe.Expanded
                                       End Sub
            End If
            Platzieren(kopf, y)
            If Eingeklappt OrElse Not g.Expanded Then Continue For
            For Each l As NavBarItemLink In g.ItemLinks
                If l.Item Is Nothing Then Continue For
                Dim link As NavBarItemLink = l
                Dim ll As New LinkLabel() With {.Height = 20, .AutoEllipsis = True, .TextAlign = ContentAlignment.MiddleLeft}
                AddHandler ll.LinkClicked, Sub() link.PerformClick()
                AddHandler ll.MouseUp, Sub(s, e) Ablegen(link, ll, e)
                l.Item.Melde(ll, Tipp)
                Platzieren(ll, y, 10)
            Next
        Next
        ResumeLayout()
    End Sub

    Private Sub Platzieren(c As Control, ByRef y As Integer, Optional x As Integer = 0)
        c.SetBounds(x, y, Math.Max(ClientSize.Width - x, 20), c.Height)
        c.Anchor = AnchorStyles.Left Or AnchorStyles.Right Or AnchorStyles.Top
        Controls.Add(c)
        y += c.Height
    End Sub

    ''' <summary>The mouse let go after pressing on a link: over another group's button the link is added to that group, the item stays where it was.</summary>
    Private Sub Ablegen(link As NavBarItemLink, von As Control, e As MouseEventArgs)
        Dim ziel As Control = GetChildAtPoint(PointToClient(von.PointToScreen(e.Location)))
        Dim gruppe As NavBarGroup = Groups.FirstOrDefault(Function(g) g.Ansichten.Contains(ziel))
        If e.Button <> MouseButtons.Left OrElse gruppe Is Nothing OrElse gruppe Is link.Group Then Return
        gruppe.ItemLinks.Add(New NavBarItemLink(link.Item))
        AufbauenDanach()
    End Sub

    ''' <summary>Rebuilds once the current click is done, since its link may be among those rebuilt (at once while there is no window).</summary>
    Friend Sub AufbauenDanach()
        If IsHandleCreated Then BeginInvoke(New MethodInvoker(AddressOf Aufbauen)) Else Aufbauen()
    End Sub

    ''' <summary>Collapsed pane: the group's links as a pop-up menu beside its button.</summary>
    Private Sub ZeigeMenue(g As NavBarGroup, neben As Control)
        Dim m As New ContextMenuStrip() With {.ShowItemToolTips = True}
        For Each l As NavBarItemLink In g.ItemLinks
            If l.Item Is Nothing Then Continue For
            Dim link As NavBarItemLink = l
            Dim mi As New ToolStripMenuItem(l.Item.Caption, l.Item.ImageOptions.SmallImage) With {.ToolTipText = l.Item.Hint}
            AddHandler mi.Click, Sub() link.PerformClick()
            m.Items.Add(mi)
        Next
        AddHandler m.Closed, Sub() BeginInvoke(New MethodInvoker(AddressOf m.Dispose))
        m.Show(neben, New Point(neben.Width, 0))
    End Sub
    ''' <summary>Group button of the collapsed pane: image and caption written downwards.</summary>
    Private Class SenkrechterKnopf
        Inherits Control
        Public Bild As Image
        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            e.Graphics.Clear(SystemColors.Control)
            ControlPaint.DrawBorder3D(e.Graphics, ClientRectangle, Border3DStyle.Raised)
            If Bild IsNot Nothing Then e.Graphics.DrawImage(Bild, (Width - 16) \ 2, 4, 16, 16)
            e.Graphics.TranslateTransform((Width + Font.Height) / 2.0F, 24)
            e.Graphics.RotateTransform(90)
            e.Graphics.DrawString(Text, Font, SystemBrushes.ControlText, 0, 0)
        End Sub
        Protected Overrides Sub OnTextChanged(e As EventArgs)
            MyBase.OnTextChanged(e)
            Invalidate()
        End Sub
    End Class
#End Region

End Class

Public Class NavElement
    Inherits System.ComponentModel.Component
    Private _Caption As String
    Private _Hint As String
    Friend ReadOnly Ansichten As New List(Of Control)

    Public ReadOnly Property ImageOptions As New NavElementImageOptions
    Public Property Name As String
    Public Property Tag As Object

    Public Property Caption As String
        Get
            Return _Caption
        End Get
        Set(value As String)
            _Caption = value
            For Each c As Control In Ansichten
                c.Text = value
            Next
            Geaendert()
        End Set
    End Property
    Public Property Hint As String
        Get
            Return _Hint
        End Get
        Set(value As String)
            _Hint = value
            For Each c As Control In Ansichten
                If TypeOf c.Parent Is NavBarControl Then DirectCast(c.Parent, NavBarControl).Tipp.SetToolTip(c, value)
            Next
        End Set
    End Property

    ''' <summary>The same image as ImageOptions.SmallImage; a change shows at once.</summary>
    Public Property SmallImage As Image
        Get
            Return ImageOptions.SmallImage
        End Get
        Set(value As Image)
            ImageOptions.SmallImage = value
            For Each c As Control In Ansichten
                If TypeOf c Is ButtonBase Then DirectCast(c, ButtonBase).Image = value
            Next
        End Set
    End Property

    Protected Overridable Sub Geaendert()
    End Sub

    Friend Sub Melde(c As Control, tipp As ToolTip)
        c.Text = Caption
        tipp.SetToolTip(c, If(String.IsNullOrEmpty(Hint), Caption, Hint))
        Ansichten.Add(c)
    End Sub
End Class

Public Class NavBarGroup
    Inherits NavElement
    Private _Expanded As Boolean
    Public Sub New()
        ItemLinks = New NavLinkCollection(Me)
    End Sub
    Public ReadOnly Property ItemLinks As NavLinkCollection
    Public Property NavBar As NavBarControl
    ''' <summary>A new caption changes the size of the group's button: lay the bar out again.</summary>
    Protected Overrides Sub Geaendert()
        If NavBar IsNot Nothing Then NavBar.Aufbauen()
    End Sub
    Public Property Expanded As Boolean
        Get
            Return _Expanded
        End Get
        Set(value As Boolean)
            If _Expanded = value Then Return
            _Expanded = value
            If NavBar IsNot Nothing Then NavBar.Aufbauen()
        End Set
    End Property
End Class

Public Class NavBarItem
    Inherits NavElement
    Public Sub New()
    End Sub
    Public ReadOnly Property Links As New List(Of NavBarItemLink)
    ''' <summary>Clicks the item's first link.</summary>
    Public Sub PerformClick()
        If Links.Count > 0 Then Links(0).PerformClick()
    End Sub
End Class

Public Class NavBarItemLink
    Public Sub New(item As NavBarItem)
        _Item = item
    End Sub
    Public ReadOnly Property Item As NavBarItem
    Public Property Group As NavBarGroup
    Public ReadOnly Property Caption As String
        Get
            Return If(Item Is Nothing, Nothing, Item.Caption)
        End Get
    End Property
    ''' <summary>Clicks the link as a user would: raises LinkClicked on the group's NavBarControl.</summary>
    Public Sub PerformClick()
        If Group IsNot Nothing AndAlso Group.NavBar IsNot Nothing Then Group.NavBar.OnLinkClicked(Me)
    End Sub
End Class

Public Class NavBarLinkEventArgs
    Inherits System.EventArgs
    Public Sub New(link As NavBarItemLink)
        Me.Link = link
    End Sub
    Public Property Link As NavBarItemLink
End Class

Public Class NavElementImageOptions
    Public Property SmallImage As Image
End Class

Public Class NavGroupCollection
    Inherits DXCollection(Of NavBarGroup)
    Private ReadOnly _NavBar As NavBarControl
    Friend Sub New(navBar As NavBarControl)
        _NavBar = navBar
    End Sub
    ''' <summary>
    ''' Adding a group only links it to the bar; unlike the DevExpress control, the stub does not
    ''' lay itself out again, so a group added after EndInit stays hidden until something else
    ''' triggers Aufbauen.
    ''' </summary>
    Protected Overrides Sub InsertItem(index As Integer, item As NavBarGroup)
        MyBase.InsertItem(index, item)
        If item IsNot Nothing Then item.NavBar = _NavBar
    End Sub
End Class

Public Class NavItemCollection
    Inherits DXCollection(Of NavBarItem)
End Class

Public Class NavLinkCollection
    Inherits DXCollection(Of NavBarItemLink)
    Private ReadOnly _Group As NavBarGroup
    Friend Sub New(group As NavBarGroup)
        _Group = group
    End Sub
    ''' <summary>
    ''' Adding a link after initialization likewise shows nothing until the next rebuild, while
    ''' removing one does rebuild; the DevExpress bar refreshes in both cases.
    ''' </summary>
    Protected Overrides Sub InsertItem(index As Integer, item As NavBarItemLink)
        MyBase.InsertItem(index, item)
        If item Is Nothing Then Return
        item.Group = _Group
        If item.Item IsNot Nothing Then item.Item.Links.Add(item)
    End Sub
    ''' <summary>A removed link leaves its item and the group's pane (laid out again once the current click is done).</summary>
    Protected Overrides Sub RemoveItem(index As Integer)
        Dim item As NavBarItemLink = Me(index)
        MyBase.RemoveItem(index)
        If item Is Nothing Then Return
        item.Group = Nothing
        If item.Item IsNot Nothing Then item.Item.Links.Remove(item)
        If _Group.NavBar IsNot Nothing Then _Group.NavBar.AufbauenDanach()
    End Sub
End Class

Public Class OptionsNavPane
    Private ReadOnly _NavBar As NavBarControl
    Private _State As NavPaneState
    Friend Sub New(navBar As NavBarControl)
        _NavBar = navBar
    End Sub
    Public Property NavPaneState As NavPaneState
        Get
            Return _State
        End Get
        Set(value As NavPaneState)
            If _State = value Then Return
            _State = value
            _NavBar.Aufbauen()
        End Set
    End Property
    Public Property ExpandedWidth As Integer
    ''' <summary>
    ''' PopupFormSize and ShowOverflowButton are stored but never read here: the collapsed pane
    ''' always pops up a plain context menu and shows no overflow button, unlike the DevExpress
    ''' navigation pane.
    ''' </summary>
    Public Property PopupFormSize As Size
    Public Property ShowOverflowButton As Boolean
End Class

Public Enum NavBarViewKind
    [Default]
    NavigationPane
End Enum

Public Enum NavPaneState
    Expanded
    Collapsed
End Enum

Public Delegate Sub NavBarLinkEventHandler(sender As Object, e As NavBarLinkEventArgs)

End Namespace
