<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmExecuteSQLScript
    Inherits System.Windows.Forms.Form
End Class
