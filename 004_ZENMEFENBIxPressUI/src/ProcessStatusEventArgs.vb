' Event data that carries one flag telling handlers whether a process succeeded.
Option Explicit On
Option Strict On

Public Class ProcessStatusEventArgs
    Inherits EventArgs

    Public Success As Boolean
    Public Sub New(ByVal bSuccess As Boolean)
        MyBase.New()
        Success = bSuccess
    End Sub

End Class
