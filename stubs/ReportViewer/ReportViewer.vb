' Stand-in for the report viewer (namespace Microsoft.Reporting.WinForms): the ReportViewer control with its
' LocalReport, ReportDataSource and ReportParameter. It does not lay out the report definition; RefreshReport shows
' the report's name, its parameters and each data source's table in a grid, and the Print button prints them as text.

Imports System.Collections.ObjectModel
Imports System.Drawing.Printing

Namespace Microsoft.Reporting.WinForms

    ''' <summary>
    ''' A named data source of a report: a DataTable (or any list a grid can show).
    ''' </summary>
    Public Class ReportDataSource
        Private m_name As String
        Private m_value As Object

        Public Sub New()
        End Sub

        Public Sub New(ByVal name As String)
            m_name = name
        End Sub

        Public Sub New(ByVal name As String, ByVal dataSourceValue As Object)
            m_name = name
            m_value = dataSourceValue
        End Sub

        Public Property Name() As String
            Get
                Return m_name
            End Get
            Set(ByVal value As String)
                m_name = value
            End Set
        End Property

        Public Property Value() As Object
            Get
                Return m_value
            End Get
            Set(ByVal value As Object)
                m_value = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' A report parameter with its values.
    ''' </summary>
    Public Class ReportParameter
        Private m_name As String
        Private m_values As New System.Collections.Specialized.StringCollection()

        Public Sub New()
        End Sub

        Public Sub New(ByVal name As String)
            m_name = name
        End Sub

        Public Sub New(ByVal name As String, ByVal value As String)
            m_name = name
            m_values.Add(value)
        End Sub

        Public Sub New(ByVal name As String, ByVal values() As String)
            m_name = name
            m_values.AddRange(values)
        End Sub

        Public Property Name() As String
            Get
                Return m_name
            End Get
            Set(ByVal value As String)
                m_name = value
            End Set
        End Property

        Public ReadOnly Property Values() As System.Collections.Specialized.StringCollection
            Get
                Return m_values
            End Get
        End Property
    End Class

    ''' <summary>
    ''' A report processed on this machine: its definition file, data sources and parameters.
    ''' </summary>
    Public Class LocalReport
        Private m_reportPath As String = ""
        Private m_displayName As String = ""
        Private m_dataSources As New Collection(Of ReportDataSource)
        Private m_parameters As New List(Of ReportParameter)

        Public Property ReportPath() As String
            Get
                Return m_reportPath
            End Get
            Set(ByVal value As String)
                m_reportPath = value
            End Set
        End Property

        Public Property DisplayName() As String
            Get
                Return m_displayName
            End Get
            Set(ByVal value As String)
                m_displayName = value
            End Set
        End Property

        Public ReadOnly Property DataSources() As Collection(Of ReportDataSource)
            Get
                Return m_dataSources
            End Get
        End Property

        ''' <summary>
        ''' Sets these parameters, replacing earlier values of the same names.
        ''' </summary>
        Public Sub SetParameters(ByVal parameters As IEnumerable(Of ReportParameter))
            For Each p As ReportParameter In parameters
                ' Any parameter name is accepted here. The real LocalReport throws when a
                ' parameter is not defined in the report definition.
                m_parameters.RemoveAll(Function(old) String.Equals(old.Name, p.Name, StringComparison.OrdinalIgnoreCase))
                m_parameters.Add(p)
            Next
        End Sub

        Public Sub SetParameters(ByVal parameter As ReportParameter)
            SetParameters(New ReportParameter() {parameter})
        End Sub

        ''' <summary>
        ''' The parameters set so far.
        ''' </summary>
        Public Function GetParameters() As ReadOnlyCollection(Of ReportParameter)
            ' The real GetParameters returns a ReportParameterInfoCollection that describes the
            ' parameters the report definition declares. This stub returns only the
            ' ReportParameter objects passed to SetParameters.
            Return m_parameters.AsReadOnly()
        End Function
    End Class

    ''' <summary>
    ''' The report viewer control: a toolbar (Refresh, Print), a line with the report's name and parameters, and a
    ''' grid for each data source.
    ''' </summary>
    Public Class ReportViewer
        Inherits UserControl

        ''' <summary>
        ''' This stub always works from this LocalReport. The real control uses LocalReport only
        ''' when ProcessingMode is Local, and its default is Remote.
        ''' </summary>
        Private m_localReport As New LocalReport()
        Private m_toolStrip As New ToolStrip()
        Private m_printButton As New ToolStripButton("Print")
        Private m_refreshButton As New ToolStripButton("Refresh")
        Private m_header As New Label()
        Private m_body As New FlowLayoutPanel()

        Public Sub New()
            m_toolStrip.Items.Add(m_refreshButton)
            m_toolStrip.Items.Add(m_printButton)
            m_header.Dock = DockStyle.Top
            m_header.AutoSize = False
            m_header.Height = 40
            m_body.Dock = DockStyle.Fill
            m_body.AutoScroll = True
            m_body.FlowDirection = FlowDirection.TopDown
            m_body.WrapContents = False
            Controls.Add(m_body)
            Controls.Add(m_header)
            Controls.Add(m_toolStrip)
            AddHandler m_refreshButton.Click, AddressOf OnRefreshClick
            AddHandler m_printButton.Click, AddressOf OnPrintClick
        End Sub

        Public ReadOnly Property LocalReport() As LocalReport
            Get
                Return m_localReport
            End Get
        End Property

        Public Property ShowPrintButton() As Boolean
            Get
                Return m_printButton.Visible
            End Get
            Set(ByVal value As Boolean)
                m_printButton.Visible = value
            End Set
        End Property

        ''' <summary>
        ''' Shows the report: its name and parameters, then each data source in a grid.
        ''' </summary>
        Public Sub RefreshReport()
            ' This stub runs at once on the calling thread and needs no report definition:
            ' ReportPath is read only for a title, and data sources of any name are shown. The
            ' real control processes the report in the background. It reports an error for a
            ' missing definition or for a data set whose source was not supplied.
            m_header.Text = ReportTitle() & Environment.NewLine & ParameterText()
            m_body.Controls.Clear()
            For Each source As ReportDataSource In m_localReport.DataSources
                Dim caption As New Label()
                caption.AutoSize = True
                caption.Font = New Font(Font, FontStyle.Bold)
                caption.Text = source.Name
                Dim grid As New DataGridView()
                grid.ReadOnly = True
                grid.AllowUserToAddRows = False
                grid.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
                grid.Width = Math.Max(100, m_body.ClientSize.Width - 25)
                grid.Height = 200
                grid.DataSource = source.Value
                m_body.Controls.Add(caption)
                m_body.Controls.Add(grid)
                grid.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
            Next
        End Sub

        Private Function ReportTitle() As String
            If m_localReport.DisplayName <> "" Then Return m_localReport.DisplayName
            Return IO.Path.GetFileNameWithoutExtension(m_localReport.ReportPath)
        End Function

        Private Function ParameterText() As String
            Return String.Join("; ", m_localReport.GetParameters().Select(Function(p) p.Name & " = " & String.Join(", ", p.Values.Cast(Of String)())))
        End Function

        Private Sub OnRefreshClick(ByVal sender As Object, ByVal e As EventArgs)
            RefreshReport()
        End Sub

        ''' <summary>
        ''' Prints the report's title, parameters and the rows of each data table as text lines.
        ''' </summary>
        Private Sub OnPrintClick(ByVal sender As Object, ByVal e As EventArgs)
            Dim lines As New List(Of String) From {ReportTitle(), ParameterText(), ""}
            For Each source As ReportDataSource In m_localReport.DataSources
                lines.Add(source.Name)
                Dim table As DataTable = TryCast(source.Value, DataTable)
                If table Is Nothing Then Continue For
                lines.Add(String.Join(vbTab, table.Columns.Cast(Of DataColumn)().Select(Function(c) c.ColumnName)))
                For Each row As DataRow In table.Rows
                    lines.Add(String.Join(vbTab, row.ItemArray.Select(Function(v) Convert.ToString(v))))
                Next
                lines.Add("")
            Next

            Dim next_ As Integer = 0
            Using document As New PrintDocument()
                AddHandler document.PrintPage, Sub(s As Object, pe As PrintPageEventArgs)
                                                   Dim y As Single = pe.MarginBounds.Top
                                                   While next_ < lines.Count AndAlso y + Font.GetHeight(pe.Graphics) <= pe.MarginBounds.Bottom
                                                       pe.Graphics.DrawString(lines(next_), Font, Brushes.Black, pe.MarginBounds.Left, y)
                                                       y += Font.GetHeight(pe.Graphics)
                                                       next_ += 1
                                                   End While
                                                   pe.HasMorePages = next_ < lines.Count
                                               End Sub
                Using dialog As New PrintDialog()
                    dialog.Document = document
                    If dialog.ShowDialog(Me) = DialogResult.OK Then document.Print()
                End Using
            End Using
        End Sub
    End Class

End Namespace
