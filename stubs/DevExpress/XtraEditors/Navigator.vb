' Stand-in for DevExpress DevExpress.XtraEditors (the control suite cannot be had here): editors, repository items and their item collections.

Namespace DevExpress.XtraEditors

Public Class NavigatorButton
    Public Sub New()
    End Sub
    Public Property Visible As Boolean = True
    Public Property Enabled As Boolean = True
    Public Property ImageIndex As Integer = -1
    Public Property Hint As String
    Public Property Tag As Object
End Class

''' <summary>
''' Holds settings only: nothing here draws these buttons or raises their clicks. In DevExpress they
''' appear in a data navigator.
''' </summary>
Public Class NavigatorButtons
    Public ReadOnly Property CustomButtons As New NavigatorCustomButtons
    Public ReadOnly Property Edit As New NavigatorButton
    Public ReadOnly Property Remove As New NavigatorButton
    Public ReadOnly Property CancelEdit As New NavigatorButton
    Public ReadOnly Property Append As New NavigatorButton
    Public ReadOnly Property EndEdit As New NavigatorButton
    Public ReadOnly Property First As New NavigatorButton
    Public ReadOnly Property Last As New NavigatorButton
    Public ReadOnly Property [Next] As New NavigatorButton
    Public ReadOnly Property NextPage As New NavigatorButton
    Public ReadOnly Property Prev As New NavigatorButton
    Public ReadOnly Property PrevPage As New NavigatorButton
    Public Property EnabledAutoRepeat As Boolean
    Public Property ImageList As Object
End Class

Public Class NavigatorCustomButton
    Inherits NavigatorButton
    Public Sub New()
    End Sub
    Public Sub New(index As Integer, imageIndex As Integer, enabled As Boolean, visible As Boolean, hint As String, tag As Object)
        Me.Index = index
        Me.ImageIndex = imageIndex
        Me.Enabled = enabled
        Me.Visible = visible
        Me.Hint = hint
        Me.Tag = tag
    End Sub
    Public Property Index As Integer
End Class

Public Class NavigatorCustomButtons
    Inherits DXCollection(Of NavigatorCustomButton)
End Class

End Namespace
