' Opens support and contact web addresses from two link labels by passing each URL to the shell,
' and shows any launch failure in an error message instead of letting the exception leave the
' click handler.
Imports System.ComponentModel

Public Class SupportControl

    Public Sub New()
        MyBase.New()

        'This call is required by the Component Designer. 
        InitializeComponent() 

    End Sub 

    Private Sub lblSupport_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblSupport.LinkClicked
        Try
            ' Process.Start with a URL string needs shell execution, so whichever program is
            ' registered for the address scheme opens it; if no handler is registered, the call
            ' throws.
            System.Diagnostics.Process.Start(BIxPressGlobals.TechSupportUrl)
        Catch ex As Exception
            BIxPressUtil.ShowErrorMessage(ex.Message, True, BIxPressGlobals.ProductFullName, Nothing)
        End Try
    End Sub

    Private Sub linkContactUs_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles linkContactUs.LinkClicked
        Try
            System.Diagnostics.Process.Start(BIxPressGlobals.ContactUsUrl)
        Catch ex As Exception
            BIxPressUtil.ShowErrorMessage(ex.Message, True, BIxPressGlobals.ProductFullName, Nothing)
        End Try
    End Sub
End Class
