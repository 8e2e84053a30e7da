' Lets the user copy the text in txtMsg to the clipboard and then close the form.
Option Strict On
Imports System.Windows.Forms
Imports ZENMEFEN.Common

Public Class frmCopyMessage

    Private Sub cmdCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCopy.Click
        Try
            My.Computer.Clipboard.SetText(Me.txtMsg.Text)
            ' Only reached when SetText succeeds; any exception is swallowed and leaves lblDone
            ' unchanged.
            Me.lblDone.Visible = True
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Try
            Me.Close()
        Catch ex As Exception

        End Try
    End Sub

End Class
