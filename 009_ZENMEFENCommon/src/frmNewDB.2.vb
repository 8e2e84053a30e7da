Imports System.Windows.Forms.Form
Imports System.Windows.Forms
Partial Public Class frmNewDB

End Class
