<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DeploymentFrameworkWizard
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DeploymentFrameworkWizard))
        Me.WizardControl1 = New DevExpress.XtraWizard.WizardControl
        Me.wpIntro = New DevExpress.XtraWizard.WelcomeWizardPage
        Me.wpSettings1 = New DevExpress.XtraWizard.WizardPage
        Me.GroupControl3 = New DevExpress.XtraEditors.GroupControl
        Me.pnlCredUseDifferent = New System.Windows.Forms.Panel
        Me.txtCredPassword = New DevExpress.XtraEditors.TextEdit
        Me.txtCredUserName = New DevExpress.XtraEditors.TextEdit
        Me.Label49 = New System.Windows.Forms.Label
        Me.Label50 = New System.Windows.Forms.Label
        Me.Label51 = New System.Windows.Forms.Label
        Me.rgFileSysCred = New DevExpress.XtraEditors.RadioGroup
        Me.Label52 = New System.Windows.Forms.Label
        Me.txtCredDomainName = New DevExpress.XtraEditors.TextEdit
        Me.GroupControl2 = New DevExpress.XtraEditors.GroupControl
        Me.Label2 = New System.Windows.Forms.Label
        Me.chkChangeConfigValue = New DevExpress.XtraEditors.CheckEdit
        Me.cmbOverwriteOptionForConfig = New DevExpress.XtraEditors.ComboBoxEdit
        Me.txtNewConfigPath = New DevExpress.XtraEditors.TextEdit
        Me.chkChangeConfigPath = New DevExpress.XtraEditors.CheckEdit
        Me.chkCopyConfigFiles = New DevExpress.XtraEditors.CheckEdit
        Me.GroupControl1 = New DevExpress.XtraEditors.GroupControl
        Me.Label1 = New System.Windows.Forms.Label
        Me.ctPackageProtectionLevel = New ZENMEFEN.BIxPress.UI.PackageProtectionLevel
        Me.chkChangeProtectionLevel = New DevExpress.XtraEditors.CheckEdit
        Me.txtNewCheckPointPath = New DevExpress.XtraEditors.TextEdit
        Me.chkChangeCheckPointPath = New DevExpress.XtraEditors.CheckEdit
        Me.chkCopyPackages = New DevExpress.XtraEditors.CheckEdit
        Me.cmbOverwriteOptionForPackages = New DevExpress.XtraEditors.ComboBoxEdit
        Me.wpSettings2 = New DevExpress.XtraWizard.WizardPage
        Me.chkAllowBiDirectionalDeploy = New DevExpress.XtraEditors.CheckEdit
        Me.ProgressIndicator1 = New ZENMEFEN.BIxPress.UI.ProgressIndicator
        Me.tableSSIS = New System.Windows.Forms.TableLayoutPanel
        Me.pnlMiddleSSIS = New System.Windows.Forms.Panel
        Me.lblTranSize = New System.Windows.Forms.Label
        Me.lblTransTime = New System.Windows.Forms.Label
        Me.cmdToolsTransferSSISRightToLeftStart = New DevExpress.XtraEditors.SimpleButton
        Me.cmdToolsTransferSSISStop = New DevExpress.XtraEditors.SimpleButton
        Me.cmdToolsTransferSSISLeftToRightStart = New DevExpress.XtraEditors.SimpleButton
        Me.chkAutoShowProcessLog = New DevExpress.XtraEditors.CheckEdit
        Me.Label56 = New System.Windows.Forms.Label
        Me.sourceSSISExplorer = New ZENMEFEN.BIxPress.UI.SSISPackageExplorer
        Me.targetSSISExplorer = New ZENMEFEN.BIxPress.UI.SSISPackageExplorer
        Me.SupportControl1 = New ZENMEFEN.BIxPress.UI.SupportControl
        CType(Me.WizardControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.WizardControl1.SuspendLayout()
        Me.wpSettings1.SuspendLayout()
        CType(Me.GroupControl3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl3.SuspendLayout()
        Me.pnlCredUseDifferent.SuspendLayout()
        CType(Me.txtCredPassword.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCredUserName.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rgFileSysCred.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCredDomainName.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl2.SuspendLayout()
        CType(Me.chkChangeConfigValue.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbOverwriteOptionForConfig.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNewConfigPath.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkChangeConfigPath.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkCopyConfigFiles.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl1.SuspendLayout()
        CType(Me.chkChangeProtectionLevel.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNewCheckPointPath.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkChangeCheckPointPath.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkCopyPackages.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbOverwriteOptionForPackages.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.wpSettings2.SuspendLayout()
        CType(Me.chkAllowBiDirectionalDeploy.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tableSSIS.SuspendLayout()
        Me.pnlMiddleSSIS.SuspendLayout()
        CType(Me.chkAutoShowProcessLog.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'WizardControl1
        '
        Me.WizardControl1.AllowTransitionAnimation = False
        Me.WizardControl1.Controls.Add(Me.wpIntro)
        Me.WizardControl1.Controls.Add(Me.wpSettings1)
        Me.WizardControl1.Controls.Add(Me.wpSettings2)
        Me.WizardControl1.HeaderImage = My.Resources.Resources.img_wiztop_deploy
        Me.WizardControl1.HelpVisible = True
        Me.WizardControl1.Image = My.Resources.Resources.img_deploy_side_banner_230x1024
        Me.WizardControl1.ImageLayout = System.Windows.Forms.ImageLayout.None
        Me.WizardControl1.ImageWidth = 230
        Me.WizardControl1.Name = "WizardControl1"
        Me.WizardControl1.Pages.AddRange(New DevExpress.XtraWizard.BaseWizardPage() {Me.wpIntro, Me.wpSettings1, Me.wpSettings2})
        Me.WizardControl1.Text = ""
        '
        'wpIntro
        '
        Me.wpIntro.IntroductionText = resources.GetString("wpIntro.IntroductionText")
        Me.wpIntro.Name = "wpIntro"
        Me.wpIntro.Size = New System.Drawing.Size(593, 487)
        Me.wpIntro.Text = "Welcome to SSIS Package Deployment Wizard"
        '
        'wpSettings1
        '
        Me.wpSettings1.Controls.Add(Me.GroupControl3)
        Me.wpSettings1.Controls.Add(Me.GroupControl2)
        Me.wpSettings1.Controls.Add(Me.GroupControl1)
        Me.wpSettings1.DescriptionText = "These settings will determine where your packages and configuration files will be" & _
            " placed."
        Me.wpSettings1.Name = "wpSettings1"
        Me.wpSettings1.Size = New System.Drawing.Size(823, 475)
        Me.wpSettings1.Text = "Deployment Options"
        '
        'GroupControl3
        '
        Me.GroupControl3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupControl3.Controls.Add(Me.pnlCredUseDifferent)
        Me.GroupControl3.Controls.Add(Me.Label51)
        Me.GroupControl3.Controls.Add(Me.rgFileSysCred)
        Me.GroupControl3.Controls.Add(Me.Label52)
        Me.GroupControl3.Controls.Add(Me.txtCredDomainName)
        Me.GroupControl3.Location = New System.Drawing.Point(2, 203)
        Me.GroupControl3.Name = "GroupControl3"
        Me.GroupControl3.Size = New System.Drawing.Size(819, 270)
        Me.GroupControl3.TabIndex = 141
        Me.GroupControl3.Text = "Deployment Credentials"
        '
        'pnlCredUseDifferent
        '
        Me.pnlCredUseDifferent.Controls.Add(Me.txtCredPassword)
        Me.pnlCredUseDifferent.Controls.Add(Me.txtCredUserName)
        Me.pnlCredUseDifferent.Controls.Add(Me.Label49)
        Me.pnlCredUseDifferent.Controls.Add(Me.Label50)
        Me.pnlCredUseDifferent.Location = New System.Drawing.Point(21, 72)
        Me.pnlCredUseDifferent.Name = "pnlCredUseDifferent"
        Me.pnlCredUseDifferent.Size = New System.Drawing.Size(383, 44)
        Me.pnlCredUseDifferent.TabIndex = 113
        '
        'txtCredPassword
        '
        Me.txtCredPassword.Location = New System.Drawing.Point(139, 21)
        Me.txtCredPassword.Name = "txtCredPassword"
        Me.txtCredPassword.Properties.PasswordChar = "*"c
        Me.txtCredPassword.Size = New System.Drawing.Size(124, 20)
        Me.txtCredPassword.TabIndex = 116
        '
        'txtCredUserName
        '
        Me.txtCredUserName.Location = New System.Drawing.Point(3, 21)
        Me.txtCredUserName.Name = "txtCredUserName"
        Me.txtCredUserName.Size = New System.Drawing.Size(127, 20)
        Me.txtCredUserName.TabIndex = 115
        Me.txtCredUserName.ToolTip = "Enter name of user whose account will be used for deployment"
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(136, 4)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(53, 13)
        Me.Label49.TabIndex = 105
        Me.Label49.Text = "Password"
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(3, 6)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(124, 13)
        Me.Label50.TabIndex = 104
        Me.Label50.Text = "Run under user account"
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Location = New System.Drawing.Point(280, 29)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(93, 13)
        Me.Label51.TabIndex = 103
        Me.Label51.Text = "Server In Domain"
        Me.Label51.Visible = False
        '
        'rgFileSysCred
        '
        Me.rgFileSysCred.Location = New System.Drawing.Point(5, 23)
        Me.rgFileSysCred.Name = "rgFileSysCred"
        Me.rgFileSysCred.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.rgFileSysCred.Properties.Appearance.Options.UseBackColor = True
        Me.rgFileSysCred.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.rgFileSysCred.Properties.Items.AddRange(New DevExpress.XtraEditors.Controls.RadioGroupItem() {New DevExpress.XtraEditors.Controls.RadioGroupItem(Nothing, "Run under the account currently logged in"), New DevExpress.XtraEditors.Controls.RadioGroupItem(Nothing, "Run under selected user account")})
        Me.rgFileSysCred.Size = New System.Drawing.Size(201, 50)
        Me.rgFileSysCred.TabIndex = 114
        '
        'Label52
        '
        Me.Label52.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label52.BackColor = System.Drawing.SystemColors.Info
        Me.Label52.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label52.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label52.Location = New System.Drawing.Point(410, 23)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(404, 93)
        Me.Label52.TabIndex = 112
        Me.Label52.Text = "Use these credentials when connecting to the remote server, and when accessing SS" & _
            "IS files on the server. "
        Me.Label52.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtCredDomainName
        '
        Me.txtCredDomainName.Location = New System.Drawing.Point(283, 46)
        Me.txtCredDomainName.Name = "txtCredDomainName"
        Me.txtCredDomainName.Size = New System.Drawing.Size(108, 20)
        Me.txtCredDomainName.TabIndex = 114
        Me.txtCredDomainName.Visible = False
        '
        'GroupControl2
        '
        Me.GroupControl2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupControl2.Controls.Add(Me.Label2)
        Me.GroupControl2.Controls.Add(Me.chkChangeConfigValue)
        Me.GroupControl2.Controls.Add(Me.cmbOverwriteOptionForConfig)
        Me.GroupControl2.Controls.Add(Me.txtNewConfigPath)
        Me.GroupControl2.Controls.Add(Me.chkChangeConfigPath)
        Me.GroupControl2.Controls.Add(Me.chkCopyConfigFiles)
        Me.GroupControl2.Location = New System.Drawing.Point(399, 2)
        Me.GroupControl2.Name = "GroupControl2"
        Me.GroupControl2.Size = New System.Drawing.Size(422, 195)
        Me.GroupControl2.TabIndex = 140
        Me.GroupControl2.Text = "Configuration Files Settings"
        '
        'Label2
        '
        Me.Label2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.ForeColor = System.Drawing.Color.Maroon
        Me.Label2.Location = New System.Drawing.Point(24, 102)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(390, 59)
        Me.Label2.TabIndex = 140
        Me.Label2.Text = "It is common practice for different deployment environment ie. Development, QA, P" & _
            "roduction to have their own Configuration files  with parameters and values that" & _
            " are specific for their environments."
        '
        'chkChangeConfigValue
        '
        Me.chkChangeConfigValue.Location = New System.Drawing.Point(5, 164)
        Me.chkChangeConfigValue.Name = "chkChangeConfigValue"
        Me.chkChangeConfigValue.Properties.Caption = "Change selected configuration values"
        Me.chkChangeConfigValue.Size = New System.Drawing.Size(260, 18)
        Me.chkChangeConfigValue.TabIndex = 138
        Me.chkChangeConfigValue.Visible = False
        '
        'cmbOverwriteOptionForConfig
        '
        Me.cmbOverwriteOptionForConfig.Location = New System.Drawing.Point(169, 30)
        Me.cmbOverwriteOptionForConfig.Name = "cmbOverwriteOptionForConfig"
        Me.cmbOverwriteOptionForConfig.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbOverwriteOptionForConfig.Properties.Items.AddRange(New Object() {ZENMEFEN.Common.WrapperGlobalDef.OverwriteOptionDelete, ZENMEFEN.Common.WrapperGlobalDef.OverwriteOptionDeleteThenCopy, ZENMEFEN.Common.WrapperGlobalDef.OverwriteOptionNOChanges, ZENMEFEN.Common.WrapperGlobalDef.OverwriteOptionOverwriteIfSourceNewer, ZENMEFEN.Common.WrapperGlobalDef.OverwriteOptionAlways, ZENMEFEN.Common.WrapperGlobalDef.OverwriteOptionOverwriteMissing})
        Me.cmbOverwriteOptionForConfig.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cmbOverwriteOptionForConfig.Size = New System.Drawing.Size(144, 20)
        Me.cmbOverwriteOptionForConfig.TabIndex = 137
        '
        'txtNewConfigPath
        '
        Me.txtNewConfigPath.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNewConfigPath.Location = New System.Drawing.Point(27, 79)
        Me.txtNewConfigPath.Name = "txtNewConfigPath"
        Me.txtNewConfigPath.Size = New System.Drawing.Size(387, 20)
        Me.txtNewConfigPath.TabIndex = 136
        '
        'chkChangeConfigPath
        '
        Me.chkChangeConfigPath.Location = New System.Drawing.Point(5, 56)
        Me.chkChangeConfigPath.Name = "chkChangeConfigPath"
        Me.chkChangeConfigPath.Properties.Caption = "Change location to folder"
        Me.chkChangeConfigPath.Size = New System.Drawing.Size(148, 18)
        Me.chkChangeConfigPath.TabIndex = 135
        '
        'chkCopyConfigFiles
        '
        Me.chkCopyConfigFiles.Location = New System.Drawing.Point(5, 31)
        Me.chkCopyConfigFiles.Name = "chkCopyConfigFiles"
        Me.chkCopyConfigFiles.Properties.Caption = "Copy configuration files to"
        Me.chkCopyConfigFiles.Size = New System.Drawing.Size(136, 18)
        Me.chkCopyConfigFiles.TabIndex = 134
        '
        'GroupControl1
        '
        Me.GroupControl1.Controls.Add(Me.Label1)
        Me.GroupControl1.Controls.Add(Me.ctPackageProtectionLevel)
        Me.GroupControl1.Controls.Add(Me.chkChangeProtectionLevel)
        Me.GroupControl1.Controls.Add(Me.txtNewCheckPointPath)
        Me.GroupControl1.Controls.Add(Me.chkChangeCheckPointPath)
        Me.GroupControl1.Controls.Add(Me.chkCopyPackages)
        Me.GroupControl1.Controls.Add(Me.cmbOverwriteOptionForPackages)
        Me.GroupControl1.Location = New System.Drawing.Point(2, 2)
        Me.GroupControl1.Name = "GroupControl1"
        Me.GroupControl1.Size = New System.Drawing.Size(391, 195)
        Me.GroupControl1.TabIndex = 139
        Me.GroupControl1.Text = "Deployment Location"
        '
        'Label1
        '
        Me.Label1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.ForeColor = System.Drawing.Color.Maroon
        Me.Label1.Location = New System.Drawing.Point(24, 102)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(362, 30)
        Me.Label1.TabIndex = 139
        Me.Label1.Text = "You can secure the package content with a password by encrypting the package where" & _
            " this password must be provided to access the package when you execute it at runt" & _
            "ime."
        '
        'ctPackageProtectionLevel
        '
        Me.ctPackageProtectionLevel.Location = New System.Drawing.Point(27, 160)
        Me.ctPackageProtectionLevel.Name = "ctPackageProtectionLevel"
        Me.ctPackageProtectionLevel.PackageLocation = ZENMEFEN.Common.WrapperGlobalDef.enumConnectionLocationType.[Default]
        Me.ctPackageProtectionLevel.PasswordPanelVisible = False
        Me.ctPackageProtectionLevel.ProtectionLevel = ZENMEFEN.Common.WrapperGlobalDef.enumProtectionLevel.Unknown
        Me.ctPackageProtectionLevel.ProtectionPassword = ""
        Me.ctPackageProtectionLevel.Size = New System.Drawing.Size(359, 23)
        Me.ctPackageProtectionLevel.TabIndex = 138
        '
        'chkChangeProtectionLevel
        '
        Me.chkChangeProtectionLevel.Location = New System.Drawing.Point(6, 135)
        Me.chkChangeProtectionLevel.Name = "chkChangeProtectionLevel"
        Me.chkChangeProtectionLevel.Properties.Caption = "Change SSIS Package Protection Level"
        Me.chkChangeProtectionLevel.Size = New System.Drawing.Size(200, 18)
        Me.chkChangeProtectionLevel.TabIndex = 137
        '
        'txtNewCheckPointPath
        '
        Me.txtNewCheckPointPath.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNewCheckPointPath.Location = New System.Drawing.Point(27, 79)
        Me.txtNewCheckPointPath.Name = "txtNewCheckPointPath"
        Me.txtNewCheckPointPath.Size = New System.Drawing.Size(359, 20)
        Me.txtNewCheckPointPath.TabIndex = 136
        '
        'chkChangeCheckPointPath
        '
        Me.chkChangeCheckPointPath.Location = New System.Drawing.Point(6, 56)
        Me.chkChangeCheckPointPath.Name = "chkChangeCheckPointPath"
        Me.chkChangeCheckPointPath.Properties.Caption = "Change location to folder which will hold SSIS package checkpoint files"
        Me.chkChangeCheckPointPath.Size = New System.Drawing.Size(380, 18)
        Me.chkChangeCheckPointPath.TabIndex = 135
        '
        'chkCopyPackages
        '
        Me.chkCopyPackages.EditValue = True
        Me.chkCopyPackages.Location = New System.Drawing.Point(6, 31)
        Me.chkCopyPackages.Name = "chkCopyPackages"
        Me.chkCopyPackages.Properties.Caption = "Copy packages to"
        Me.chkCopyPackages.Size = New System.Drawing.Size(118, 18)
        Me.chkCopyPackages.TabIndex = 134
        '
        'cmbOverwriteOptionForPackages
        '
        Me.cmbOverwriteOptionForPackages.Location = New System.Drawing.Point(198, 31)
        Me.cmbOverwriteOptionForPackages.Name = "cmbOverwriteOptionForPackages"
        Me.cmbOverwriteOptionForPackages.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbOverwriteOptionForPackages.Properties.Items.AddRange(New Object() {ZENMEFEN.Common.WrapperGlobalDef.OverwriteOptionDelete, ZENMEFEN.Common.WrapperGlobalDef.OverwriteOptionDeleteThenCopy, ZENMEFEN.Common.WrapperGlobalDef.OverwriteOptionNOChanges})
        Me.cmbOverwriteOptionForPackages.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cmbOverwriteOptionForPackages.Size = New System.Drawing.Size(144, 20)
        Me.cmbOverwriteOptionForPackages.TabIndex = 133
        '
        'wpSettings2
        '
        Me.wpSettings2.Controls.Add(Me.chkAllowBiDirectionalDeploy)
        Me.wpSettings2.Controls.Add(Me.ProgressIndicator1)
        Me.wpSettings2.Controls.Add(Me.tableSSIS)
        Me.wpSettings2.DescriptionText = "Drag and drop any package/folder to copy or move packages. You can also copy or p" & _
            "aste packages from or to another tree."
        Me.wpSettings2.Name = "wpSettings2"
        Me.wpSettings2.Size = New System.Drawing.Size(823, 475)
        Me.wpSettings2.Text = "Select SSIS packages to deploy"
        '
        'chkAllowBiDirectionalDeploy
        '
        Me.chkAllowBiDirectionalDeploy.Location = New System.Drawing.Point(4, 4)
        Me.chkAllowBiDirectionalDeploy.Name = "chkAllowBiDirectionalDeploy"
        Me.chkAllowBiDirectionalDeploy.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAllowBiDirectionalDeploy.Properties.Appearance.Options.UseFont = True
        Me.chkAllowBiDirectionalDeploy.Properties.Caption = "Allow Bi-Directional Deployment"
        Me.chkAllowBiDirectionalDeploy.Size = New System.Drawing.Size(217, 18)
        Me.chkAllowBiDirectionalDeploy.TabIndex = 34
        '
        'ProgressIndicator1
        '
        Me.ProgressIndicator1.AllowCancel = False
        Me.ProgressIndicator1.CancelFlag = False
        Me.ProgressIndicator1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ProgressIndicator1.IsRunning = False
        Me.ProgressIndicator1.Location = New System.Drawing.Point(0, 440)
        Me.ProgressIndicator1.MarqueeProgressBarVisible = False
        Me.ProgressIndicator1.Message = "Message"
        Me.ProgressIndicator1.Name = "ProgressIndicator1"
        Me.ProgressIndicator1.ProgressBarMax = 100
        Me.ProgressIndicator1.ProgressBarMin = 0
        Me.ProgressIndicator1.ProgressBarValue = 0
        Me.ProgressIndicator1.ProgressBarVisible = False
        Me.ProgressIndicator1.Size = New System.Drawing.Size(823, 35)
        Me.ProgressIndicator1.TabIndex = 33
        '
        'tableSSIS
        '
        Me.tableSSIS.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tableSSIS.ColumnCount = 3
        Me.tableSSIS.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 47.0!))
        Me.tableSSIS.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 6.0!))
        Me.tableSSIS.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 47.0!))
        Me.tableSSIS.Controls.Add(Me.pnlMiddleSSIS, 1, 0)
        Me.tableSSIS.Controls.Add(Me.sourceSSISExplorer, 0, 0)
        Me.tableSSIS.Controls.Add(Me.targetSSISExplorer, 2, 0)
        Me.tableSSIS.Location = New System.Drawing.Point(3, 29)
        Me.tableSSIS.Name = "tableSSIS"
        Me.tableSSIS.RowCount = 1
        Me.tableSSIS.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tableSSIS.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 544.0!))
        Me.tableSSIS.Size = New System.Drawing.Size(817, 408)
        Me.tableSSIS.TabIndex = 32
        '
        'pnlMiddleSSIS
        '
        Me.pnlMiddleSSIS.Controls.Add(Me.lblTranSize)
        Me.pnlMiddleSSIS.Controls.Add(Me.lblTransTime)
        Me.pnlMiddleSSIS.Controls.Add(Me.cmdToolsTransferSSISRightToLeftStart)
        Me.pnlMiddleSSIS.Controls.Add(Me.cmdToolsTransferSSISStop)
        Me.pnlMiddleSSIS.Controls.Add(Me.cmdToolsTransferSSISLeftToRightStart)
        Me.pnlMiddleSSIS.Controls.Add(Me.chkAutoShowProcessLog)
        Me.pnlMiddleSSIS.Controls.Add(Me.Label56)
        Me.pnlMiddleSSIS.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMiddleSSIS.Location = New System.Drawing.Point(386, 3)
        Me.pnlMiddleSSIS.Name = "pnlMiddleSSIS"
        Me.pnlMiddleSSIS.Size = New System.Drawing.Size(43, 402)
        Me.pnlMiddleSSIS.TabIndex = 28
        '
        'lblTranSize
        '
        Me.lblTranSize.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTranSize.Location = New System.Drawing.Point(4, 282)
        Me.lblTranSize.Name = "lblTranSize"
        Me.lblTranSize.Size = New System.Drawing.Size(35, 27)
        Me.lblTranSize.TabIndex = 66
        Me.lblTranSize.Text = "MB"
        Me.lblTranSize.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblTranSize.Visible = False
        '
        'lblTransTime
        '
        Me.lblTransTime.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTransTime.Location = New System.Drawing.Point(4, 245)
        Me.lblTransTime.Name = "lblTransTime"
        Me.lblTransTime.Size = New System.Drawing.Size(35, 27)
        Me.lblTransTime.TabIndex = 65
        Me.lblTransTime.Text = "2:00 AM"
        Me.lblTransTime.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblTransTime.Visible = False
        '
        'cmdToolsTransferSSISRightToLeftStart
        '
        Me.cmdToolsTransferSSISRightToLeftStart.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdToolsTransferSSISRightToLeftStart.Appearance.Image = CType(resources.GetObject("cmdToolsTransferSSISRightToLeftStart.Appearance.Image"), System.Drawing.Image)
        Me.cmdToolsTransferSSISRightToLeftStart.Appearance.Options.UseImage = True
        Me.cmdToolsTransferSSISRightToLeftStart.Image = My.Resources.Resources.ico_right_to_left_arrow
        Me.cmdToolsTransferSSISRightToLeftStart.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.cmdToolsTransferSSISRightToLeftStart.Location = New System.Drawing.Point(2, 214)
        Me.cmdToolsTransferSSISRightToLeftStart.Name = "cmdToolsTransferSSISRightToLeftStart"
        Me.cmdToolsTransferSSISRightToLeftStart.Size = New System.Drawing.Size(39, 22)
        Me.cmdToolsTransferSSISRightToLeftStart.TabIndex = 64
        Me.cmdToolsTransferSSISRightToLeftStart.Visible = False
        '
        'cmdToolsTransferSSISStop
        '
        Me.cmdToolsTransferSSISStop.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdToolsTransferSSISStop.Appearance.Image = CType(resources.GetObject("cmdToolsTransferSSISStop.Appearance.Image"), System.Drawing.Image)
        Me.cmdToolsTransferSSISStop.Appearance.Options.UseImage = True
        Me.cmdToolsTransferSSISStop.Enabled = False
        Me.cmdToolsTransferSSISStop.Image = My.Resources.Resources.ico_stop
        Me.cmdToolsTransferSSISStop.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.cmdToolsTransferSSISStop.Location = New System.Drawing.Point(2, 186)
        Me.cmdToolsTransferSSISStop.Name = "cmdToolsTransferSSISStop"
        Me.cmdToolsTransferSSISStop.Size = New System.Drawing.Size(39, 22)
        Me.cmdToolsTransferSSISStop.TabIndex = 63
        '
        'cmdToolsTransferSSISLeftToRightStart
        '
        Me.cmdToolsTransferSSISLeftToRightStart.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdToolsTransferSSISLeftToRightStart.Appearance.Image = CType(resources.GetObject("cmdToolsTransferSSISLeftToRightStart.Appearance.Image"), System.Drawing.Image)
        Me.cmdToolsTransferSSISLeftToRightStart.Appearance.Options.UseImage = True
        Me.cmdToolsTransferSSISLeftToRightStart.Image = My.Resources.Resources.ico_left_to_right_arrow
        Me.cmdToolsTransferSSISLeftToRightStart.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.cmdToolsTransferSSISLeftToRightStart.Location = New System.Drawing.Point(2, 158)
        Me.cmdToolsTransferSSISLeftToRightStart.Name = "cmdToolsTransferSSISLeftToRightStart"
        Me.cmdToolsTransferSSISLeftToRightStart.Size = New System.Drawing.Size(39, 22)
        Me.cmdToolsTransferSSISLeftToRightStart.TabIndex = 62
        '
        'chkAutoShowProcessLog
        '
        Me.chkAutoShowProcessLog.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkAutoShowProcessLog.EditValue = True
        Me.chkAutoShowProcessLog.Location = New System.Drawing.Point(4, 119)
        Me.chkAutoShowProcessLog.Name = "chkAutoShowProcessLog"
        Me.chkAutoShowProcessLog.Properties.Caption = ""
        Me.chkAutoShowProcessLog.Properties.GlyphAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.chkAutoShowProcessLog.Size = New System.Drawing.Size(37, 16)
        Me.chkAutoShowProcessLog.TabIndex = 61
        '
        'Label56
        '
        Me.Label56.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label56.Location = New System.Drawing.Point(3, 87)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(39, 29)
        Me.Label56.TabIndex = 60
        Me.Label56.Text = "Show log"
        Me.Label56.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'sourceSSISExplorer
        '
        Me.sourceSSISExplorer.CheckBoxes = True
        Me.sourceSSISExplorer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.sourceSSISExplorer.FilExtList = "dtsx"
        Me.sourceSSISExplorer.Initialized = False
        Me.sourceSSISExplorer.LastSelectedFilePath = ""
        Me.sourceSSISExplorer.LastSelectedSSISPath = Nothing
        Me.sourceSSISExplorer.Location = New System.Drawing.Point(3, 3)
        Me.sourceSSISExplorer.Name = "sourceSSISExplorer"
        Me.sourceSSISExplorer.PackageLocation = ZENMEFEN.Common.WrapperGlobalDef.enumConnectionLocationType.FileSystem
        Me.sourceSSISExplorer.PackageSubSystem = enumPackageSubSystem.SSIS
        Me.sourceSSISExplorer.Password = ""
        Me.sourceSSISExplorer.RemoteDrive = ""
        Me.sourceSSISExplorer.RemoteServer = ""
        Me.sourceSSISExplorer.RemoteSharedFolder = ""
        Me.sourceSSISExplorer.SelectedImageIndex = 0
        Me.sourceSSISExplorer.SelectedImageKey = ""
        Me.sourceSSISExplorer.ShowFiles = False
        Me.sourceSSISExplorer.Size = New System.Drawing.Size(377, 402)
        Me.sourceSSISExplorer.TabIndex = 29
        Me.sourceSSISExplorer.Title = "Source SSIS Explorer"
        Me.sourceSSISExplorer.UserName = ""
        Me.sourceSSISExplorer.UseSharedFolderAsRemotePath = False
        Me.sourceSSISExplorer.UseWinAuth = True
        '
        'targetSSISExplorer
        '
        Me.targetSSISExplorer.CheckBoxes = False
        Me.targetSSISExplorer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.targetSSISExplorer.FilExtList = "dtsx"
        Me.targetSSISExplorer.Initialized = False
        Me.targetSSISExplorer.LastSelectedFilePath = ""
        Me.targetSSISExplorer.LastSelectedSSISPath = Nothing
        Me.targetSSISExplorer.Location = New System.Drawing.Point(435, 3)
        Me.targetSSISExplorer.Name = "targetSSISExplorer"
        Me.targetSSISExplorer.PackageLocation = ZENMEFEN.Common.WrapperGlobalDef.enumConnectionLocationType.FileSystem
        Me.targetSSISExplorer.PackageSubSystem = enumPackageSubSystem.SSIS
        Me.targetSSISExplorer.Password = ""
        Me.targetSSISExplorer.RemoteDrive = ""
        Me.targetSSISExplorer.RemoteServer = ""
        Me.targetSSISExplorer.RemoteSharedFolder = ""
        Me.targetSSISExplorer.SelectedImageIndex = 0
        Me.targetSSISExplorer.SelectedImageKey = ""
        Me.targetSSISExplorer.ShowFiles = False
        Me.targetSSISExplorer.Size = New System.Drawing.Size(379, 402)
        Me.targetSSISExplorer.TabIndex = 30
        Me.targetSSISExplorer.Title = "Target SSIS Explorer"
        Me.targetSSISExplorer.UserName = ""
        Me.targetSSISExplorer.UseSharedFolderAsRemotePath = False
        Me.targetSSISExplorer.UseWinAuth = True
        '
        'SupportControl1
        '
        Me.SupportControl1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.SupportControl1.Location = New System.Drawing.Point(3, 589)
        Me.SupportControl1.Name = "SupportControl1"
        Me.SupportControl1.Size = New System.Drawing.Size(235, 17)
        Me.SupportControl1.TabIndex = 12
        '
        'DeploymentFrameworkWizard
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.SupportControl1)
        Me.Controls.Add(Me.WizardControl1)
        Me.MinimumSize = New System.Drawing.Size(650, 421)
        Me.Name = "DeploymentFrameworkWizard"
        Me.Size = New System.Drawing.Size(855, 620)
        CType(Me.WizardControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.WizardControl1.ResumeLayout(False)
        Me.wpSettings1.ResumeLayout(False)
        CType(Me.GroupControl3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl3.ResumeLayout(False)
        Me.GroupControl3.PerformLayout()
        Me.pnlCredUseDifferent.ResumeLayout(False)
        Me.pnlCredUseDifferent.PerformLayout()
        CType(Me.txtCredPassword.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCredUserName.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rgFileSysCred.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCredDomainName.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl2.ResumeLayout(False)
        CType(Me.chkChangeConfigValue.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbOverwriteOptionForConfig.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNewConfigPath.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkChangeConfigPath.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkCopyConfigFiles.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl1.ResumeLayout(False)
        CType(Me.chkChangeProtectionLevel.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNewCheckPointPath.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkChangeCheckPointPath.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkCopyPackages.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbOverwriteOptionForPackages.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.wpSettings2.ResumeLayout(False)
        CType(Me.chkAllowBiDirectionalDeploy.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tableSSIS.ResumeLayout(False)
        Me.pnlMiddleSSIS.ResumeLayout(False)
        CType(Me.chkAutoShowProcessLog.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents WizardControl1 As DevExpress.XtraWizard.WizardControl
    Friend WithEvents wpIntro As DevExpress.XtraWizard.WelcomeWizardPage
    Friend WithEvents wpSettings1 As DevExpress.XtraWizard.WizardPage
    Friend WithEvents smallImageList As System.Windows.Forms.ImageList
    Friend WithEvents wpSettings2 As DevExpress.XtraWizard.WizardPage
    Friend WithEvents GroupControl1 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents GroupControl2 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents GroupControl3 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents pnlCredUseDifferent As System.Windows.Forms.Panel
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents chkChangeProtectionLevel As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents txtNewCheckPointPath As DevExpress.XtraEditors.TextEdit
    Friend WithEvents chkChangeCheckPointPath As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkCopyPackages As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents cmbOverwriteOptionForPackages As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents cmbOverwriteOptionForConfig As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents txtNewConfigPath As DevExpress.XtraEditors.TextEdit
    Friend WithEvents chkChangeConfigPath As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkCopyConfigFiles As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkChangeConfigValue As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents txtCredPassword As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtCredUserName As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtCredDomainName As DevExpress.XtraEditors.TextEdit
    Friend WithEvents rgFileSysCred As DevExpress.XtraEditors.RadioGroup
    Friend WithEvents ProgressIndicator1 As ZENMEFEN.BIxPress.UI.ProgressIndicator
    Friend WithEvents tableSSIS As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents pnlMiddleSSIS As System.Windows.Forms.Panel
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents chkAutoShowProcessLog As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents cmdToolsTransferSSISLeftToRightStart As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents cmdToolsTransferSSISRightToLeftStart As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents cmdToolsTransferSSISStop As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents ctPackageProtectionLevel As ZENMEFEN.BIxPress.UI.PackageProtectionLevel
    Friend WithEvents sourceSSISExplorer As ZENMEFEN.BIxPress.UI.SSISPackageExplorer
    Friend WithEvents targetSSISExplorer As ZENMEFEN.BIxPress.UI.SSISPackageExplorer
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblTransTime As System.Windows.Forms.Label
    Friend WithEvents lblTranSize As System.Windows.Forms.Label
    Friend WithEvents chkAllowBiDirectionalDeploy As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents SupportControl1 As ZENMEFEN.BIxPress.UI.SupportControl

End Class
