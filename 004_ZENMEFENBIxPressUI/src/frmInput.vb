''' <summary>
''' Asks the user for one value (BIxPressUtil.GetInputValue).
''' </summary>
Public Class frmInput

End Class
