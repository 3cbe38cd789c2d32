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

Public Class Bar
    Public Sub New()
    End Sub
    Public ReadOnly Property OptionsBar As New BarOptions
    Public Property BarName As String
    Public Property DockCol As Integer
    Public Property DockRow As Integer
    Public Property DockStyle As BarDockStyle
    Public Property Text As String
    Public ReadOnly Property LinksPersistInfo As New LinksInfo
    Public Property CanDockStyle As BarCanDockStyle
End Class

Public Class BarDockControl
    Inherits System.Windows.Forms.Control
    Public Sub New()
    End Sub
    Public Property Manager As BarManager
End Class

Public Class BarDockControls
    Inherits DXCollection(Of BarDockControl)
End Class

Public Class BarManager
    Inherits System.ComponentModel.Component
    Implements System.ComponentModel.ISupportInitialize
    Implements Global.DevExpress.Utils.Menu.IDXMenuManager
    Public Sub New()
    End Sub
    Public Sub New(container As IContainer)
        If container IsNot Nothing Then container.Add(Me)
    End Sub
    Public ReadOnly Property DockControls As New BarDockControls
    Public ReadOnly Property Bars As New Bars
    Public Property Form As Control
    Public ReadOnly Property Items As New BarManagerItems
    Public Property MaxItemId As Integer
    Public Property StatusBar As Bar
    Public Property MainMenu As Bar
    Public ReadOnly Property RepositoryItems As New RepositoryItemCollection
    Public Overridable Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
    End Sub
    Public Overridable Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
    End Sub
End Class

Public Class BarManagerItems
    Inherits DXCollection(Of BarItem)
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
