' Serializable record of a form's size, position and window state.
Imports System.Drawing
Imports System.Windows.Forms

<Serializable()> _
Public Class UIState
    Public Size As Size
    Public Location As Point
    Public WindowState As FormWindowState
End Class
