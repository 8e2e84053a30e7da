<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBrowseFile
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblNote = New System.Windows.Forms.Label
        Me.txtFilePath = New System.Windows.Forms.TextBox
        Me.cmdBrowse = New System.Windows.Forms.Button
        Me.chkReplaceConnectionString = New System.Windows.Forms.CheckBox
        Me.cboPromptOption = New System.Windows.Forms.ComboBox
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
        Me.lblNote.Text = "The file {0} used by {1} in package {2} was not found. Select the file to use."
        '
        'txtFilePath
        '
        Me.txtFilePath.Location = New System.Drawing.Point(12, 60)
        Me.txtFilePath.Name = "txtFilePath"
        Me.txtFilePath.Size = New System.Drawing.Size(384, 20)
        Me.txtFilePath.TabIndex = 1
        '
        'cmdBrowse
        '
        Me.cmdBrowse.Location = New System.Drawing.Point(402, 58)
        Me.cmdBrowse.Name = "cmdBrowse"
        Me.cmdBrowse.Size = New System.Drawing.Size(30, 23)
        Me.cmdBrowse.TabIndex = 2
        Me.cmdBrowse.Text = "..."
        Me.cmdBrowse.UseVisualStyleBackColor = True
        '
        'chkReplaceConnectionString
        '
        Me.chkReplaceConnectionString.AutoSize = True
        Me.chkReplaceConnectionString.Location = New System.Drawing.Point(12, 88)
        Me.chkReplaceConnectionString.Name = "chkReplaceConnectionString"
        Me.chkReplaceConnectionString.TabIndex = 3
        Me.chkReplaceConnectionString.Text = "Replace the connection string with this path"
        Me.chkReplaceConnectionString.UseVisualStyleBackColor = True
        Me.chkReplaceConnectionString.Visible = False
        '
        'cboPromptOption
        '
        Me.cboPromptOption.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPromptOption.Items.AddRange(New Object() {"Prompt me every time", "Do not prompt again for this package", "Do not prompt again for this migration"})
        Me.cboPromptOption.Location = New System.Drawing.Point(12, 114)
        Me.cboPromptOption.Name = "cboPromptOption"
        Me.cboPromptOption.Size = New System.Drawing.Size(258, 21)
        Me.cboPromptOption.TabIndex = 4
        '
        'cmdOK
        '
        Me.cmdOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.cmdOK.Location = New System.Drawing.Point(276, 113)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(75, 23)
        Me.cmdOK.TabIndex = 5
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(357, 113)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 6
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'frmBrowseFile
        '
        Me.AcceptButton = Me.cmdOK
        Me.CancelButton = Me.cmdCancel
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(444, 148)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cboPromptOption)
        Me.Controls.Add(Me.chkReplaceConnectionString)
        Me.Controls.Add(Me.cmdBrowse)
        Me.Controls.Add(Me.txtFilePath)
        Me.Controls.Add(Me.lblNote)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmBrowseFile"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Locate File"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblNote As System.Windows.Forms.Label
    Friend WithEvents txtFilePath As System.Windows.Forms.TextBox
    Friend WithEvents cmdBrowse As System.Windows.Forms.Button
    Friend WithEvents chkReplaceConnectionString As System.Windows.Forms.CheckBox
    Friend WithEvents cboPromptOption As System.Windows.Forms.ComboBox
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
End Class
