' Stand-in for DevExpress DevExpress.XtraGrid, DevExpress.XtraGrid.Columns, DevExpress.XtraGrid.Views.BandedGrid (the control suite cannot be had here): grid columns, bands, sort infos and summaries; columns tell their view of every change of order, visibility and sort.
Imports System.ComponentModel
Imports DevExpress.Data
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.BandedGrid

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
    Public Property Tag As Object

    ''' <summary>Sum or count of the field over the given rows, formatted with DisplayFormat ("{0:n2}" or a plain .NET format).</summary>
    Friend Function Compute(rows As IEnumerable(Of DataRow), defaultField As String) As Object
        Dim fld = If(String.IsNullOrEmpty(FieldName), defaultField, FieldName)
        ' Only Count and Sum are computed. Min, Max, Average and Custom fall through to Nothing,
        ' so GetText shows an empty string. DevExpress computes Min, Max and Average itself and
        ' leaves Custom to the view's CustomSummaryCalculate event.
        Select Case SummaryType
            Case SummaryItemType.Count : Return rows.Count
            Case SummaryItemType.Sum
                Dim s As Decimal = 0
                For Each r In rows
                    If fld IsNot Nothing AndAlso r.Table.Columns.Contains(fld) AndAlso Not IsDBNull(r(fld)) Then
                        Dim d As Decimal
                        If Decimal.TryParse(Convert.ToString(r(fld)), d) Then s += d
                    End If
                Next
                Return s
        End Select
        Return Nothing
    End Function

    Friend Function GetText(rows As IEnumerable(Of DataRow), defaultField As String) As String
        Dim v = Compute(rows, defaultField)
        If v Is Nothing Then Return ""
        Dim f = If(DisplayFormat, "")
        If f = "" Then f = If(SummaryType = SummaryItemType.Count, "{0}", "{0:0.##}")
        If Not f.Contains("{") Then f = "{0:" & f & "}"
        Try
            Return String.Format(f, v)
        Catch ex As FormatException
            Return Convert.ToString(v)
        End Try
    End Function
End Class

End Namespace

Namespace DevExpress.XtraGrid.Columns

Public Class GridColumn
    Inherits System.ComponentModel.Component

    Friend _view As ColumnView
    Friend _visible As Boolean
    Friend _visibleIndex As Integer = -1
    Friend _stamp As Long
    Friend _sortOrder As ColumnSortOrder
    Friend Shared _stampCounter As Long
    Private _fieldName As String = ""
    Private _width As Integer = 75
    Private _filterInfo As New ColumnFilterInfo

    Public Sub New()
    End Sub
    Public ReadOnly Property OptionsColumn As New OptionsColumn
    Public Property Caption As String = ""
    Public Property FieldName As String
        Get
            Return _fieldName
        End Get
        Set(value As String)
            _fieldName = If(value, "")
            Changed(True)
        End Set
    End Property
    Public Property Name As String = ""
    ''' <summary>The view this column belongs to (Nothing before it is added).</summary>
    Public ReadOnly Property View As ColumnView
        Get
            Return _view
        End Get
    End Property

    ''' <summary>Visible = True places a hidden column after the visible ones; False hides it (VisibleIndex -1).</summary>
    Public Property Visible As Boolean
        Get
            Return _visible
        End Get
        Set(value As Boolean)
            If value = _visible Then Return
            _visible = value
            If value Then
                _stampCounter += 1
                _visibleIndex = Integer.MaxValue \ 2 + CInt(_stampCounter Mod 100000000)
            Else
                _visibleIndex = -1
            End If
            Changed(False)
        End Set
    End Property

    ''' <summary>Position among the visible columns; setting it moves the column there (the others shift), -1 hides it.</summary>
    Public Property VisibleIndex As Integer
        Get
            If _view IsNot Nothing Then _view.NormalizeColumns()
            Return If(_visible, _visibleIndex, -1)
        End Get
        Set(value As Integer)
            If value < 0 Then
                Visible = False
                Return
            End If
            _visible = True
            _visibleIndex = value
            _stampCounter += 1 : _stamp = _stampCounter
            Changed(False)
        End Set
    End Property
    Public Property Width As Integer
        Get
            Return _width
        End Get
        Set(value As Integer)
            _width = Math.Max(value, 1)
            Changed(False)
        End Set
    End Property
    Public ReadOnly Property AppearanceCell As New AppearanceObject
    Public ReadOnly Property AppearanceHeader As New AppearanceObject
    Public ReadOnly Property DisplayFormat As New FormatInfo
    Public Property ColumnEdit As RepositoryItem
    Public Property SortMode As ColumnSortMode
    Public Property FilterMode As ColumnFilterMode
    Public ReadOnly Property Summary As New GridColumnSummaryItemCollection
    Public Property ShowButtonMode As ShowButtonModeEnum
    Public Property ToolTip As String
    Public Property Tag As Object
    Public Property MinWidth As Integer = 20

    ''' <summary>Sort direction; setting it on a column of a view adds the column after the sorted ones (multi-column sort in assignment order) or removes it (None).</summary>
    Public Property SortOrder As ColumnSortOrder
        Get
            Return _sortOrder
        End Get
        Set(value As ColumnSortOrder)
            If _view Is Nothing Then
                _sortOrder = value
                Return
            End If
            Dim si = _view.SortInfo
            Dim existing = si.FirstOrDefault(Function(x) x.Column Is Me)
            If value = ColumnSortOrder.None Then
                If existing IsNot Nothing Then si.Remove(existing)
            ElseIf existing IsNot Nothing Then
                existing.SortOrder = value
            Else
                si.Add(New GridColumnSortInfo(Me, value))
            End If
        End Set
    End Property

    ''' <summary>Position in the view's sort list, -1 when not sorted.</summary>
    Public Property SortIndex As Integer
        Get
            If _view Is Nothing Then Return -1
            Return _view.SortInfo.IndexOf(_view.SortInfo.FirstOrDefault(Function(x) x.Column Is Me))
        End Get
        Set(value As Integer)
            ' Any value of 0 or more only switches sorting on (ascending, appended after the
            ' sorted columns) and leaves an already sorted column where it is; DevExpress moves
            ' the column to that position in the sort list.
            If value < 0 Then SortOrder = ColumnSortOrder.None Else If SortOrder = ColumnSortOrder.None Then SortOrder = ColumnSortOrder.Ascending
        End Set
    End Property

    ''' <summary>Grouping level (the first GroupCount sort entries are the groups), -1 when not grouped.</summary>
    Public Property GroupIndex As Integer
        Get
            Dim i = SortIndex
            Return If(i >= 0 AndAlso _view IsNot Nothing AndAlso i < _view.GroupCountInternal, i, -1)
        End Get
        Set(value As Integer)
            If _view Is Nothing Then Return
            _view.SetGroupIndex(Me, value)
        End Set
    End Property

    Public ReadOnly Property AbsoluteIndex As Integer
        Get
            Return If(_view Is Nothing, -1, _view.Columns.IndexOf(Me))
        End Get
    End Property

    ''' <summary>The column's own filter; it is ANDed with the view's filter string.</summary>
    Public Property FilterInfo As ColumnFilterInfo
        Get
            Return _filterInfo
        End Get
        Set(value As ColumnFilterInfo)
            _filterInfo = If(value, New ColumnFilterInfo)
            If _view IsNot Nothing Then _view.FilterChanged()
        End Set
    End Property

    ''' <summary>Header text: Caption, else the field name.</summary>
    Public Function GetCaption() As String
        Return If(String.IsNullOrEmpty(Caption), FieldName, Caption)
    End Function

    Public Sub BestFit()
        If _view IsNot Nothing Then _view.BestFitColumn(Me)
    End Sub

    Private Sub Changed(data As Boolean)
        If _view IsNot Nothing Then _view.ColumnChanged(Me, data)
    End Sub

    Public Overrides Function ToString() As String
        Return GetCaption()
    End Function
End Class

Public Class ColumnFilterInfo
    Public Sub New()
    End Sub
    Public Sub New(filterString As String)
        Me.FilterString = filterString
    End Sub
    Public ReadOnly Property FilterString As String = ""
End Class

Public Class GridColumnCollection
    Inherits DXCollection(Of GridColumn)
    Private ReadOnly _owner As ColumnView

    Public Sub New()
    End Sub
    Friend Sub New(owner As ColumnView)
        _owner = owner
    End Sub

    Default Public Overloads ReadOnly Property Item(fieldName As String) As GridColumn
        Get
            Return ColumnByFieldName(fieldName)
        End Get
    End Property

    ''' <summary>The column bound to that field, Nothing when there is none.</summary>
    Public Function ColumnByFieldName(fieldName As String) As GridColumn
        For Each c As GridColumn In Me
            If String.Equals(c.FieldName, fieldName, StringComparison.Ordinal) Then Return c
        Next
        Return Nothing
    End Function

    Public Function ColumnByName(columnName As String) As GridColumn
        For Each c As GridColumn In Me
            If String.Equals(c.Name, columnName, StringComparison.Ordinal) Then Return c
        Next
        Return Nothing
    End Function



    Protected Overrides Sub InsertItem(index As Integer, item As GridColumn)
        If item Is Nothing OrElse Contains(item) Then Return
        MyBase.InsertItem(index, item)
        If _owner Is Nothing Then Return
        item._view = _owner
        Dim pending = item._sortOrder
        item._sortOrder = ColumnSortOrder.None
        If pending <> ColumnSortOrder.None Then item.SortOrder = pending
        _owner.ColumnChanged(item, True)
    End Sub

    Protected Overrides Sub RemoveItem(index As Integer)
        Dim c = Me(index)
        MyBase.RemoveItem(index)
        Detach(c)
        If _owner IsNot Nothing Then _owner.ColumnChanged(Nothing, True)
    End Sub

    Protected Overrides Sub ClearItems()
        Dim old = Me.ToList
        MyBase.ClearItems()
        For Each c In old
            Detach(c)
        Next
        If _owner IsNot Nothing Then _owner.ColumnChanged(Nothing, True)
    End Sub

    Private Sub Detach(c As GridColumn)
        If _owner Is Nothing OrElse c._view IsNot _owner Then Return
        Dim si = _owner.SortInfo.FirstOrDefault(Function(x) x.Column Is c)
        If si IsNot Nothing Then _owner.SortInfo.Remove(si)
        c._view = Nothing
    End Sub
