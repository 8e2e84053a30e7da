<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUpdate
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmUpdate))
        Me.Label1 = New System.Windows.Forms.Label
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.Label2 = New System.Windows.Forms.Label
        Me.cmdInstall = New System.Windows.Forms.Button
        Me.lblCurVersion = New System.Windows.Forms.Label
        Me.lblAvailableVersion = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtTempFile = New System.Windows.Forms.TextBox
        Me.cmdClose = New System.Windows.Forms.Button
        Me.lblDownloadStatus = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.cmbRemindMeOptions = New System.Windows.Forms.ComboBox
        Me.cmdStop = New System.Windows.Forms.Button
        Me.WebBrowser1 = New System.Windows.Forms.WebBrowser
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(79, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Update status:"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar1.Location = New System.Drawing.Point(15, 91)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(658, 21)
        Me.ProgressBar1.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 42)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(88, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Release history:"
        '
        'cmdInstall
        '
        Me.cmdInstall.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdInstall.Location = New System.Drawing.Point(609, 32)
        Me.cmdInstall.Name = "cmdInstall"
        Me.cmdInstall.Size = New System.Drawing.Size(94, 25)
        Me.cmdInstall.TabIndex = 1
        Me.cmdInstall.Text = "Automatic"
        Me.cmdInstall.UseVisualStyleBackColor = True
        '
        'lblCurVersion
        '
        Me.lblCurVersion.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCurVersion.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblCurVersion.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCurVersion.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurVersion.ForeColor = System.Drawing.Color.Yellow
        Me.lblCurVersion.Location = New System.Drawing.Point(124, 9)
        Me.lblCurVersion.Name = "lblCurVersion"
        Me.lblCurVersion.Size = New System.Drawing.Size(466, 19)
        Me.lblCurVersion.TabIndex = 5
        Me.lblCurVersion.Text = ""
        '
        'lblAvailableVersion
        '
        Me.lblAvailableVersion.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblAvailableVersion.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblAvailableVersion.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAvailableVersion.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAvailableVersion.ForeColor = System.Drawing.Color.Yellow
        Me.lblAvailableVersion.Location = New System.Drawing.Point(124, 36)
        Me.lblAvailableVersion.Name = "lblAvailableVersion"
        Me.lblAvailableVersion.Size = New System.Drawing.Size(466, 19)
        Me.lblAvailableVersion.TabIndex = 6
        Me.lblAvailableVersion.Text = ""
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 70)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(80, 13)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Latest version:"
        '
        'txtTempFile
        '
        Me.txtTempFile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTempFile.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.txtTempFile.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTempFile.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTempFile.ForeColor = System.Drawing.Color.Black
        Me.txtTempFile.Location = New System.Drawing.Point(124, 63)
        Me.txtTempFile.Name = "txtTempFile"
        Me.txtTempFile.Size = New System.Drawing.Size(579, 20)
        Me.txtTempFile.TabIndex = 8
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdClose.Location = New System.Drawing.Point(587, 430)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(116, 25)
        Me.cmdClose.TabIndex = 9
        Me.cmdClose.Text = "Do not install"
        Me.cmdClose.UseVisualStyleBackColor = True
        '
        'lblDownloadStatus
        '
        Me.lblDownloadStatus.Location = New System.Drawing.Point(264, 123)
        Me.lblDownloadStatus.Name = "lblDownloadStatus"
        Me.lblDownloadStatus.Size = New System.Drawing.Size(184, 13)
        Me.lblDownloadStatus.TabIndex = 12
        Me.lblDownloadStatus.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(9, 123)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(92, 13)
        Me.Label5.TabIndex = 13
        Me.Label5.Text = "Download status:"
        '
        'cmbRemindMeOptions
        '
        Me.cmbRemindMeOptions.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmbRemindMeOptions.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRemindMeOptions.FormattingEnabled = True
        Me.cmbRemindMeOptions.Items.AddRange(New Object() {"Never, unless I choose to manually check for updates later", "Tomorrow", "Next 5 days", "Next 10 days"})
        Me.cmbRemindMeOptions.Location = New System.Drawing.Point(12, 428)
        Me.cmbRemindMeOptions.Name = "cmbRemindMeOptions"
        Me.cmbRemindMeOptions.Size = New System.Drawing.Size(210, 21)
        Me.cmbRemindMeOptions.TabIndex = 14
        '
        'cmdStop
        '
        Me.cmdStop.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdStop.Image = CType(resources.GetObject("cmdStop.Image"), System.Drawing.Image)
        Me.cmdStop.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdStop.Location = New System.Drawing.Point(678, 89)
        Me.cmdStop.Name = "cmdStop"
        Me.cmdStop.Size = New System.Drawing.Size(25, 24)
        Me.cmdStop.TabIndex = 15
        Me.cmdStop.UseVisualStyleBackColor = True
        '
        'WebBrowser1
        '
        Me.WebBrowser1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.WebBrowser1.Location = New System.Drawing.Point(12, 139)
        Me.WebBrowser1.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser1.Name = "WebBrowser1"
        Me.WebBrowser1.Size = New System.Drawing.Size(691, 283)
        Me.WebBrowser1.TabIndex = 16
        '
        'frmUpdate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(715, 459)
        Me.Controls.Add(Me.WebBrowser1)
        Me.Controls.Add(Me.cmdStop)
        Me.Controls.Add(Me.cmbRemindMeOptions)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.lblDownloadStatus)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.txtTempFile)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lblAvailableVersion)
        Me.Controls.Add(Me.lblCurVersion)
        Me.Controls.Add(Me.cmdInstall)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.Label1)
        Me.Name = "frmUpdate"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sylara Officium update"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmdInstall As System.Windows.Forms.Button
    Friend WithEvents lblCurVersion As System.Windows.Forms.Label
    Friend WithEvents lblAvailableVersion As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtTempFile As System.Windows.Forms.TextBox
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents lblDownloadStatus As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cmbRemindMeOptions As System.Windows.Forms.ComboBox
    Friend WithEvents cmdStop As System.Windows.Forms.Button
    Friend WithEvents WebBrowser1 As System.Windows.Forms.WebBrowser
End Class
