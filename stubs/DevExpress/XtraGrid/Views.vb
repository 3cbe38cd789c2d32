' Stand-in for DevExpress DevExpress.XtraGrid.Views.Base (the control suite cannot be had here): BaseView and ColumnView keep the grid's data logic — the bound rows in filter/sort/group order, row handles, focus, selection, cell values, master-detail clones — on the bound DataTable/DataView.
Imports System.ComponentModel
Imports System.IO
Imports DevExpress.Data
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports DevExpress.XtraGrid.Views.Grid

Namespace DevExpress.XtraGrid.Views.Base

Public Class BaseView
    Inherits System.ComponentModel.Component
    Implements System.ComponentModel.ISupportInitialize

    Friend _grid As GridControl
    Friend _initCount As Integer

    Public Property Name As String = ""
    Public Property DetailHeight As Integer = 350
    Public Property PaintStyleName As String
    Public Property ViewCaption As String = ""
    Public Property Tag As Object

    ''' <summary>The grid showing this view; setting it puts the view into the grid's view repository.</summary>
    Public Property GridControl As GridControl
        Get
            Return _grid
        End Get
        Set(value As GridControl)
            _grid = value
            If value IsNot Nothing AndAlso Not IsClone AndAlso Not value.ViewCollection.Contains(Me) Then value.ViewCollection.Add(Me)
        End Set
    End Property

    Friend Overridable ReadOnly Property IsClone As Boolean
        Get
            Return False
        End Get
    End Property

    Public ReadOnly Property IsLoading As Boolean
        Get
            Return _initCount > 0
        End Get
    End Property

    Public Overridable ReadOnly Property RowCount As Integer
        Get
            Return 0
        End Get
    End Property

    Public Overridable Sub CloseEditor()
    End Sub
    Public Overridable Function PostEditor() As Boolean
        ' This closes the editor and always reports success. In DevExpress, PostEditor saves the
        ' edited value but leaves the editor open.
        CloseEditor()
        Return True
    End Function
    Public Overridable Function UpdateCurrentRow() As Boolean
        ' Only the editor is closed. There is no row validation, unlike DevExpress, where
        ' UpdateCurrentRow validates the focused row (ValidateRow) before saving it.
        CloseEditor()
        Return True
    End Function
    Public Overridable Sub RefreshData()
    End Sub
    Public Sub Focus()
        If _grid IsNot Nothing Then _grid.FocusView(Me)
    End Sub
    Public Sub LayoutChanged()
        If _grid IsNot Nothing Then _grid.ScheduleRefresh()
    End Sub

#Region "Layout"
    Public Sub SaveLayoutToXml(xmlFile As String)
        SaveLayoutToXml(xmlFile, OptionsLayoutBase.FullLayout)
    End Sub
    Public Sub SaveLayoutToXml(xmlFile As String, options As OptionsLayoutBase)
        Using fs As New FileStream(xmlFile, FileMode.Create, FileAccess.Write)
            SaveLayoutToStream(fs, options)
        End Using
    End Sub
    Public Sub RestoreLayoutFromXml(xmlFile As String)
        RestoreLayoutFromXml(xmlFile, OptionsLayoutBase.FullLayout)
    End Sub
    Public Sub RestoreLayoutFromXml(xmlFile As String, options As OptionsLayoutBase)
        Using fs As New FileStream(xmlFile, FileMode.Open, FileAccess.Read)
            RestoreLayoutFromStream(fs, options)
        End Using
    End Sub
    Public Sub SaveLayoutToStream(stream As Stream)
        SaveLayoutToStream(stream, OptionsLayoutBase.FullLayout)
    End Sub
    Public Overridable Sub SaveLayoutToStream(stream As Stream, options As OptionsLayoutBase)
    End Sub
    Public Sub RestoreLayoutFromStream(stream As Stream)
        RestoreLayoutFromStream(stream, OptionsLayoutBase.FullLayout)
    End Sub
    Public Overridable Sub RestoreLayoutFromStream(stream As Stream, options As OptionsLayoutBase)
    End Sub
#End Region

#Region "Events"
    Public Event MouseDown As MouseEventHandler
    Public Event MouseUp As MouseEventHandler
    Public Event MouseMove As MouseEventHandler
    Public Event Click As EventHandler
    Public Event DoubleClick As EventHandler
    Public Event KeyDown As KeyEventHandler
    Friend Sub OnMouseDown(sender As Object, e As MouseEventArgs)
        RaiseEvent MouseDown(sender, e)
    End Sub
    Friend Sub OnMouseUp(sender As Object, e As MouseEventArgs)
        RaiseEvent MouseUp(sender, e)
    End Sub
    Friend Sub OnMouseMove(sender As Object, e As MouseEventArgs)
        RaiseEvent MouseMove(sender, e)
    End Sub
    Friend Sub OnClick(sender As Object, e As EventArgs)
        RaiseEvent Click(sender, e)
    End Sub
    Friend Sub OnDoubleClick(sender As Object, e As EventArgs)
        RaiseEvent DoubleClick(sender, e)
    End Sub
    Friend Sub OnKeyDown(sender As Object, e As KeyEventArgs)
        RaiseEvent KeyDown(sender, e)
    End Sub
#End Region

    Public Overridable Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        _initCount += 1
    End Sub
    Public Overridable Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        If _initCount > 0 Then _initCount -= 1
        If _initCount = 0 Then OnEndInit()
    End Sub
    Friend Overridable Sub OnEndInit()
    End Sub
End Class

''' <summary>A group row of a grouped view: rows FirstRow … FirstRow+Count-1 of the data row list share Value in Column.</summary>
Friend Class GroupRow
    Public Level As Integer
    Public Column As GridColumn
    Public Value As Object
    Public Key As String
    Public FirstRow As Integer
    Public Count As Integer
    Public Parent As GroupRow
    Public ReadOnly Children As New List(Of GroupRow)
    Public Expanded As Boolean
End Class

Public Class ColumnView
    Inherits BaseView

