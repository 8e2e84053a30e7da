Imports System.Windows.Forms
Partial Public Class frmWait
    ''' <summary>
    ''' Writes the same label that ShowWait sets directly before the form is shown.
    ''' </summary>
    Public WriteOnly Property LabelActionMsg() As String
        Set(ByVal Value As String)
            lblStepMsg.Text = Value
        End Set
    End Property

    Private m_modalCalled As Boolean

End Class
