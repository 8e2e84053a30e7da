' Viewer control that records each constructed instance by weak reference in a shared list, shows
' a processing indicator, and renders a local report file from named data tables and string
' parameters.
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
            ' Pumps pending messages so the indicator repaints at once, even if the caller then
            ' blocks the UI thread.
            Windows.Forms.Application.DoEvents()
        End Set
    End Property

    ''' <summary>
    ''' Shows the report file with the data tables (by data set name) and parameter values it is handed.
    ''' </summary>
    Public Sub ShowReport(ByVal sReportPath As String, ByVal dataSets As Hashtable, ByVal parameters As Hashtable)
        Me.LocalReport.ReportPath = sReportPath
        ' Clearing first keeps a previous report's data sources from lingering.
        Me.LocalReport.DataSources.Clear()
        For Each oEntry As DictionaryEntry In dataSets
            Me.LocalReport.DataSources.Add(New ReportDataSource(CStr(oEntry.Key), oEntry.Value))
        Next
        For Each oEntry As DictionaryEntry In parameters
            ' Each value goes through CStr, so every parameter is passed as text.
            Me.LocalReport.SetParameters(New ReportParameter(CStr(oEntry.Key), CStr(oEntry.Value)))
        Next
        ' Renders only after path, data and parameters are all set.
        Me.RefreshReport()
    End Sub
End Class
