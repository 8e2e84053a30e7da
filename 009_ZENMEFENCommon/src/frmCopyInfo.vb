''' <summary>
''' Form for copying information.  Has both Copy to Clipboard and Close buttons.
''' </summary>
Public Class frmCopyInfo

#Region " EVENTS "

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Try
            Me.Close()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub cmdCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCopy.Click
        Try
            ' SetText throws on empty text; the empty Catch then swallows it, skipping Close and
            ' leaving the clipboard unchanged.
            My.Computer.Clipboard.SetText(Me.txtMessage.Text)
            Me.Close()
        Catch ex As Exception
        End Try
    End Sub

#End Region

End Class
