<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCredential
    Inherits System.Windows.Forms.Form
End Class
