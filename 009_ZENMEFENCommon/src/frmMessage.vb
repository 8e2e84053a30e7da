''' <summary>
''' Shows a header and a message on two labels and closes with an OK or Cancel dialog result, so
''' callers set Header and Message, show the form, then read DialogResult.
''' </summary>
Public Class frmMessage
    ''' <summary>
    ''' Keeps no field of its own; the label's text is the stored value.
    ''' </summary>
    Public Property Message() As String
        Get
            Return lblMsg.Text
        End Get
        Set(ByVal value As String)
            lblMsg.Text = value
        End Set
    End Property

    Public Property Header() As String
        Get
            Return lblHeader.Text
        End Get
        Set(ByVal value As String)
            lblHeader.Text = value
        End Set
    End Property

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
