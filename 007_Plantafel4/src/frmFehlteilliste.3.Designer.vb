Partial Class frmFehlteilliste
    Inherits DevExpress.XtraEditors.XtraForm

End Class
