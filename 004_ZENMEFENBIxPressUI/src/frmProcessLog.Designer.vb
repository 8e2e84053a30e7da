Imports ZENMEFEN.Controls.ReportViewer

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProcessLog
    Inherits DevExpress.XtraEditors.XtraForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmProcessLog))
        Me.ProcessReport1 = New ZENMEFEN.BIxPress.UI.ProcessReport
        Me.SuspendLayout()
        '
        'ProcessReport1
        '
        Me.ProcessReport1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.ProcessReport1.CloseButton = True
        Me.ProcessReport1.Framework = CType(0, ZENMEFEN.Common.WrapperGlobalDef.enumSqlVersion)
        Me.ProcessReport1.Location = New System.Drawing.Point(5, 0)
        Me.ProcessReport1.MinimumSize = New System.Drawing.Size(596, 289)
        Me.ProcessReport1.Name = "ProcessReport1"
        Me.ProcessReport1.Size = New System.Drawing.Size(611, 338)
        Me.ProcessReport1.SSISPackageList = Nothing
        Me.ProcessReport1.TabIndex = 0
        Me.ProcessReport1.ViewPackagesButton = True
        '
        'frmProcessLog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(620, 343)
        Me.Controls.Add(Me.ProcessReport1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmProcessLog"
        Me.Text = "Process Report"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ProcessReport1 As ZENMEFEN.BIxPress.UI.ProcessReport
End Class
