<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUpdate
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
        Me.Label1 = New System.Windows.Forms.Label
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblCurVersion = New System.Windows.Forms.Label
        Me.lblAvailableVersion = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtTempFile = New System.Windows.Forms.TextBox
        Me.lblDownloadStatus = New System.Windows.Forms.Label
        Me.WebBrowser1 = New System.Windows.Forms.WebBrowser
        Me.cmdClose = New DevExpress.XtraEditors.SimpleButton
        Me.cmbRemindMeOptions = New DevExpress.XtraEditors.ComboBoxEdit
        Me.GroupControl1 = New DevExpress.XtraEditors.GroupControl
        Me.lblLoadingNews = New System.Windows.Forms.Label
        Me.cmdInstall = New DevExpress.XtraEditors.SimpleButton
        Me.cmdStop = New DevExpress.XtraEditors.SimpleButton
        Me.Label4 = New System.Windows.Forms.Label
        CType(Me.cmbRemindMeOptions.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(82, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Current Version:"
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
        Me.Label2.Text = "Update Version:"
        '
        'lblCurVersion
        '
        Me.lblCurVersion.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCurVersion.BackColor = System.Drawing.Color.LightGray
        Me.lblCurVersion.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCurVersion.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurVersion.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblCurVersion.Location = New System.Drawing.Point(124, 9)
        Me.lblCurVersion.Name = "lblCurVersion"
        Me.lblCurVersion.Size = New System.Drawing.Size(466, 19)
        Me.lblCurVersion.TabIndex = 5
        Me.lblCurVersion.Text = "lblCurVersion"
        '
        'lblAvailableVersion
        '
        Me.lblAvailableVersion.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblAvailableVersion.BackColor = System.Drawing.Color.LightGray
        Me.lblAvailableVersion.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAvailableVersion.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAvailableVersion.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblAvailableVersion.Location = New System.Drawing.Point(124, 36)
        Me.lblAvailableVersion.Name = "lblAvailableVersion"
        Me.lblAvailableVersion.Size = New System.Drawing.Size(466, 19)
        Me.lblAvailableVersion.TabIndex = 6
        Me.lblAvailableVersion.Text = "lblAvailableVersion"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 70)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(79, 13)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Download File:"
        '
        'txtTempFile
        '
        Me.txtTempFile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTempFile.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.txtTempFile.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTempFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTempFile.ForeColor = System.Drawing.Color.Black
        Me.txtTempFile.Location = New System.Drawing.Point(124, 63)
        Me.txtTempFile.Name = "txtTempFile"
        Me.txtTempFile.Size = New System.Drawing.Size(579, 20)
        Me.txtTempFile.TabIndex = 8
        '
        'lblDownloadStatus
        '
        Me.lblDownloadStatus.Location = New System.Drawing.Point(264, 123)
        Me.lblDownloadStatus.Name = "lblDownloadStatus"
        Me.lblDownloadStatus.Size = New System.Drawing.Size(184, 13)
        Me.lblDownloadStatus.TabIndex = 12
        Me.lblDownloadStatus.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'WebBrowser1
        '
        Me.WebBrowser1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WebBrowser1.Location = New System.Drawing.Point(2, 20)
        Me.WebBrowser1.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser1.Name = "WebBrowser1"
        Me.WebBrowser1.Size = New System.Drawing.Size(684, 277)
        Me.WebBrowser1.TabIndex = 16
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdClose.Location = New System.Drawing.Point(610, 428)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(93, 23)
        Me.cmdClose.TabIndex = 17
        Me.cmdClose.Text = "Close"
        '
        'cmbRemindMeOptions
        '
        Me.cmbRemindMeOptions.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmbRemindMeOptions.Location = New System.Drawing.Point(151, 428)
        Me.cmbRemindMeOptions.Name = "cmbRemindMeOptions"
        Me.cmbRemindMeOptions.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbRemindMeOptions.Properties.Items.AddRange(New Object() {"Today", "Tomorrow", "In 5 days", "In 10 days"})
        Me.cmbRemindMeOptions.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cmbRemindMeOptions.Size = New System.Drawing.Size(186, 20)
        Me.cmbRemindMeOptions.TabIndex = 18
        '
        'GroupControl1
        '
        Me.GroupControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupControl1.Controls.Add(Me.lblLoadingNews)
        Me.GroupControl1.Controls.Add(Me.WebBrowser1)
        Me.GroupControl1.Location = New System.Drawing.Point(15, 123)
        Me.GroupControl1.Name = "GroupControl1"
        Me.GroupControl1.Size = New System.Drawing.Size(688, 299)
        Me.GroupControl1.TabIndex = 19
        Me.GroupControl1.Text = "News Feed:"
        '
        'lblLoadingNews
        '
        Me.lblLoadingNews.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblLoadingNews.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLoadingNews.Location = New System.Drawing.Point(2, 20)
        Me.lblLoadingNews.Name = "lblLoadingNews"
        Me.lblLoadingNews.Size = New System.Drawing.Size(684, 277)
        Me.lblLoadingNews.TabIndex = 17
        Me.lblLoadingNews.Text = "Loading..."
        Me.lblLoadingNews.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdInstall
        '
        Me.cmdInstall.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdInstall.Location = New System.Drawing.Point(610, 34)
        Me.cmdInstall.Name = "cmdInstall"
        Me.cmdInstall.Size = New System.Drawing.Size(93, 23)
        Me.cmdInstall.TabIndex = 20
        Me.cmdInstall.Text = "Install"
        '
        'cmdStop
        '
        Me.cmdStop.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdStop.Enabled = False
        Me.cmdStop.Image = Global.ZENMEFEN.BIxPress.UI.My.Resources.Resources.img_stop
        Me.cmdStop.Location = New System.Drawing.Point(678, 89)
        Me.cmdStop.Name = "cmdStop"
        Me.cmdStop.Size = New System.Drawing.Size(25, 23)
        Me.cmdStop.TabIndex = 21
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(14, 431)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(131, 13)
        Me.Label4.TabIndex = 22
        Me.Label4.Text = "Remind me again in:"
        '
        'frmUpdate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(715, 459)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.cmdStop)
        Me.Controls.Add(Me.cmdInstall)
        Me.Controls.Add(Me.GroupControl1)
        Me.Controls.Add(Me.cmbRemindMeOptions)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.lblDownloadStatus)
        Me.Controls.Add(Me.txtTempFile)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lblAvailableVersion)
        Me.Controls.Add(Me.lblCurVersion)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.Label1)
        Me.Name = "frmUpdate"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Product Update"
        CType(Me.cmbRemindMeOptions.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblCurVersion As System.Windows.Forms.Label
    Friend WithEvents lblAvailableVersion As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtTempFile As System.Windows.Forms.TextBox
    Friend WithEvents lblDownloadStatus As System.Windows.Forms.Label
    Friend WithEvents WebBrowser1 As System.Windows.Forms.WebBrowser
    Friend WithEvents cmdClose As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents cmbRemindMeOptions As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents GroupControl1 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents cmdInstall As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents cmdStop As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblLoadingNews As System.Windows.Forms.Label
End Class
