<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPassword
    Inherits System.Windows.Forms.Form

    Friend WithEvents lbl_Description As System.Windows.Forms.Label
    Friend WithEvents lblUserID As System.Windows.Forms.Label
    Friend WithEvents lblPassword As System.Windows.Forms.Label
    Friend WithEvents m_txtUserID As System.Windows.Forms.TextBox
    Friend WithEvents m_txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents m_chkRememberPassword As System.Windows.Forms.CheckBox
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lbl_Description = New System.Windows.Forms.Label
        Me.lblUserID = New System.Windows.Forms.Label
        Me.lblPassword = New System.Windows.Forms.Label
        Me.m_txtUserID = New System.Windows.Forms.TextBox
        Me.m_txtPassword = New System.Windows.Forms.TextBox
        Me.m_chkRememberPassword = New System.Windows.Forms.CheckBox
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lbl_Description
        '
        Me.lbl_Description.Location = New System.Drawing.Point(12, 9)
        Me.lbl_Description.Name = "lbl_Description"
        Me.lbl_Description.Size = New System.Drawing.Size(330, 45)
        Me.lbl_Description.TabIndex = 0
        Me.lbl_Description.Text = "Enter the password of the {0} in package {1}."
        '
        'lblUserID
        '
        Me.lblUserID.AutoSize = True
        Me.lblUserID.Location = New System.Drawing.Point(12, 63)
        Me.lblUserID.Name = "lblUserID"
        Me.lblUserID.TabIndex = 1
        Me.lblUserID.Text = "User ID:"
        '
        'm_txtUserID
        '
        Me.m_txtUserID.Location = New System.Drawing.Point(90, 60)
        Me.m_txtUserID.Name = "m_txtUserID"
        Me.m_txtUserID.ReadOnly = True
        Me.m_txtUserID.Size = New System.Drawing.Size(252, 20)
        Me.m_txtUserID.TabIndex = 2
        Me.m_txtUserID.TabStop = False
        '
        'lblPassword
        '
        Me.lblPassword.AutoSize = True
        Me.lblPassword.Location = New System.Drawing.Point(12, 89)
        Me.lblPassword.Name = "lblPassword"
        Me.lblPassword.TabIndex = 3
        Me.lblPassword.Text = "Password:"
        '
        'm_txtPassword
        '
        Me.m_txtPassword.Location = New System.Drawing.Point(90, 86)
        Me.m_txtPassword.Name = "m_txtPassword"
        Me.m_txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.m_txtPassword.Size = New System.Drawing.Size(252, 20)
        Me.m_txtPassword.TabIndex = 4
        '
        'm_chkRememberPassword
        '
        Me.m_chkRememberPassword.AutoSize = True
        Me.m_chkRememberPassword.Location = New System.Drawing.Point(90, 112)
        Me.m_chkRememberPassword.Name = "m_chkRememberPassword"
        Me.m_chkRememberPassword.TabIndex = 5
        Me.m_chkRememberPassword.Text = "Remember the password"
        Me.m_chkRememberPassword.UseVisualStyleBackColor = True
        Me.m_chkRememberPassword.Visible = False
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(186, 140)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(75, 23)
        Me.cmdOK.TabIndex = 6
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        AddHandler Me.cmdOK.Click, AddressOf Me.cmdOK_Click
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(267, 140)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 7
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        AddHandler Me.cmdCancel.Click, AddressOf Me.cmdCancel_Click
        '
        'frmPassword
        '
        Me.AcceptButton = Me.cmdOK
        Me.CancelButton = Me.cmdCancel
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(354, 175)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.m_chkRememberPassword)
        Me.Controls.Add(Me.m_txtPassword)
        Me.Controls.Add(Me.lblPassword)
        Me.Controls.Add(Me.m_txtUserID)
        Me.Controls.Add(Me.lblUserID)
        Me.Controls.Add(Me.lbl_Description)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPassword"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Password"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
