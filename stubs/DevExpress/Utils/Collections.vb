' Stand-in for DevExpress DevExpress.Utils (the control suite cannot be had here): common base of the DevExpress item collections.
Imports System.Collections.ObjectModel

Namespace DevExpress.Utils

Public Class DXCollection(Of T)
    Inherits Collection(Of T)

    Public Shadows Function Add(item As T) As Integer
        MyBase.Add(item)
        Return Count - 1
    End Function

    Public Sub AddRange(items As T())
        If items Is Nothing Then Return
        For Each item As T In items
            Add(item)
        Next
    End Sub

    ''' <summary>Run after each insert, removal and clearing, where the owner shows what the collection holds (a view's format rules).</summary>
    Friend AfterChange As Action

    Protected Overrides Sub InsertItem(index As Integer, item As T)
        MyBase.InsertItem(index, item)
        AfterChange?.Invoke()
    End Sub
    Protected Overrides Sub RemoveItem(index As Integer)
        MyBase.RemoveItem(index)
        AfterChange?.Invoke()
    End Sub
    Protected Overrides Sub ClearItems()
        MyBase.ClearItems()
        AfterChange?.Invoke()
    End Sub

End Class

End Namespace
