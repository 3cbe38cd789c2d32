' Stand-in for DevExpress DevExpress.XtraTreeList.Nodes (the control suite cannot be had here): tree list nodes.
' A node stands for one row of the bound DataTable (or for the values given to AppendNode);
' node("Field") reads and writes that row.
Imports DevExpress.Utils
Imports DevExpress.XtraTreeList.Columns

Namespace DevExpress.XtraTreeList.Nodes

''' <summary>
''' Tree nodes whose field values come either from a bound DataRow or, when there is none, from
''' their own dictionary. A field can be named by string, column or column index, and every write
''' calls TreeList.Neuzeichnen. Changing expansion calls TreeList.ZeilenNeu. TreeListNodes sets
''' ParentNode on each node inserted into it, and Level and RootNode walk that parent chain.
''' </summary>
Public Class TreeListNode
    Private _Expanded As Boolean
    Private ReadOnly _Werte As Dictionary(Of String, Object)

    Friend Sub New(treeList As TreeList, id As Integer, row As DataRow, werte As Dictionary(Of String, Object))
        Me.TreeList = treeList
        Me.Id = id
        Me.Row = row
        _Werte = werte
        Nodes = New TreeListNodes(Me)
    End Sub

    Public ReadOnly Property TreeList As TreeList
    Public ReadOnly Property Id As Integer
    ''' <summary>The bound row (Nothing for a node made by AppendNode).</summary>
    Public ReadOnly Property Row As DataRow
    Public Property ParentNode As TreeListNode
    Public ReadOnly Property Nodes As TreeListNodes

    Default Public Property Item(fieldName As String) As Object
        Get
            Return GetValue(fieldName)
        End Get
        Set(value As Object)
            SetValue(fieldName, value)
        End Set
    End Property
    Default Public Property Item(column As TreeListColumn) As Object
        Get
            Return GetValue(column)
        End Get
        Set(value As Object)
            SetValue(column, value)
        End Set
    End Property

#Region "Werte"
    Private Function Feld(column As Object) As String
        If TypeOf column Is TreeListColumn Then Return DirectCast(column, TreeListColumn).FieldName
        If TypeOf column Is Integer AndAlso TreeList IsNot Nothing Then Return TreeList.Columns(CInt(column)).FieldName
        Return CStr(column)
    End Function

    ''' <summary>Value of a field (name, column or column index); Nothing for a field the row does not have.</summary>
    Public Function GetValue(column As Object) As Object
        Dim f As String = Feld(column)
        If Row IsNot Nothing Then
            If Row.RowState = DataRowState.Deleted OrElse Row.RowState = DataRowState.Detached OrElse Not Row.Table.Columns.Contains(f) Then Return Nothing
            Return Row(f)
        End If
        Dim v As Object = Nothing
        _Werte.TryGetValue(f, v)
        Return v
    End Function

    ''' <summary>Writes a field into the bound row and repaints the tree.</summary>
    Public Sub SetValue(column As Object, value As Object)
        Dim f As String = Feld(column)
        If Row IsNot Nothing Then
            Row(f) = If(value, DBNull.Value)
        Else
            _Werte(f) = value
        End If
        If TreeList IsNot Nothing Then TreeList.Neuzeichnen()
    End Sub
#End Region

#Region "Struktur"
    Public ReadOnly Property HasChildren As Boolean
        Get
            Return Nodes.Count > 0
        End Get
    End Property

    Public ReadOnly Property Level As Integer
        Get
            Return If(ParentNode Is Nothing, 0, ParentNode.Level + 1)
        End Get
    End Property

    Public ReadOnly Property RootNode As TreeListNode
        Get
            Dim n As TreeListNode = Me
            Do While n.ParentNode IsNot Nothing
                n = n.ParentNode
            Loop
            Return n
        End Get
    End Property

    Public Property Expanded As Boolean
        Get
            Return _Expanded
        End Get
        Set(value As Boolean)
            If _Expanded = value Then Return
            _Expanded = value
            If TreeList IsNot Nothing Then TreeList.ZeilenNeu()
        End Set
    End Property

    Public Sub ExpandAll()
        Setze(Me, True)
        If TreeList IsNot Nothing Then TreeList.ZeilenNeu()
    End Sub

    Public Sub CollapseAll()
        Setze(Me, False)
        If TreeList IsNot Nothing Then TreeList.ZeilenNeu()
    End Sub

    Friend Shared Sub Setze(n As TreeListNode, offen As Boolean)
        n._Expanded = offen
        For Each k As TreeListNode In n.Nodes
            Setze(k, offen)
        Next
    End Sub
#End Region

End Class

Public Class TreeListNodes
    Inherits DXCollection(Of TreeListNode)
    Friend Sub New(parentNode As TreeListNode)
        Me.ParentNode = parentNode
    End Sub
    Public ReadOnly Property ParentNode As TreeListNode
    Protected Overrides Sub InsertItem(index As Integer, item As TreeListNode)
        MyBase.InsertItem(index, item)
        If item IsNot Nothing Then item.ParentNode = ParentNode
    End Sub
End Class

End Namespace
