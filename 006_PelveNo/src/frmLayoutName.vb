''' <summary>
''' Fragt den Namen eines neuen Layouts ab (Grid.View.Layout.Save); OK übernimmt, Abbrechen verwirft.
''' </summary>
Public Class frmLayoutName
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

End Class