#Region "Settings (a clone reads them from its pattern view)"
    Private ReadOnly _columns As GridColumnCollection
    Private ReadOnly _sortInfo As GridColumnSortInfoCollection
    Private ReadOnly _formatConditions As StyleFormatConditionCollection
    Private ReadOnly _formatRules As GridFormatRuleCollection
    Private _filterString As String = ""
    Private _filterEnabled As Boolean = True
    Friend _groupCount As Integer
    Private _needNormalize As Boolean

    Public Sub New()
        _columns = New GridColumnCollection(Me)
        _sortInfo = New GridColumnSortInfoCollection(Me)
        _formatConditions = New StyleFormatConditionCollection(Me)
        _formatRules = New GridFormatRuleCollection(Me)
    End Sub

    ''' <summary>The view whose settings (columns, sort, filter, formats, options, events) apply: the pattern for a detail clone, else the view itself.</summary>
    Friend ReadOnly Property S As ColumnView
        Get
            Return If(_pattern, Me)
        End Get
    End Property

    Public ReadOnly Property Columns As GridColumnCollection
        Get
            Return S._columns
        End Get
    End Property
    Public ReadOnly Property SortInfo As GridColumnSortInfoCollection
        Get
            Return S._sortInfo
        End Get
    End Property
    Public ReadOnly Property FormatConditions As StyleFormatConditionCollection
        Get
            Return S._formatConditions
        End Get
    End Property
    Public ReadOnly Property FormatRules As GridFormatRuleCollection
        Get
            Return S._formatRules
        End Get
    End Property
    Public ReadOnly Property OptionsFind As New ColumnViewOptionsFind
    Public ReadOnly Property ActiveFilter As New ViewFilter(Me)

    ''' <summary>Filter in the criteria language ("[Drucken]=True", "[A] = 4 OR [B] = 4", "NOT [K]='1'"); reading gives it together with the column filters.</summary>
    Public Property ActiveFilterString As String
        Get
            Return S.GetEffectiveFilter()
        End Get
        Set(value As String)
            value = If(value, "").Trim
            GridCriteria.Parse(value)
            Dim v = S
            v._filterString = value
            For Each c As GridColumn In v._columns
                c.FilterInfo = Nothing
            Next
            v.FilterChanged()
        End Set
    End Property
    Public Property ActiveFilterEnabled As Boolean
        Get
            Return S._filterEnabled
        End Get
        Set(value As Boolean)
            S._filterEnabled = value
            S.FilterChanged()
        End Set
    End Property

    Private Function GetEffectiveFilter() As String
        Dim parts As New List(Of String)
        If _filterString <> "" Then parts.Add(_filterString)
        For Each c As GridColumn In _columns
            If c.FilterInfo.FilterString <> "" Then parts.Add(c.FilterInfo.FilterString)
        Next
        If parts.Count <= 1 Then Return If(parts.Count = 1, parts(0), "")
        Return String.Join(" AND ", parts.Select(Function(p) "(" & p & ")"))
    End Function

    Public Sub ClearColumnsFilter()
        Dim v = S
        v._filterString = ""
        For Each c As GridColumn In v._columns
            c.FilterInfo = Nothing
        Next
        v.FilterChanged()
    End Sub

    ''' <summary>Removes the sorting; grouped columns stay grouped.</summary>
    Public Sub ClearSorting()
        Dim si = SortInfo
        For i = si.Count - 1 To Math.Min(GroupCountInternal, si.Count) Step -1
            si.RemoveAt(i)
        Next
    End Sub

    Friend Property GroupCountInternal As Integer
        Get
            Return Math.Min(S._groupCount, S._sortInfo.Count)
        End Get
        Set(value As Integer)
            S._groupCount = Math.Max(0, value)
            S.SortChanged()
        End Set
    End Property

    Friend Sub SetGroupIndex(col As GridColumn, index As Integer)
        Dim si = SortInfo
        Dim gc = GroupCountInternal
        Dim cur = col.GroupIndex
        Dim entry = si.FirstOrDefault(Function(x) x.Column Is col)
        Dim order = If(entry Is Nothing OrElse entry.SortOrder = ColumnSortOrder.None, ColumnSortOrder.Ascending, entry.SortOrder)
        If entry IsNot Nothing Then si.Remove(entry)
        If cur >= 0 Then gc -= 1
        If index >= 0 Then
            si.Insert(Math.Min(index, gc), New GridColumnSortInfo(col, order))
            gc += 1
        Else
            si.Insert(gc, New GridColumnSortInfo(col, order))
        End If
        GroupCountInternal = gc
    End Sub

    Friend Sub ColumnChanged(col As GridColumn, dataChange As Boolean)
        _needNormalize = True
        SettingsChanged(dataChange)
    End Sub
    Friend Sub SortChanged()
        SettingsChanged(True)
    End Sub
    Friend Sub FilterChanged()
        SettingsChanged(True)
        RaiseEvent ColumnFilterChanged(Me, EventArgs.Empty)
    End Sub
    ''' <summary>Marks this view and its clones for re-reading (data) or repainting.</summary>
    Friend Sub SettingsChanged(dataChange As Boolean)
        For Each v In {Me}.Concat(_clones)
            If dataChange Then v._dirty = True
            v.LayoutChanged()
        Next
    End Sub

    ''' <summary>Numbers the visible columns 0…n-1 in their order (a column set to an index goes before the one already there).</summary>
    Friend Sub NormalizeColumns()
        If _pattern IsNot Nothing Then _pattern.NormalizeColumns() : Return
        If Not _needNormalize OrElse _initCount > 0 Then Return
        _needNormalize = False
        Dim i = 0
        For Each c In _columns.Where(Function(x) x._visible).OrderBy(Function(x) x._visibleIndex).ThenByDescending(Function(x) x._stamp).ToList
            c._visibleIndex = i
            i += 1
        Next
    End Sub

    Friend Overrides Sub OnEndInit()
        _needNormalize = True
        NormalizeColumns()
        _dirty = True
        LayoutChanged()
    End Sub

    ''' <summary>The shown columns in display order (banded views: by band, then by the band's column order).</summary>
    Friend Function GetVisibleColumns() As List(Of GridColumn)
        Dim v = S
        v.NormalizeColumns()
        Dim bv = TryCast(v, BandedGridView)
        If bv IsNot Nothing AndAlso bv.Bands.Count > 0 Then
            Dim res As New List(Of GridColumn)
            For Each b In bv.Bands.Where(Function(x) x.Visible).OrderBy(Function(x) x.OrderKey).ThenBy(Function(x) bv.Bands.IndexOf(x))
                Dim bc = b.Columns.Where(Function(c) c.Visible AndAlso v._columns.Contains(c)).ToList
                res.AddRange(bc.OrderBy(Function(c) c.RowIndex).ThenBy(Function(c) bc.IndexOf(c)))
            Next
            Return res
        End If
        Return v._columns.Where(Function(c) c._visible).OrderBy(Function(c) c._visibleIndex).ToList
    End Function

    Public ReadOnly Property VisibleColumns As ObjectModel.ReadOnlyCollection(Of GridColumn)
        Get
            Return GetVisibleColumns().AsReadOnly
        End Get
    End Property
    Public Function GetVisibleColumn(visibleIndex As Integer) As GridColumn
        Dim vc = GetVisibleColumns()
        Return If(visibleIndex >= 0 AndAlso visibleIndex < vc.Count, vc(visibleIndex), Nothing)
    End Function

    Friend Overridable ReadOnly Property BehaviorOptions As ColumnViewOptionsBehavior
        Get
            Return Nothing
        End Get
    End Property

    ''' <summary>Whether the user may edit the column's cells in this view.</summary>
    Friend Function CanEdit(col As GridColumn) As Boolean
        Dim ob = S.BehaviorOptions
        If ob IsNot Nothing AndAlso (Not ob.Editable OrElse ob.ReadOnly) Then Return False
        If Not col.OptionsColumn.AllowEdit OrElse col.OptionsColumn.ReadOnly OrElse Not col.OptionsColumn.AllowFocus Then Return False
        If col.ColumnEdit IsNot Nothing AndAlso col.ColumnEdit.ReadOnly Then Return False
        Return True
    End Function
#End Region

#Region "Data"
    Friend _pattern As ColumnView
    Friend ReadOnly _clones As New List(Of ColumnView)
    Friend _parentView As ColumnView
    Friend _masterRow As DataRow
    Friend _relation As DataRelation
    Friend _levelNode As GridLevelNode
    Friend ReadOnly _details As New List(Of ColumnView)
    Friend _table As GridTable
    Private _list As DataView
    Private _dirty As Boolean = True
    Private _rows As New List(Of DataRow)
    Private _rowIndex As New Dictionary(Of DataRow, Integer)
    Private _groups As New List(Of GroupRow)
    Private _visibleHandles As List(Of Integer)
    Private ReadOnly _groupState As New Dictionary(Of String, Boolean)
    Private _expandAll As Boolean
    Private _focused As Integer = GridControl.InvalidRowHandle
    Private _focusedRow As DataRow
    Private _focusedColumn As GridColumn
    Private ReadOnly _unbound As New Dictionary(Of DataRow, Dictionary(Of String, Object))
    Private ReadOnly _selected As New HashSet(Of DataRow)

    Friend Overrides ReadOnly Property IsClone As Boolean
        Get
            Return _pattern IsNot Nothing OrElse _masterRow IsNot Nothing
        End Get
    End Property
    Public ReadOnly Property SourceView As BaseView
        Get
            Return _pattern
        End Get
    End Property
    Public ReadOnly Property ParentView As BaseView
        Get
            Return _parentView
        End Get
    End Property
    ''' <summary>The master row handle of a detail clone in its parent view.</summary>
    Public ReadOnly Property SourceRowHandle As Integer
        Get
            Return If(_parentView Is Nothing, GridControl.InvalidRowHandle, _parentView.GetRowHandle(_masterRow))
        End Get
    End Property
    ''' <summary>The view whose events a clone raises (its pattern's handlers run, with the clone as sender).</summary>
    Friend ReadOnly Property EventView As ColumnView
        Get
            Return If(_pattern, Me)
        End Get
    End Property
    ''' <summary>The bound list (main view) or the detail table's rows (clone).</summary>
    Public ReadOnly Property DataSource As Object
        Get
            ' For a detail clone this is the child table's whole DefaultView, because
            ' ExpandMasterRow passes rel.ChildTable.DefaultView to SetList; the clone's shown rows
            ' come from the master row's child rows instead. In DevExpress, a clone's data source
            ' holds only that master row's detail rows.
            Return _list
        End Get
    End Property

    ''' <summary>Binds the view to a list; a view without columns gets one visible column per table column.</summary>
    Friend Sub SetList(list As DataView)
        If _list IsNot Nothing Then RemoveHandler _list.ListChanged, AddressOf List_Changed
        _list = list
        If _list IsNot Nothing Then AddHandler _list.ListChanged, AddressOf List_Changed
        CollapseAllDetails()
        _unbound.Clear()
        _selected.Clear()
        _groupState.Clear()
        _expandAll = False
        _focusedRow = Nothing
        _focused = GridControl.InvalidRowHandle
        If list IsNot Nothing AndAlso Columns.Count = 0 Then PopulateColumns(list.Table)
        _dirty = True
        LayoutChanged()
        EnsureData()
    End Sub

    Public Sub PopulateColumns()
        If _list IsNot Nothing Then PopulateColumns(_list.Table)
    End Sub
    Public Sub PopulateColumns(table As DataTable)
        Dim cols = Columns
        For Each dc As DataColumn In table.Columns
            If cols.ColumnByFieldName(dc.ColumnName) Is Nothing Then
                cols.Add(New GridColumn With {.FieldName = dc.ColumnName, .Caption = dc.ColumnName, .Name = "col" & dc.ColumnName, .Visible = True})
            End If
        Next
    End Sub

    Private Sub List_Changed(sender As Object, e As ListChangedEventArgs)
        If e.ListChangedType <> ListChangedType.ItemChanged OrElse SortInfo.Count > 0 OrElse S.GetEffectiveFilter() <> "" OrElse _masterRow IsNot Nothing Then _dirty = True
        LayoutChanged()
    End Sub

    Private Function GetSourceRows() As List(Of DataRow)
        Dim res As New List(Of DataRow)
        If _masterRow IsNot Nothing Then
            If _masterRow.RowState = DataRowState.Deleted OrElse _masterRow.RowState = DataRowState.Detached Then Return res
            res.AddRange(_masterRow.GetChildRows(_relation).Where(Function(r) r.RowState <> DataRowState.Deleted AndAlso r.RowState <> DataRowState.Detached))
        ElseIf _list IsNot Nothing Then
            For Each drv As DataRowView In _list
                res.Add(drv.Row)
            Next
        End If
        Return res
    End Function

    ''' <summary>Value of a field in a row: the bound column's value (DBNull for empty), else an unbound value set in code.</summary>
    Friend Function FieldValue(r As DataRow, field As String) As Object
        If r Is Nothing OrElse field Is Nothing Then Return Nothing
        If r.Table.Columns.Contains(field) Then
            If r.RowState = DataRowState.Deleted Then Return Nothing
            Return r(field)
        End If
        Dim d As Dictionary(Of String, Object) = Nothing
        Dim v As Object = Nothing
        If _unbound.TryGetValue(r, d) AndAlso d.TryGetValue(field, v) Then Return v
        Return Nothing
    End Function

    Private Sub EnsureData()
        If _dirty AndAlso _initCount = 0 Then Recompute()
    End Sub

    ''' <summary>Re-reads the rows: filter, then stable multi-column sort, then groups; keeps the focus on the same data row.</summary>
    Private Sub Recompute()
        _dirty = False
        Dim v = S
        Dim rows = GetSourceRows()
        Dim flt As CriteriaNode = Nothing
        If v._filterEnabled Then
            Try
                flt = GridCriteria.Parse(v.GetEffectiveFilter())
            Catch ex As FormatException
                flt = Nothing
            End Try
        End If
        If flt IsNot Nothing Then
            rows = rows.Where(Function(r) GridCriteria.IsTrue(flt(Function(f) FieldValue(r, f)))).ToList
        End If
        Dim keys = v._sortInfo.Where(Function(k) k.Column IsNot Nothing AndAlso k.SortOrder <> ColumnSortOrder.None).ToList
        If keys.Count > 0 AndAlso rows.Count > 1 Then
            Dim vals(rows.Count - 1)() As Object
            For i = 0 To rows.Count - 1
                Dim r = rows(i)
                vals(i) = keys.Select(Function(k) FieldValue(r, k.Column.FieldName)).ToArray
            Next
            Dim order = Enumerable.Range(0, rows.Count).ToArray
            Array.Sort(order, Function(a, b)
                                  For k = 0 To keys.Count - 1
                                      Dim c = GridCriteria.CompareValues(vals(a)(k), vals(b)(k))
                                      If c <> 0 Then Return If(keys(k).SortOrder = ColumnSortOrder.Descending, -c, c)
                                  Next
                                  Return a.CompareTo(b)
                              End Function)
            Dim src = rows
            rows = order.Select(Function(i) src(i)).ToList
        End If
        _rows = rows
        _rowIndex = New Dictionary(Of DataRow, Integer)
        For i = 0 To rows.Count - 1
            _rowIndex(rows(i)) = i
        Next
        BuildGroups(keys)
        For Each d In _details.Where(Function(x) Not _rowIndex.ContainsKey(x._masterRow)).ToList
            RemoveDetail(d)
        Next
        _selected.RemoveWhere(Function(r) Not _rowIndex.ContainsKey(r))
        Dim prev = _focused
        Dim idx As Integer
        If _focusedRow IsNot Nothing AndAlso _rowIndex.TryGetValue(_focusedRow, idx) Then
            _focused = idx
        ElseIf _rows.Count = 0 Then
            _focused = GridControl.InvalidRowHandle
        ElseIf IsGroupHandle(prev) Then
            _focused = prev
        Else
            _focused = Math.Max(0, Math.Min(prev, _rows.Count - 1))
        End If
        _focusedRow = GetDataRow(_focused)
        If _focused <> prev Then RaiseFocusedRowChanged(prev, _focused)
    End Sub

    Private Sub BuildGroups(keys As List(Of GridColumnSortInfo))
        _groups = New List(Of GroupRow)
        Dim gc = Math.Min(GroupCountInternal, keys.Count)
        If gc = 0 OrElse Not TypeOf S Is GridView Then
            _visibleHandles = Nothing
            Return
        End If
        Dim auto = CType(S, GridView).OptionsBehavior.AutoExpandAllGroups OrElse _expandAll
        Dim build As Action(Of Integer, Integer, Integer, GroupRow) = Nothing
        build = Sub(first, count, level, parent)
                    Dim col = keys(level).Column
                    Dim i = first
                    While i < first + count
                        Dim g As New GroupRow With {.Level = level, .Column = col, .Value = FieldValue(_rows(i), col.FieldName), .FirstRow = i, .Parent = parent}
                        Dim j = i + 1
                        While j < first + count AndAlso GridCriteria.CompareValues(FieldValue(_rows(j), col.FieldName), g.Value) = 0
                            j += 1
                        End While
                        g.Count = j - i
                        g.Key = If(parent Is Nothing, "", parent.Key) & ChrW(1) & col.FieldName & "=" & Convert.ToString(g.Value)
                        Dim st As Boolean
                        g.Expanded = If(_groupState.TryGetValue(g.Key, st), st, auto)
                        _groups.Add(g)
                        If parent IsNot Nothing Then parent.Children.Add(g)
                        If level + 1 < gc Then build(i, g.Count, level + 1, g)
                        i = j
                    End While
                End Sub
        build(0, _rows.Count, 0, Nothing)
        BuildVisible()
    End Sub

    Private Sub BuildVisible()
        _visibleHandles = New List(Of Integer)
        Dim add As Action(Of GroupRow) = Nothing
        add = Sub(g)
                  _visibleHandles.Add(-(_groups.IndexOf(g) + 1))
                  If Not g.Expanded Then Return
                  If g.Children.Count > 0 Then
                      g.Children.ForEach(add)
                  Else
                      For h = g.FirstRow To g.FirstRow + g.Count - 1
                          _visibleHandles.Add(h)
                      Next
                  End If
              End Sub
        _groups.Where(Function(g) g.Parent Is Nothing).ToList.ForEach(add)
    End Sub

    Friend ReadOnly Property IsGrouped As Boolean
        Get
            EnsureData()
            Return _visibleHandles IsNot Nothing
        End Get
    End Property
    Friend Function GetGroup(rowHandle As Integer) As GroupRow
        If Not IsGroupHandle(rowHandle) Then Return Nothing
        Return _groups(-rowHandle - 1)
    End Function
    Friend ReadOnly Property DataRows As List(Of DataRow)
        Get
            EnsureData()
            Return _rows
        End Get
    End Property
    Friend Function GroupDataRows(g As GroupRow) As IEnumerable(Of DataRow)
        Return _rows.Skip(g.FirstRow).Take(g.Count)
    End Function
#End Region

#Region "Row handles"
    ''' <summary>Visible rows: data rows when nothing is grouped, else group rows and the data rows of expanded groups.</summary>
    Public Overrides ReadOnly Property RowCount As Integer
        Get
            EnsureData()
            Return If(_visibleHandles Is Nothing, _rows.Count, _visibleHandles.Count)
        End Get
    End Property
    Public ReadOnly Property DataRowCount As Integer
        Get
            EnsureData()
            Return _rows.Count
        End Get
    End Property
    Public Function GetVisibleRowHandle(rowVisibleIndex As Integer) As Integer
        EnsureData()
        If _visibleHandles Is Nothing Then Return If(rowVisibleIndex >= 0 AndAlso rowVisibleIndex < _rows.Count, rowVisibleIndex, GridControl.InvalidRowHandle)
        Return If(rowVisibleIndex >= 0 AndAlso rowVisibleIndex < _visibleHandles.Count, _visibleHandles(rowVisibleIndex), GridControl.InvalidRowHandle)
    End Function
    Public Function GetVisibleIndex(rowHandle As Integer) As Integer
        EnsureData()
        If _visibleHandles Is Nothing Then Return If(IsDataRow(rowHandle), rowHandle, -1)
        Return _visibleHandles.IndexOf(rowHandle)
    End Function
    Public Function IsDataRow(rowHandle As Integer) As Boolean
        EnsureData()
        Return rowHandle >= 0 AndAlso rowHandle < _rows.Count
    End Function
    Public Function IsGroupRow(rowHandle As Integer) As Boolean
        EnsureData()
        Return IsGroupHandle(rowHandle)
    End Function
    Private Function IsGroupHandle(rowHandle As Integer) As Boolean
        Return rowHandle < 0 AndAlso rowHandle > GridControl.InvalidRowHandle + 10 AndAlso -rowHandle - 1 < _groups.Count
    End Function
    Public Function IsValidRowHandle(rowHandle As Integer) As Boolean
        Return IsDataRow(rowHandle) OrElse IsGroupRow(rowHandle)
    End Function
    Public Function GetDataRow(rowHandle As Integer) As DataRow
        EnsureData()
        Return If(rowHandle >= 0 AndAlso rowHandle < _rows.Count, _rows(rowHandle), Nothing)
    End Function
    Public Function GetFocusedDataRow() As DataRow
        Return GetDataRow(FocusedRowHandle)
    End Function
    ''' <summary>Handle of a bound row (DataRow or DataRowView), InvalidRowHandle when it is not shown.</summary>
    Public Function GetRowHandle(row As Object) As Integer
        EnsureData()
        Dim r = If(TypeOf row Is DataRowView, CType(row, DataRowView).Row, TryCast(row, DataRow))
        Dim h As Integer
        Return If(r IsNot Nothing AndAlso _rowIndex.TryGetValue(r, h), h, GridControl.InvalidRowHandle)
    End Function
#End Region

#Region "Cell values"
    Public Function GetRowCellValue(rowHandle As Integer, fieldName As String) As Object
        EnsureData()
        If IsGroupHandle(rowHandle) Then
            Dim g = GetGroup(rowHandle)
            Return If(g.Column.FieldName = fieldName, g.Value, Nothing)
        End If
        Return FieldValue(GetDataRow(rowHandle), fieldName)
    End Function
    Public Function GetRowCellValue(rowHandle As Integer, column As GridColumn) As Object
        If column Is Nothing Then Return Nothing
        Return GetRowCellValue(rowHandle, column.FieldName)
    End Function
    Public Function GetFocusedRowCellValue(fieldName As String) As Object
        Return GetRowCellValue(FocusedRowHandle, fieldName)
    End Function
    Public Function GetFocusedRowCellValue(column As GridColumn) As Object
        Return GetRowCellValue(FocusedRowHandle, column)
    End Function
    Public Function GetFocusedValue() As Object
        Return GetRowCellValue(FocusedRowHandle, FocusedColumn)
    End Function
    Public Function GetRowCellDisplayText(rowHandle As Integer, column As GridColumn) As String
        Return FormatCell(column, GetRowCellValue(rowHandle, column))
    End Function
    Public Function GetRowCellDisplayText(rowHandle As Integer, fieldName As String) As String
        Return GetRowCellDisplayText(rowHandle, Columns.ColumnByFieldName(fieldName))
    End Function

    ''' <summary>Writes into the bound row (unbound fields keep the value in the view) and raises CellValueChanged.</summary>
    Public Sub SetRowCellValue(rowHandle As Integer, fieldName As String, value As Object)
        Dim r = GetDataRow(rowHandle)
        If r Is Nothing OrElse fieldName Is Nothing Then Return
        If r.Table.Columns.Contains(fieldName) Then
            r(fieldName) = If(value, DBNull.Value)
        Else
            Dim d As Dictionary(Of String, Object) = Nothing
            If Not _unbound.TryGetValue(r, d) Then d = New Dictionary(Of String, Object) : _unbound(r) = d
            d(fieldName) = value
            LayoutChanged()
        End If
        Dim h = GetRowHandle(r)
        EventView.OnCellValueChanged(Me, New CellValueChangedEventArgs(h, Columns.ColumnByFieldName(fieldName), value))
    End Sub
    Public Sub SetRowCellValue(rowHandle As Integer, column As GridColumn, value As Object)
        If column IsNot Nothing Then SetRowCellValue(rowHandle, column.FieldName, value)
    End Sub
    Public Sub SetFocusedRowCellValue(fieldName As String, value As Object)
        SetRowCellValue(FocusedRowHandle, fieldName, value)
    End Sub
    Public Sub SetFocusedRowCellValue(column As GridColumn, value As Object)
        SetRowCellValue(FocusedRowHandle, column, value)
    End Sub

    ''' <summary>An edit from the table: converted to the field's type, passed through ValidatingEditor (e.Value, e.Valid) and then written to the row.</summary>
    Friend Function EditCell(rowHandle As Integer, col As GridColumn, raw As Object) As Boolean
        If Not IsDataRow(rowHandle) OrElse col Is Nothing Then Return False
        Dim value As Object
        Try
            value = ConvertEdit(GetDataRow(rowHandle), col, raw)
        Catch ex As Exception
            Return False
        End Try
        If FocusedColumn IsNot col Then FocusedColumn = col
        If FocusedRowHandle <> rowHandle Then FocusedRowHandle = rowHandle
        Dim e As New BaseContainerValidateEditorEventArgs(value)
        EventView.OnValidatingEditor(Me, e)
        If Not e.Valid Then Return False
        SetRowCellValue(rowHandle, col, e.Value)
        Return True
    End Function

    Private Function ConvertEdit(r As DataRow, col As GridColumn, raw As Object) As Object
        Dim ce = TryCast(col.ColumnEdit, RepositoryItemCheckEdit)
        If ce IsNot Nothing AndAlso TypeOf raw Is Boolean Then raw = If(CBool(raw), ce.ValueChecked, ce.ValueUnchecked)
        If Not r.Table.Columns.Contains(col.FieldName) Then Return raw
        Dim t = r.Table.Columns(col.FieldName).DataType
        If GridCriteria.IsNullValue(raw) OrElse (TypeOf raw Is String AndAlso CStr(raw) = "" AndAlso t IsNot GetType(String)) Then Return DBNull.Value
        If t Is GetType(Boolean) AndAlso Not TypeOf raw Is Boolean Then Return GridCriteria.IsTrue(raw)
        If TypeOf raw Is String AndAlso t IsNot GetType(String) AndAlso t IsNot GetType(Object) Then
            Return Convert.ChangeType(raw, t, Globalization.CultureInfo.CurrentCulture)
        End If
        Return raw
    End Function

    ''' <summary>Display text of a value in a column: image-combo description, lookup display member, display format, dates without a time as dates.</summary>
    Friend Function FormatCell(col As GridColumn, v As Object) As String
        If col Is Nothing OrElse GridCriteria.IsNullValue(v) Then Return ""
        Dim ic = TryCast(col.ColumnEdit, RepositoryItemImageComboBox)
        If ic IsNot Nothing Then
            Dim it = ic.Items.FirstOrDefault(Function(x) GridCriteria.ValuesEqual(x.Value, v))
            If it IsNot Nothing Then Return it.Description
        End If
        If TypeOf col.ColumnEdit Is RepositoryItemCheckEdit OrElse TypeOf v Is Boolean Then Return If(IsChecked(col, v), "X", "")
        Dim lk = TryCast(col.ColumnEdit, RepositoryItemGridLookUpEditBase)
        If lk IsNot Nothing AndAlso Not String.IsNullOrEmpty(lk.ValueMember) AndAlso Not String.IsNullOrEmpty(lk.DisplayMember) Then
            Dim dv = GridControl.ResolveList(lk.DataSource, Nothing)
            If dv IsNot Nothing AndAlso dv.Table.Columns.Contains(lk.ValueMember) AndAlso dv.Table.Columns.Contains(lk.DisplayMember) Then
                For Each drv As DataRowView In dv
                    If GridCriteria.ValuesEqual(drv(lk.ValueMember), v) Then Return Convert.ToString(drv(lk.DisplayMember))
                Next
            End If
        End If
        Dim fs = col.DisplayFormat.FormatString
        If Not String.IsNullOrEmpty(fs) AndAlso col.DisplayFormat.FormatType <> FormatType.None Then
            Try
                If fs.Contains("{") Then Return String.Format(fs, v)
                If TypeOf v Is IFormattable Then Return CType(v, IFormattable).ToString(fs, Nothing)
            Catch ex As FormatException
            End Try
        End If
        If TypeOf v Is Date Then Return If(CDate(v).TimeOfDay = TimeSpan.Zero OrElse TypeOf col.ColumnEdit Is RepositoryItemDateEdit, CDate(v).ToShortDateString, CDate(v).ToString("g"))
        Return Convert.ToString(v)
    End Function

    Friend Function IsChecked(col As GridColumn, v As Object) As Boolean
        Dim ce = TryCast(col.ColumnEdit, RepositoryItemCheckEdit)
        If ce IsNot Nothing AndAlso Not GridCriteria.IsNullValue(v) AndAlso Not TypeOf v Is Boolean Then Return GridCriteria.ValuesEqual(v, ce.ValueChecked)
        Return GridCriteria.IsTrue(v)
    End Function

    Friend Function IsCheckColumn(col As GridColumn) As Boolean
        If TypeOf col.ColumnEdit Is RepositoryItemCheckEdit Then Return True
        If col.ColumnEdit IsNot Nothing Then Return False
        Dim t = FieldType(col.FieldName)
        Return t Is GetType(Boolean)
    End Function

    Friend Function FieldType(field As String) As Type
        Dim tbl = If(_masterRow IsNot Nothing, _relation.ChildTable, If(_list Is Nothing, Nothing, _list.Table))
        If tbl Is Nothing OrElse field Is Nothing OrElse Not tbl.Columns.Contains(field) Then Return GetType(Object)
        Return tbl.Columns(field).DataType
    End Function
#End Region

#Region "Focus and selection"
    Public Property FocusedRowHandle As Integer
        Get
            EnsureData()
            Return _focused
        End Get
        Set(value As Integer)
            EnsureData()
            If value = _focused Then Return
            If Not IsDataRow(value) AndAlso Not IsGroupHandle(value) Then Return
            If _table IsNot Nothing AndAlso _table.IsCurrentCellInEditMode Then CloseEditor()
            Dim prev = _focused
            _focused = value
            _focusedRow = GetDataRow(value)
            MakeRowVisible(value)
            RaiseFocusedRowChanged(prev, value)
        End Set
    End Property

    Private Sub RaiseFocusedRowChanged(prev As Integer, cur As Integer)
        EventView.OnFocusedRowChanged(Me, New FocusedRowChangedEventArgs(prev, cur))
        LayoutChanged()
    End Sub

    ''' <summary>The focused column: the one last focused, else the first visible column.</summary>
    Public Property FocusedColumn As GridColumn
        Get
            If _focusedColumn IsNot Nothing AndAlso _focusedColumn._view Is S AndAlso _focusedColumn.Visible Then Return _focusedColumn
            Return GetVisibleColumns().FirstOrDefault
        End Get
        Set(value As GridColumn)
            Dim prev = FocusedColumn
            _focusedColumn = value
            If prev IsNot value Then
                EventView.OnFocusedColumnChanged(Me, New FocusedColumnChangedEventArgs(prev, value))
                LayoutChanged()
            End If
        End Set
    End Property

    Public Sub MoveFirst()
        If RowCount > 0 Then FocusedRowHandle = GetVisibleRowHandle(0)
    End Sub
    Public Sub MoveLast()
        If RowCount > 0 Then FocusedRowHandle = GetVisibleRowHandle(RowCount - 1)
    End Sub
    Public Sub MoveNext()
        Dim i = GetVisibleIndex(FocusedRowHandle)
        If i + 1 < RowCount Then FocusedRowHandle = GetVisibleRowHandle(i + 1)
    End Sub
    Public Sub MovePrev()
        Dim i = GetVisibleIndex(FocusedRowHandle)
        If i > 0 Then FocusedRowHandle = GetVisibleRowHandle(i - 1)
    End Sub
    Public Sub MoveBy(delta As Integer)
        If RowCount = 0 Then Return
        Dim i = Math.Max(0, Math.Min(RowCount - 1, GetVisibleIndex(FocusedRowHandle) + delta))
        FocusedRowHandle = GetVisibleRowHandle(i)
    End Sub

    Public Sub SelectRow(rowHandle As Integer)
        Dim r = GetDataRow(rowHandle)
        If r IsNot Nothing AndAlso _selected.Add(r) Then SelectionChangedInternal()
    End Sub
    Public Sub UnselectRow(rowHandle As Integer)
        Dim r = GetDataRow(rowHandle)
        If r IsNot Nothing AndAlso _selected.Remove(r) Then SelectionChangedInternal()
    End Sub
    Public Sub SelectAll()
        EnsureData()
        _selected.UnionWith(_rows)
        SelectionChangedInternal()
    End Sub
    Public Sub ClearSelection()
        _selected.Clear()
        SelectionChangedInternal()
    End Sub
    Public Function IsRowSelected(rowHandle As Integer) As Boolean
        Dim r = GetDataRow(rowHandle)
        Return r IsNot Nothing AndAlso (_selected.Contains(r) OrElse (_selected.Count = 0 AndAlso rowHandle = FocusedRowHandle))
    End Function
    ''' <summary>Handles of the selected data rows in display order; the focused row when nothing else is selected.</summary>
    Public Function GetSelectedRows() As Integer()
        EnsureData()
        If _selected.Count = 0 Then Return If(IsDataRow(_focused), {_focused}, New Integer() {})
        Return _selected.Select(Function(r) _rowIndex(r)).OrderBy(Function(h) h).ToArray
    End Function
    Public ReadOnly Property SelectedRowsCount As Integer
        Get
            Return GetSelectedRows().Length
        End Get
    End Property
    Friend Sub SetSelectionFromTable(rowHandles As IEnumerable(Of Integer))
        _selected.Clear()
        For Each h In rowHandles
            Dim r = GetDataRow(h)
            If r IsNot Nothing Then _selected.Add(r)
        Next
        EventView.OnSelectionChanged(Me, EventArgs.Empty)
    End Sub
    Private Sub SelectionChangedInternal()
        EventView.OnSelectionChanged(Me, EventArgs.Empty)
        LayoutChanged()
    End Sub
#End Region

#Region "Groups"
    Public Sub ExpandAllGroups()
        _groupState.Clear()
        _expandAll = True
        _dirty = True
        LayoutChanged()
    End Sub
    Public Sub CollapseAllGroups()
        _groupState.Clear()
        _expandAll = False
        _dirty = True
        LayoutChanged()
    End Sub
    Public Function GetRowExpanded(rowHandle As Integer) As Boolean
        Dim g = GetGroup(rowHandle)
        Return g IsNot Nothing AndAlso g.Expanded
    End Function
    Public Sub SetRowExpanded(rowHandle As Integer, expanded As Boolean)
        EnsureData()
        Dim g = GetGroup(rowHandle)
        If g Is Nothing Then Return
        g.Expanded = expanded
        _groupState(g.Key) = expanded
        BuildVisible()
        LayoutChanged()
    End Sub
    Public Sub ExpandGroupRow(rowHandle As Integer)
        SetRowExpanded(rowHandle, True)
    End Sub
    Public Sub CollapseGroupRow(rowHandle As Integer)
        SetRowExpanded(rowHandle, False)
    End Sub
    ''' <summary>Expands the groups above a data row so that it is shown.</summary>
    Public Sub MakeRowVisible(rowHandle As Integer)
        If _visibleHandles Is Nothing OrElse Not IsDataRow(rowHandle) OrElse _visibleHandles.Contains(rowHandle) Then Return
        For Each g In _groups.Where(Function(x) rowHandle >= x.FirstRow AndAlso rowHandle < x.FirstRow + x.Count)
            g.Expanded = True
            _groupState(g.Key) = True
        Next
        BuildVisible()
    End Sub
    Friend Function GroupText(g As GroupRow) As String
        Dim txt = g.Column.GetCaption() & ": " & FormatCell(g.Column, g.Value)
        Dim gv = TryCast(S, GridView)
        Dim sums As New List(Of String)
        If gv IsNot Nothing Then
            For Each si In gv.GroupSummary
                sums.Add(si.GetText(GroupDataRows(g), Nothing))
            Next
        End If
        ' When GroupSummary is empty, the group's row count is shown in brackets. DevExpress by
        ' default shows only the caption and value in that case, with no summary text.
        If sums.Count = 0 Then sums.Add(g.Count.ToString)
        Return txt & " (" & String.Join(", ", sums) & ")"
    End Function
#End Region

#Region "Master-detail"
    ''' <summary>Whether the row's table has child relations in its DataSet.</summary>
    Public Function IsMasterRow(rowHandle As Integer) As Boolean
        Dim r = GetDataRow(rowHandle)
        ' Only the row's DataTable relations decide this. OptionsDetail.EnableMasterViewMode,
        ' which turns master-detail off in DevExpress, is read neither here nor by
        ' ExpandMasterRow.
        Return r IsNot Nothing AndAlso r.Table.ChildRelations.Count > 0
    End Function
    Public Function GetRelationCount(rowHandle As Integer) As Integer
        Dim r = GetDataRow(rowHandle)
        Return If(r Is Nothing, 0, r.Table.ChildRelations.Count)
    End Function
    Public Function GetRelationName(rowHandle As Integer, relationIndex As Integer) As String
        Dim r = GetDataRow(rowHandle)
        If r Is Nothing OrElse relationIndex < 0 OrElse relationIndex >= r.Table.ChildRelations.Count Then Return ""
        Return r.Table.ChildRelations(relationIndex).RelationName
    End Function
    Public Function GetRelationIndex(rowHandle As Integer, relationName As String) As Integer
        Dim r = GetDataRow(rowHandle)
        If r Is Nothing OrElse Not r.Table.ChildRelations.Contains(relationName) Then Return -1
        Return r.Table.ChildRelations.IndexOf(r.Table.ChildRelations(relationName))
    End Function

    Public Sub ExpandMasterRow(rowHandle As Integer)
        ExpandMasterRow(rowHandle, 0)
    End Sub
    Public Sub ExpandMasterRow(rowHandle As Integer, relationName As String)
        ExpandMasterRow(rowHandle, GetRelationIndex(rowHandle, relationName))
    End Sub
    ''' <summary>Opens a detail: a clone of the level's pattern view (or a plain grid view) over the row's child rows; the grid raises ViewRegistered.</summary>
    Public Sub ExpandMasterRow(rowHandle As Integer, relationIndex As Integer)
        Dim r = GetDataRow(rowHandle)
        If r Is Nothing OrElse relationIndex < 0 OrElse relationIndex >= r.Table.ChildRelations.Count Then Return
        Dim rel = r.Table.ChildRelations(relationIndex)
        If GetDetail(r, rel) IsNot Nothing Then Return
        Dim d = CreateDetailView(rel)
        d._masterRow = r
        d._relation = rel
        d._parentView = Me
        d._grid = _grid
        If d._pattern IsNot Nothing Then d._pattern._clones.Add(d)
        _details.Add(d)
        d.SetList(rel.ChildTable.DefaultView)
        If _grid IsNot Nothing Then _grid.RegisterView(d)
        If TypeOf EventView Is GridView Then CType(EventView, GridView).OnMasterRowExpanded(Me, New CustomMasterRowEventArgs(rowHandle, relationIndex))
        LayoutChanged()
    End Sub

    Friend Function CreateDetailView(rel As DataRelation) As ColumnView
        Dim nodes = If(_parentView Is Nothing AndAlso _pattern Is Nothing, If(_grid Is Nothing, Nothing, _grid.LevelTree.Nodes), If(_levelNode Is Nothing, Nothing, _levelNode.Nodes))
        Dim node = If(nodes Is Nothing, Nothing, nodes.FirstOrDefault(Function(n) n.RelationName = rel.RelationName))
        Dim pat = If(node Is Nothing, Nothing, TryCast(node.LevelTemplate, ColumnView))
        Dim d As ColumnView
        If pat IsNot Nothing Then
            d = CType(Activator.CreateInstance(pat.GetType), ColumnView)
            d._pattern = pat
            d.Name = pat.Name
            d.ViewCaption = If(String.IsNullOrEmpty(pat.ViewCaption), rel.RelationName, pat.ViewCaption)
            d.DetailHeight = pat.DetailHeight
        Else
            d = New GridView With {.Name = rel.RelationName, .ViewCaption = rel.RelationName}
        End If
        d._levelNode = node
        Return d
    End Function

    Public Sub CollapseMasterRow(rowHandle As Integer)
        Dim r = GetDataRow(rowHandle)
        If r Is Nothing Then Return
        For Each d In _details.Where(Function(x) x._masterRow Is r).ToList
            RemoveDetail(d)
        Next
    End Sub
    Public Sub CollapseMasterRow(rowHandle As Integer, relationIndex As Integer)
        Dim r = GetDataRow(rowHandle)
        If r Is Nothing OrElse relationIndex < 0 OrElse relationIndex >= r.Table.ChildRelations.Count Then Return
        Dim d = GetDetail(r, r.Table.ChildRelations(relationIndex))
        If d IsNot Nothing Then RemoveDetail(d)
    End Sub
    Public Sub CollapseAllDetails()
        For Each d In _details.ToList
            RemoveDetail(d)
        Next
    End Sub
    Public Function GetMasterRowExpanded(rowHandle As Integer) As Boolean
        Dim r = GetDataRow(rowHandle)
        Return r IsNot Nothing AndAlso _details.Any(Function(x) x._masterRow Is r)
    End Function
    Public Function GetDetailView(rowHandle As Integer, relationIndex As Integer) As BaseView
        Dim r = GetDataRow(rowHandle)
        If r Is Nothing OrElse relationIndex < 0 OrElse relationIndex >= r.Table.ChildRelations.Count Then Return Nothing
        Return GetDetail(r, r.Table.ChildRelations(relationIndex))
    End Function
    Friend Function GetDetail(r As DataRow, rel As DataRelation) As ColumnView
        Return _details.FirstOrDefault(Function(x) x._masterRow Is r AndAlso x._relation Is rel)
    End Function
    Friend Function DetailsOf(r As DataRow) As List(Of ColumnView)
        Return _details.Where(Function(x) x._masterRow Is r).ToList
    End Function

    Private Sub RemoveDetail(d As ColumnView)
        d.CollapseAllDetails()
        _details.Remove(d)
        If d._pattern IsNot Nothing Then d._pattern._clones.Remove(d)
        d.SetListSilently(Nothing)
        If _grid IsNot Nothing Then _grid.UnregisterView(d)
        If TypeOf EventView Is GridView Then CType(EventView, GridView).OnMasterRowCollapsed(Me, New CustomMasterRowEventArgs(GetRowHandle(d._masterRow), If(d._relation Is Nothing, -1, d._masterRow.Table.ChildRelations.IndexOf(d._relation))))
        LayoutChanged()
    End Sub
    Friend Sub SetListSilently(list As DataView)
        If _list IsNot Nothing Then RemoveHandler _list.ListChanged, AddressOf List_Changed
        _list = list
    End Sub

    ''' <summary>A detail view for printing: the open clone, or a temporary one that is not registered.</summary>
    Friend Function GetOrMakeDetail(r As DataRow, rel As DataRelation) As ColumnView
        Dim d = GetDetail(r, rel)
        If d IsNot Nothing Then Return d
        d = CreateDetailView(rel)
        d._masterRow = r
        d._relation = rel
        d._parentView = Me
        If d.Columns.Count = 0 Then d.PopulateColumns(rel.ChildTable)
        d._dirty = True
        Return d
    End Function
#End Region

#Region "Appearance"
    ''' <summary>Cell appearance from the column, the style conditions (first match wins), the format rules (later wins, StopIfTrue ends) and RowCellStyle.</summary>
    Friend Function GetCellAppearance(rowHandle As Integer, col As GridColumn, forPrint As Boolean) As AppearanceObject
        Dim a As New AppearanceObject
        Dim r = GetDataRow(rowHandle)
        If r Is Nothing OrElse col Is Nothing Then Return a
        Dim fld As Func(Of String, Object) = Function(f) FieldValue(r, f)
        Dim v = S
        For Each c As StyleFormatCondition In v._formatConditions
            If Not c.ApplyToRow AndAlso c.Column IsNot Nothing AndAlso c.Column IsNot col Then Continue For
            Dim cv = If(c.Column Is Nothing, Nothing, FieldValue(r, c.Column.FieldName))
            If GridCriteria.Matches(c.Condition, cv, c.Value1, c.Value2, c.Expression, fld) Then Merge(a, c.Appearance, False)
        Next
        For Each rule As GridFormatRule In v._formatRules
            If Not rule.Enabled Then Continue For
            Dim target = If(rule.ColumnApplyTo, rule.Column)
            If Not rule.ApplyToRow AndAlso target IsNot Nothing AndAlso target IsNot col Then Continue For
            Dim rv = TryCast(rule.Rule, FormatConditionRuleValue)
            ' Any rule that is not a FormatConditionRuleValue is skipped. DevExpress also
            ' evaluates its other rule kinds, such as expression rules.
            If rv Is Nothing Then Continue For
            Dim cv = If(rule.Column Is Nothing, FieldValue(r, col.FieldName), FieldValue(r, rule.Column.FieldName))
            If GridCriteria.Matches(rv.Condition, cv, rv.Value1) Then
                Merge(a, rv.Appearance, True)
                If rule.StopIfTrue Then Exit For
            End If
        Next
        Dim gv = TryCast(EventView, GridView)
        If gv IsNot Nothing Then
            Dim rs As New RowCellStyleEventArgs(rowHandle, col, a)
            gv.OnRowCellStyle(Me, rs)
            a = rs.Appearance
        End If
        Return a
    End Function

    ''' <summary>Copies the set colours and font of src into dst (only where dst has none, unless overwrite).</summary>
    Friend Shared Sub Merge(dst As AppearanceObject, src As AppearanceObject, overwrite As Boolean)
        If src Is Nothing Then Return
        ' Only BackColor, ForeColor and Font are combined. Other settings of the DevExpress
        ' AppearanceObject, such as BackColor2 or TextOptions, are not carried into dst.
        If Not src.BackColor.IsEmpty AndAlso (overwrite OrElse dst.BackColor.IsEmpty) Then dst.BackColor = src.BackColor
        If Not src.ForeColor.IsEmpty AndAlso (overwrite OrElse dst.ForeColor.IsEmpty) Then dst.ForeColor = src.ForeColor
        If src.Font IsNot Nothing AndAlso (overwrite OrElse dst.Font Is Nothing) Then dst.Font = src.Font
    End Sub
#End Region

#Region "Editor, refresh, best fit"
    ''' <summary>Commits a pending edit of the table (a pattern view: of its clones) into the row.</summary>
    Public Overrides Sub CloseEditor()
        If _table IsNot Nothing Then _table.EndCellEdit()
        For Each c In _clones.ToList
            c.CloseEditor()
        Next
    End Sub
    Public Overrides Sub RefreshData()
        _dirty = True
        LayoutChanged()
        EnsureData()
    End Sub
    ''' <summary>Sets each visible column's width to its widest text (caption or cell text of the first 1000 rows).</summary>
    Public Sub BestFitColumns()
        For Each c In GetVisibleColumns()
            BestFitColumn(c)
        Next
    End Sub
    Friend Sub BestFitColumn(c As GridColumn)
        Dim f = If(_grid IsNot Nothing, _grid.Font, Control.DefaultFont)
        Dim w = TextRenderer.MeasureText(c.GetCaption(), f).Width
        ' At most the first 1000 data rows are measured. DevExpress by default measures every row
        ' unless OptionsView.BestFitMaxRowCount limits it.
        Dim n = Math.Min(DataRowCount, 1000)
        For h = 0 To n - 1
            w = Math.Max(w, TextRenderer.MeasureText(GetRowCellDisplayText(h, c), f).Width)
        Next
        c.Width = Math.Max(c.MinWidth, w + 16)
    End Sub
#End Region

#Region "Events"
    Public Event FocusedRowChanged As FocusedRowChangedEventHandler
    Public Event FocusedColumnChanged As FocusedColumnChangedEventHandler
    Public Event ValidatingEditor As BaseContainerValidateEditorEventHandler
    Public Event CellValueChanged As CellValueChangedEventHandler
    Public Event ColumnFilterChanged As EventHandler
    Public Event SelectionChanged As EventHandler
    Friend Sub OnFocusedRowChanged(sender As Object, e As FocusedRowChangedEventArgs)
        RaiseEvent FocusedRowChanged(sender, e)
    End Sub
    Friend Sub OnFocusedColumnChanged(sender As Object, e As FocusedColumnChangedEventArgs)
        RaiseEvent FocusedColumnChanged(sender, e)
    End Sub
    Friend Sub OnValidatingEditor(sender As Object, e As BaseContainerValidateEditorEventArgs)
        RaiseEvent ValidatingEditor(sender, e)
    End Sub
    Friend Sub OnCellValueChanged(sender As Object, e As CellValueChangedEventArgs)
        RaiseEvent CellValueChanged(sender, e)
    End Sub
    Friend Sub OnSelectionChanged(sender As Object, e As EventArgs)
        RaiseEvent SelectionChanged(sender, e)
    End Sub
#End Region

End Class

Public Class ViewFilter
    Private ReadOnly _view As ColumnView
    Public Sub New()
    End Sub
    Friend Sub New(view As ColumnView)
        _view = view
    End Sub
    ''' <summary>Removes every filter of the view.</summary>
    Public Sub Clear()
        If _view IsNot Nothing Then _view.ClearColumnsFilter()
    End Sub
    Public ReadOnly Property Expression As String
        Get
            Return If(_view Is Nothing, "", _view.ActiveFilterString)
        End Get
    End Property
End Class

End Namespace
