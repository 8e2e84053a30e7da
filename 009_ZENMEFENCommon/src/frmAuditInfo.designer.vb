Partial Class frmAuditInfo
    Inherits System.Windows.Forms.Form
End Class
