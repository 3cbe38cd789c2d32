' Stand-in for DevExpress DevExpress.XtraBars (the control suite cannot be had here): bar manager and bars.
' Each bar is shown as a WinForms MenuStrip (main menu) or ToolStrip (other bars, status bar) inside
' the manager's BarDockControl of its side; built when the manager's initialisation ends.
Imports System.ComponentModel
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Repository

Namespace DevExpress.XtraBars

Public Class Bar
    Public Sub New()
    End Sub
    Public ReadOnly Property OptionsBar As New BarOptions
    Public Property BarName As String
    Public Property DockCol As Integer
    Public Property DockRow As Integer
    Public Property DockStyle As BarDockStyle = BarDockStyle.Top
    Public Property Text As String
    Public ReadOnly Property LinksPersistInfo As New LinksInfo
    Public Property CanDockStyle As BarCanDockStyle
    Public Property Manager As BarManager
    ''' <summary>The strip showing this bar (Nothing until the manager has built its bars).</summary>
    Public Property Strip As ToolStrip
End Class

Public Class BarDockControl
    Inherits System.Windows.Forms.Control
    Public Sub New()
    End Sub
    Public Property Manager As BarManager

    ''' <summary>Height (top/bottom) follows the strips docked in it.</summary>
    Friend Sub Anpassen()
        Dim summe As Integer = 0
        For Each c As Control In Controls
            summe += c.Height
        Next
        If Dock = DockStyle.Top OrElse Dock = DockStyle.Bottom Then Height = summe Else Width = 0
    End Sub
End Class

Public Class BarDockControls
    Inherits DXCollection(Of BarDockControl)
End Class

