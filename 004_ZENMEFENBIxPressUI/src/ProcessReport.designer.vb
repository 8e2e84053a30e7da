<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ProcessReport
    Inherits DevExpress.XtraEditors.XtraUserControl

    'UserControl overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ProcessReport))
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.chkShowDetail = New System.Windows.Forms.CheckBox
        Me.Label109 = New System.Windows.Forms.Label
        Me.PictureBox23 = New System.Windows.Forms.PictureBox
        Me.Label108 = New System.Windows.Forms.Label
        Me.PictureBox24 = New System.Windows.Forms.PictureBox
        Me.Label107 = New System.Windows.Forms.Label
        Me.PictureBox25 = New System.Windows.Forms.PictureBox
        Me.Label106 = New System.Windows.Forms.Label
        Me.PictureBox26 = New System.Windows.Forms.PictureBox
        Me.tvMigrationReport = New System.Windows.Forms.TreeView
        Me.tvValidationSummary = New System.Windows.Forms.TreeView
        Me.chkWordWrap = New System.Windows.Forms.CheckBox
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.cmdSaveMigrationLog = New DevExpress.XtraEditors.SimpleButton
        Me.cmdViewPackages = New DevExpress.XtraEditors.SimpleButton
        Me.cmdClose = New DevExpress.XtraEditors.SimpleButton
        Me.txtLogText = New DevExpress.XtraEditors.MemoEdit
        Me.XtraTabControl1 = New DevExpress.XtraTab.XtraTabControl
        Me.tpProcessSummary = New DevExpress.XtraTab.XtraTabPage
        Me.PanelControl1 = New DevExpress.XtraEditors.PanelControl
        Me.tpValidationSummary = New DevExpress.XtraTab.XtraTabPage
        Me.PanelControl2 = New DevExpress.XtraEditors.PanelControl
        Me.tpApplicationLog = New DevExpress.XtraTab.XtraTabPage
        Me.txtAppLog = New DevExpress.XtraEditors.MemoEdit
        Me.Panel5.SuspendLayout()
        CType(Me.PictureBox23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox25, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox26, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLogText.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabControl1.SuspendLayout()
        Me.tpProcessSummary.SuspendLayout()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelControl1.SuspendLayout()
        Me.tpValidationSummary.SuspendLayout()
        CType(Me.PanelControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelControl2.SuspendLayout()
        Me.tpApplicationLog.SuspendLayout()
        CType(Me.txtAppLog.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel5
        '
        Me.Panel5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel5.BackColor = System.Drawing.SystemColors.Info
        Me.Panel5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel5.Controls.Add(Me.chkShowDetail)
        Me.Panel5.Controls.Add(Me.Label109)
        Me.Panel5.Controls.Add(Me.PictureBox23)
        Me.Panel5.Controls.Add(Me.Label108)
        Me.Panel5.Controls.Add(Me.PictureBox24)
        Me.Panel5.Controls.Add(Me.Label107)
        Me.Panel5.Controls.Add(Me.PictureBox25)
        Me.Panel5.Controls.Add(Me.Label106)
        Me.Panel5.Controls.Add(Me.PictureBox26)
        Me.Panel5.Location = New System.Drawing.Point(0, 1)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(656, 27)
        Me.Panel5.TabIndex = 25
        '
        'chkShowDetail
        '
        Me.chkShowDetail.AutoSize = True
        Me.chkShowDetail.CheckAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.chkShowDetail.Checked = True
        Me.chkShowDetail.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkShowDetail.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkShowDetail.ForeColor = System.Drawing.Color.Blue
        Me.chkShowDetail.Location = New System.Drawing.Point(4, 4)
        Me.chkShowDetail.Name = "chkShowDetail"
        Me.chkShowDetail.Size = New System.Drawing.Size(121, 18)
        Me.chkShowDetail.TabIndex = 12
        Me.chkShowDetail.Text = "Show Detail Lines"
        Me.chkShowDetail.UseVisualStyleBackColor = True
        '
        'Label109
        '
        Me.Label109.AutoSize = True
        Me.Label109.Location = New System.Drawing.Point(458, 5)
        Me.Label109.Name = "Label109"
        Me.Label109.Size = New System.Drawing.Size(31, 13)
        Me.Label109.TabIndex = 22
        Me.Label109.Text = "Error"
        '
        'PictureBox23
        '
        Me.PictureBox23.Image = CType(resources.GetObject("PictureBox23.Image"), System.Drawing.Image)
        Me.PictureBox23.Location = New System.Drawing.Point(156, 4)
        Me.PictureBox23.Name = "PictureBox23"
        Me.PictureBox23.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox23.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox23.TabIndex = 13
        Me.PictureBox23.TabStop = False
        '
        'Label108
        '
        Me.Label108.AutoSize = True
        Me.Label108.Location = New System.Drawing.Point(352, 5)
        Me.Label108.Name = "Label108"
        Me.Label108.Size = New System.Drawing.Size(80, 13)
        Me.Label108.TabIndex = 21
        Me.Label108.Text = "Unknown Error"
        '
        'PictureBox24
        '
        Me.PictureBox24.Image = CType(resources.GetObject("PictureBox24.Image"), System.Drawing.Image)
        Me.PictureBox24.Location = New System.Drawing.Point(330, 4)
        Me.PictureBox24.Name = "PictureBox24"
        Me.PictureBox24.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox24.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox24.TabIndex = 14
        Me.PictureBox24.TabStop = False
        '
        'Label107
        '
        Me.Label107.AutoSize = True
        Me.Label107.Location = New System.Drawing.Point(274, 5)
        Me.Label107.Name = "Label107"
        Me.Label107.Size = New System.Drawing.Size(50, 13)
        Me.Label107.TabIndex = 20
        Me.Label107.Text = "Success"
        '
        'PictureBox25
        '
        Me.PictureBox25.Image = CType(resources.GetObject("PictureBox25.Image"), System.Drawing.Image)
        Me.PictureBox25.Location = New System.Drawing.Point(252, 4)
        Me.PictureBox25.Name = "PictureBox25"
        Me.PictureBox25.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox25.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox25.TabIndex = 15
        Me.PictureBox25.TabStop = False
        '
        'Label106
        '
        Me.Label106.AutoSize = True
        Me.Label106.Location = New System.Drawing.Point(179, 5)
        Me.Label106.Name = "Label106"
        Me.Label106.Size = New System.Drawing.Size(63, 13)
        Me.Label106.TabIndex = 19
        Me.Label106.Text = "Partial True"
        '
        'PictureBox26
        '
        Me.PictureBox26.Image = CType(resources.GetObject("PictureBox26.Image"), System.Drawing.Image)
        Me.PictureBox26.Location = New System.Drawing.Point(436, 4)
        Me.PictureBox26.Name = "PictureBox26"
        Me.PictureBox26.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox26.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox26.TabIndex = 16
        Me.PictureBox26.TabStop = False
        '
        'tvMigrationReport
        '
        Me.tvMigrationReport.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.tvMigrationReport.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvMigrationReport.Location = New System.Drawing.Point(2, 2)
        Me.tvMigrationReport.Name = "tvMigrationReport"
        Me.tvMigrationReport.Size = New System.Drawing.Size(652, 103)
        Me.tvMigrationReport.TabIndex = 5
        '
        'tvValidationSummary
        '
        Me.tvValidationSummary.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.tvValidationSummary.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvValidationSummary.Location = New System.Drawing.Point(2, 2)
        Me.tvValidationSummary.Name = "tvValidationSummary"
        Me.tvValidationSummary.Size = New System.Drawing.Size(652, 137)
        Me.tvValidationSummary.TabIndex = 7
        '
        'chkWordWrap
        '
        Me.chkWordWrap.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkWordWrap.AutoSize = True
        Me.chkWordWrap.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.chkWordWrap.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkWordWrap.ForeColor = System.Drawing.SystemColors.Desktop
        Me.chkWordWrap.Location = New System.Drawing.Point(507, 3)
        Me.chkWordWrap.Name = "chkWordWrap"
        Me.chkWordWrap.Size = New System.Drawing.Size(129, 17)
        Me.chkWordWrap.TabIndex = 42
        Me.chkWordWrap.Text = "Show Word Wrap"
        Me.chkWordWrap.UseVisualStyleBackColor = False
        '
        'cmdSaveMigrationLog
        '
        Me.cmdSaveMigrationLog.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdSaveMigrationLog.Appearance.Image = CType(resources.GetObject("cmdSaveMigrationLog.Appearance.Image"), System.Drawing.Image)
        Me.cmdSaveMigrationLog.Appearance.Options.UseImage = True
        Me.cmdSaveMigrationLog.Image = CType(resources.GetObject("cmdSaveMigrationLog.Image"), System.Drawing.Image)
        Me.cmdSaveMigrationLog.Location = New System.Drawing.Point(0, 261)
        Me.cmdSaveMigrationLog.Name = "cmdSaveMigrationLog"
        Me.cmdSaveMigrationLog.Size = New System.Drawing.Size(75, 26)
        Me.cmdSaveMigrationLog.TabIndex = 43
        Me.cmdSaveMigrationLog.Text = "Save"
        Me.cmdSaveMigrationLog.ToolTip = "Saves both the Migration Progress Report and the Validation Summary to a text fil" & _
            "e."
        '
        'cmdViewPackages
        '
        Me.cmdViewPackages.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdViewPackages.Appearance.Image = CType(resources.GetObject("cmdViewPackages.Appearance.Image"), System.Drawing.Image)
        Me.cmdViewPackages.Appearance.Options.UseImage = True
        Me.cmdViewPackages.Enabled = False
        Me.cmdViewPackages.Image = CType(resources.GetObject("cmdViewPackages.Image"), System.Drawing.Image)
        Me.cmdViewPackages.Location = New System.Drawing.Point(81, 261)
        Me.cmdViewPackages.Name = "cmdViewPackages"
        Me.cmdViewPackages.Size = New System.Drawing.Size(104, 26)
        Me.cmdViewPackages.TabIndex = 42
        Me.cmdViewPackages.Text = "View Packages"
        Me.cmdViewPackages.ToolTip = "Opens the created Packages with Visual Studio.  This option is only available if " & _
            "a Visual Studio instance is present."
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdClose.Appearance.Options.UseTextOptions = True
        Me.cmdClose.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.cmdClose.Image = CType(resources.GetObject("cmdClose.Image"), System.Drawing.Image)
        Me.cmdClose.Location = New System.Drawing.Point(603, 261)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(64, 26)
        Me.cmdClose.TabIndex = 44
        Me.cmdClose.Text = "Close"
        '
        'txtLogText
        '
        Me.txtLogText.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtLogText.Location = New System.Drawing.Point(0, 181)
        Me.txtLogText.Name = "txtLogText"
        Me.txtLogText.Properties.ReadOnly = True
        Me.txtLogText.Size = New System.Drawing.Size(663, 74)
        Me.txtLogText.TabIndex = 46
        '
        'XtraTabControl1
        '
        Me.XtraTabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.XtraTabControl1.Location = New System.Drawing.Point(1, 7)
        Me.XtraTabControl1.Name = "XtraTabControl1"
        Me.XtraTabControl1.SelectedTabPage = Me.tpProcessSummary
        Me.XtraTabControl1.Size = New System.Drawing.Size(665, 172)
        Me.XtraTabControl1.TabIndex = 47
        Me.XtraTabControl1.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.tpProcessSummary, Me.tpValidationSummary, Me.tpApplicationLog})
        '
        'tpProcessSummary
        '
        Me.tpProcessSummary.Controls.Add(Me.PanelControl1)
        Me.tpProcessSummary.Controls.Add(Me.Panel5)
        Me.tpProcessSummary.ImageIndex = 5
        Me.tpProcessSummary.Name = "tpProcessSummary"
        Me.tpProcessSummary.Size = New System.Drawing.Size(656, 141)
        Me.tpProcessSummary.Text = "Migration Progress Report"
        '
        'PanelControl1
        '
        Me.PanelControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelControl1.Controls.Add(Me.tvMigrationReport)
        Me.PanelControl1.Location = New System.Drawing.Point(0, 32)
        Me.PanelControl1.Name = "PanelControl1"
        Me.PanelControl1.Size = New System.Drawing.Size(656, 107)
        Me.PanelControl1.TabIndex = 26
        '
        'tpValidationSummary
        '
        Me.tpValidationSummary.Controls.Add(Me.PanelControl2)
        Me.tpValidationSummary.ImageIndex = 6
        Me.tpValidationSummary.Name = "tpValidationSummary"
        Me.tpValidationSummary.Size = New System.Drawing.Size(656, 141)
        Me.tpValidationSummary.Text = "Decoded Validation Report"
        '
        'PanelControl2
        '
        Me.PanelControl2.Controls.Add(Me.tvValidationSummary)
        Me.PanelControl2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelControl2.Location = New System.Drawing.Point(0, 0)
        Me.PanelControl2.Name = "PanelControl2"
        Me.PanelControl2.Size = New System.Drawing.Size(656, 141)
        Me.PanelControl2.TabIndex = 8
        '
        'tpApplicationLog
        '
        Me.tpApplicationLog.Controls.Add(Me.chkWordWrap)
        Me.tpApplicationLog.Controls.Add(Me.txtAppLog)
        Me.tpApplicationLog.ImageIndex = 16
        Me.tpApplicationLog.Name = "tpApplicationLog"
        Me.tpApplicationLog.Size = New System.Drawing.Size(656, 141)
        Me.tpApplicationLog.Text = "Application Log"
        '
        'txtAppLog
        '
        Me.txtAppLog.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtAppLog.Location = New System.Drawing.Point(0, 0)
        Me.txtAppLog.Name = "txtAppLog"
        Me.txtAppLog.Properties.WordWrap = False
        Me.txtAppLog.Size = New System.Drawing.Size(656, 141)
        Me.txtAppLog.TabIndex = 47
        '
        'ProcessReport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.XtraTabControl1)
        Me.Controls.Add(Me.txtLogText)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdSaveMigrationLog)
        Me.Controls.Add(Me.cmdViewPackages)
        Me.MinimumSize = New System.Drawing.Size(596, 289)
        Me.Name = "ProcessReport"
        Me.Size = New System.Drawing.Size(667, 289)
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        CType(Me.PictureBox23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox25, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox26, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLogText.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabControl1.ResumeLayout(False)
        Me.tpProcessSummary.ResumeLayout(False)
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelControl1.ResumeLayout(False)
        Me.tpValidationSummary.ResumeLayout(False)
        CType(Me.PanelControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelControl2.ResumeLayout(False)
        Me.tpApplicationLog.ResumeLayout(False)
        Me.tpApplicationLog.PerformLayout()
        CType(Me.txtAppLog.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tvMigrationReport As System.Windows.Forms.TreeView
    Friend WithEvents tvValidationSummary As System.Windows.Forms.TreeView
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents chkWordWrap As System.Windows.Forms.CheckBox
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents chkShowDetail As System.Windows.Forms.CheckBox
    Friend WithEvents Label109 As System.Windows.Forms.Label
    Friend WithEvents PictureBox23 As System.Windows.Forms.PictureBox
    Friend WithEvents Label108 As System.Windows.Forms.Label
    Friend WithEvents PictureBox24 As System.Windows.Forms.PictureBox
    Friend WithEvents Label107 As System.Windows.Forms.Label
    Friend WithEvents PictureBox25 As System.Windows.Forms.PictureBox
    Friend WithEvents Label106 As System.Windows.Forms.Label
    Friend WithEvents PictureBox26 As System.Windows.Forms.PictureBox
    Friend WithEvents cmdSaveMigrationLog As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents cmdViewPackages As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents cmdClose As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents txtLogText As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents XtraTabControl1 As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents tpProcessSummary As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents tpValidationSummary As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents tpApplicationLog As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents PanelControl1 As DevExpress.XtraEditors.PanelControl
    Friend WithEvents txtAppLog As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents PanelControl2 As DevExpress.XtraEditors.PanelControl

End Class
