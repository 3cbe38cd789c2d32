Partial Class frmDetail
    Inherits DevExpress.XtraEditors.XtraForm
End Class
