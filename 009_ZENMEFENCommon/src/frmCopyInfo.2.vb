Imports System.Windows.Forms.Form
Imports System.Windows.Forms
Partial Class frmCopyInfo
End Class
