' Stand-in for the DevExpress grid's painting (the control suite cannot be had here): a view is shown in a plain read/write table (a virtual-mode DataGridView); clicks, edits, sorting and focus go through the view.
Imports System.ComponentModel
Imports DevExpress.Data
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Card
Imports DevExpress.XtraGrid.Views.Grid

Namespace DevExpress.XtraGrid

Partial Public Class GridControl
    ''' <summary>
    ''' Each change to the grid asks for one deferred refresh, which rebinds the main table to the
    ''' main view and rebuilds the detail tabs, footer, navigator, group panel and filter row from
    ''' that view's current state; each table passes clicks, edits, focus, selection, sorting and
    ''' mouse events back to its view. Unlike the real grid, which shows detail views nested under
    ''' their expanded master rows, this stub shows only the details of the focused master row, in
    ''' tabs below the main table.
    ''' </summary>
    Private _table As GridTable
    Private _detailTabs As TabControl
    Private _splitter As Splitter
    Private _footer As Label
    Private _navPanel As FlowLayoutPanel
    Private _navLabel As Label
    Private _refreshPending As Boolean
    Private _groupPanel As FlowLayoutPanel
    Private _filterRow As Panel
    Private _filterSyncing As Boolean

    Private Sub InitDisplay()
        _table = New GridTable(Me) With {.Dock = DockStyle.Fill}
        _detailTabs = New TabControl With {.Dock = DockStyle.Bottom, .Height = 160, .Visible = False}
        _splitter = New Splitter With {.Dock = DockStyle.Bottom, .Visible = False}
        _footer = New Label With {.Dock = DockStyle.Bottom, .AutoSize = False, .Height = 18, .Visible = False, .TextAlign = ContentAlignment.MiddleLeft}
        _navPanel = New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 26, .Visible = False, .WrapContents = False}
        _navLabel = New Label With {.AutoSize = True, .Margin = New Padding(6, 6, 6, 0)}
        Controls.Add(_table)
        Controls.Add(_splitter)
        Controls.Add(_detailTabs)
        Controls.Add(_footer)
        Controls.Add(_navPanel)
        _filterRow = New Panel With {.Dock = DockStyle.Top, .Height = 22, .Visible = False}
        _groupPanel = New FlowLayoutPanel With {.Dock = DockStyle.Top, .Height = 26, .Visible = False, .WrapContents = False, .BackColor = SystemColors.ControlDark}
        Controls.Add(_filterRow)
        Controls.Add(_groupPanel)
        AddHandler _table.Scroll, Sub() PlaceFilterCells()
    End Sub

    ''' <summary>Repaints the grid once the current work is done (nothing while the grid has no window).</summary>
    Friend Sub ScheduleRefresh()
        If _refreshPending OrElse Not IsHandleCreated OrElse IsDisposed Then Return
        _refreshPending = True
        BeginInvoke(New MethodInvoker(AddressOf DoRefresh))
    End Sub

    Protected Overrides Sub OnHandleCreated(e As EventArgs)
        MyBase.OnHandleCreated(e)
        ScheduleRefresh()
    End Sub

    Private Sub DoRefresh()
        _refreshPending = False
        If IsDisposed Then Return
        Dim mv = TryCast(_mainView, ColumnView)
        _table.Bind(mv)
        _table.Reload()
        ' details of the focused master row, one tab per open relation
        Dim dets As New List(Of ColumnView)
        If mv IsNot Nothing Then
            Dim r = mv.GetFocusedDataRow
            If r IsNot Nothing Then dets = mv.DetailsOf(r)
        End If
        Dim cur = _detailTabs.TabPages.Cast(Of TabPage).Select(Function(p) CType(p.Controls(0), GridTable).View).ToList
        If Not cur.SequenceEqual(dets) Then
            For Each p As TabPage In _detailTabs.TabPages.Cast(Of TabPage).ToList
                CType(p.Controls(0), GridTable).Bind(Nothing)
                p.Dispose()
            Next
            _detailTabs.TabPages.Clear()
            For Each d In dets
                Dim p As New TabPage(If(String.IsNullOrEmpty(d.ViewCaption), d.Name, d.ViewCaption))
                Dim t As New GridTable(Me) With {.Dock = DockStyle.Fill}
                p.Controls.Add(t)
                t.Bind(d)
                _detailTabs.TabPages.Add(p)
            Next
        End If
        For Each p As TabPage In _detailTabs.TabPages
            CType(p.Controls(0), GridTable).Reload()
        Next
        _detailTabs.Visible = dets.Count > 0
        _splitter.Visible = dets.Count > 0
        ' footer summaries
        Dim gv = TryCast(mv, GridView)
        ' The real grid shows each summary in a footer cell under its own column. Here all
        ' summaries of the visible columns are joined into one line of "Caption: text" pieces,
        ' with three spaces between them.
        Dim sums = If(gv IsNot Nothing AndAlso gv.OptionsView.ShowFooter, GetFooterTexts(gv), New List(Of String))
        _footer.Text = String.Join("   ", sums)
        _footer.Visible = sums.Count > 0
        UpdateNavigator(mv)
        UpdateGroupPanel(gv)
        UpdateFilterRow(gv)
    End Sub

    Private Sub UpdateNavigator(mv As ColumnView)
        _navPanel.Visible = _useNavigator
        If Not _useNavigator Then Return
        Dim nb = EmbeddedNavigator.Buttons
        Dim std = {nb.First, nb.PrevPage, nb.Prev, nb.Next, nb.NextPage, nb.Last, nb.Append, nb.Remove, nb.Edit, nb.EndEdit, nb.CancelEdit}
        ' Edit and CancelEdit buttons are left out here even when they are visible, and each
        ' button shows a text mark instead of the real navigator's image.
        Dim wanted = std.Where(Function(b) b.Visible AndAlso b.ButtonType <> NavigatorButtonType.Edit AndAlso b.ButtonType <> NavigatorButtonType.CancelEdit).Concat(EmbeddedNavigator.CustomButtons.Where(Function(b) b.Visible)).Cast(Of NavigatorButton).ToList
        Dim shown = _navPanel.Controls.OfType(Of Button).Select(Function(b) CType(b.Tag, NavigatorButton)).ToList
        If Not shown.SequenceEqual(wanted) Then
            _navPanel.Controls.Clear()
            For Each nbtn In wanted
                Dim b As New Button With {.Tag = nbtn, .AutoSize = True, .AutoSizeMode = AutoSizeMode.GrowAndShrink, .MinimumSize = New Size(28, 22), .Margin = New Padding(1)}
                AddHandler b.Click, Sub(s, e) EmbeddedNavigator.PerformClick(CType(CType(s, Button).Tag, NavigatorButton))
                _navPanel.Controls.Add(b)
                If nbtn.ButtonType = NavigatorButtonType.Last Then _navPanel.Controls.Add(_navLabel)
            Next
            If Not _navPanel.Controls.Contains(_navLabel) Then _navPanel.Controls.Add(_navLabel)
        End If
        For Each b In _navPanel.Controls.OfType(Of Button)()
            Dim nbtn = CType(b.Tag, NavigatorButton)
            b.Enabled = nbtn.Enabled
            b.Text = NavigatorText(nbtn)
        Next
        Dim cnt = If(mv Is Nothing, 0, mv.RowCount)
        Dim pos = If(mv Is Nothing, 0, mv.GetVisibleIndex(mv.FocusedRowHandle) + 1)
        Try
            _navLabel.Text = String.Format(If(EmbeddedNavigator.TextStringFormat, ""), pos, cnt)
        Catch ex As FormatException
            _navLabel.Text = pos & " / " & cnt
        End Try
    End Sub

    Private Shared Function NavigatorText(b As NavigatorButton) As String
        Select Case b.ButtonType
            Case NavigatorButtonType.First : Return "|<"
            Case NavigatorButtonType.PrevPage : Return "<<"
            Case NavigatorButtonType.Prev : Return "<"
            Case NavigatorButtonType.Next : Return ">"
            Case NavigatorButtonType.NextPage : Return ">>"
            Case NavigatorButtonType.Last : Return ">|"
            Case NavigatorButtonType.Append : Return "+"
            Case NavigatorButtonType.Remove : Return "-"
            Case NavigatorButtonType.EndEdit : Return "OK"
        End Select
        If Not String.IsNullOrEmpty(b.Hint) Then Return b.Hint
        Return If(b.Tag Is Nothing, "?", b.Tag.ToString)
    End Function

    ''' <summary>Raises the grid's own MouseDown (0), MouseUp (1) or MouseMove (2) for a mouse event in one of its tables.</summary>
    Friend Sub RaiseControlMouse(src As Control, e As MouseEventArgs, kind As Integer)
        Dim p = PointToClient(src.PointToScreen(e.Location))
        Dim ge As New MouseEventArgs(e.Button, e.Clicks, p.X, p.Y, e.Delta)
        Select Case kind
            Case 0 : OnMouseDown(ge)
            Case 1 : OnMouseUp(ge)
            Case Else : OnMouseMove(ge)
        End Select
    End Sub

    ''' <summary>"Caption: summary" for every column summary of the view, over its filtered rows.</summary>
    Friend Function GetFooterTexts(v As ColumnView) As List(Of String)
        Dim res As New List(Of String)
        For Each c In v.GetVisibleColumns()
            For Each si In c.Summary
                res.Add(c.GetCaption() & ": " & si.GetText(v.DataRows, c.FieldName))
            Next
        Next
        Return res
    End Function

    ''' <summary>The group panel of the main grid view: the names of the grouped columns in group order (a name released ungroups its column), else the hint.</summary>
    Private Sub UpdateGroupPanel(gv As GridView)
        _groupPanel.Visible = gv IsNot Nothing AndAlso gv.OptionsView.ShowGroupPanel
        If Not _groupPanel.Visible Then Return
        Dim grouped = gv.SortInfo.Take(gv.GroupCountInternal).Select(Function(x) x.Column).ToList
        If grouped.Count = 0 Then grouped.Add(Nothing)
        SetPanelControls(_groupPanel, grouped, Function(c)
                                                   Dim l As New Label With {.Tag = c, .AutoSize = True, .Margin = New Padding(4, 5, 4, 0), .BackColor = If(c Is Nothing, Color.Empty, SystemColors.Control), .BorderStyle = If(c Is Nothing, BorderStyle.None, BorderStyle.FixedSingle)}
                                                   ' Releasing the mouse on a grouped column's name
                                                   ' ungroups it here. In the real group panel,
                                                   ' clicking that name changes its sort order, and
                                                   ' ungrouping takes dragging the name back to the
                                                   ' column headers.
                                                   If c IsNot Nothing Then AddHandler l.MouseUp, Sub() SetGroupIndex(gv, c, -1)
                                                   Return l
                                               End Function)
        For Each l As Control In _groupPanel.Controls
            l.Text = If(l.Tag Is Nothing, If(String.IsNullOrEmpty(gv.GroupPanelText), "Drag a column header here to group by that column", gv.GroupPanelText), CType(l.Tag, GridColumn).GetCaption())
        Next
    End Sub

    ''' <summary>A column header of the main view released at this screen point: on the group panel it groups by that column.</summary>
    Friend Sub DropHeader(c As GridColumn, screenPoint As Point)
        Dim gv = TryCast(_mainView, GridView)
        If gv Is Nothing OrElse c.View IsNot gv OrElse c.GroupIndex >= 0 OrElse Not _groupPanel.Visible Then Return
        ' A header dropped anywhere on the panel becomes the last group level. The real grid
        ' groups at the position where the header is dropped.
        If _groupPanel.RectangleToScreen(_groupPanel.ClientRectangle).Contains(screenPoint) Then SetGroupIndex(gv, c, gv.GroupCountInternal)
    End Sub

    ''' <summary>Gives the panel one control per column, made by make with the column as its Tag, unless its controls already stand for these columns.</summary>
    Private Shared Sub SetPanelControls(panel As Control, columns As List(Of GridColumn), make As Func(Of GridColumn, Control))
        If panel.Controls.Cast(Of Control).Select(Function(x) CType(x.Tag, GridColumn)).SequenceEqual(columns) Then Return
        For Each x In panel.Controls.Cast(Of Control).ToList
            x.Dispose()
        Next
        For Each c In columns
            panel.Controls.Add(make(c))
        Next
    End Sub

    Private Shared Sub SetGroupIndex(gv As GridView, c As GridColumn, index As Integer)
        c.GroupIndex = index
        gv.OnEndGrouping()
    End Sub

    ''' <summary>The filter row of the main grid view: a text box above each shown column; its text is the column's filter. A filter changed elsewhere empties its cell.</summary>
    Private Sub UpdateFilterRow(gv As GridView)
        _filterRow.Visible = gv IsNot Nothing AndAlso gv.OptionsView.ShowAutoFilterRow
        If Not _filterRow.Visible Then Return
        SetPanelControls(_filterRow, gv.GetVisibleColumns(), Function(c)
                                                                 Dim t As New TextBox With {.Tag = c}
                                                                 AddHandler t.TextChanged, Sub() If Not _filterSyncing Then c.FilterInfo = If(t.Text = "", Nothing, New ColumnFilterInfo(AutoFilterString(gv, c, t.Text)))
                                                                 Return t
                                                             End Function)
        _filterSyncing = True
        For Each t As Control In _filterRow.Controls
            If t.Text <> "" AndAlso CType(t.Tag, GridColumn).FilterInfo.FilterString <> AutoFilterString(gv, CType(t.Tag, GridColumn), t.Text) Then t.Text = ""
        Next
        _filterSyncing = False
        PlaceFilterCells()
    End Sub

    ''' <summary>The filter a text typed into the filter row stands for: text columns begin with it, others equal it.</summary>
    Private Shared Function AutoFilterString(gv As GridView, c As GridColumn, text As String) As String
        Dim value = "'" & text.Replace("'", "''") & "'"
        If gv.FieldType(c.FieldName) Is GetType(String) Then Return "StartsWith([" & c.FieldName & "], " & value & ")"
        Return "[" & c.FieldName & "] = " & value
    End Function

    ''' <summary>Puts each filter cell above its column of the table (hidden while its column is scrolled away).</summary>
    Private Sub PlaceFilterCells()
        For i = 0 To _filterRow.Controls.Count - 1
            Dim r = If(i < _table.ColumnCount, _table.GetColumnDisplayRectangle(i, False), Rectangle.Empty)
            _filterRow.Controls(i).SetBounds(r.Left, 0, r.Width, _filterRow.Height)
            _filterRow.Controls(i).Visible = r.Width > 0
        Next
    End Sub
End Class

''' <summary>The plain table a view is shown in.</summary>
Friend Class GridTable
    Inherits DataGridView

    Private Shared ReadOnly FirstShownColumn As Reflection.FieldInfo = GetType(DataGridView).GetField("first_col_index", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
    Private ReadOnly _grid As GridControl
    Private _cols As New List(Of GridColumn)
    Private _syncing As Boolean
    Private _dragColumn As GridColumn
    Friend View As ColumnView

    Public Sub New(grid As GridControl)
        _grid = grid
        VirtualMode = True
        AllowUserToAddRows = False
        AllowUserToDeleteRows = False
        AllowUserToOrderColumns = True
        AllowUserToResizeRows = False
        SelectionMode = DataGridViewSelectionMode.CellSelect
        RowHeadersWidth = 28
        BackgroundColor = SystemColors.Window
        EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2
    End Sub

    Friend Sub Bind(v As ColumnView)
        If View Is v Then Return
        If View IsNot Nothing AndAlso View._table Is Me Then View._table = Nothing
        View = v
        If v IsNot Nothing Then v._table = Me
        _cols = New List(Of GridColumn)
        ClearColumns(Me)
    End Sub

    ''' <summary>Removes the columns of a table. Mono's table keeps the index of its first shown column and then paints past the new ones: back to the left edge.</summary>
    Friend Shared Sub ClearColumns(table As DataGridView)
        table.Columns.Clear()
        table.HorizontalScrollingOffset = 0
        If FirstShownColumn IsNot Nothing Then FirstShownColumn.SetValue(table, 0)
    End Sub

    ''' <summary>Rebuilds the columns when the view's visible columns changed, then the row count and the current cell.</summary>
    Friend Sub Reload()
        _syncing = True
        Try
            If View Is Nothing Then
                RowCount = 0
                Return
            End If
            Dim vc = View.GetVisibleColumns()
            If Not vc.SequenceEqual(_cols) OrElse vc.Any(Function(c) CBool(IsCheck(c)) <> TypeOf Columns(_cols.IndexOf(c)) Is DataGridViewCheckBoxColumn) Then
                RowCount = 0
                ClearColumns(Me)
                For Each c In vc
                    Dim dc As DataGridViewColumn = If(IsCheck(c), CType(New DataGridViewCheckBoxColumn, DataGridViewColumn), New DataGridViewTextBoxColumn)
                    dc.SortMode = DataGridViewColumnSortMode.Programmatic
                    Columns.Add(dc)
                Next
                _cols = vc
            End If
            Dim gv = TryCast(View.S, GridView)
            ColumnHeadersVisible = gv Is Nothing OrElse gv.OptionsView.ShowColumnHeaders
            RowHeadersVisible = gv Is Nothing OrElse gv.OptionsView.ShowIndicator OrElse View.IsGrouped OrElse View.IsMasterRow(0)
            For i = 0 To _cols.Count - 1
                Dim c = _cols(i), dc = Columns(i)
                dc.HeaderText = c.GetCaption()
                dc.ToolTipText = If(c.ToolTip, "")
                If dc.Width <> c.Width Then dc.Width = c.Width
                dc.ReadOnly = Not View.CanEdit(c)
                dc.HeaderCell.SortGlyphDirection = If(c.SortOrder = ColumnSortOrder.Ascending, SortOrder.Ascending, If(c.SortOrder = ColumnSortOrder.Descending, SortOrder.Descending, SortOrder.None))
            Next
            Dim n = If(_cols.Count = 0, 0, View.RowCount)
            If RowCount <> n Then RowCount = n
            Dim vi = View.GetVisibleIndex(View.FocusedRowHandle)
            Dim ci = _cols.IndexOf(View.FocusedColumn)
            If vi >= 0 AndAlso vi < RowCount AndAlso _cols.Count > 0 Then
                Dim cell = Me(Math.Max(ci, 0), vi)
                If CurrentCell IsNot cell AndAlso Not IsCurrentCellInEditMode Then CurrentCell = cell
            End If
            Invalidate()
        Catch ex As Exception
            ' a table that cannot be shown stays as it was; the view's data is unaffected
        Finally
            _syncing = False
        End Try
    End Sub

    Private Function IsCheck(c As GridColumn) As Boolean
        Return View.IsCheckColumn(c)
    End Function

    Private Function HandleAt(rowIndex As Integer) As Integer
        Return If(View Is Nothing, GridControl.InvalidRowHandle, View.GetVisibleRowHandle(rowIndex))
    End Function

    Friend Sub EndCellEdit()
        If IsCurrentCellInEditMode Then EndEdit()
    End Sub

    Protected Overrides Sub OnCellValueNeeded(e As DataGridViewCellValueEventArgs)
        MyBase.OnCellValueNeeded(e)
        If View Is Nothing OrElse e.ColumnIndex >= _cols.Count Then Return
        Dim h = HandleAt(e.RowIndex), c = _cols(e.ColumnIndex)
        If View.IsGroupRow(h) Then
            ' A group row shows its text only in the first cell, and nothing at all when that
            ' column is a check column. The real grid draws the group text across the whole row.
            e.Value = If(e.ColumnIndex = 0 AndAlso Not IsCheck(c), View.GroupText(View.GetGroup(h)), Nothing)
        ElseIf IsCheck(c) Then
            e.Value = View.IsChecked(c, View.GetRowCellValue(h, c))
        Else
            e.Value = View.GetRowCellDisplayText(h, c)
        End If
    End Sub

    Protected Overrides Sub OnCellValuePushed(e As DataGridViewCellValueEventArgs)
        MyBase.OnCellValuePushed(e)
        If View Is Nothing OrElse e.ColumnIndex >= _cols.Count Then Return
        If Not View.EditCell(HandleAt(e.RowIndex), _cols(e.ColumnIndex), e.Value) Then InvalidateCell(e.ColumnIndex, e.RowIndex)
    End Sub

    Protected Overrides Sub OnCellBeginEdit(e As DataGridViewCellCancelEventArgs)
        MyBase.OnCellBeginEdit(e)
        If View Is Nothing OrElse Not View.IsDataRow(HandleAt(e.RowIndex)) OrElse e.ColumnIndex >= _cols.Count OrElse Not View.CanEdit(_cols(e.ColumnIndex)) Then e.Cancel = True
        ' an editor without a text field, or one whose value is picked from its list, is used through its buttons only
        Dim r = If(e.ColumnIndex < _cols.Count, TryCast(_cols(e.ColumnIndex).ColumnEdit, RepositoryItemButtonEdit), Nothing)
        If r IsNot Nothing AndAlso (r.TextEditStyle = TextEditStyles.DisableTextEditor OrElse TypeOf r Is RepositoryItemImageComboBox OrElse TypeOf r Is RepositoryItemGridLookUpEditBase) Then e.Cancel = True
    End Sub

    Protected Overrides Sub OnCurrentCellDirtyStateChanged(e As EventArgs)
        MyBase.OnCurrentCellDirtyStateChanged(e)
        If IsCurrentCellDirty AndAlso TypeOf CurrentCell Is DataGridViewCheckBoxCell Then CommitEdit(DataGridViewDataErrorContexts.Commit)
    End Sub

    Protected Overrides Sub OnDataError(displayErrorDialogIfNoHandler As Boolean, e As DataGridViewDataErrorEventArgs)
        e.ThrowException = False
    End Sub

    Protected Overrides Sub OnCellFormatting(e As DataGridViewCellFormattingEventArgs)
        MyBase.OnCellFormatting(e)
        If View Is Nothing OrElse e.ColumnIndex >= _cols.Count OrElse e.RowIndex < 0 Then Return
        Dim h = HandleAt(e.RowIndex), c = _cols(e.ColumnIndex)
        If View.IsGroupRow(h) Then
            e.CellStyle.BackColor = SystemColors.ControlLight
            e.CellStyle.Font = New Font(Font, FontStyle.Bold)
            Return
        End If
        Dim a As New AppearanceObject
        ColumnView.Merge(a, c.AppearanceCell, True)
        ColumnView.Merge(a, View.GetCellAppearance(h, c, False), True)
        ' The custom draw handlers only get their appearance and display text changes read back
        ' here. In the real events a handler can also paint the cell itself.
        Dim ev As New RowCellCustomDrawEventArgs(h, c, View.GetRowCellValue(h, c), If(TypeOf e.Value Is String, CStr(e.Value), ""), a)
        Dim cv = TryCast(View.EventView, CardView)
        If cv IsNot Nothing Then cv.OnCustomDrawCardFieldValue(View, ev)
        Dim gv = TryCast(View.EventView, GridView)
        If gv IsNot Nothing Then gv.OnCustomDrawCell(View, ev)
        If Not a.BackColor.IsEmpty Then e.CellStyle.BackColor = a.BackColor
        If Not a.ForeColor.IsEmpty Then e.CellStyle.ForeColor = a.ForeColor
        If a.Font IsNot Nothing Then e.CellStyle.Font = a.Font
        If TypeOf e.Value Is String AndAlso ev.DisplayText <> CStr(e.Value) Then e.Value = ev.DisplayText : e.FormattingApplied = True
    End Sub

    Protected Overrides Sub OnRowPostPaint(e As DataGridViewRowPostPaintEventArgs)
        MyBase.OnRowPostPaint(e)
        If View Is Nothing OrElse Not RowHeadersVisible Then Return
        Dim h = HandleAt(e.RowIndex)
        Dim mark = ""
        ' Expanding here is shown as a plus or minus mark in the row header, and is toggled by
        ' clicking that header or by double-clicking a group row. The real grid draws expand
        ' buttons inside the row itself.
        If View.IsGroupRow(h) Then
            mark = If(View.GetRowExpanded(h), "-", "+")
        ElseIf View.IsMasterRow(h) Then
            mark = If(View.GetMasterRowExpanded(h), "-", "+")
        End If
        If mark <> "" Then TextRenderer.DrawText(e.Graphics, mark, Font, New Rectangle(e.RowBounds.Left, e.RowBounds.Top, RowHeadersWidth, e.RowBounds.Height), ForeColor)
    End Sub

    Protected Overrides Sub OnCurrentCellChanged(e As EventArgs)
        MyBase.OnCurrentCellChanged(e)
        If _syncing OrElse View Is Nothing OrElse CurrentCell Is Nothing Then Return
        _grid.FocusedView = View
        If CurrentCell.ColumnIndex < _cols.Count Then View.FocusedColumn = _cols(CurrentCell.ColumnIndex)
        View.FocusedRowHandle = HandleAt(CurrentCell.RowIndex)
    End Sub

    Protected Overrides Sub OnSelectionChanged(e As EventArgs)
        MyBase.OnSelectionChanged(e)
        If _syncing OrElse View Is Nothing Then Return
        View.SetSelectionFromTable(SelectedCells.Cast(Of DataGridViewCell).Select(Function(x) HandleAt(x.RowIndex)).Distinct)
    End Sub

    Protected Overrides Sub OnCellMouseDown(e As DataGridViewCellMouseEventArgs)
        If e.Button = MouseButtons.Right AndAlso e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 AndAlso View IsNot Nothing Then
            CurrentCell = Me(e.ColumnIndex, e.RowIndex)
        End If
        MyBase.OnCellMouseDown(e)
    End Sub

    Protected Overrides Sub OnCellMouseClick(e As DataGridViewCellMouseEventArgs)
        MyBase.OnCellMouseClick(e)
        If View Is Nothing OrElse e.RowIndex < 0 Then Return
        Dim h = HandleAt(e.RowIndex)
        If e.ColumnIndex < 0 OrElse (View.IsGroupRow(h) AndAlso e.Clicks > 1) Then
            If View.IsGroupRow(h) Then
                View.SetRowExpanded(h, Not View.GetRowExpanded(h))
            ElseIf View.IsMasterRow(h) Then
                If View.GetMasterRowExpanded(h) Then
                    View.CollapseMasterRow(h)
                Else
                    For i = 0 To View.GetRelationCount(h) - 1
                        View.ExpandMasterRow(h, i)
                    Next
                End If
            End If
            Return
        End If
        If e.ColumnIndex >= _cols.Count Then Return
        Dim gv = TryCast(View.EventView, GridView)
        Dim c = _cols(e.ColumnIndex)
        If gv IsNot Nothing AndAlso View.IsDataRow(h) Then gv.OnRowCellClick(View, New RowCellClickEventArgs(New MouseEventArgs(e.Button, e.Clicks, e.X, e.Y, 0), h, c, View.GetRowCellValue(h, c)))
        If e.Button <> MouseButtons.Left OrElse Not View.IsDataRow(h) Then Return
        For Each b In CellButtons(c, Columns(e.ColumnIndex).Width)
            If Not b.Value.Contains(e.X, e.Y) Then Continue For
            If TypeOf c.ColumnEdit Is RepositoryItemGridLookUpEdit Then
                ShowLookUp(CType(c.ColumnEdit, RepositoryItemGridLookUpEdit), c, h, e.ColumnIndex, e.RowIndex)
            ElseIf TypeOf c.ColumnEdit Is RepositoryItemComboBox Then
                ShowItems(c, h, e.ColumnIndex, e.RowIndex)
            ElseIf TypeOf c.ColumnEdit Is RepositoryItemMemoExEdit Then
                ShowMemo(c, h, e.ColumnIndex, e.RowIndex)
            Else
                CType(c.ColumnEdit, RepositoryItemButtonEdit).RaiseButtonClick(Me, b.Key)
            End If
        Next
    End Sub

    ''' <summary>The drop-down of a grid lookup cell: its view over the lookup's rows; in a cell that can be edited the row clicked gives the cell its value member.</summary>
    Private Sub ShowLookUp(r As RepositoryItemGridLookUpEdit, c As GridColumn, h As Integer, columnIndex As Integer, rowIndex As Integer)
        If r.PopupView Is Nothing Then Return
        Dim list As New GridControl With {.Dock = DockStyle.Fill}
        list.MainView = r.PopupView
        list.DataSource = r.DataSource
        Dim popup = DropDown(list, columnIndex, rowIndex, If(r.PopupFormSize.IsEmpty, New Size(300, 200), r.PopupFormSize))
        If r.View Is Nothing OrElse String.IsNullOrEmpty(r.ValueMember) OrElse Not View.CanEdit(c) Then Return
        Dim pick As RowCellClickEventHandler = Sub(s, e)
                                                   Dim row = r.View.GetDataRow(e.RowHandle)
                                                   If row Is Nothing OrElse Not row.Table.Columns.Contains(r.ValueMember) Then Return
                                                   View.EditCell(h, c, row(r.ValueMember))
                                                   CloseLater(popup)
                                               End Sub
        AddHandler r.View.RowCellClick, pick
        AddHandler popup.FormClosed, Sub() RemoveHandler r.View.RowCellClick, pick
    End Sub

    ''' <summary>The drop-down of a combo box cell that can be edited: its items; the one clicked is the cell's new value.</summary>
    Private Sub ShowItems(c As GridColumn, h As Integer, columnIndex As Integer, rowIndex As Integer)
        If Not View.CanEdit(c) Then Return
        Dim ic = TryCast(c.ColumnEdit, RepositoryItemImageComboBox)
        Dim entries = If(ic IsNot Nothing, ic.Items.Select(Function(i) New KeyValuePair(Of String, Object)(If(i.Description, Convert.ToString(i.Value)), i.Value)),
                          CType(c.ColumnEdit, RepositoryItemComboBox).Items.Select(Function(i) New KeyValuePair(Of String, Object)(Convert.ToString(i), i))).ToList
        Dim list As New ListBox With {.Dock = DockStyle.Fill, .IntegralHeight = False}
        list.Items.AddRange(entries.Select(Function(i) CObj(i.Key)).ToArray)
        Dim popup = DropDown(list, columnIndex, rowIndex, New Size(150, Math.Min(200, 8 + list.ItemHeight * entries.Count)))
        AddHandler list.Click, Sub()
                                    If list.SelectedIndex < 0 Then Return
                                    View.EditCell(h, c, entries(list.SelectedIndex).Value)
                                    popup.Close()
                                End Sub
    End Sub

    ''' <summary>The drop-down of a memo cell: its whole text on several lines; an edited text is the cell's new value when it closes.</summary>
    Private Sub ShowMemo(c As GridColumn, h As Integer, columnIndex As Integer, rowIndex As Integer)
        Dim old = Convert.ToString(View.GetRowCellValue(h, c))
        Dim memo As New TextBox With {.Dock = DockStyle.Fill, .Multiline = True, .ScrollBars = ScrollBars.Vertical, .Text = old, .ReadOnly = c.ColumnEdit.ReadOnly OrElse Not View.CanEdit(c)}
        AddHandler DropDown(memo, columnIndex, rowIndex, New Size(300, 150)).FormClosed, Sub() If Not memo.ReadOnly AndAlso memo.Text <> old Then View.EditCell(h, c, memo.Text)
    End Sub

    ''' <summary>A window under the cell, at least as wide as the cell, holding the content in an inside of the size asked for; it closes when it loses the focus, and gives it back to the table unless another control of the form took it.</summary>
    Private Function DropDown(content As Control, columnIndex As Integer, rowIndex As Integer, popupSize As Size) As Form
        Dim cell = GetCellDisplayRectangle(columnIndex, rowIndex, False)
        Dim popup As New Form With {.FormBorderStyle = FormBorderStyle.SizableToolWindow, .ShowInTaskbar = False, .StartPosition = FormStartPosition.Manual,
            .ClientSize = popupSize, .Location = PointToScreen(New Point(cell.Left, cell.Bottom))}
        popup.Width = Math.Max(cell.Width, popup.Width)
        popup.Controls.Add(content)
        AddHandler popup.Deactivate, Sub() CloseLater(popup)
        Dim owner = FindForm()
        AddHandler popup.FormClosed, Sub() If Not owner.ContainsFocus Then Focus()
        popup.Show(owner)
        Return popup
    End Function

    ''' <summary>Closes the drop-down once the current event is done, unless it is gone by then.</summary>
    Private Shared Sub CloseLater(popup As Form)
        popup.BeginInvoke(New Action(Sub() If Not popup.IsDisposed Then popup.Close()))
    End Sub

    ''' <summary>The visible buttons of a ButtonEdit column (a combo box, grid lookup or memo has its drop-down button) and where they stand in a cell of that width, at its right edge.</summary>
    Private Function CellButtons(c As GridColumn, width As Integer) As List(Of KeyValuePair(Of EditorButton, Rectangle))
        Dim res As New List(Of KeyValuePair(Of EditorButton, Rectangle))
        Dim r = TryCast(c.ColumnEdit, RepositoryItemButtonEdit)
        If r Is Nothing Then Return res
        Dim x = width - 1
        Dim buttons = r.Buttons.Cast(Of EditorButton).Where(Function(k) k.Visible).ToList
        If buttons.Count = 0 AndAlso (((TypeOf r Is RepositoryItemComboBox OrElse TypeOf r Is RepositoryItemGridLookUpEditBase) AndAlso View.CanEdit(c)) OrElse TypeOf r Is RepositoryItemMemoExEdit) Then buttons.Add(New EditorButton(ButtonPredefines.Combo))
        For Each b In buttons.AsEnumerable.Reverse()
            Dim w = If(String.IsNullOrEmpty(b.Caption), 18, TextRenderer.MeasureText(b.Caption, Font).Width + 8)
            x -= w
            res.Insert(0, New KeyValuePair(Of EditorButton, Rectangle)(b, New Rectangle(x, 1, w, RowTemplate.Height - 3)))
        Next
        Return res
    End Function

    Protected Overrides Sub OnCellPainting(e As DataGridViewCellPaintingEventArgs)
        MyBase.OnCellPainting(e)
        If View Is Nothing OrElse e.RowIndex < 0 OrElse e.ColumnIndex < 0 OrElse e.ColumnIndex >= _cols.Count OrElse Not View.IsDataRow(HandleAt(e.RowIndex)) Then Return
        Dim buttons = CellButtons(_cols(e.ColumnIndex), e.CellBounds.Width)
        If buttons.Count = 0 Then Return
        e.Paint(e.ClipBounds, DataGridViewPaintParts.All)
        For Each b In buttons
            Dim r = b.Value
            r.Offset(e.CellBounds.Location)
            ButtonRenderer.DrawButton(e.Graphics, r, If(String.IsNullOrEmpty(b.Key.Caption), If(b.Key.Kind = ButtonPredefines.Combo, "v", "..."), b.Key.Caption), Font, False, VisualStyles.PushButtonState.Normal)
        Next
        e.Handled = True
    End Sub

    Protected Overrides Sub OnColumnHeaderMouseClick(e As DataGridViewCellMouseEventArgs)
        MyBase.OnColumnHeaderMouseClick(e)
        If View Is Nothing OrElse e.ColumnIndex < 0 OrElse e.ColumnIndex >= _cols.Count Then Return
        Dim c = _cols(e.ColumnIndex)
        If e.Button = MouseButtons.Right Then
            HeaderMenu(c).Show(Me, PointToClient(Cursor.Position))
            Return
        End If
        If e.Button <> MouseButtons.Left Then Return
        If (ModifierKeys And Keys.Control) <> 0 Then
            c.SortOrder = ColumnSortOrder.None
            Return
        End If
        Dim nxt = If(c.SortOrder = ColumnSortOrder.Ascending, ColumnSortOrder.Descending, ColumnSortOrder.Ascending)
        If (ModifierKeys And Keys.Shift) = 0 Then View.ClearSorting()
        c.SortOrder = nxt
    End Sub

    Private Function HeaderMenu(c As GridColumn) As ContextMenuStrip
        Dim m As New ContextMenuStrip
        m.Items.Add("Sort Ascending", Nothing, Sub() SortBy(c, ColumnSortOrder.Ascending))
        m.Items.Add("Sort Descending", Nothing, Sub() SortBy(c, ColumnSortOrder.Descending))
        m.Items.Add("Clear Sorting", Nothing, Sub() View.ClearSorting())
        If TypeOf View.S Is GridView Then
            If c.GroupIndex < 0 Then m.Items.Add("Group By This Column", Nothing, Sub() c.GroupIndex = View.GroupCountInternal) Else m.Items.Add("Ungroup", Nothing, Sub() c.GroupIndex = -1)
            m.Items.Add("Column Chooser", Nothing, Sub() CType(View.S, GridView).ShowCustomization())
        End If
        m.Items.Add("Hide This Column", Nothing, Sub() c.Visible = False)
        m.Items.Add("Best Fit", Nothing, Sub() c.BestFit())
        m.Items.Add("Best Fit (all columns)", Nothing, Sub() View.BestFitColumns())
        Return m
    End Function

    Private Sub SortBy(c As GridColumn, order As ColumnSortOrder)
        View.ClearSorting()
        c.SortOrder = order
    End Sub

    Protected Overrides Sub OnColumnWidthChanged(e As DataGridViewColumnEventArgs)
        MyBase.OnColumnWidthChanged(e)
        If _syncing OrElse e.Column.Index >= _cols.Count Then Return
        _cols(e.Column.Index).Width = e.Column.Width
    End Sub

    Protected Overrides Sub OnColumnDisplayIndexChanged(e As DataGridViewColumnEventArgs)
        MyBase.OnColumnDisplayIndexChanged(e)
        If _syncing OrElse View Is Nothing OrElse TypeOf View.S Is Global.DevExpress.XtraGrid.Views.BandedGrid.BandedGridView Then Return
        _syncing = True
        Try
            Dim order = Columns.Cast(Of DataGridViewColumn).Where(Function(x) x.Index < _cols.Count).OrderBy(Function(x) x.DisplayIndex).Select(Function(x) _cols(x.Index)).ToList
            For i = 0 To order.Count - 1
                order(i).VisibleIndex = i
            Next
        Finally
            _syncing = False
        End Try
    End Sub

    Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
        MyBase.OnMouseDown(e)
        Dim hit = HitTest(e.X, e.Y)
        _dragColumn = If(e.Button = MouseButtons.Left AndAlso hit.Type = DataGridViewHitTestType.ColumnHeader AndAlso hit.ColumnIndex >= 0 AndAlso hit.ColumnIndex < _cols.Count, _cols(hit.ColumnIndex), Nothing)
        If View Is Nothing Then Return
        View.EventView.OnMouseDown(View, e)
        _grid.RaiseControlMouse(Me, e, 0)
    End Sub
    Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
        MyBase.OnMouseUp(e)
        ' a header dragged onto the group panel
        If _dragColumn IsNot Nothing Then _grid.DropHeader(_dragColumn, PointToScreen(e.Location))
        _dragColumn = Nothing
        If View Is Nothing Then Return
        View.EventView.OnMouseUp(View, e)
        _grid.RaiseControlMouse(Me, e, 1)
    End Sub
    Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
        MyBase.OnMouseMove(e)
        If View Is Nothing Then Return
        View.EventView.OnMouseMove(View, e)
        _grid.RaiseControlMouse(Me, e, 2)
    End Sub
    Protected Overrides Sub OnDoubleClick(e As EventArgs)
        MyBase.OnDoubleClick(e)
        If View IsNot Nothing Then View.EventView.OnDoubleClick(View, e)
    End Sub
    Protected Overrides Sub OnClick(e As EventArgs)
        MyBase.OnClick(e)
        If View IsNot Nothing Then View.EventView.OnClick(View, e)
    End Sub
    Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
        MyBase.OnKeyDown(e)
        If View IsNot Nothing Then View.EventView.OnKeyDown(View, e)
    End Sub
End Class

''' <summary>The column chooser of a grid view: ticking a column shows it.</summary>
Friend NotInheritable Class ColumnChooser
    Private Shared ReadOnly _forms As New Dictionary(Of GridView, Form)

    Public Shared Function FormOf(v As GridView) As Form
        Dim f As Form = Nothing
        Return If(_forms.TryGetValue(v, f), f, Nothing)
    End Function

    Public Shared Sub Show(v As GridView)
        Dim f = FormOf(v)
        If f Is Nothing OrElse f.IsDisposed Then
            f = New Form With {.Text = "Customization", .Width = 220, .Height = 320, .FormBorderStyle = FormBorderStyle.SizableToolWindow, .ShowInTaskbar = False}
            Dim lst As New CheckedListBox With {.Dock = DockStyle.Fill, .CheckOnClick = True}
            ' The real customization form lists only the hidden columns, which are shown by
            ' dragging them onto the headers. This one lists every column allowed in the form,
            ' ticked when visible, and unticking a column hides it.
            For Each c As GridColumn In v.Columns
                If c.OptionsColumn.ShowInCustomizationForm Then lst.Items.Add(c, c.Visible)
            Next
            AddHandler lst.ItemCheck, Sub(s, e) CType(lst.Items(e.Index), GridColumn).Visible = (e.NewValue = CheckState.Checked)
            f.Controls.Add(lst)
            AddHandler f.FormClosed, Sub() _forms.Remove(v)
            _forms(v) = f
        End If
        f.Show()
    End Sub

    Public Shared Sub Hide(v As GridView)
        Dim f = FormOf(v)
        If f IsNot Nothing Then f.Close()
    End Sub
End Class

End Namespace