End Class

Public Class GridColumnSortInfo
    Private _order As ColumnSortOrder
    Friend _owner As GridColumnSortInfoCollection
    Public Sub New(column As GridColumn, sortOrder As ColumnSortOrder)
        Me.Column = column
        _order = sortOrder
    End Sub
    Public ReadOnly Property Column As GridColumn
    Public Property SortOrder As ColumnSortOrder
        Get
            Return _order
        End Get
        Set(value As ColumnSortOrder)
            _order = value
            If Column IsNot Nothing AndAlso _owner IsNot Nothing Then Column._sortOrder = value
            If _owner IsNot Nothing Then _owner.Changed()
        End Set
    End Property
End Class

''' <summary>The view's sort list in priority order; its first GroupCount entries are the grouped columns.</summary>
Public Class GridColumnSortInfoCollection
    Inherits DXCollection(Of GridColumnSortInfo)
    Private ReadOnly _owner As ColumnView

    Public Sub New()
    End Sub
    Friend Sub New(owner As ColumnView)
        _owner = owner
    End Sub

    Friend Sub Changed()
        If _owner IsNot Nothing Then _owner.SortChanged()
    End Sub

    Protected Overrides Sub InsertItem(index As Integer, item As GridColumnSortInfo)
        If item Is Nothing OrElse item.Column Is Nothing Then Return
        Dim dup = Me.FirstOrDefault(Function(x) x.Column Is item.Column)
        If dup IsNot Nothing Then
            Dim i = IndexOf(dup)
            MyBase.RemoveItem(i)
            If i < index Then index -= 1
        End If
        MyBase.InsertItem(Math.Min(index, Count), item)
        item._owner = Me
        item.Column._sortOrder = item.SortOrder
        Changed()
    End Sub

    Protected Overrides Sub RemoveItem(index As Integer)
        Dim item = Me(index)
        MyBase.RemoveItem(index)
        item.Column._sortOrder = ColumnSortOrder.None
        item._owner = Nothing
        If _owner IsNot Nothing AndAlso index < _owner.GroupCountInternal Then _owner.GroupCountInternal -= 1
        Changed()
    End Sub

    Protected Overrides Sub ClearItems()
        For Each si As GridColumnSortInfo In Me
            si.Column._sortOrder = ColumnSortOrder.None
            si._owner = Nothing
        Next
        MyBase.ClearItems()
        If _owner IsNot Nothing Then _owner.GroupCountInternal = 0
        Changed()
    End Sub

    Public Overloads Function Add(column As GridColumn, sortOrder As ColumnSortOrder) As Integer
        Return Add(New GridColumnSortInfo(column, sortOrder))
    End Function

End Class

Public Class OptionsColumn
    Public Property AllowEdit As Boolean = True
    Public Property [ReadOnly] As Boolean
    Public Property AllowFocus As Boolean = True
    Public Property AllowMerge As DefaultBoolean
    Public Property FixedWidth As Boolean
    Public Property AllowSize As Boolean = True
    Public Property AllowSort As DefaultBoolean
    Public Property AllowGroup As DefaultBoolean
    Public Property AllowMove As Boolean = True
    Public Property ShowInCustomizationForm As Boolean = True
End Class

End Namespace

Namespace DevExpress.XtraGrid.Views.BandedGrid

Public Class BandedGridColumn
    Inherits GridColumn
    Public Sub New()
    End Sub
    Public Property RowIndex As Integer
    Public Property ColVIndex As Integer
    ''' <summary>The band whose Columns hold this column.</summary>
    Public ReadOnly Property OwnerBand As GridBand
        Get
            Dim bv = TryCast(View, BandedGridView)
            If bv Is Nothing Then Return Nothing
            Return bv.Bands.FirstOrDefault(Function(b) b.Columns.Contains(Me))
        End Get
    End Property
