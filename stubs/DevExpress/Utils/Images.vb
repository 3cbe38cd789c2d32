' Stand-in for DevExpress DevExpress.Utils (the control suite cannot be had here): appearance, images, shared helpers.

Namespace DevExpress.Utils

Public Class ImageCollection
    Inherits System.ComponentModel.Component
    Implements System.ComponentModel.ISupportInitialize
    Public Sub New()
    End Sub
    Public Sub New(container As IContainer)
        If container IsNot Nothing Then container.Add(Me)
    End Sub
    Public ReadOnly Property Images As New Images
    Public Property ImageStream As ImageCollectionStreamer
    Public Property ImageSize As Size
    Public Overridable Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
    End Sub
    Public Overridable Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
    End Sub
End Class

Public Class ImageCollectionStreamer
End Class

Public Class Images
    Inherits DXCollection(Of Image)
    ''' <summary>
    ''' SetKeyName is empty in this stub, so no image gets a key name, unlike DevExpress.
    ''' </summary>
    Public Sub SetKeyName(index As Integer, name As String)
    End Sub
End Class

End Namespace
