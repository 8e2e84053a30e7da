''' <summary>
''' Closes this form when ProcessReport1 raises its CloseClick event.
''' </summary>
Public Class frmProcessLog

    Private Sub m_processReportControl_CloseClick() Handles ProcessReport1.CloseClick
        Try
            Me.Close()
        Catch ex As Exception

        End Try
    End Sub
End Class
