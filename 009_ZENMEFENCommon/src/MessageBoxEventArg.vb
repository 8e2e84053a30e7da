''' <summary>
''' Carries a message box's text, caption, icon and buttons as event data. It also has a public
''' Result field, where a DialogResult can be stored for the code that raised the event to read.
''' Both constructors set the text, caption and icon. The three-argument form fixes Buttons at OK,
''' and the four-argument form takes them from the caller.
''' </summary>
Public Class MessageBoxEventArg
    Inherits System.EventArgs

    Public Text As String
    Public Caption As String
    Public Result As System.Windows.Forms.DialogResult
    Public Options As System.Windows.Forms.MessageBoxOptions
    Public Buttons As System.Windows.Forms.MessageBoxButtons
    Public Icon As System.Windows.Forms.MessageBoxIcon
    Public DefaultButton As System.Windows.Forms.MessageBoxDefaultButton

    ''' <summary>
    ''' Buttons defaults to OK. Result, Options and DefaultButton keep their zero values:
    ''' DialogResult.None, no options, and Button1.
    ''' </summary>
    Public Sub New(ByVal sText As String, ByVal sCaption As String, ByVal iIcon As System.Windows.Forms.MessageBoxIcon)
        MyBase.New()
        Text = sText
        Caption = sCaption
        Icon = iIcon
        Buttons = Windows.Forms.MessageBoxButtons.OK
    End Sub

    Public Sub New(ByVal sText As String, ByVal sCaption As String, ByVal iButtons As Windows.Forms.MessageBoxButtons, ByVal iIcon As System.Windows.Forms.MessageBoxIcon)
        MyBase.New()
        Text = sText
        Caption = sCaption
        Icon = iIcon
        Buttons = iButtons
    End Sub
End Class
