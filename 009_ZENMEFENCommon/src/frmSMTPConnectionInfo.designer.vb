<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSMTPConnectionInfo
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblNote = New System.Windows.Forms.Label
        Me.lblSMTPServer = New System.Windows.Forms.Label
        Me.txtSMTPServer = New System.Windows.Forms.TextBox
        Me.lblFromLine = New System.Windows.Forms.Label
        Me.txtFromLine = New System.Windows.Forms.TextBox
        Me.chkUseWinAuth = New System.Windows.Forms.CheckBox
        Me.chkUseSSL = New System.Windows.Forms.CheckBox
        Me.cboRememberSettings = New System.Windows.Forms.ComboBox
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblNote
        '
        Me.lblNote.Location = New System.Drawing.Point(12, 9)
        Me.lblNote.Name = "lblNote"
        Me.lblNote.Size = New System.Drawing.Size(420, 45)
        Me.lblNote.TabIndex = 0
        Me.lblNote.Text = "Enter the SMTP settings of {0} in package {1}."
        '
        'lblSMTPServer
        '
        Me.lblSMTPServer.AutoSize = True
        Me.lblSMTPServer.Location = New System.Drawing.Point(12, 63)
        Me.lblSMTPServer.Name = "lblSMTPServer"
        Me.lblSMTPServer.TabIndex = 1
        Me.lblSMTPServer.Text = "SMTP server:"
        '
        'txtSMTPServer
        '
        Me.txtSMTPServer.Location = New System.Drawing.Point(100, 60)
        Me.txtSMTPServer.Name = "txtSMTPServer"
        Me.txtSMTPServer.Size = New System.Drawing.Size(332, 20)
        Me.txtSMTPServer.TabIndex = 2
        '
        'lblFromLine
        '
        Me.lblFromLine.AutoSize = True
        Me.lblFromLine.Location = New System.Drawing.Point(12, 89)
        Me.lblFromLine.Name = "lblFromLine"
        Me.lblFromLine.TabIndex = 3
        Me.lblFromLine.Text = "From:"
        '
        'txtFromLine
        '
        Me.txtFromLine.Location = New System.Drawing.Point(100, 86)
        Me.txtFromLine.Name = "txtFromLine"
        Me.txtFromLine.Size = New System.Drawing.Size(332, 20)
        Me.txtFromLine.TabIndex = 4
        '
        'chkUseWinAuth
        '
        Me.chkUseWinAuth.AutoSize = True
        Me.chkUseWinAuth.Location = New System.Drawing.Point(100, 112)
        Me.chkUseWinAuth.Name = "chkUseWinAuth"
        Me.chkUseWinAuth.TabIndex = 5
        Me.chkUseWinAuth.Text = "Use Windows Authentication"
        Me.chkUseWinAuth.UseVisualStyleBackColor = True
        '
        'chkUseSSL
        '
        Me.chkUseSSL.AutoSize = True
        Me.chkUseSSL.Location = New System.Drawing.Point(100, 135)
        Me.chkUseSSL.Name = "chkUseSSL"
        Me.chkUseSSL.TabIndex = 6
        Me.chkUseSSL.Text = "Use SSL"
        Me.chkUseSSL.UseVisualStyleBackColor = True
        '
        'cboRememberSettings
        '
        Me.cboRememberSettings.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRememberSettings.Items.AddRange(New Object() {"Remember settings for the whole package", "Do not remember this setting and continue to prompt me when needed", "Remember settings for this upgrade migration"})
        Me.cboRememberSettings.Location = New System.Drawing.Point(12, 161)
        Me.cboRememberSettings.Name = "cboRememberSettings"
        Me.cboRememberSettings.Size = New System.Drawing.Size(258, 21)
        Me.cboRememberSettings.TabIndex = 7
        '
        'cmdOK
        '
        Me.cmdOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.cmdOK.Location = New System.Drawing.Point(276, 160)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(75, 23)
        Me.cmdOK.TabIndex = 8
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(357, 160)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 9
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'frmSMTPConnectionInfo
        '
        Me.AcceptButton = Me.cmdOK
        Me.CancelButton = Me.cmdCancel
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(444, 195)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cboRememberSettings)
        Me.Controls.Add(Me.chkUseSSL)
        Me.Controls.Add(Me.chkUseWinAuth)
        Me.Controls.Add(Me.txtFromLine)
        Me.Controls.Add(Me.lblFromLine)
        Me.Controls.Add(Me.txtSMTPServer)
        Me.Controls.Add(Me.lblSMTPServer)
        Me.Controls.Add(Me.lblNote)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSMTPConnectionInfo"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "SMTP Connection"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblNote As System.Windows.Forms.Label
    Friend WithEvents lblSMTPServer As System.Windows.Forms.Label
    Friend WithEvents txtSMTPServer As System.Windows.Forms.TextBox
    Friend WithEvents lblFromLine As System.Windows.Forms.Label
    Friend WithEvents txtFromLine As System.Windows.Forms.TextBox
    Friend WithEvents chkUseWinAuth As System.Windows.Forms.CheckBox
    Friend WithEvents chkUseSSL As System.Windows.Forms.CheckBox
    Friend WithEvents cboRememberSettings As System.Windows.Forms.ComboBox
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button

End Class