Public Class BarManager
    Inherits System.ComponentModel.Component
    Implements System.ComponentModel.ISupportInitialize
    Implements Global.DevExpress.Utils.Menu.IDXMenuManager

    Private _Init As Integer
    Private _Form As Control

    Public Sub New()
        Bars = New Bars(Me)
        Items = New BarManagerItems(Me)
    End Sub
    Public Sub New(container As IContainer)
        Me.New()
        If container IsNot Nothing Then container.Add(Me)
    End Sub

    Public ReadOnly Property DockControls As New BarDockControls
    Public ReadOnly Property Bars As Bars
    Public ReadOnly Property Items As BarManagerItems
    Public Property MaxItemId As Integer
    Public Property StatusBar As Bar
    Public Property MainMenu As Bar
    Public ReadOnly Property RepositoryItems As New RepositoryItemCollection
    Public Event ItemClick As ItemClickEventHandler

    ''' <summary>The form (or container) the bars are shown in.</summary>
    Public Property Form As Control
        Get
            Return _Form
        End Get
        Set(value As Control)
            _Form = value
            ' Outside a BeginInit/EndInit pair, the strips are built at once. Inside one, EndInit
            ' builds them once the count is back to zero.
            If _Init = 0 Then Aufbauen()
        End Set
    End Property

    Public ReadOnly Property IsInitializing As Boolean
        Get
            Return _Init > 0
        End Get
    End Property

    Public Overridable Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        _Init += 1
    End Sub
    Public Overridable Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        If _Init > 0 Then _Init -= 1
        If _Init = 0 Then Aufbauen()
    End Sub

    Friend Sub OnItemClick(e As ItemClickEventArgs)
        RaiseEvent ItemClick(Me, e)
    End Sub

#Region "Strips aufbauen"
    ''' <summary>(Re)creates one strip per bar in the dock control of its side.</summary>
    Public Sub Aufbauen()
        ' Each call disposes the old strips and clears every item's views first, so calling it
        ' again rebuilds everything from scratch. Changes to the Bars or Items collections do not
        ' call it.
        If _Form Is Nothing Then Return
        For Each b As Bar In Bars
            If b.Strip IsNot Nothing Then
                If b.Strip.Parent IsNot Nothing Then b.Strip.Parent.Controls.Remove(b.Strip)
                b.Strip.Dispose()
                b.Strip = Nothing
            End If
        Next
        For Each i As BarItem In Items
            i.Ansichten.Clear()
        Next
        Dim sortiert As List(Of Bar) = Bars.OrderBy(Function(x) x.DockRow).ThenBy(Function(x) x.DockCol).ToList()
        For Each b As Bar In sortiert
            Dim s As ToolStrip
            If b Is MainMenu Then
                s = New MenuStrip()
            Else
                s = New ToolStrip() With {.GripStyle = ToolStripGripStyle.Hidden}
            End If
            s.Name = b.BarName
            s.Text = b.Text
            s.ShowItemToolTips = True
            ' Every DockStyle except Bottom lands at the top in this stub, whereas DevExpress can
            ' also dock bars left or right or let them float.
            s.Dock = If(b.DockStyle = BarDockStyle.Bottom, DockStyle.Bottom, DockStyle.Top)
            ErzeugeAnsichten(s.Items, b.LinksPersistInfo, False)
            b.Strip = s
            Dim ziel As BarDockControl = DockControls.FirstOrDefault(Function(d) d.Dock = s.Dock)
            If ziel Is Nothing Then
                ziel = New BarDockControl() With {.Dock = s.Dock, .Manager = Me}
                DockControls.Add(ziel)
                _Form.Controls.Add(ziel)
                ziel.SendToBack()
            End If
            ziel.Controls.Add(s)
            s.BringToFront()
            AddHandler s.SizeChanged, Sub() ziel.Anpassen()
        Next
        For Each d As BarDockControl In DockControls
            d.Anpassen()
        Next
        Dim frm As Form = TryCast(_Form, Form)
        ' Removing the handler before adding it keeps a rebuild from hooking KeyDown twice.
        If frm IsNot Nothing AndAlso Items.Any(Function(i) i.ItemShortcut IsNot Nothing) Then
            frm.KeyPreview = True
            RemoveHandler frm.KeyDown, AddressOf Form_KeyDown
            AddHandler frm.KeyDown, AddressOf Form_KeyDown
        End If
    End Sub

    ''' <summary>An item's shortcut clicks it wherever the focus is in the form.</summary>
    Private Sub Form_KeyDown(sender As Object, e As KeyEventArgs)
        ' KeyData holds the modifiers too, so Ctrl+S matches only a shortcut of Keys.Control Or
        ' Keys.S.
        Dim item As BarItem = Items.FirstOrDefault(Function(i) i.ItemShortcut IsNot Nothing AndAlso i.ItemShortcut.Key = e.KeyData)
        If item Is Nothing OrElse Not item.Enabled Then Return
        e.Handled = True
        item.PerformClick()
    End Sub

    ''' <summary>Adds the views of the linked items to a strip or drop-down.</summary>
    Friend Sub ErzeugeAnsichten(ziel As ToolStripItemCollection, links As LinksInfo, imMenue As Boolean)
        For Each l As LinkPersistInfo In links
            If l.Item Is Nothing Then Continue For
            ' A group start on the first link adds no separator.
            If l.BeginGroup AndAlso ziel.Count > 0 Then ziel.Add(New ToolStripSeparator())
            For Each v As ToolStripItem In l.Item.NeueAnsichten(imMenue)
                If Not l.Visible Then v.Available = False
                ziel.Add(v)
            Next
        Next
    End Sub
#End Region

End Class

Public Class BarManagerItems
    Inherits DXCollection(Of BarItem)
    Private ReadOnly _Manager As BarManager
    Friend Sub New(manager As BarManager)
        _Manager = manager
    End Sub
    Protected Overrides Sub InsertItem(index As Integer, item As BarItem)
        MyBase.InsertItem(index, item)
        If item IsNot Nothing Then item.Manager = _Manager
    End Sub
End Class

Public Class BarOptions
    Public Property UseWholeRow As Boolean
    Public Property AllowQuickCustomization As Boolean
    Public Property DrawDragBorder As Boolean
    Public Property MultiLine As Boolean
    Public Property DisableCustomization As Boolean
End Class

Public Class Bars
    Inherits DXCollection(Of Bar)
    Private ReadOnly _Manager As BarManager
    Friend Sub New(manager As BarManager)
        _Manager = manager
    End Sub
    Protected Overrides Sub InsertItem(index As Integer, item As Bar)
        MyBase.InsertItem(index, item)
        If item IsNot Nothing Then item.Manager = _Manager
    End Sub
End Class

Public Enum BarCanDockStyle
    Bottom
End Enum

Public Enum BarDockStyle
    None
    Top
    Bottom
End Enum

End Namespace
