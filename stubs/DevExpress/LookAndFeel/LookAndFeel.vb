' Stand-in for DevExpress DevExpress.LookAndFeel, DevExpress.Skins, DevExpress.UserSkins (the control suite cannot be had here): look and feel and skins.

Namespace DevExpress.LookAndFeel

''' <summary>
''' In this stub, SetSkinStyle only stores the name and nothing is repainted, unlike DevExpress,
''' which applies the skin.
''' </summary>
Public Class DefaultLookAndFeel
    Inherits System.ComponentModel.Component
    Public Sub New()
    End Sub
    Public Sub New(container As IContainer)
        If container IsNot Nothing Then container.Add(Me)
    End Sub
    Public ReadOnly Property LookAndFeel As New UserLookAndFeel
End Class

Public Class LookAndFeelHelper
    Public Shared Sub ForceDefaultLookAndFeelChanged()
    End Sub
End Class

Public Class UserLookAndFeel
    Public Property SkinName As String
    Public Shared ReadOnly Property [Default] As New UserLookAndFeel
    Public Sub SetSkinStyle(skinName As String)
        Me.SkinName = skinName
    End Sub
End Class

End Namespace

Namespace DevExpress.Skins

Public Class SkinManager
    Public Shared Sub EnableFormSkins()
    End Sub
End Class

End Namespace

Namespace DevExpress.UserSkins

Public Class BonusSkins
    Public Shared Sub Register()
    End Sub
End Class

End Namespace
