' Dialog shown when a term has expired: OK and the link label open the order page in the default
' browser, Cancel closes with a Cancel result, and the serial button re-checks the license. The
' re-check asks for confirmation, passes this form to a new AppDomain instance's Validate, casts
' the result to SecureLicense and hands it to DeActivate, whose Boolean picks the message shown
' before closing.
Imports DeployLX
Imports DeployLX.Licensing.v3
Public Class frmTermExpired

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OkButton.Click
        Try
            ' The result is set before launching the browser, so a failed launch still returns OK
            ' to the caller.
            Me.DialogResult = Windows.Forms.DialogResult.OK

            Try
                ' Launch errors are swallowed so the dialog closes either way.
                Process.Start("http://www.vendor.example/order")
            Catch ex As Exception
            End Try
            Me.Close()

        Catch ex As Exception
        End Try

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelButton.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles SupportLinkLabel.LinkClicked
        Try
            Process.Start("http://www.vendor.example/order")
        Catch ex As Exception
        End Try

    End Sub

    Private Sub cmdEneterNewSerialNumber_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles EnterSerialButton.Click
        Try

            If (MsgBox("Your BIxPress development serial number has expired." & vbCrLf & "Would you like to check to see if you have a new valid development serial or an active production license?" _
                       , MsgBoxStyle.YesNo Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, "Development Serial Expired") = MsgBoxResult.No) Then
                ' Answering No leaves the dialog open and untouched.
                Return
            End If


            Dim oplugInDomain As New AppDomain
            ' An object that is not a SecureLicense throws InvalidCastException, which is reported
            ' by the handler below.
            Dim oLicense As SecureLicense = CType(oplugInDomain.Validate(Me, Nothing), SecureLicense)
            If oplugInDomain.DeActivate(oLicense, Nothing, Nothing) Then
                MsgBox("Your new license was installed/activated.", MsgBoxStyle.Information)
                Me.Close()
            Else
                MsgBox("We could not find a valid serial number in the license file.", MsgBoxStyle.Critical)
                Me.Close()
            End If

        Catch ex As Exception
            ' On any error the form stays open so the user can retry or cancel.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Error Determining Evaluation Status")
        End Try
    End Sub

    ''' <summary>
    ''' Lets the caller set the explanatory text shown on the dialog before displaying it.
    ''' </summary>
    Public Property Notes() As String
        Get
            Return NotesLabel.Text
        End Get
        Set(ByVal value As String)
            NotesLabel.Text = value
        End Set
    End Property
End Class
