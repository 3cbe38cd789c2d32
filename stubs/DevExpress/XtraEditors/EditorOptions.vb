' Stand-in for DevExpress DevExpress.XtraEditors (the control suite cannot be had here): editors, repository items and their item collections.

Namespace DevExpress.XtraEditors

Public Class SimpleButtonImageOptions
    Public Property Image As Image
End Class

End Namespace
