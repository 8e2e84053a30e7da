Imports System
Imports System.Windows.Forms
''' <summary>
''' Signature for a callback that applies a string value to a HostControl.HostTextBox.
''' </summary>
Public Delegate Sub ApplyFormat(ByVal txt As HostControl.HostTextBox, ByVal val As String)

Namespace HostControl
    ''' <summary>
    ''' The text box a host control embeds; ApplyFormat callbacks write their value into it.
    ''' </summary>
    Public Class HostTextBox
        Inherits TextBox
    End Class
End Namespace
