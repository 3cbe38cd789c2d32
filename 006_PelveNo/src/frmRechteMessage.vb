''' <summary>
''' Borderless dialog; all three buttons start disabled, so enable each one used.
''' </summary>
Friend Class frmRechteMessage
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

End Class
