<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SupportControl
    Inherits DevExpress.XtraEditors.XtraUserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Component Designer 
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Component Designer 
    'It can be modified using the Component Designer.  Do not modify it 
    'using the code editor. 
    Friend WithEvents lblSupport As System.Windows.Forms.LinkLabel
    Friend WithEvents linkContactUs As System.Windows.Forms.LinkLabel
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SupportControl))
        Me.lblSupport = New System.Windows.Forms.LinkLabel()
        Me.linkContactUs = New System.Windows.Forms.LinkLabel()
        Me.SuspendLayout()
        '
        'lblSupport
        '
        Me.lblSupport.Image = CType(resources.GetObject("lblSupport.Image"), System.Drawing.Image)
        Me.lblSupport.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblSupport.Location = New System.Drawing.Point(3, 0)
        Me.lblSupport.Name = "lblSupport"
        Me.lblSupport.Size = New System.Drawing.Size(126, 18)
        Me.lblSupport.TabIndex = 77
        Me.lblSupport.TabStop = True
        Me.lblSupport.Text = "Get Technical Support"
        Me.lblSupport.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'linkContactUs
        '
        Me.linkContactUs.Image = CType(resources.GetObject("linkContactUs.Image"), System.Drawing.Image)
        Me.linkContactUs.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.linkContactUs.Location = New System.Drawing.Point(135, 0)
        Me.linkContactUs.Name = "linkContactUs"
        Me.linkContactUs.Size = New System.Drawing.Size(96, 18)
        Me.linkContactUs.TabIndex = 78
        Me.linkContactUs.TabStop = True
        Me.linkContactUs.Text = "Contact Us"
        Me.linkContactUs.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'SupportControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lblSupport)
        Me.Controls.Add(Me.linkContactUs)
        Me.Name = "SupportControl"
        Me.Size = New System.Drawing.Size(234, 20)
        Me.ResumeLayout(False)

    End Sub

End Class
