<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCredView
    Inherits System.Windows.Forms.Form

End Class
