' Stand-in for DevExpress DevExpress.XtraNavBar (the control suite cannot be had here): navigation bar.
Imports System.ComponentModel
Imports System.Drawing.Printing
Imports System.Collections.Specialized
Imports System.IO
Imports DevExpress.Data
Imports DevExpress.LookAndFeel
Imports DevExpress.Skins
Imports DevExpress.UserSkins
Imports DevExpress.Utils
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Mask
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Card
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraLayout
Imports DevExpress.XtraNavBar
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraTab
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Columns
Imports DevExpress.XtraTreeList.Nodes
Imports DevExpress.XtraTreeList.StyleFormatConditions

Namespace DevExpress.XtraNavBar

Public Class NavBarControl
    Inherits System.Windows.Forms.Control
    Implements System.ComponentModel.ISupportInitialize
    Public Sub New()
    End Sub
    Public ReadOnly Property OptionsNavPane As New OptionsNavPane
    Public Property ActiveGroup As NavBarGroup
    Public ReadOnly Property Groups As New NavGroupCollection
    Public ReadOnly Property Items As New NavItemCollection
    Public Event LinkClicked As NavBarLinkEventHandler
    Public Property PaintStyleKind As NavBarViewKind
    Public Overridable Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
    End Sub
    Public Overridable Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
    End Sub
End Class

Public Class NavBarGroup
    Inherits NavElement
    Public Sub New()
    End Sub
    Public ReadOnly Property ItemLinks As New NavLinkCollection
    Public Property Expanded As Boolean
End Class

Public Class NavBarItem
    Inherits NavElement
    Public Sub New()
    End Sub
End Class

Public Class NavBarItemLink
    Public Sub New(item As NavBarItem)
        _Item = item
    End Sub
    Public ReadOnly Property Item As NavBarItem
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
End Class

Public Class NavItemCollection
    Inherits DXCollection(Of NavBarItem)
End Class

Public Class NavLinkCollection
    Inherits DXCollection(Of NavBarItemLink)
End Class

Public Class OptionsNavPane
    Public Property NavPaneState As NavPaneState
    Public Property ExpandedWidth As Integer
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

Public Class NavElement
    Inherits System.ComponentModel.Component
    Public Property Caption As String
    Public ReadOnly Property ImageOptions As New NavElementImageOptions
    Public Property Name As String
    Public Property Hint As String
    Public Property Tag As Object
    Public Property SmallImage As Image
        Get
            Return ImageOptions.SmallImage
        End Get
        Set(value As Image)
            ImageOptions.SmallImage = value
        End Set
    End Property
End Class

Public Delegate Sub NavBarLinkEventHandler(sender As Object, e As NavBarLinkEventArgs)

End Namespace
