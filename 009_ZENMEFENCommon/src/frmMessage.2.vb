Imports System.Windows.Forms
Imports Microsoft.Win32
Partial Public Class frmMessage


    Public WriteOnly Property Message() As String
        Set(ByVal Value As String)
            m_Message.Text = Value
        End Set
    End Property

    ''' <summary>
    ''' Header is the window title, and getting it returns the current caption.
    ''' </summary>
    Public Property Header() As String
        Get
            Return Me.Text
        End Get
        Set(ByVal Value As String)
            Me.Text = Value
        End Set
    End Property
End Class
