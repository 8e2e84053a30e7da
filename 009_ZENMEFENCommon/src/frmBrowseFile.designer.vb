<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBrowseFile
    Inherits System.Windows.Forms.Form
End Class
