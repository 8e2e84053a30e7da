Imports Microsoft.Reporting.WinForms

Partial Public Class PWReportViewer

    Private Shared _instances As New ArrayList()

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        _instances.Add(New WeakReference(Me))
        Me.InitializeComponent()
    End Sub

    Public Property Processing() As Boolean
        Get
            Return Me.picProcessing.Visible
        End Get
        Set(ByVal value As Boolean)
            Me.picProcessing.Visible = value
            ' Pump pending messages so the overlay repaints now, even when the caller then blocks
            ' the UI thread.
            Windows.Forms.Application.DoEvents()
        End Set
    End Property
End Class
