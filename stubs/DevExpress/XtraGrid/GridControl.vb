' Stand-in for DevExpress DevExpress.XtraGrid (the control suite cannot be had here): grid control, views, columns, options.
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

Namespace DevExpress.XtraGrid

Public Class BaseViewCollection
    Inherits DXCollection(Of BaseView)
End Class

Public Class ControlNavigator
    Public ReadOnly Property Buttons As New NavigatorButtons
    Public Property TextStringFormat As String
    Public ReadOnly Property Appearance As New AppearanceObject
    Public ReadOnly Property CustomButtons As NavigatorCustomButtons
        Get
            Return Buttons.CustomButtons
        End Get
    End Property
End Class

Public Class GridControl
    Inherits System.Windows.Forms.Control
    Implements System.ComponentModel.ISupportInitialize
    Implements Global.DevExpress.XtraPrinting.IPrintable
    Public Sub New()
    End Sub
    Public ReadOnly Property EmbeddedNavigator As New ControlNavigator
    Public Property DataSource As Object
    Public ReadOnly Property Views As New BaseViewCollection
    Public Property MainView As BaseView
    Public ReadOnly Property ViewCollection As New ViewRepositoryCollection
    Public ReadOnly Property RepositoryItems As New RepositoryItemCollection
    Public Property MenuManager As IDXMenuManager
    Public ReadOnly Property LevelTree As New GridLevelTree
    Public Property UseEmbeddedNavigator As Boolean
    Public Sub ExportToXls(filePath As String)
    End Sub
    Public Sub ExportToXlsx(filePath As String)
    End Sub
    Public Sub Print()
    End Sub
    Public Event ViewRegistered As ViewOperationEventHandler
    Public Overridable Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
    End Sub
    Public Overridable Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
    End Sub
End Class

Public Class GridLevelNode
    Public Sub New()
    End Sub
    Public Property LevelTemplate As BaseView
    Public Property RelationName As String
    Public ReadOnly Property Nodes As New GridLevelNodeCollection
End Class

Public Class GridLevelNodeCollection
    Inherits DXCollection(Of GridLevelNode)
    Public Overloads Function Add(relationName As String, template As BaseView) As GridLevelNode
        Dim node As New GridLevelNode With {.RelationName = relationName, .LevelTemplate = template}
        Add(node)
        Return node
    End Function
End Class

Public Class GridLevelTree
    Public ReadOnly Property Nodes As New GridLevelNodeCollection
End Class

Public Class ViewOperationEventArgs
    Inherits System.EventArgs
    Public Sub New(view As BaseView)
        Me.View = view
    End Sub
    Public Property View As BaseView
End Class

Public Class ViewRepositoryCollection
    Inherits DXCollection(Of BaseView)
End Class

Public Delegate Sub ViewOperationEventHandler(sender As Object, e As ViewOperationEventArgs)

End Namespace
