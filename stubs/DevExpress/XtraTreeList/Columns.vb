' Stand-in for DevExpress DevExpress.XtraTreeList.Columns (the control suite cannot be had here): tree list columns.
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Repository

Namespace DevExpress.XtraTreeList.Columns

Public Class TreeListColumn
    Inherits System.ComponentModel.Component
    Public Sub New()
    End Sub
    Public ReadOnly Property OptionsColumn As New TreeListOptionsColumn
    Public Property Name As String
    Public Property Caption As String
    Public Property FieldName As String
    Private _Visible As Boolean
    Private _VisibleIndex As Integer = -1
    Private _Width As Integer = 75
    Public Property TreeList As TreeList
    Public Property Width As Integer
        Get
            Return _Width
        End Get
        Set(value As Integer)
            _Width = value
            If TreeList IsNot Nothing Then TreeList.SpaltenNeu()
        End Set
    End Property
    Friend Sub SetzeBreite(w As Integer)
        _Width = w
    End Sub
    ''' <summary>Shown or not; hiding a column clears its VisibleIndex.</summary>
    Public Property Visible As Boolean
        Get
            Return _Visible
        End Get
        Set(value As Boolean)
            _Visible = value
            If Not value Then _VisibleIndex = -1
            If TreeList IsNot Nothing Then TreeList.SpaltenNeu()
        End Set
    End Property
    ''' <summary>Position among the shown columns; a value of 0 or more shows the column.</summary>
    Public Property VisibleIndex As Integer
        Get
            Return _VisibleIndex
        End Get
        Set(value As Integer)
            _VisibleIndex = value
            _Visible = value >= 0
            If TreeList IsNot Nothing Then TreeList.SpaltenNeu()
        End Set
    End Property
    Public ReadOnly Property Format As New FormatInfo
    ''' <summary>
    ''' Fixed is kept but never used in this stub, unlike DevExpress, where a column fixed to the
    ''' left stays in place while the other columns scroll.
    ''' </summary>
    Public Property Fixed As FixedStyle
    Public Property ColumnEdit As RepositoryItem
    Public ReadOnly Property AppearanceCell As New AppearanceObject
    ''' <summary>
    ''' In this stub a sort order takes effect only at the next data load, and only the first sorted
    ''' column counts, unlike DevExpress, which re-sorts at once and can sort by several columns.
    ''' </summary>
    Public Property SortOrder As SortOrder
End Class

Public Class TreeListColumnCollection
    Inherits DXCollection(Of TreeListColumn)
    Private ReadOnly _TreeList As TreeList
    Friend Sub New(treeList As TreeList)
        _TreeList = treeList
    End Sub
    Protected Overrides Sub InsertItem(index As Integer, item As TreeListColumn)
        MyBase.InsertItem(index, item)
        If item IsNot Nothing Then item.TreeList = _TreeList
        _TreeList.SpaltenNeu()
    End Sub
    Default Public Overloads ReadOnly Property Item(fieldName As String) As TreeListColumn
        Get
            For Each c As TreeListColumn In Me
                If String.Equals(c.FieldName, fieldName, StringComparison.Ordinal) Then Return c
            Next
            Return Nothing
        End Get
    End Property
End Class

Public Class TreeListOptionsColumn
    Public Property AllowEdit As Boolean
    Public Property [ReadOnly] As Boolean
    Public Property AllowMove As Boolean
End Class

Public Enum FixedStyle
    None
    Left
End Enum

End Namespace
