<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWait
   Inherits System.Windows.Forms.Form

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
      Dim resources As ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmWait))
      Me.PictureBox1 = New System.Windows.Forms.PictureBox
      Me.Label1 = New System.Windows.Forms.Label
      Me.lblStepMsg = New System.Windows.Forms.Label
      Me.linkCancel = New System.Windows.Forms.LinkLabel
      Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
      CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
      Me.SuspendLayout()
      '
      'PictureBox1
      '
      Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
      Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
      Me.PictureBox1.Location = New System.Drawing.Point(2, 3)
      Me.PictureBox1.Name = "PictureBox1"
      Me.PictureBox1.Size = New System.Drawing.Size(46, 52)
      Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
      Me.PictureBox1.TabIndex = 0
      Me.PictureBox1.TabStop = False
      '
      'Label1
      '
      Me.Label1.AutoEllipsis = True
      Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.Label1.Location = New System.Drawing.Point(48, 2)
      Me.Label1.Name = "Label1"
      Me.Label1.Size = New System.Drawing.Size(307, 25)
      Me.Label1.TabIndex = 1
      Me.Label1.Text = "Please wait..."
      Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
      '
      'lblStepMsg
      '
      Me.lblStepMsg.AutoEllipsis = True
      Me.lblStepMsg.Location = New System.Drawing.Point(49, 27)
      Me.lblStepMsg.Name = "lblStepMsg"
      Me.lblStepMsg.Size = New System.Drawing.Size(337, 39)
      Me.lblStepMsg.TabIndex = 2
      Me.lblStepMsg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
      '
      'linkCancel
      '
      Me.linkCancel.Image = CType(resources.GetObject("linkCancel.Image"), System.Drawing.Image)
      Me.linkCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
      Me.linkCancel.LinkColor = System.Drawing.Color.Blue
      Me.linkCancel.Location = New System.Drawing.Point(82, 72)
      Me.linkCancel.Name = "linkCancel"
      Me.linkCancel.Size = New System.Drawing.Size(253, 14)
      Me.linkCancel.TabIndex = 3
      Me.linkCancel.TabStop = True
      Me.linkCancel.Text = "Cancel"
      Me.linkCancel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
      Me.linkCancel.Visible = False
      '
      'ProgressBar1
      '
      Me.ProgressBar1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
      Me.ProgressBar1.Location = New System.Drawing.Point(2, 90)
      Me.ProgressBar1.Name = "ProgressBar1"
      Me.ProgressBar1.Size = New System.Drawing.Size(402, 11)
      Me.ProgressBar1.TabIndex = 4
      '
      'frmWait
      '
      Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
      Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
      Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(230, Byte), Integer))
      Me.ClientSize = New System.Drawing.Size(407, 104)
      Me.ControlBox = False
      Me.Controls.Add(Me.ProgressBar1)
      Me.Controls.Add(Me.linkCancel)
      Me.Controls.Add(Me.lblStepMsg)
      Me.Controls.Add(Me.Label1)
      Me.Controls.Add(Me.PictureBox1)
      Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
      Me.MaximizeBox = False
      Me.MinimizeBox = False
      Me.Name = "frmWait"
      Me.ShowIcon = False
      Me.ShowInTaskbar = False
      Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
      Me.TopMost = True
      CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
      Me.ResumeLayout(False)

   End Sub
   Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
   Friend WithEvents Label1 As System.Windows.Forms.Label
   Friend WithEvents lblStepMsg As System.Windows.Forms.Label
   Friend WithEvents linkCancel As System.Windows.Forms.LinkLabel
   Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
End Class
