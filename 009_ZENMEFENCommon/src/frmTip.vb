Imports System.ComponentModel
Imports System.Windows.Forms
''' <summary>
''' Dialog box used to display tips to the user.
''' </summary>
''' <remarks></remarks>
Partial Public Class frmTip
    '''<summary>
    '''m_DontShowTips returns true if the user checked the option to not show tips again.
    '''</summary>
    Public ReadOnly Property DontShowTips() As Boolean
        Get
            ' ShowDialog does not dispose the form, so this check box is still readable after the
            ' dialog closes, which is when ShowTipDialogBox reads it.
            Return m_DontShowTips.Checked
        End Get
    End Property

    '''<summary>
    '''Single Write only property that represents the message to be put in the message box.
    '''</summary>
    Public WriteOnly Property Message() As String
        Set(ByVal Value As String)
            m_Message.Text = Value
        End Set
    End Property

    '''<summary>
    '''The header is the window title.
    '''</summary>
    Public WriteOnly Property Header() As String
        Set(ByVal Value As String)
            Me.Text = Value
        End Set
    End Property
End Class
