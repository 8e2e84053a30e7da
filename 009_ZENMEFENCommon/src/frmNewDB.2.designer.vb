<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNewDB
    Inherits System.Windows.Forms.Form

End Class
