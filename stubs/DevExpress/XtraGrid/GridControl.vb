' Stand-in for DevExpress DevExpress.XtraGrid (the control suite cannot be had here): GridControl shows the rows of its MainView in a plain table (details of the focused master row below it, the embedded navigator at the bottom); levels and view collections for master-detail.
Imports System.ComponentModel
Imports DevExpress.Utils
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid

Namespace DevExpress.XtraGrid

''' <summary>The views a grid shows: MainView first, then the open detail clones.</summary>
Public Class BaseViewCollection
    Inherits DXCollection(Of BaseView)
End Class

Public Class ViewRepositoryCollection
    Inherits DXCollection(Of BaseView)
    Protected Overrides Sub InsertItem(index As Integer, item As BaseView)
        If item Is Nothing OrElse Contains(item) Then Return
        MyBase.InsertItem(index, item)
    End Sub
End Class

Public Class ControlNavigator
    Friend _grid As GridControl
    Public Sub New()
        With Buttons
            .First.ButtonType = NavigatorButtonType.First : .PrevPage.ButtonType = NavigatorButtonType.PrevPage
            .Prev.ButtonType = NavigatorButtonType.Prev : .Next.ButtonType = NavigatorButtonType.Next
            .NextPage.ButtonType = NavigatorButtonType.NextPage : .Last.ButtonType = NavigatorButtonType.Last
            .Append.ButtonType = NavigatorButtonType.Append : .Remove.ButtonType = NavigatorButtonType.Remove
            .Edit.ButtonType = NavigatorButtonType.Edit : .EndEdit.ButtonType = NavigatorButtonType.EndEdit
            .CancelEdit.ButtonType = NavigatorButtonType.CancelEdit
        End With
    End Sub
    Public ReadOnly Property Buttons As New NavigatorButtons
    ''' <summary>Record text, {0} = focused record, {1} = record count.</summary>
    Public Property TextStringFormat As String = "Record {0} of {1}"
    Public ReadOnly Property Appearance As New AppearanceObject
    Public ReadOnly Property CustomButtons As NavigatorCustomButtons
        Get
            Return Buttons.CustomButtons
        End Get
    End Property
    Public Event ButtonClick As NavigatorButtonClickEventHandler

    ''' <summary>Raises ButtonClick; unless handled, does the button's own move/append/remove.</summary>
    Public Sub PerformClick(button As NavigatorButton)
        Dim e As New NavigatorButtonClickEventArgs(button)
        RaiseEvent ButtonClick(Me, e)
        If e.Handled OrElse _grid Is Nothing Then Return
        Dim v = TryCast(_grid.FocusedView, ColumnView)
        If v Is Nothing Then Return
        ' Edit and CancelEdit have no case below, so here they do nothing unless a ButtonClick
        ' handler acts on them. In DevExpress they open the cell editor and cancel the current
        ' edit.
        Select Case button.ButtonType
            Case NavigatorButtonType.First : v.MoveFirst()
            Case NavigatorButtonType.Prev : v.MovePrev()
            Case NavigatorButtonType.Next : v.MoveNext()
            Case NavigatorButtonType.Last : v.MoveLast()
            ' PrevPage and NextPage move a fixed 20 rows here. The DevExpress navigator moves by
            ' the number of rows shown on screen.
            Case NavigatorButtonType.PrevPage : v.MoveBy(-20)
            Case NavigatorButtonType.NextPage : v.MoveBy(20)
            Case NavigatorButtonType.EndEdit : v.CloseEditor()
            ' Append adds a row only when the view is bound to a DataView and is not a detail
            ' clone, and it writes the row straight into the table. DevExpress appends a new row
            ' through the view for other bound lists as well.
            Case NavigatorButtonType.Append
                Dim dv = TryCast(v.DataSource, DataView)
                If dv IsNot Nothing AndAlso v._masterRow Is Nothing Then
                    Dim r = dv.Table.NewRow
                    dv.Table.Rows.Add(r)
                    v.FocusedRowHandle = v.GetRowHandle(r)
                End If
            Case NavigatorButtonType.Remove
                Dim r = v.GetFocusedDataRow
                If r IsNot Nothing Then r.Delete()
        End Select
    End Sub
End Class

Partial Public Class GridControl
    Inherits System.Windows.Forms.Control
    Implements System.ComponentModel.ISupportInitialize
    Implements Global.DevExpress.XtraPrinting.IPrintable

    Public Const InvalidRowHandle As Integer = -2147483648
    Public Const NewItemRowHandle As Integer = -2147483647
    Public Const AutoFilterRowHandle As Integer = -2147483646

    Private _mainView As BaseView
    Private _dataSource As Object
    Private _dataMember As String = ""
    Private ReadOnly _views As New BaseViewCollection
    Private _initCount As Integer

    Public Sub New()
        EmbeddedNavigator = New ControlNavigator With {._grid = Me}
        InitDisplay()
    End Sub

    Public ReadOnly Property EmbeddedNavigator As ControlNavigator
    Public ReadOnly Property ViewCollection As New ViewRepositoryCollection
    Public ReadOnly Property RepositoryItems As New RepositoryItemCollection
    Public Property MenuManager As IDXMenuManager
    Public ReadOnly Property LevelTree As New GridLevelTree
    Public Property UseEmbeddedNavigator As Boolean
        Get
            Return _useNavigator
        End Get
        Set(value As Boolean)
            _useNavigator = value
            ScheduleRefresh()
        End Set
    End Property
    Private _useNavigator As Boolean

    ''' <summary>The views currently shown: MainView, then the detail clones opened.</summary>
    Public ReadOnly Property Views As BaseViewCollection
        Get
            Return _views
        End Get
    End Property

    Public Property MainView As BaseView
        Get
            Return _mainView
        End Get
        Set(value As BaseView)
            If _mainView Is value Then Return
            Dim old = TryCast(_mainView, ColumnView)
            If old IsNot Nothing Then old.SetList(Nothing)
            _mainView = value
            _views.Clear()
            If value IsNot Nothing Then
                _views.Add(value)
                If value.GridControl IsNot Me Then value.GridControl = Me
            End If
            BindMainView()
        End Set
    End Property

    Public ReadOnly Property DefaultView As BaseView
        Get
            Return _mainView
        End Get
    End Property

    ''' <summary>The view last focused by the user or code (MainView or a detail clone).</summary>
    Public Property FocusedView As BaseView
        Get
            If _focusedView IsNot Nothing AndAlso _views.Contains(_focusedView) Then Return _focusedView
            Return _mainView
        End Get
        Set(value As BaseView)
            _focusedView = value
        End Set
    End Property
    Private _focusedView As BaseView

    ''' <summary>A DataTable, DataView or DataSet (with DataMember); Nothing clears the grid.</summary>
    <DefaultValue(CType(Nothing, Object))>
    Public Property DataSource As Object
        Get
            Return _dataSource
        End Get
        Set(value As Object)
            _dataSource = value
            BindMainView()
        End Set
    End Property
    Public Property DataMember As String
        Get
            Return _dataMember
        End Get
        Set(value As String)
            _dataMember = If(value, "")
            BindMainView()
        End Set
    End Property

    Private Sub BindMainView()
        Dim v = TryCast(_mainView, ColumnView)
        If v IsNot Nothing AndAlso _initCount = 0 Then v.SetList(ResolveList(_dataSource, _dataMember))
        ScheduleRefresh()
    End Sub

    ''' <summary>The list a data source stands for: a DataView as is, a DataTable's default view, a DataSet's table named by the member (else its first).</summary>
    Friend Shared Function ResolveList(source As Object, member As String) As DataView
        If TypeOf source Is DataView Then Return CType(source, DataView)
        If TypeOf source Is DataTable Then Return CType(source, DataTable).DefaultView
        Dim ds = TryCast(source, DataSet)
        If ds IsNot Nothing Then
            If Not String.IsNullOrEmpty(member) AndAlso ds.Tables.Contains(member) Then Return ds.Tables(member).DefaultView
            If ds.Tables.Count > 0 Then Return ds.Tables(0).DefaultView
        End If
        ' Any other source gives Nothing here, and so an empty grid. That includes a List(Of T), a
        ' BindingSource or an IListSource whose list is not a DataView. DevExpress binds any
        ' IList, IListSource or IBindingList.
        Dim ls = TryCast(source, IListSource)
        If ls IsNot Nothing Then Return TryCast(ls.GetList, DataView)
        Return Nothing
    End Function

    Public Sub RefreshDataSource()
        Dim v = TryCast(_mainView, ColumnView)
        If v IsNot Nothing Then v.RefreshData()
    End Sub
    Public Sub ForceInitialize()
        BindMainView()
    End Sub
    ''' <summary>
    ''' BeginUpdate does nothing in this stub, and EndUpdate only schedules a refresh. DevExpress
    ''' locks repainting between the two calls.
    ''' </summary>
    Public Sub BeginUpdate()
    End Sub
    Public Sub EndUpdate()
        ScheduleRefresh()
    End Sub

    Friend Sub RegisterView(v As BaseView)
        If Not _views.Contains(v) Then _views.Add(v)
        RaiseEvent ViewRegistered(Me, New ViewOperationEventArgs(v))
        ScheduleRefresh()
    End Sub
    Friend Sub UnregisterView(v As BaseView)
        If _views.Remove(v) Then RaiseEvent ViewRemoved(Me, New ViewOperationEventArgs(v))
        ScheduleRefresh()
    End Sub
    Friend Sub FocusView(v As BaseView)
        _focusedView = v
        Dim cv = TryCast(v, ColumnView)
        If cv IsNot Nothing AndAlso cv._table IsNot Nothing AndAlso cv._table.CanFocus Then cv._table.Focus()
    End Sub

    Protected Overrides Sub Dispose(disposing As Boolean)
        If disposing Then
            For Each v In _views.Concat(ViewCollection).OfType(Of ColumnView).ToList
                v.SetListSilently(Nothing)
            Next
        End If
        MyBase.Dispose(disposing)
    End Sub

    Public Event ViewRegistered As ViewOperationEventHandler
    Public Event ViewRemoved As ViewOperationEventHandler

    Public Overridable Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        _initCount += 1
    End Sub
    Public Overridable Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        If _initCount > 0 Then _initCount -= 1
        If _initCount = 0 Then BindMainView()
    End Sub
End Class

Public Class GridLevelNode
    Public Sub New()
    End Sub
    Public Property LevelTemplate As BaseView
    Public Property RelationName As String
    Public ReadOnly Property Nodes As New GridLevelNodeCollection
    Public ReadOnly Property HasChildren As Boolean
        Get
            Return Nodes.Count > 0
        End Get
    End Property
End Class

Public Class GridLevelNodeCollection
    Inherits DXCollection(Of GridLevelNode)
    Public Overloads Function Add(relationName As String, template As BaseView) As GridLevelNode
        Dim node As New GridLevelNode With {.RelationName = relationName, .LevelTemplate = template}
        Add(node)
        Return node
    End Function
    Default Public Overloads ReadOnly Property Item(relationName As String) As GridLevelNode
        Get
            Return Me.FirstOrDefault(Function(n) n.RelationName = relationName)
        End Get
    End Property
End Class

Public Class GridLevelTree
    Public ReadOnly Property Nodes As New GridLevelNodeCollection
End Class

Public Class ViewOperationEventArgs
    Inherits System.EventArgs
    Public Sub New(view As BaseView)
        Me.View = view
    End Sub
    Public ReadOnly Property View As BaseView
End Class

Public Delegate Sub ViewOperationEventHandler(sender As Object, e As ViewOperationEventArgs)

End Namespace
