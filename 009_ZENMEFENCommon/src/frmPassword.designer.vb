<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPassword
    Inherits System.Windows.Forms.Form

    Friend WithEvents lbl_Description As System.Windows.Forms.Label

End Class
