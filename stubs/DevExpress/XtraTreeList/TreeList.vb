' Stand-in for DevExpress DevExpress.XtraTreeList, DevExpress.XtraTreeList.StyleFormatConditions (the control suite cannot be had here): tree list.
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

Namespace DevExpress.XtraTreeList

Public Class CustomDrawNodeCellEventArgs
    Inherits System.EventArgs
    Public Property Appearance As AppearanceObject
    Public Property Node As TreeListNode
    Public Property CellText As String
    Public Property CellValue As Object
    Public Property Column As TreeListColumn
End Class

Public Class FocusedNodeChangedEventArgs
    Inherits NodeEventArgs
End Class

Public Class TreeList
    Inherits System.Windows.Forms.Control
    Implements System.ComponentModel.ISupportInitialize
    Implements Global.DevExpress.XtraPrinting.IPrintable
    Public Sub New()
    End Sub
    Public ReadOnly Property Columns As New TreeListColumnCollection
    Public Property FocusedNode As TreeListNode
    Public ReadOnly Property Nodes As New TreeListNodes
    Public ReadOnly Property OptionsView As New TreeListOptionsView
    Public Property DataSource As Object
    Public ReadOnly Property OptionsBehavior As New TreeListOptionsBehavior
    Public Event FocusedNodeChanged As FocusedNodeChangedEventHandler
    Public ReadOnly Property FormatConditions As New Global.DevExpress.XtraTreeList.StyleFormatConditions.StyleFormatConditionCollection
    Public Property KeyFieldName As String
    Public Property ParentFieldName As String
    Public Event CustomDrawNodeCell As CustomDrawNodeCellEventHandler
    Public Property CustomizationFormBounds As Rectangle
    Public ReadOnly Property OptionsFilter As New TreeListOptionsFilter
    Public ReadOnly Property RepositoryItems As New RepositoryItemCollection
    Public Sub RestoreLayoutFromXml(xmlFile As String)
    End Sub
    Public Sub SaveLayoutToXml(xmlFile As String)
    End Sub
    Public Overridable Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
    End Sub
    Public Overridable Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
    End Sub
End Class

Public Class TreeListOptionsBehavior
    Public Property PopulateServiceColumns As Boolean
    Public Property Editable As Boolean
End Class

Public Class TreeListOptionsFilter
    Public Property ShowAllValuesInFilterPopup As Boolean
End Class

Public Class TreeListOptionsView
    Public Property AutoWidth As Boolean
    Public Property EnableAppearanceEvenRow As Boolean
    Public Property EnableAppearanceOddRow As Boolean
    Public Property ShowAutoFilterRow As Boolean
End Class

Public Class NodeEventArgs
    Inherits System.EventArgs
    Public Property Node As TreeListNode
End Class

Public Delegate Sub FocusedNodeChangedEventHandler(sender As Object, e As FocusedNodeChangedEventArgs)

Public Delegate Sub CustomDrawNodeCellEventHandler(sender As Object, e As CustomDrawNodeCellEventArgs)

End Namespace

Namespace DevExpress.XtraTreeList.StyleFormatConditions

Public Class StyleFormatCondition
    Inherits StyleFormatConditionBase
    Public Sub New()
    End Sub
    Public Property Column As TreeListColumn
    Public Property ApplyToRow As Boolean
End Class

Public Class StyleFormatConditionCollection
    Inherits DXCollection(Of Global.DevExpress.XtraTreeList.StyleFormatConditions.StyleFormatCondition)
End Class

End Namespace
