' Stand-in for DevExpress DevExpress.XtraTab (the control suite cannot be had here): tab control and pages as plain WinForms tabs.
Imports System.ComponentModel

Namespace DevExpress.XtraTab

''' <summary>
''' Wraps a WinForms TabControl; the page collection forwards to its TabPages, and SelectedTabPage
''' and the indexer give Nothing for pages that are not XtraTabPage.
''' </summary>
Public Class XtraTabControl
    Inherits TabControl
    Implements ISupportInitialize

    Private ReadOnly _pages As XtraTabPageCollection

    Public Sub New()
        _pages = New XtraTabPageCollection(Me)
    End Sub

    Public Shadows ReadOnly Property TabPages As XtraTabPageCollection
        Get
            Return _pages
        End Get
    End Property

    Public Property SelectedTabPage As XtraTabPage
        Get
            Return TryCast(SelectedTab, XtraTabPage)
        End Get
        Set(value As XtraTabPage)
            SelectedTab = value
        End Set
    End Property

    Public Overridable Sub BeginInit() Implements ISupportInitialize.BeginInit
    End Sub

    Public Overridable Sub EndInit() Implements ISupportInitialize.EndInit
    End Sub

End Class

Public Class XtraTabPage
    Inherits TabPage
End Class

Public Class XtraTabPageCollection
    Implements IEnumerable

    Private ReadOnly _owner As TabControl

    Friend Sub New(owner As TabControl)
        _owner = owner
    End Sub

    Public Function Add(page As XtraTabPage) As Integer
        _owner.TabPages.Add(page)
        Return _owner.TabPages.Count - 1
    End Function

    Public Sub AddRange(pages As XtraTabPage())
        If pages Is Nothing Then Return
        For Each p As XtraTabPage In pages
            _owner.TabPages.Add(p)
        Next
    End Sub

    Public ReadOnly Property Count As Integer
        Get
            Return _owner.TabPages.Count
        End Get
    End Property

    Default Public ReadOnly Property Item(index As Integer) As XtraTabPage
        Get
            Return TryCast(_owner.TabPages(index), XtraTabPage)
        End Get
    End Property

    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        Return _owner.TabPages.GetEnumerator()
    End Function

End Class

End Namespace
