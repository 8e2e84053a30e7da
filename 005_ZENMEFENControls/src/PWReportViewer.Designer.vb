<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class PWReportViewer
    Inherits Microsoft.Reporting.WinForms.ReportViewer

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso (Me.components IsNot Nothing) Then
            Me.components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents picProcessing As System.Windows.Forms.PictureBox

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As New ComponentModel.ComponentResourceManager(GetType(PWReportViewer))
        Me.picProcessing = New System.Windows.Forms.PictureBox
        CType(Me.picProcessing, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'picProcessing
        '
        Me.picProcessing.Dock = System.Windows.Forms.DockStyle.Fill
        Me.picProcessing.Image = CType(resources.GetObject("picProcessing.Image"), System.Drawing.Image)
        Me.picProcessing.Location = New System.Drawing.Point(0, 0)
        Me.picProcessing.Name = "picProcessing"
        Me.picProcessing.Size = New System.Drawing.Size(535, 317)
        Me.picProcessing.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.picProcessing.TabIndex = 0
        Me.picProcessing.TabStop = False
        Me.picProcessing.Visible = False
        '
        'PWReportViewer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.picProcessing)
        Me.Name = "PWReportViewer"
        Me.Size = New System.Drawing.Size(535, 317)
        CType(Me.picProcessing, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
