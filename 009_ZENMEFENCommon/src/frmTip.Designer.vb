<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTip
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.m_Message = New System.Windows.Forms.Label
        Me.m_DontShowTips = New System.Windows.Forms.CheckBox
        Me.cmdOK = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'm_Message
        '
        Me.m_Message.BackColor = System.Drawing.SystemColors.Info
        Me.m_Message.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.m_Message.Location = New System.Drawing.Point(12, 9)
        Me.m_Message.Name = "m_Message"
        Me.m_Message.Size = New System.Drawing.Size(360, 100)
        Me.m_Message.TabIndex = 0
        '
        'm_DontShowTips
        '
        Me.m_DontShowTips.AutoSize = True
        Me.m_DontShowTips.Location = New System.Drawing.Point(12, 120)
        Me.m_DontShowTips.Name = "m_DontShowTips"
        Me.m_DontShowTips.Size = New System.Drawing.Size(160, 17)
        Me.m_DontShowTips.TabIndex = 1
        Me.m_DontShowTips.Text = "Do not show this tip again"
        Me.m_DontShowTips.UseVisualStyleBackColor = True
        '
        'cmdOK
        '
        Me.cmdOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.cmdOK.Location = New System.Drawing.Point(297, 116)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(75, 23)
        Me.cmdOK.TabIndex = 2
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'frmTip
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(384, 151)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.m_DontShowTips)
        Me.Controls.Add(Me.m_Message)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTip"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Tip"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents m_Message As System.Windows.Forms.Label
    Friend WithEvents m_DontShowTips As System.Windows.Forms.CheckBox
    Friend WithEvents cmdOK As System.Windows.Forms.Button
End Class
