' Stand-in for DevExpress DevExpress.XtraGrid.Views.BandedGrid, DevExpress.XtraGrid.Views.Base, DevExpress.XtraGrid.Views.Card, DevExpress.XtraGrid.Views.Grid (the control suite cannot be had here): grid control, views, columns, options.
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

Namespace DevExpress.XtraGrid.Views.BandedGrid

Public Class AdvBandedGridView
    Inherits BandedGridView
    Public Sub New()
    End Sub
End Class

Public Class BandedGridView
    Inherits GridView
    Public ReadOnly Property Bands As New GridBandCollection
    Public Sub New()
    End Sub
End Class

End Namespace

Namespace DevExpress.XtraGrid.Views.Base

Public Class BaseView
    Inherits System.ComponentModel.Component
    Implements System.ComponentModel.ISupportInitialize
    Public Property Name As String
    Public Sub RestoreLayoutFromXml(xmlFile As String, options As OptionsLayoutBase)
    End Sub
    Public Sub RestoreLayoutFromXml(xmlFile As String)
    End Sub
    Public Sub SaveLayoutToXml(xmlFile As String, options As OptionsLayoutBase)
    End Sub
    Public Sub SaveLayoutToXml(xmlFile As String)
    End Sub
    Public Property GridControl As GridControl
    Public Property DetailHeight As Integer
    Public Property PaintStyleName As String
    Public Sub RestoreLayoutFromStream(stream As Stream, options As OptionsLayoutBase)
    End Sub
    Public Sub SaveLayoutToStream(stream As Stream, options As OptionsLayoutBase)
    End Sub
    Public Sub CloseEditor()
    End Sub
    Public Event MouseDown As MouseEventHandler
    Public ReadOnly Property RowCount As Integer
    Public Property ViewCaption As String
    Public Sub RefreshData()
    End Sub
    Public Sub Focus()
    End Sub
    Public Overridable Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
    End Sub
    Public Overridable Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
    End Sub
End Class

Public Class ColumnView
    Inherits BaseView
    Public ReadOnly Property Columns As New GridColumnCollection
    Public ReadOnly Property SortInfo As New GridColumnSortInfoCollection
    Public ReadOnly Property FormatConditions As New Global.DevExpress.XtraGrid.StyleFormatConditionCollection
    Public Sub ClearColumnsFilter()
    End Sub
    Public Sub ClearSorting()
    End Sub
    Public Sub BestFitColumns()
    End Sub
    Public ReadOnly Property OptionsFind As New ColumnViewOptionsFind
    Public ReadOnly Property FormatRules As New GridFormatRuleCollection
    Public Property ActiveFilterString As String
    Public Function GetRowCellValue(rowHandle As Integer, fieldName As String) As Object
        Return Nothing
    End Function
    Public Property FocusedRowHandle As Integer
    Public Function GetFocusedRowCellValue(fieldName As String) As Object
        Return Nothing
    End Function
    Public Property FocusedColumn As GridColumn
    Public ReadOnly Property ActiveFilter As New ViewFilter
    Public Property ActiveFilterEnabled As Boolean
    Public Function GetVisibleRowHandle(rowVisibleIndex As Integer) As Integer
        Return Nothing
    End Function
    Public Event FocusedRowChanged As FocusedRowChangedEventHandler
    Public Function GetFocusedValue() As Object
        Return Nothing
    End Function
    Public Sub SetFocusedRowCellValue(fieldName As String, value As Object)
    End Sub
    Public Event ValidatingEditor As BaseContainerValidateEditorEventHandler
End Class

Public Class ViewFilter
    Public Sub Clear()
    End Sub
End Class

End Namespace

Namespace DevExpress.XtraGrid.Views.Card

Public Class CardView
    Inherits ColumnView
    Public Sub New()
    End Sub
    Public ReadOnly Property OptionsView As New CardOptionsView
    Public ReadOnly Property OptionsPrint As New CardOptionsPrint
    Public Property CardInterval As Integer
    Public Property CardWidth As Integer
    Public Event CustomDrawCardFieldValue As RowCellCustomDrawEventHandler
End Class

End Namespace

Namespace DevExpress.XtraGrid.Views.Grid

Public Class GridView
    Inherits ColumnView
    Public ReadOnly Property Appearance As New GridViewAppearances
    Public ReadOnly Property OptionsView As New GridOptionsView
    Public ReadOnly Property OptionsBehavior As New GridOptionsBehavior
    Public ReadOnly Property OptionsPrint As New GridOptionsPrint
    Public Sub ExpandMasterRow(rowHandle As Integer)
    End Sub
    Public Sub ExpandMasterRow(rowHandle As Integer, relationName As String)
    End Sub
    Public ReadOnly Property OptionsSelection As New GridOptionsSelection
    Public Property GroupCount As Integer
    Public ReadOnly Property OptionsDetail As New GridOptionsDetail
    Public Sub ClearGrouping()
    End Sub
    Public Sub ExpandAllGroups()
    End Sub
    Public ReadOnly Property OptionsCustomization As New GridOptionsCustomization
    Public Property RowSeparatorHeight As Integer
    Public Sub New()
    End Sub
    Public Property FocusRectStyle As DrawFocusRectStyle
    Public Function IsMasterRow(rowHandle As Integer) As Boolean
        Return Nothing
    End Function
    Public ReadOnly Property GroupSummary As New GridGroupSummaryItemCollection
    Public Sub CollapseMasterRow(rowHandle As Integer)
    End Sub
    Public Event RowCellClick As RowCellClickEventHandler
End Class

End Namespace
