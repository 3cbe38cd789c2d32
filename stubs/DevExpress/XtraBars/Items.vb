' Stand-in for DevExpress DevExpress.XtraBars (the control suite cannot be had here): bar manager and bar items.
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

Namespace DevExpress.XtraBars

Public Class BarButtonItem
    Inherits BarItem
    Public Sub New()
    End Sub
End Class

Public Class BarCheckItem
    Inherits BarBaseButtonItem
    Public Sub New()
    End Sub
    Public Property Checked As Boolean
    Public Property BindableChecked As Boolean
    Public Event CheckedChanged As ItemClickEventHandler
End Class

Public Class BarEditItem
    Inherits BarItem
    Public Sub New()
    End Sub
    Public Property EditValue As Object
    Public Property Edit As RepositoryItem
    Public Event EditValueChanged As EventHandler
    Public Property EditWidth As Integer
    Public Property EditHeight As Integer
End Class

Public Class BarItem
    Inherits System.ComponentModel.Component
    Public Property Caption As String
    Public Property Id As Integer
    Public Property Name As String
    Public Event ItemClick As ItemClickEventHandler
    Public ReadOnly Property ImageOptions As New BarItemImageOptions
    Public Property PaintStyle As BarItemPaintStyle
    Public Property Glyph As Image
    Public Property Enabled As Boolean = True
    Public Property ItemShortcut As BarShortcut
    Public Property Description As String
    Public Property Hint As String
    Public Sub Refresh()
    End Sub
End Class

Public Class BarItemImageOptions
    Public Property Image As Image
End Class

Public Class BarShortcut
    Public Sub New(key As Keys)
        Me.Key = key
    End Sub
    Public ReadOnly Property Key As Keys
End Class

Public Class BarStaticItem
    Inherits BarItem
    Public Sub New()
    End Sub
End Class

Public Class BarSubItem
    Inherits BarItem
    Public Sub New()
    End Sub
    Public ReadOnly Property LinksPersistInfo As New LinksInfo
End Class

Public Class ItemClickEventArgs
    Inherits System.EventArgs
    Public Sub New(item As BarItem)
        Me.Item = item
    End Sub
    Public Property Item As BarItem
End Class

Public Class LinkPersistInfo
    Public Sub New(item As BarItem)
        Me.Item = item
    End Sub
    Public Sub New(item As BarItem, beginGroup As Boolean)
        Me.Item = item
        Me.BeginGroup = beginGroup
    End Sub
    Public Sub New(userDefine As BarLinkUserDefines, item As BarItem, paintStyle As BarItemPaintStyle)
        Me.Item = item
        Me.PaintStyle = paintStyle
    End Sub
    Public Sub New(userDefine As BarLinkUserDefines, item As BarItem, keyTip As String, beginGroup As Boolean, visible As Boolean, mostRecentlyUsed As Boolean, width As Integer, image As Object, paintStyle As BarItemPaintStyle, Optional itemKeyTip As String = "", Optional dropDownKeyTip As String = "")
        Me.Item = item
        Me.BeginGroup = beginGroup
        Me.Visible = visible
        Me.PaintStyle = paintStyle
    End Sub
    Public Property Item As BarItem
    Public Property BeginGroup As Boolean
    Public Property Visible As Boolean = True
    Public Property PaintStyle As BarItemPaintStyle = BarItemPaintStyle.Standard
End Class

Public Class LinksInfo
    Inherits DXCollection(Of LinkPersistInfo)
End Class

Public Enum BarItemPaintStyle
    Standard
    Caption
    CaptionInMenu
    CaptionGlyph
End Enum

Public Enum BarLinkUserDefines
    None
    PaintStyle
    KeyTip
End Enum

Public Class BarBaseButtonItem
    Inherits BarButtonItem
End Class

Public Delegate Sub ItemClickEventHandler(sender As Object, e As ItemClickEventArgs)

End Namespace
