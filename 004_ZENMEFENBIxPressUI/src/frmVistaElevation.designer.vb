<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVistaElevation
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmVistaElevation))
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.lblApplication = New DevExpress.XtraEditors.LabelControl
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmdReLaunch = New DevExpress.XtraEditors.SimpleButton
        Me.SimpleButton2 = New DevExpress.XtraEditors.SimpleButton
        Me.chkDontShow = New DevExpress.XtraEditors.CheckEdit
        Me.Label2 = New System.Windows.Forms.Label
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkDontShow.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(12, 12)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(64, 63)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'lblApplication
        '
        Me.lblApplication.Appearance.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblApplication.Appearance.Options.UseFont = True
        Me.lblApplication.Location = New System.Drawing.Point(82, 12)
        Me.lblApplication.Name = "lblApplication"
        Me.lblApplication.Size = New System.Drawing.Size(210, 16)
        Me.lblApplication.TabIndex = 1
        Me.lblApplication.Text = "Launching BIxPress"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(79, 36)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(306, 42)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "In order to run some BIxPress functions, such as installing the Metadata Server o" & _
            "r creating an MBTask step, Administrative rights are required.  Please see below" & _
            "."
        '
        'cmdReLaunch
        '
        Me.cmdReLaunch.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.cmdReLaunch.Image = CType(resources.GetObject("cmdReLaunch.Image"), System.Drawing.Image)
        Me.cmdReLaunch.Location = New System.Drawing.Point(12, 142)
        Me.cmdReLaunch.Name = "cmdReLaunch"
        Me.cmdReLaunch.Size = New System.Drawing.Size(185, 23)
        Me.cmdReLaunch.TabIndex = 3
        Me.cmdReLaunch.Text = "Re-launch BIxPress with admin rights"
        '
        'SimpleButton2
        '
        Me.SimpleButton2.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.SimpleButton2.Location = New System.Drawing.Point(203, 142)
        Me.SimpleButton2.Name = "SimpleButton2"
        Me.SimpleButton2.Size = New System.Drawing.Size(187, 23)
        Me.SimpleButton2.TabIndex = 4
        Me.SimpleButton2.Text = "I am already an admin"
        '
        'chkDontShow
        '
        Me.chkDontShow.Location = New System.Drawing.Point(12, 109)
        Me.chkDontShow.Name = "chkDontShow"
        Me.chkDontShow.Properties.Caption = "Don't show this on startup"
        Me.chkDontShow.Size = New System.Drawing.Size(137, 19)
        Me.chkDontShow.TabIndex = 5
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.Maroon
        Me.Label2.Location = New System.Drawing.Point(16, 85)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(290, 13)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Relaunch BIxPress with admin privileges at your own risk!!!"
        '
        'frmVistaElevation
        '
        Me.AcceptButton = Me.cmdReLaunch
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(397, 177)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.chkDontShow)
        Me.Controls.Add(Me.SimpleButton2)
        Me.Controls.Add(Me.cmdReLaunch)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblApplication)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmVistaElevation"
        Me.ShowIcon = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "Vista Elevation Request"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkDontShow.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblApplication As DevExpress.XtraEditors.LabelControl
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdReLaunch As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SimpleButton2 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents chkDontShow As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
