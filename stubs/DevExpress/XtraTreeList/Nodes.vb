' Stand-in for DevExpress DevExpress.XtraTreeList.Nodes (the control suite cannot be had here): tree list.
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

Namespace DevExpress.XtraTreeList.Nodes

Public Class TreeListNode
    Default Public Property Item(fieldName As String) As Object
        Get
            Return Nothing
        End Get
        Set(value As Object)
        End Set
    End Property
    Public ReadOnly Property ParentNode As TreeListNode
    Public ReadOnly Property HasChildren As Boolean
    Public ReadOnly Property Nodes As New TreeListNodes
    Public ReadOnly Property RootNode As TreeListNode
    Public Sub ExpandAll()
    End Sub
    Public Property Expanded As Boolean
End Class

Public Class TreeListNodes
    Inherits DXCollection(Of TreeListNode)
End Class

End Namespace
