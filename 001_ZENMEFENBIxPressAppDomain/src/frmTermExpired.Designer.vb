<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTermExpired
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTermExpired))
        Me.CancelButton = New System.Windows.Forms.Button
        Me.LogoPictureBox = New System.Windows.Forms.PictureBox
        Me.OkButton = New System.Windows.Forms.Button
        Me.NotesLabel = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.SupportLinkLabel = New System.Windows.Forms.LinkLabel
        Me.EnterSerialButton = New System.Windows.Forms.Button
        CType(Me.LogoPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CancelButton
        '
        Me.CancelButton.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelButton.Location = New System.Drawing.Point(308, 141)
        Me.CancelButton.Name = "Cancel_Button"
        Me.CancelButton.Size = New System.Drawing.Size(101, 31)
        Me.CancelButton.TabIndex = 1
        Me.CancelButton.Text = "Close"
        Me.CancelButton.UseVisualStyleBackColor = False
        '
        'LogoPictureBox
        '
        Me.LogoPictureBox.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.LogoPictureBox.Location = New System.Drawing.Point(12, 14)
        Me.LogoPictureBox.Name = "PictureBox1"
        Me.LogoPictureBox.Size = New System.Drawing.Size(57, 58)
        Me.LogoPictureBox.TabIndex = 1
        Me.LogoPictureBox.TabStop = False
        '
        'OkButton
        '
        Me.OkButton.BackColor = System.Drawing.SystemColors.Control
        Me.OkButton.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OkButton.Location = New System.Drawing.Point(27, 141)
        Me.OkButton.Name = "OK_Button"
        Me.OkButton.Size = New System.Drawing.Size(95, 31)
        Me.OkButton.TabIndex = 2
        Me.OkButton.Text = "Pay Online"
        Me.OkButton.UseVisualStyleBackColor = False
        '
        'NotesLabel
        '
        Me.NotesLabel.ForeColor = System.Drawing.Color.Red
        Me.NotesLabel.Location = New System.Drawing.Point(87, 14)
        Me.NotesLabel.Name = "lblNote"
        Me.NotesLabel.Size = New System.Drawing.Size(348, 44)
        Me.NotesLabel.TabIndex = 3
        Me.NotesLabel.Text = "Note: Your BIxPress development serial number has expired."
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(132, 95)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(164, 14)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Click Pay Online to get a new serial."
        '
        'SupportLinkLabel
        '
        Me.SupportLinkLabel.AutoSize = True
        Me.SupportLinkLabel.Location = New System.Drawing.Point(146, 109)
        Me.SupportLinkLabel.Name = "LinkLabel1"
        Me.SupportLinkLabel.Size = New System.Drawing.Size(141, 14)
        Me.SupportLinkLabel.TabIndex = 5
        Me.SupportLinkLabel.TabStop = True
        Me.SupportLinkLabel.Text = "www.vendor.example"
        '
        'EnterSerialButton
        '
        Me.EnterSerialButton.BackColor = System.Drawing.SystemColors.Control
        Me.EnterSerialButton.Location = New System.Drawing.Point(127, 141)
        Me.EnterSerialButton.Name = "cmdEneterNewSerialNumber"
        Me.EnterSerialButton.Size = New System.Drawing.Size(177, 31)
        Me.EnterSerialButton.TabIndex = 6
        Me.EnterSerialButton.Text = "Enter New Serial Number"
        Me.EnterSerialButton.UseVisualStyleBackColor = False
        '
        'frmTermExpired
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        MyBase.CancelButton = Me.CancelButton
        Me.ClientSize = New System.Drawing.Size(435, 195)
        Me.Controls.Add(Me.EnterSerialButton)
        Me.Controls.Add(Me.SupportLinkLabel)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.NotesLabel)
        Me.Controls.Add(Me.CancelButton)
        Me.Controls.Add(Me.OkButton)
        Me.Controls.Add(Me.LogoPictureBox)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTermExpired"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Payment Required"
        Me.TopMost = True
        CType(Me.LogoPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend Shadows WithEvents CancelButton As System.Windows.Forms.Button
    Friend WithEvents LogoPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents OkButton As System.Windows.Forms.Button
    Friend WithEvents NotesLabel As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents SupportLinkLabel As System.Windows.Forms.LinkLabel
    Friend WithEvents EnterSerialButton As System.Windows.Forms.Button

End Class
