<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSMTPConnectionInfo
    Inherits System.Windows.Forms.Form

End Class