End Class

Public Class GridBand
    Inherits System.ComponentModel.Component
    Friend _owner As GridBandCollection
    Private _visible As Boolean = True
    Private _visibleIndex As Integer = -1
    Public Sub New()
        Columns = New GridBandColumnCollection(Me)
    End Sub
    Public ReadOnly Property Columns As GridBandColumnCollection
    Public Property Name As String = ""
    Public Property Width As Integer = 75
    Public Property Caption As String = ""
    Public Property MinWidth As Integer
    Public ReadOnly Property AppearanceHeader As New AppearanceObject
    Public Property VisibleIndex As Integer
        Get
            Return If(_visible, _visibleIndex, -1)
        End Get
        Set(value As Integer)
            _visibleIndex = value
            If value >= 0 Then _visible = True
            Changed()
        End Set
    End Property
    Public Property Visible As Boolean
        Get
            Return _visible
        End Get
        Set(value As Boolean)
            _visible = value
            Changed()
        End Set
    End Property
    Friend ReadOnly Property OrderKey As Integer
        Get
            Return If(_visibleIndex >= 0, _visibleIndex, Integer.MaxValue \ 2)
        End Get
    End Property
    Friend Sub Changed()
        If _owner IsNot Nothing AndAlso _owner._view IsNot Nothing Then _owner._view.ColumnChanged(Nothing, False)
    End Sub
