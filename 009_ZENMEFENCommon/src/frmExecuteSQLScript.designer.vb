<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmExecuteSQLScript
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
        Me.txtCreateTableSQL = New System.Windows.Forms.TextBox
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdCreate = New System.Windows.Forms.Button
        Me.txtDBName = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblProgress = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'txtCreateTableSQL
        '
        Me.txtCreateTableSQL.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCreateTableSQL.BackColor = System.Drawing.SystemColors.Info
        Me.txtCreateTableSQL.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCreateTableSQL.Font = New System.Drawing.Font("", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCreateTableSQL.ForeColor = System.Drawing.Color.Blue
        Me.txtCreateTableSQL.Location = New System.Drawing.Point(12, 36)
        Me.txtCreateTableSQL.Multiline = True
        Me.txtCreateTableSQL.Name = ""
        Me.txtCreateTableSQL.ReadOnly = True
        Me.txtCreateTableSQL.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtCreateTableSQL.Size = New System.Drawing.Size(675, 300)
        Me.txtCreateTableSQL.TabIndex = 11
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(612, 351)
        Me.cmdCancel.Name = ""
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 10
        Me.cmdCancel.Text = ""
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'cmdCreate
        '
        Me.cmdCreate.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCreate.Location = New System.Drawing.Point(531, 351)
        Me.cmdCreate.Name = ""
        Me.cmdCreate.Size = New System.Drawing.Size(75, 23)
        Me.cmdCreate.TabIndex = 9
        Me.cmdCreate.Text = ""
        Me.cmdCreate.UseVisualStyleBackColor = True
        '
        'txtDBName
        '
        Me.txtDBName.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.txtDBName.ForeColor = System.Drawing.Color.Blue
        Me.txtDBName.Location = New System.Drawing.Point(115, 10)
        Me.txtDBName.Name = ""
        Me.txtDBName.Size = New System.Drawing.Size(183, 20)
        Me.txtDBName.TabIndex = 8
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 18)
        Me.Label1.Name = ""
        Me.Label1.Size = New System.Drawing.Size(84, 13)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = ""
        '
        'lblProgress
        '
        Me.lblProgress.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblProgress.BackColor = System.Drawing.SystemColors.Info
        Me.lblProgress.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblProgress.Font = New System.Drawing.Font("", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProgress.ForeColor = System.Drawing.Color.Blue
        Me.lblProgress.Location = New System.Drawing.Point(12, 352)
        Me.lblProgress.Name = ""
        Me.lblProgress.Size = New System.Drawing.Size(510, 23)
        Me.lblProgress.TabIndex = 12
        Me.lblProgress.Text = ""
        Me.lblProgress.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblProgress.Visible = False
        '
        'frmExecuteSQLScript
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(699, 391)
        Me.Controls.Add(Me.lblProgress)
        Me.Controls.Add(Me.txtCreateTableSQL)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdCreate)
        Me.Controls.Add(Me.txtDBName)
        Me.Controls.Add(Me.Label1)
        Me.Name = ""
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = ""
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtCreateTableSQL As System.Windows.Forms.TextBox
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdCreate As System.Windows.Forms.Button
    Friend WithEvents txtDBName As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblProgress As System.Windows.Forms.Label
End Class
