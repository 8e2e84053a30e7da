<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCopyInfo
    Inherits System.Windows.Forms.Form
End Class