End Class

Public Class GridBandCollection
    Inherits DXCollection(Of GridBand)
    Friend _view As ColumnView
    Public Sub New()
    End Sub
    Friend Sub New(view As ColumnView)
        _view = view
    End Sub
    Default Public Overloads ReadOnly Property Item(name As String) As GridBand
        Get
            Return Me.FirstOrDefault(Function(b) b.Name = name)
        End Get
    End Property
    Protected Overrides Sub InsertItem(index As Integer, item As GridBand)
        MyBase.InsertItem(index, item)
        item._owner = Me
        item.Changed()
    End Sub
End Class

Public Class GridBandColumnCollection
    Inherits DXCollection(Of BandedGridColumn)
    Private ReadOnly _band As GridBand
    Public Sub New()
    End Sub
    Friend Sub New(band As GridBand)
        _band = band
    End Sub
    Protected Overrides Sub InsertItem(index As Integer, item As BandedGridColumn)
        MyBase.InsertItem(index, item)
        If _band IsNot Nothing Then _band.Changed()
    End Sub
End Class

End Namespace

Namespace DevExpress.XtraGrid.Views.Base

Public Class ColumnViewOptionsFind
    Public Property AlwaysVisible As Boolean
End Class

Public Class ColumnViewOptionsBehavior
    Public Property Editable As Boolean = True
    Public Property [ReadOnly] As Boolean
    Public Property AllowAddRows As DefaultBoolean
    Public Property AllowDeleteRows As DefaultBoolean
End Class

Public Class ColumnViewOptionsSelection
    Public Property EnableAppearanceFocusedCell As Boolean = True
    Public Property EnableAppearanceHideSelection As Boolean = True
    Public Property MultiSelect As Boolean
End Class

Public Class ColumnViewOptionsView
    Public Property ShowFilterPanelMode As ShowFilterPanelMode
    Public Property EnableAppearanceEvenRow As Boolean
    Public Property EnableAppearanceOddRow As Boolean
End Class

End Namespace
