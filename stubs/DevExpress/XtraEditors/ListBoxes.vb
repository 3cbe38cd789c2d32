' Stand-in for DevExpress DevExpress.XtraEditors, DevExpress.XtraEditors.Controls (the control suite cannot be had here): list boxes and their items as plain WinForms list boxes.
Imports System.ComponentModel
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Controls

Namespace DevExpress.XtraEditors

Public Class BaseListBoxControl
    Inherits ListBox
    Implements ISupportInitialize

    Public ReadOnly Property Appearance As New AppearanceObject
    Public Shadows Property BorderStyle As BorderStyles
    Public Property ToolTip As String

    Public ReadOnly Property ItemCount As Integer
        Get
            Return MyBase.Items.Count
        End Get
    End Property

    ' Without a data source the selected value is the item itself (or its Value).
    Public Shadows ReadOnly Property SelectedValue As Object
        Get
            ' With a data source this still returns the bound row, since ValueMember is ignored.
            ' DevExpress returns the ValueMember field.
            Dim it As Object = SelectedItem
            If TypeOf it Is ListBoxItem Then Return DirectCast(it, ListBoxItem).Value
            Return it
        End Get
    End Property

    Public Overridable Sub BeginInit() Implements ISupportInitialize.BeginInit
    End Sub

    Public Overridable Sub EndInit() Implements ISupportInitialize.EndInit
    End Sub

End Class

Public Class ListBoxControl
    Inherits BaseListBoxControl

    Private ReadOnly _items As ListBoxItemCollection

    Public Sub New()
        _items = New ListBoxItemCollection(MyBase.Items)
    End Sub

    Public Shadows ReadOnly Property Items As ListBoxItemCollection
        Get
            Return _items
        End Get
    End Property

End Class

Public Class ImageListBoxControl
    Inherits BaseListBoxControl

    Private ReadOnly _items As ImageListBoxItemCollection

    Public Sub New()
        _items = New ImageListBoxItemCollection(MyBase.Items)
    End Sub

    Public Shadows ReadOnly Property Items As ImageListBoxItemCollection
        Get
            Return _items
        End Get
    End Property

    ''' <summary>
    ''' Stored only, so no images are drawn for the items, unlike DevExpress.
    ''' </summary>
    Public Property ImageList As Object

End Class

Public Class CheckedListBoxControl
    Inherits CheckedListBox
    Implements ISupportInitialize

    Private ReadOnly _items As CheckedListBoxItemCollection

    Public Sub New()
        _items = New CheckedListBoxItemCollection(Me)
    End Sub

    Public Shadows ReadOnly Property Items As CheckedListBoxItemCollection
        Get
            Return _items
        End Get
    End Property

    Public ReadOnly Property ItemCount As Integer
        Get
            Return MyBase.Items.Count
        End Get
    End Property

    Public ReadOnly Property Appearance As New AppearanceObject
    Public Property ToolTip As String

    Public Overridable Sub BeginInit() Implements ISupportInitialize.BeginInit
    End Sub

    Public Overridable Sub EndInit() Implements ISupportInitialize.EndInit
    End Sub

End Class

End Namespace

Namespace DevExpress.XtraEditors.Controls

Public Class ListBoxItem

    Public Sub New()
    End Sub

    Public Sub New(value As Object)
        Me.Value = value
    End Sub

    Public Property Value As Object

    Public Overrides Function ToString() As String
        Return Convert.ToString(Value)
    End Function

End Class

Public Class CheckedListBoxItem
    Inherits ListBoxItem

    Public Sub New()
    End Sub

    Public Sub New(value As Object)
        MyBase.New(value)
    End Sub

    Public Property CheckState As CheckState

End Class

Public Class ImageListBoxItem
    Inherits ListBoxItem

    Public Sub New()
    End Sub

    Public Sub New(value As Object, description As String, imageOptions As ImageListBoxItemImageOptions, tag As Object)
        MyBase.New(value)
        Me.Description = description
        Me.ImageOptions = imageOptions
        Me.Tag = tag
    End Sub

    Public Property Description As String
    Public Property ImageOptions As ImageListBoxItemImageOptions
    Public Property Tag As Object

    Public Overrides Function ToString() As String
        Return If(String.IsNullOrEmpty(Description), MyBase.ToString(), Description)
    End Function

End Class

' The items of a list box control, kept in the WinForms list box itself.
Public Class ListBoxItemCollection
    Implements IEnumerable

    Protected ReadOnly Inner As ListBox.ObjectCollection

    Friend Sub New(inner As ListBox.ObjectCollection)
        Me.Inner = inner
    End Sub

    Public Function Add(item As Object) As Integer
        Return Inner.Add(item)
    End Function

    Public Sub AddRange(items As Object())
        Inner.AddRange(items)
    End Sub

    Public Sub Insert(index As Integer, item As Object)
        Inner.Insert(index, item)
    End Sub

    Public Sub Remove(item As Object)
        Inner.Remove(item)
    End Sub

    Public Sub RemoveAt(index As Integer)
        Inner.RemoveAt(index)
    End Sub

    Public Sub Clear()
        Inner.Clear()
    End Sub

    Public Function Contains(item As Object) As Boolean
        Return Inner.Contains(item)
    End Function

    Public Function IndexOf(item As Object) As Integer
        Return Inner.IndexOf(item)
    End Function

    Public ReadOnly Property Count As Integer
        Get
            Return Inner.Count
        End Get
    End Property

    Default Public Property Item(index As Integer) As Object
        Get
            Return Inner(index)
        End Get
        Set(value As Object)
            Inner(index) = value
        End Set
    End Property

    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        Return Inner.GetEnumerator()
    End Function

End Class

Public Class ImageListBoxItemCollection
    Inherits ListBoxItemCollection

    Friend Sub New(inner As ListBox.ObjectCollection)
        MyBase.New(inner)
    End Sub

    Public Overloads Sub AddRange(items As ImageListBoxItem())
        If items Is Nothing Then Return
        For Each it As ImageListBoxItem In items
            Inner.Add(it)
        Next
    End Sub

End Class

Public Class CheckedListBoxItemCollection
    Inherits ListBoxItemCollection

    Private ReadOnly _owner As CheckedListBox

    Friend Sub New(owner As CheckedListBox)
        MyBase.New(owner.Items)
        _owner = owner
    End Sub

    Public Overloads Function Add(value As Object, isChecked As Boolean) As Integer
        Dim it As CheckedListBoxItem = TryCast(value, CheckedListBoxItem)
        If it Is Nothing Then it = New CheckedListBoxItem(value)
        Return _owner.Items.Add(it, isChecked)
    End Function

    ' The item with the check state the user sees.
    Default Public Shadows ReadOnly Property Item(index As Integer) As CheckedListBoxItem
        Get
            Dim o As Object = _owner.Items(index)
            Dim it As CheckedListBoxItem = TryCast(o, CheckedListBoxItem)
            If it Is Nothing Then it = New CheckedListBoxItem(o)
            ' The state is copied into the item, and for a plain value a new item is made on each
            ' read. Setting CheckState on the result does not change the list, whereas in
            ' DevExpress it checks the item.
            it.CheckState = _owner.GetItemCheckState(index)
            Return it
        End Get
    End Property

End Class

End Namespace
