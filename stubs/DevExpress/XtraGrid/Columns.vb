' Stand-in for DevExpress DevExpress.XtraGrid, DevExpress.XtraGrid.Columns, DevExpress.XtraGrid.Views.BandedGrid, DevExpress.XtraGrid.Views.Base (the control suite cannot be had here): grid control, views, columns, options.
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

Public Class GridColumnSummaryItem
    Inherits GridSummaryItem
    Public Sub New()
    End Sub
    Public Sub New(summaryType As SummaryItemType)
        MyBase.New(summaryType, "", "")
    End Sub
    Public Sub New(summaryType As SummaryItemType, fieldName As String, displayFormat As String)
        MyBase.New(summaryType, fieldName, displayFormat)
    End Sub
End Class

Public Class GridColumnSummaryItemCollection
    Inherits DXCollection(Of GridSummaryItem)
End Class

Public Class GridGroupSummaryItem
    Inherits GridSummaryItem
    Public Sub New()
    End Sub
    Public Sub New(summaryType As SummaryItemType, fieldName As String, showInGroupColumnFooter As GridColumn, displayFormat As String)
        MyBase.New(summaryType, fieldName, displayFormat)
        Me.ShowInGroupColumnFooter = showInGroupColumnFooter
    End Sub
    Public Property ShowInGroupColumnFooter As GridColumn
End Class

Public Class GridGroupSummaryItemCollection
    Inherits DXCollection(Of GridSummaryItem)
End Class

Public Class GridSummaryItem
    Public Sub New()
    End Sub
    Public Sub New(summaryType As SummaryItemType, fieldName As String, displayFormat As String)
        Me.SummaryType = summaryType
        Me.FieldName = fieldName
        Me.DisplayFormat = displayFormat
    End Sub
    Public Property SummaryType As SummaryItemType = SummaryItemType.None
    Public Property FieldName As String = ""
    Public Property DisplayFormat As String = ""
End Class

End Namespace

Namespace DevExpress.XtraGrid.Columns

Public Class GridColumn
    Inherits System.ComponentModel.Component
    Public Sub New()
    End Sub
    Public ReadOnly Property OptionsColumn As New OptionsColumn
    Public Property Caption As String
    Public Property FieldName As String
    Public Property Name As String
    Public Property Visible As Boolean = True
    Public Property VisibleIndex As Integer = -1
    Public Property Width As Integer
    Public ReadOnly Property AppearanceCell As New AppearanceObject
    Public ReadOnly Property DisplayFormat As New FormatInfo
    Public Property ColumnEdit As RepositoryItem
    Public Property SortMode As ColumnSortMode
    Public ReadOnly Property AppearanceHeader As New AppearanceObject
    Public Property FilterMode As ColumnFilterMode
    Public ReadOnly Property Summary As New GridColumnSummaryItemCollection
    Public Property SortOrder As ColumnSortOrder
    Public Property ShowButtonMode As ShowButtonModeEnum
    Public Property ToolTip As String
    Public ReadOnly Property AbsoluteIndex As Integer
    Public Property Tag As Object
End Class

Public Class GridColumnCollection
    Inherits DXCollection(Of GridColumn)
    Default Public Overloads ReadOnly Property Item(fieldName As String) As GridColumn
        Get
            Return ColumnByFieldName(fieldName)
        End Get
    End Property
    Public Function ColumnByFieldName(fieldName As String) As GridColumn
        For Each c As GridColumn In Me
            If String.Equals(c.FieldName, fieldName, StringComparison.Ordinal) Then Return c
        Next
        Return Nothing
    End Function
End Class

Public Class GridColumnSortInfo
    Public Sub New(column As GridColumn, sortOrder As ColumnSortOrder)
        Me.Column = column
        Me.SortOrder = sortOrder
    End Sub
    Public Property Column As GridColumn
    Public Property SortOrder As ColumnSortOrder
End Class

Public Class GridColumnSortInfoCollection
    Inherits DXCollection(Of GridColumnSortInfo)
End Class

Public Class OptionsColumn
    Public Property AllowEdit As Boolean
    Public Property [ReadOnly] As Boolean
    Public Property AllowFocus As Boolean
    Public Property AllowMerge As DefaultBoolean
    Public Property FixedWidth As Boolean
    Public Property AllowSize As Boolean
    Public Property ShowInCustomizationForm As Boolean
End Class

End Namespace

Namespace DevExpress.XtraGrid.Views.BandedGrid

Public Class BandedGridColumn
    Inherits GridColumn
    Public Sub New()
    End Sub
    Public Property RowIndex As Integer
End Class

Public Class GridBand
    Inherits System.ComponentModel.Component
    Public Sub New()
    End Sub
    Public ReadOnly Property Columns As New GridBandColumnCollection
    Public Property Name As String
    Public Property Width As Integer
    Public Property Caption As String
    Public Property VisibleIndex As Integer
    Public Property MinWidth As Integer
    Public Property Visible As Boolean = True
End Class

Public Class GridBandCollection
    Inherits DXCollection(Of GridBand)
End Class

Public Class GridBandColumnCollection
    Inherits DXCollection(Of BandedGridColumn)
End Class

End Namespace

Namespace DevExpress.XtraGrid.Views.Base

Public Class ColumnViewOptionsFind
    Public Property AlwaysVisible As Boolean
End Class

Public Class ColumnViewOptionsBehavior
    Public Property Editable As Boolean
    Public Property [ReadOnly] As Boolean
End Class

Public Class ColumnViewOptionsSelection
    Public Property EnableAppearanceFocusedCell As Boolean
    Public Property EnableAppearanceHideSelection As Boolean
End Class

Public Class ColumnViewOptionsView
    Public Property ShowFilterPanelMode As ShowFilterPanelMode
    Public Property EnableAppearanceEvenRow As Boolean
    Public Property EnableAppearanceOddRow As Boolean
End Class

End Namespace
