Imports System.Windows.Forms
Public Class frmCredView

End Class
