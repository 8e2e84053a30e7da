Imports System.Windows.Forms
Partial Class frmUpdate


    Friend WithEvents lblAvailabelVersion As System.Windows.Forms.Label
    Friend WithEvents lblDownloadButtonID As System.Windows.Forms.Label

End Class
