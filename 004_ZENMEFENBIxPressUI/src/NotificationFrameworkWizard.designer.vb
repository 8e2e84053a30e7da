Imports DevExpress.XtraEditors

Partial Class NotificationFrameworkWizard
    Inherits DevExpress.XtraEditors.XtraUserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(NotificationFrameworkWizard))
        Me.WizardControl1 = New DevExpress.XtraWizard.WizardControl()
        Me.wpIntro = New DevExpress.XtraWizard.WelcomeWizardPage()
        Me.wpMainOption = New DevExpress.XtraWizard.WizardPage()
        Me.rgAddRemove = New DevExpress.XtraEditors.RadioGroup()
        Me.wpSelectItems = New DevExpress.XtraWizard.WizardPage()
        Me.ucBiObjectSelection = New ZENMEFEN.BIxPress.UI.BIObjectSelection()
        Me.wpSummary = New DevExpress.XtraWizard.WizardPage()
        Me.lblTrialPackagesLeft = New System.Windows.Forms.Label()
        Me.ucLogViewer = New ZENMEFEN.BIxPress.UI.LogViewer()
        Me.wpSettings1 = New DevExpress.XtraWizard.WizardPage()
        Me.updownNFUrgencyMaxNotifications = New DevExpress.XtraEditors.SpinEdit()
        Me.cmbNFOverwriteSetting = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.txtNFConfigFilePath = New DevExpress.XtraEditors.ButtonEdit()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.chkNFNotifyOnError = New System.Windows.Forms.CheckBox()
        Me.Label78 = New System.Windows.Forms.Label()
        Me.smallImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.Label77 = New System.Windows.Forms.Label()
        Me.Label76 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.chkNFNotifyOnComplete = New System.Windows.Forms.CheckBox()
        Me.chkNFNotifyOnSuccess = New System.Windows.Forms.CheckBox()
        Me.chkNFNotifyOnWarning = New System.Windows.Forms.CheckBox()
        Me.Label75 = New System.Windows.Forms.Label()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.chkNFGenerateConfig = New System.Windows.Forms.CheckBox()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.rbNFUrgencyImmidiate = New System.Windows.Forms.RadioButton()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.grpEmailSettings = New DevExpress.XtraEditors.GroupControl()
        Me.cmbNFEmailFormat = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.cmdNFTestEmailSettings = New DevExpress.XtraEditors.SimpleButton()
        Me.txtNFSMTPServerName = New DevExpress.XtraEditors.TextEdit()
        Me.txtNFSMTPPort = New DevExpress.XtraEditors.TextEdit()
        Me.txtNFSMTPPassword = New DevExpress.XtraEditors.TextEdit()
        Me.txtNFSMTPUserName = New DevExpress.XtraEditors.TextEdit()
        Me.txtNFToAddress = New DevExpress.XtraEditors.TextEdit()
        Me.txtNFFromAddress = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.lblNFTestEmailMsg = New System.Windows.Forms.Label()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.chkNFAdvancedSMTPOptions = New System.Windows.Forms.CheckBox()
        Me.rbNFUrgencyDelayed = New System.Windows.Forms.RadioButton()
        Me.wpSettings2 = New DevExpress.XtraWizard.WizardPage()
        Me.cmbNFScriptLanguage = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.lblScript = New System.Windows.Forms.Label()
        Me.ctNFFilteredAlerts = New ZENMEFEN.BIxPress.UI.SSISAlertList()
        Me.grpSMSSettings = New DevExpress.XtraEditors.GroupControl()
        Me.linkSMTP = New DevExpress.XtraEditors.HyperLinkEdit()
        Me.ctNFSmsRecepientList = New ZENMEFEN.BIxPress.UI.SMSRecepientList()
        Me.updownNFMaxSMSLength = New DevExpress.XtraEditors.SpinEdit()
        Me.cmdNFTestSMSSettings = New DevExpress.XtraEditors.SimpleButton()
        Me.Label73 = New System.Windows.Forms.Label()
        Me.lblNFTestSMSMsg = New System.Windows.Forms.Label()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.SupportControl1 = New ZENMEFEN.BIxPress.UI.SupportControl()
        CType(Me.WizardControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.WizardControl1.SuspendLayout()
        Me.wpMainOption.SuspendLayout()
        CType(Me.rgAddRemove.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.wpSelectItems.SuspendLayout()
        Me.wpSummary.SuspendLayout()
        Me.wpSettings1.SuspendLayout()
        CType(Me.updownNFUrgencyMaxNotifications.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbNFOverwriteSetting.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNFConfigFilePath.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpEmailSettings, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpEmailSettings.SuspendLayout()
        CType(Me.cmbNFEmailFormat.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNFSMTPServerName.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNFSMTPPort.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNFSMTPPassword.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNFSMTPUserName.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNFToAddress.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNFFromAddress.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.wpSettings2.SuspendLayout()
        CType(Me.cmbNFScriptLanguage.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpSMSSettings, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpSMSSettings.SuspendLayout()
        CType(Me.linkSMTP.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.updownNFMaxSMSLength.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'WizardControl1
        '
        Me.WizardControl1.AllowTransitionAnimation = False
        Me.WizardControl1.Controls.Add(Me.wpIntro)
        Me.WizardControl1.Controls.Add(Me.wpMainOption)
        Me.WizardControl1.Controls.Add(Me.wpSelectItems)
        Me.WizardControl1.Controls.Add(Me.wpSummary)
        Me.WizardControl1.Controls.Add(Me.wpSettings1)
        Me.WizardControl1.Controls.Add(Me.wpSettings2)
        Me.WizardControl1.HeaderImage = Global.ZENMEFEN.BIxPress.UI.My.Resources.Resources.img_wiztop_notify
        Me.WizardControl1.HelpVisible = True
        Me.WizardControl1.Image = Global.ZENMEFEN.BIxPress.UI.My.Resources.Resources.img_notification_side_banner_230x1024
        Me.WizardControl1.ImageLayout = System.Windows.Forms.ImageLayout.None
        Me.WizardControl1.ImageWidth = 230
        Me.WizardControl1.Name = "WizardControl1"
        Me.WizardControl1.Pages.AddRange(New DevExpress.XtraWizard.BaseWizardPage() {Me.wpIntro, Me.wpMainOption, Me.wpSelectItems, Me.wpSettings1, Me.wpSettings2, Me.wpSummary})
        Me.WizardControl1.Text = ""
        '
        'wpIntro
        '
        Me.wpIntro.IntroductionText = resources.GetString("wpIntro.IntroductionText")
        Me.wpIntro.Name = "wpIntro"
        Me.wpIntro.Size = New System.Drawing.Size(538, 312)
        Me.wpIntro.Text = "Welcome to the Package Creation Wizard"
        '
        'wpMainOption
        '
        Me.wpMainOption.Controls.Add(Me.rgAddRemove)
        Me.wpMainOption.DescriptionText = "Use the package wizard to issue execution commands and pass values between invdi"& _
            "vidual packages."
        Me.wpMainOption.Name = "wpMainOption"
        Me.wpMainOption.Size = New System.Drawing.Size(768, 300)
        Me.wpMainOption.Text = "Create a package for:"
        '
        'rgAddRemove
        '
        Me.rgAddRemove.AutoSizeInLayoutControl = True
        Me.rgAddRemove.EditValue = 1
        Me.rgAddRemove.Location = New System.Drawing.Point(333, 110)
        Me.rgAddRemove.Name = "rgAddRemove"
        Me.rgAddRemove.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.rgAddRemove.Properties.Appearance.Options.UseBackColor = True
        Me.rgAddRemove.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.rgAddRemove.Properties.GlyphAlignment = DevExpress.Utils.HorzAlignment.Default
        Me.rgAddRemove.Properties.Items.AddRange(New DevExpress.XtraEditors.Controls.RadioGroupItem() {New DevExpress.XtraEditors.Controls.RadioGroupItem(1, "Adding Reference Object(s)"), New DevExpress.XtraEditors.Controls.RadioGroupItem(2, "Removing Reference Object(s)")})
        Me.rgAddRemove.Size = New System.Drawing.Size(196, 52)
        Me.rgAddRemove.TabIndex = 0
        '
        'wpSelectItems
        '
        Me.wpSelectItems.Controls.Add(Me.ucBiObjectSelection)
        Me.wpSelectItems.DescriptionText = "In the list below check all the packages that should be selected for processing."
        Me.wpSelectItems.Name = "wpSelectItems"
        Me.wpSelectItems.Size = New System.Drawing.Size(768, 300)
        Me.wpSelectItems.Text = "Select BI repository objects to add into package."
        '
        'ucBiObjectSelection
        '
        Me.ucBiObjectSelection.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ucBiObjectSelection.Location = New System.Drawing.Point(0, 0)
        Me.ucBiObjectSelection.MinimumSize = New System.Drawing.Size(582, 299)
        Me.ucBiObjectSelection.Name = "ucBiObjectSelection"
        Me.ucBiObjectSelection.ProgressIndicator = Nothing
        Me.ucBiObjectSelection.Size = New System.Drawing.Size(768, 300)
        Me.ucBiObjectSelection.TabIndex = 0
        '
        'wpSummary
        '
        Me.wpSummary.AllowNext = False
        Me.wpSummary.Controls.Add(Me.lblTrialPackagesLeft)
        Me.wpSummary.Controls.Add(Me.ucLogViewer)
        Me.wpSummary.DescriptionText = "After verifying the information has been entered recorded in the log below; click" & _
            " the ""Finish"" button."
        Me.wpSummary.Name = "wpSummary"
        Me.wpSummary.Size = New System.Drawing.Size(768, 300)
        Me.wpSummary.Text = "Save package."
        '
        'lblTrialPackagesLeft
        '
        Me.lblTrialPackagesLeft.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTrialPackagesLeft.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTrialPackagesLeft.ForeColor = System.Drawing.Color.Maroon
        Me.lblTrialPackagesLeft.Location = New System.Drawing.Point(122, 3)
        Me.lblTrialPackagesLeft.Name = "lblTrialPackagesLeft"
        Me.lblTrialPackagesLeft.Size = New System.Drawing.Size(372, 18)
        Me.lblTrialPackagesLeft.TabIndex = 1
        Me.lblTrialPackagesLeft.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ucLogViewer
        '
        Me.ucLogViewer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ucLogViewer.Location = New System.Drawing.Point(0, 0)
        Me.ucLogViewer.Name = "ucLogViewer"
        Me.ucLogViewer.Size = New System.Drawing.Size(768, 300)
        Me.ucLogViewer.TabIndex = 0
        '
        'wpSettings1
        '
        Me.wpSettings1.Controls.Add(Me.updownNFUrgencyMaxNotifications)
        Me.wpSettings1.Controls.Add(Me.cmbNFOverwriteSetting)
        Me.wpSettings1.Controls.Add(Me.txtNFConfigFilePath)
        Me.wpSettings1.Controls.Add(Me.Label41)
        Me.wpSettings1.Controls.Add(Me.chkNFNotifyOnError)
        Me.wpSettings1.Controls.Add(Me.Label78)
        Me.wpSettings1.Controls.Add(Me.Label77)
        Me.wpSettings1.Controls.Add(Me.Label76)
        Me.wpSettings1.Controls.Add(Me.Label2)
        Me.wpSettings1.Controls.Add(Me.chkNFNotifyOnComplete)
        Me.wpSettings1.Controls.Add(Me.chkNFNotifyOnSuccess)
        Me.wpSettings1.Controls.Add(Me.chkNFNotifyOnWarning)
        Me.wpSettings1.Controls.Add(Me.Label75)
        Me.wpSettings1.Controls.Add(Me.Label72)
        Me.wpSettings1.Controls.Add(Me.chkNFGenerateConfig)
        Me.wpSettings1.Controls.Add(Me.Label60)
        Me.wpSettings1.Controls.Add(Me.rbNFUrgencyImmidiate)
        Me.wpSettings1.Controls.Add(Me.Label61)
        Me.wpSettings1.Controls.Add(Me.grpEmailSettings)
        Me.wpSettings1.Controls.Add(Me.rbNFUrgencyDelayed)
        Me.wpSettings1.DescriptionText = "Please specify settings used to control package use."
        Me.wpSettings1.Name = "wpSettings1"
        Me.wpSettings1.Size = New System.Drawing.Size(768, 300)
        Me.wpSettings1.Text = "Configure Settings"
        '
        'updownNFUrgencyMaxNotifications
        '
        Me.updownNFUrgencyMaxNotifications.EditValue = New Decimal(New Integer() {10, 0, 0, 0})
        Me.updownNFUrgencyMaxNotifications.Location = New System.Drawing.Point(317, 200)
        Me.updownNFUrgencyMaxNotifications.Name = "updownNFUrgencyMaxNotifications"
        Me.updownNFUrgencyMaxNotifications.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.updownNFUrgencyMaxNotifications.Properties.IsFloatValue = False
        Me.updownNFUrgencyMaxNotifications.Properties.Mask.EditMask = "N00"
        Me.updownNFUrgencyMaxNotifications.Properties.MaxValue = New Decimal(New Integer() {100, 0, 0, 0})
        Me.updownNFUrgencyMaxNotifications.Properties.MinValue = New Decimal(New Integer() {1, 0, 0, 0})
        Me.updownNFUrgencyMaxNotifications.Size = New System.Drawing.Size(58, 20)
        Me.updownNFUrgencyMaxNotifications.TabIndex = 9
        '
        'cmbNFOverwriteSetting
        '
        Me.cmbNFOverwriteSetting.EditValue = "Never"
        Me.cmbNFOverwriteSetting.Location = New System.Drawing.Point(137, 279)
        Me.cmbNFOverwriteSetting.Name = "cmbNFOverwriteSetting"
        Me.cmbNFOverwriteSetting.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbNFOverwriteSetting.Properties.Items.AddRange(New Object() {"Always", "Never"})
        Me.cmbNFOverwriteSetting.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cmbNFOverwriteSetting.Size = New System.Drawing.Size(125, 20)
        Me.cmbNFOverwriteSetting.TabIndex = 18
        '
        'txtNFConfigFilePath
        '
        Me.txtNFConfigFilePath.EditValue = "%COMMONAPPDATA%\VendorName\PWDPI\PrecisionPackPublisher\%MACHINENAME%-integrat" & _
            "ionNum.precisionpack.config"
        Me.txtNFConfigFilePath.Location = New System.Drawing.Point(137, 253)
        Me.txtNFConfigFilePath.Name = "txtNFConfigFilePath"
        Me.txtNFConfigFilePath.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "Open File", -1, True, True, False, DevExpress.XtraEditors.ImageLocation.MiddleCenter, Global.ZENMEFEN.BIxPress.UI.My.Resources.Resources.img_open, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), "Opens a file from disk."), New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "Save File", -1, True, True, False, DevExpress.XtraEditors.ImageLocation.MiddleCenter, Global.ZENMEFEN.BIxPress.UI.My.Resources.Resources.img_save, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), "Save the current file to disk.")})
        Me.txtNFConfigFilePath.Size = New System.Drawing.Size(281, 22)
        Me.txtNFConfigFilePath.TabIndex = 16
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label41.Location = New System.Drawing.Point(13, 12)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(384, 13)
        Me.Label41.TabIndex = 0
        Me.Label41.Text = "Emit a white paper marked notification package when:"
        '
        'chkNFNotifyOnError
        '
        Me.chkNFNotifyOnError.AutoSize = True
        Me.chkNFNotifyOnError.Checked = True
        Me.chkNFNotifyOnError.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkNFNotifyOnError.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkNFNotifyOnError.ImageKey = "img_16x16_Error.png"
        Me.chkNFNotifyOnError.Location = New System.Drawing.Point(38, 34)
        Me.chkNFNotifyOnError.Name = "chkNFNotifyOnError"
        Me.chkNFNotifyOnError.Size = New System.Drawing.Size(319, 17)
        Me.chkNFNotifyOnError.TabIndex = 1
        Me.chkNFNotifyOnError.Text = "Execution fails and automation halts."
        Me.chkNFNotifyOnError.UseVisualStyleBackColor = True
        '
        'Label78
        '
        Me.Label78.ImageKey = "img_16x16_Error.png"
        Me.Label78.ImageList = Me.smallImageList
        Me.Label78.Location = New System.Drawing.Point(17, 34)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(16, 16)
        Me.Label78.TabIndex = 138
        '
        'smallImageList
        '
        Me.smallImageList.ImageStream = CType(resources.GetObject("smallImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.smallImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.smallImageList.Images.SetKeyName(0, "img_16x16_lownone.png")
        Me.smallImageList.Images.SetKeyName(1, "img_16x16_lowdown.png")
        Me.smallImageList.Images.SetKeyName(2, "img_16x16_med.png")
        Me.smallImageList.Images.SetKeyName(3, "img_16x16_high.png")
        Me.smallImageList.Images.SetKeyName(4, "img_16x16_highup.png")
        Me.smallImageList.Images.SetKeyName(5, "img_16x16_Warning.png")
        Me.smallImageList.Images.SetKeyName(6, "img_16x16_Error.png")
        Me.smallImageList.Images.SetKeyName(7, "img_16x16_cubes.png")
        Me.smallImageList.Images.SetKeyName(8, "img_16x16_mail.png")
        Me.smallImageList.Images.SetKeyName(9, "img_16x16_monitor-2.png")
        Me.smallImageList.Images.SetKeyName(10, "img_16x16_printer_2003.png")
        Me.smallImageList.Images.SetKeyName(11, "img_16x16_scripts.png")
        Me.smallImageList.Images.SetKeyName(12, "img_16x16_arrows_xy.png")
        Me.smallImageList.Images.SetKeyName(13, "img_16x16_sourceforge.png")
        Me.smallImageList.Images.SetKeyName(14, "img_16x16_db_page.png")
        Me.smallImageList.Images.SetKeyName(15, "img_16x16_db_link.png")
        Me.smallImageList.Images.SetKeyName(16, "img_16x16_db_save.png")
        Me.smallImageList.Images.SetKeyName(17, "img_16x16_wsf.png")
        Me.smallImageList.Images.SetKeyName(18, "img_16x16_database.png")
        Me.smallImageList.Images.SetKeyName(19, "img_16x16_xcopy.png")
        Me.smallImageList.Images.SetKeyName(20, "img_16x16_incremental.png")
        Me.smallImageList.Images.SetKeyName(21, "img_16x16_package.png")
        Me.smallImageList.Images.SetKeyName(22, "img_16x16_workbook_accounting.png")
        Me.smallImageList.Images.SetKeyName(23, "img_16x16_zip.png")
        Me.smallImageList.Images.SetKeyName(24, "img_16x16_xml_file.png")
        Me.smallImageList.Images.SetKeyName(25, "img_emptyMailBoxNotify16.bmp")
        Me.smallImageList.Images.SetKeyName(26, "img_16x16_web.png")
        Me.smallImageList.Images.SetKeyName(27, "img_16x16_excel.png")
        Me.smallImageList.Images.SetKeyName(28, "img_16x16_workbook.PNG")
        Me.smallImageList.Images.SetKeyName(29, "img_16x16_factory.png")
        Me.smallImageList.Images.SetKeyName(30, "img_16x16_xml_file_excel.png")
        Me.smallImageList.Images.SetKeyName(31, "img_16x16_graph-increase.png")
        Me.smallImageList.Images.SetKeyName(32, "img_16x16_star.png")
        Me.smallImageList.Images.SetKeyName(33, "img_16x16_world_increase.png")
        Me.smallImageList.Images.SetKeyName(34, "img_16x16_money.png")
        '
        'Label77
        '
        Me.Label77.ImageKey = "img_16x16_Warning.png"
        Me.Label77.ImageList = Me.smallImageList
        Me.Label77.Location = New System.Drawing.Point(17, 58)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(16, 16)
        Me.Label77.TabIndex = 137
        '
        'Label76
        '
        Me.Label76.ImageKey = "img_16x16_world_increase.png"
        Me.Label76.ImageList = Me.smallImageList
        Me.Label76.Location = New System.Drawing.Point(17, 83)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(16, 16)
        Me.Label76.TabIndex = 136
        '
        'Label2
        '
        Me.Label2.ImageKey = "img_16x16_money.png"
        Me.Label2.ImageList = Me.smallImageList
        Me.Label2.Location = New System.Drawing.Point(17, 107)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(16, 16)
        Me.Label2.TabIndex = 135
        '
        'chkNFNotifyOnComplete
        '
        Me.chkNFNotifyOnComplete.AutoSize = True
        Me.chkNFNotifyOnComplete.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkNFNotifyOnComplete.Location = New System.Drawing.Point(38, 107)
        Me.chkNFNotifyOnComplete.Name = "chkNFNotifyOnComplete"
        Me.chkNFNotifyOnComplete.Size = New System.Drawing.Size(275, 17)
        Me.chkNFNotifyOnComplete.TabIndex = 4
        Me.chkNFNotifyOnComplete.Text = "Packages has completed and becomes idle."
        Me.chkNFNotifyOnComplete.UseVisualStyleBackColor = True
        '
        'chkNFNotifyOnSuccess
        '
        Me.chkNFNotifyOnSuccess.AutoSize = True
        Me.chkNFNotifyOnSuccess.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkNFNotifyOnSuccess.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkNFNotifyOnSuccess.ImageKey = "img_16x16_world_increase.png"
        Me.chkNFNotifyOnSuccess.Location = New System.Drawing.Point(38, 83)
        Me.chkNFNotifyOnSuccess.Name = "chkNFNotifyOnSuccess"
        Me.chkNFNotifyOnSuccess.Size = New System.Drawing.Size(274, 17)
        Me.chkNFNotifyOnSuccess.TabIndex = 3
        Me.chkNFNotifyOnSuccess.Text = "Execution is successful and completes."
        Me.chkNFNotifyOnSuccess.UseVisualStyleBackColor = True
        '
        'chkNFNotifyOnWarning
        '
        Me.chkNFNotifyOnWarning.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkNFNotifyOnWarning.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkNFNotifyOnWarning.ImageKey = "img_16x16_Warning.png"
        Me.chkNFNotifyOnWarning.Location = New System.Drawing.Point(38, 58)
        Me.chkNFNotifyOnWarning.Name = "chkNFNotifyOnWarning"
        Me.chkNFNotifyOnWarning.Size = New System.Drawing.Size(359, 18)
        Me.chkNFNotifyOnWarning.TabIndex = 2
        Me.chkNFNotifyOnWarning.Text = "Execution completes but encountered a non-life threatning issue."
        Me.chkNFNotifyOnWarning.UseVisualStyleBackColor = True
        '
        'Label75
        '
        Me.Label75.AutoSize = True
        Me.Label75.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label75.Location = New System.Drawing.Point(35, 281)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(92, 13)
        Me.Label75.TabIndex = 17
        Me.Label75.Text = "Overwrite Setting:"
        '
        'Label72
        '
        Me.Label72.AutoSize = True
        Me.Label72.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label72.Location = New System.Drawing.Point(35, 258)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(82, 13)
        Me.Label72.TabIndex = 15
        Me.Label72.Text = "Output stored in:"
        '
        'chkNFGenerateConfig
        '
        Me.chkNFGenerateConfig.AutoSize = True
        Me.chkNFGenerateConfig.Checked = True
        Me.chkNFGenerateConfig.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkNFGenerateConfig.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkNFGenerateConfig.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkNFGenerateConfig.Location = New System.Drawing.Point(20, 228)
        Me.chkNFGenerateConfig.Name = "chkNFGenerateConfig"
        Me.chkNFGenerateConfig.Size = New System.Drawing.Size(358, 17)
        Me.chkNFGenerateConfig.TabIndex = 10
        Me.chkNFGenerateConfig.Text = "Generate a configuration settings file."
        Me.chkNFGenerateConfig.UseVisualStyleBackColor = True
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label60.Location = New System.Drawing.Point(17, 138)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(308, 13)
        Me.Label60.TabIndex = 5
        Me.Label60.Text = "How or when should queued alerts be sent?"
        '
        'rbNFUrgencyImmidiate
        '
        Me.rbNFUrgencyImmidiate.AutoSize = True
        Me.rbNFUrgencyImmidiate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rbNFUrgencyImmidiate.Location = New System.Drawing.Point(20, 181)
        Me.rbNFUrgencyImmidiate.Name = "rbNFUrgencyImmidiate"
        Me.rbNFUrgencyImmidiate.Size = New System.Drawing.Size(353, 17)
        Me.rbNFUrgencyImmidiate.TabIndex = 7
        Me.rbNFUrgencyImmidiate.Text = "Immediately when the total number of alerts queued reaches:"
        Me.rbNFUrgencyImmidiate.UseVisualStyleBackColor = True
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.ForeColor = System.Drawing.Color.Maroon
        Me.Label61.Location = New System.Drawing.Point(36, 203)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(271, 13)
        Me.Label61.TabIndex = 8
        Me.Label61.Text = "Only allow one notification at a time per package."
        '
        'grpEmailSettings
        '
        Me.grpEmailSettings.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grpEmailSettings.Controls.Add(Me.cmbNFEmailFormat)
        Me.grpEmailSettings.Controls.Add(Me.cmdNFTestEmailSettings)
        Me.grpEmailSettings.Controls.Add(Me.txtNFSMTPServerName)
        Me.grpEmailSettings.Controls.Add(Me.txtNFSMTPPort)
        Me.grpEmailSettings.Controls.Add(Me.txtNFSMTPPassword)
        Me.grpEmailSettings.Controls.Add(Me.txtNFSMTPUserName)
        Me.grpEmailSettings.Controls.Add(Me.txtNFToAddress)
        Me.grpEmailSettings.Controls.Add(Me.txtNFFromAddress)
        Me.grpEmailSettings.Controls.Add(Me.LabelControl1)
        Me.grpEmailSettings.Controls.Add(Me.Label70)
        Me.grpEmailSettings.Controls.Add(Me.Label65)
        Me.grpEmailSettings.Controls.Add(Me.lblNFTestEmailMsg)
        Me.grpEmailSettings.Controls.Add(Me.Label69)
        Me.grpEmailSettings.Controls.Add(Me.Label63)
        Me.grpEmailSettings.Controls.Add(Me.Label64)
        Me.grpEmailSettings.Controls.Add(Me.Label67)
        Me.grpEmailSettings.Controls.Add(Me.Label68)
        Me.grpEmailSettings.Controls.Add(Me.Label66)
        Me.grpEmailSettings.Controls.Add(Me.chkNFAdvancedSMTPOptions)
        Me.grpEmailSettings.Location = New System.Drawing.Point(425, 2)
        Me.grpEmailSettings.Name = "grpEmailSettings"
        Me.grpEmailSettings.Size = New System.Drawing.Size(341, 296)
        Me.grpEmailSettings.TabIndex = 0
        Me.grpEmailSettings.Text = "Email Configuration Options"
        '
        'cmbNFEmailFormat
        '
        Me.cmbNFEmailFormat.EditValue = "Html"
        Me.cmbNFEmailFormat.Location = New System.Drawing.Point(137, 133)
        Me.cmbNFEmailFormat.Name = "cmbNFEmailFormat"
        Me.cmbNFEmailFormat.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbNFEmailFormat.Properties.Items.AddRange(New Object() {"Text", "Html"})
        Me.cmbNFEmailFormat.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cmbNFEmailFormat.Size = New System.Drawing.Size(52, 20)
        Me.cmbNFEmailFormat.TabIndex = 8
        '
        'cmdNFTestEmailSettings
        '
        Me.cmdNFTestEmailSettings.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdNFTestEmailSettings.Location = New System.Drawing.Point(5, 269)
        Me.cmdNFTestEmailSettings.Name = "cmdNFTestEmailSettings"
        Me.cmdNFTestEmailSettings.Size = New System.Drawing.Size(149, 23)
        Me.cmdNFTestEmailSettings.TabIndex = 17
        Me.cmdNFTestEmailSettings.Text = "Test Email Settings"
        '
        'txtNFSMTPServerName
        '
        Me.txtNFSMTPServerName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNFSMTPServerName.EditValue = "localhost"
        Me.txtNFSMTPServerName.Location = New System.Drawing.Point(137, 107)
        Me.txtNFSMTPServerName.Name = "txtNFSMTPServerName"
        Me.txtNFSMTPServerName.Size = New System.Drawing.Size(194, 20)
        Me.txtNFSMTPServerName.TabIndex = 6
        '
        'txtNFSMTPPort
        '
        Me.txtNFSMTPPort.EditValue = "25"
        Me.txtNFSMTPPort.Location = New System.Drawing.Point(137, 246)
        Me.txtNFSMTPPort.Name = "txtNFSMTPPort"
        Me.txtNFSMTPPort.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.txtNFSMTPPort.Properties.MaxLength = 5
        Me.txtNFSMTPPort.Size = New System.Drawing.Size(52, 20)
        Me.txtNFSMTPPort.TabIndex = 16
        '
        'txtNFSMTPPassword
        '
        Me.txtNFSMTPPassword.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNFSMTPPassword.EditValue = ""
        Me.txtNFSMTPPassword.Location = New System.Drawing.Point(137, 220)
        Me.txtNFSMTPPassword.Name = "txtNFSMTPPassword"
        Me.txtNFSMTPPassword.Properties.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtNFSMTPPassword.Size = New System.Drawing.Size(194, 20)
        Me.txtNFSMTPPassword.TabIndex = 14
        '
        'txtNFSMTPUserName
        '
        Me.txtNFSMTPUserName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNFSMTPUserName.EditValue = ""
        Me.txtNFSMTPUserName.Location = New System.Drawing.Point(137, 194)
        Me.txtNFSMTPUserName.Name = "txtNFSMTPUserName"
        Me.txtNFSMTPUserName.Size = New System.Drawing.Size(194, 20)
        Me.txtNFSMTPUserName.TabIndex = 12
        '
        'txtNFToAddress
        '
        Me.txtNFToAddress.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNFToAddress.EditValue = ""
        Me.txtNFToAddress.Location = New System.Drawing.Point(137, 52)
        Me.txtNFToAddress.Name = "txtNFToAddress"
        Me.txtNFToAddress.Size = New System.Drawing.Size(194, 20)
        Me.txtNFToAddress.TabIndex = 3
        '
        'txtNFFromAddress
        '
        Me.txtNFFromAddress.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNFFromAddress.EditValue = "BIxPress@UserCompanyName.example"
        Me.txtNFFromAddress.Location = New System.Drawing.Point(137, 26)
        Me.txtNFFromAddress.Name = "txtNFFromAddress"
        Me.txtNFFromAddress.Size = New System.Drawing.Size(194, 20)
        Me.txtNFFromAddress.TabIndex = 1
        '
        'LabelControl1
        '
        Me.LabelControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl1.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl1.LineLocation = DevExpress.XtraEditors.LineLocation.Center
        Me.LabelControl1.LineOrientation = DevExpress.XtraEditors.LabelLineOrientation.Horizontal
        Me.LabelControl1.LineVisible = True
        Me.LabelControl1.Location = New System.Drawing.Point(5, 156)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(327, 9)
        Me.LabelControl1.TabIndex = 9
        Me.LabelControl1.Text = "LabelControl1"
        '
        'Label70
        '
        Me.Label70.AutoSize = True
        Me.Label70.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label70.Location = New System.Drawing.Point(5, 137)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(68, 13)
        Me.Label70.TabIndex = 7
        Me.Label70.Text = "Email Format:"
        '
        'Label65
        '
        Me.Label65.AutoSize = True
        Me.Label65.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label65.Location = New System.Drawing.Point(5, 55)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(107, 13)
        Me.Label65.TabIndex = 2
        Me.Label65.Text = "To (Email Address):"
        '
        'lblNFTestEmailMsg
        '
        Me.lblNFTestEmailMsg.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblNFTestEmailMsg.BackColor = System.Drawing.SystemColors.Info
        Me.lblNFTestEmailMsg.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNFTestEmailMsg.ForeColor = System.Drawing.Color.Blue
        Me.lblNFTestEmailMsg.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblNFTestEmailMsg.ImageKey = "img_16x16_highup.png"
        Me.lblNFTestEmailMsg.ImageList = Me.smallImageList
        Me.lblNFTestEmailMsg.Location = New System.Drawing.Point(159, 269)
        Me.lblNFTestEmailMsg.Name = "lblNFTestEmailMsg"
        Me.lblNFTestEmailMsg.Size = New System.Drawing.Size(181, 22)
        Me.lblNFTestEmailMsg.TabIndex = 18
        Me.lblNFTestEmailMsg.Text = "Testing email connection ..."
        Me.lblNFTestEmailMsg.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblNFTestEmailMsg.Visible = False
        '
        'Label69
        '
        Me.Label69.AutoSize = True
        Me.Label69.Location = New System.Drawing.Point(5, 78)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(249, 13)
        Me.Label69.TabIndex = 4
        Me.Label69.Text = "Host running the SMTP service (Email Server):"
        '
        'Label63
        '
        Me.Label63.AutoSize = True
        Me.Label63.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label63.Location = New System.Drawing.Point(5, 110)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(68, 13)
        Me.Label63.TabIndex = 5
        Me.Label63.Text = "Server Name:"
        '
        'Label64
        '
        Me.Label64.AutoSize = True
        Me.Label64.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label64.Location = New System.Drawing.Point(5, 29)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(100, 13)
        Me.Label64.TabIndex = 0
        Me.Label64.Text = "From (Email Address):"
        '
        'Label67
        '
        Me.Label67.AutoSize = True
        Me.Label67.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label67.Location = New System.Drawing.Point(5, 223)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(53, 13)
        Me.Label67.TabIndex = 13
        Me.Label67.Text = "Password"
        '
        'Label68
        '
        Me.Label68.AutoSize = True
        Me.Label68.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label68.Location = New System.Drawing.Point(5, 249)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(27, 13)
        Me.Label68.TabIndex = 15
        Me.Label68.Text = "Port"
        '
        'Label66
        '
        Me.Label66.AutoSize = True
        Me.Label66.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label66.Location = New System.Drawing.Point(5, 197)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(59, 13)
        Me.Label66.TabIndex = 11
        Me.Label66.Text = "Username"
        '
        'chkNFAdvancedSMTPOptions
        '
        Me.chkNFAdvancedSMTPOptions.AutoSize = True
        Me.chkNFAdvancedSMTPOptions.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkNFAdvancedSMTPOptions.Location = New System.Drawing.Point(8, 170)
        Me.chkNFAdvancedSMTPOptions.Name = "chkNFAdvancedSMTPOptions"
        Me.chkNFAdvancedSMTPOptions.Size = New System.Drawing.Size(178, 17)
        Me.chkNFAdvancedSMTPOptions.TabIndex = 10
        Me.chkNFAdvancedSMTPOptions.Text = "Show Advanced SMTP Options"
        Me.chkNFAdvancedSMTPOptions.UseVisualStyleBackColor = True
        '
        'rbNFUrgencyDelayed
        '
        Me.rbNFUrgencyDelayed.AutoSize = True
        Me.rbNFUrgencyDelayed.Checked = True
        Me.rbNFUrgencyDelayed.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rbNFUrgencyDelayed.Location = New System.Drawing.Point(20, 158)
        Me.rbNFUrgencyDelayed.Name = "rbNFUrgencyDelayed"
        Me.rbNFUrgencyDelayed.Size = New System.Drawing.Size(355, 17)
        Me.rbNFUrgencyDelayed.TabIndex = 6
        Me.rbNFUrgencyDelayed.TabStop = True
        Me.rbNFUrgencyDelayed.Text = "When the package completes and become idle (not running)."
        Me.rbNFUrgencyDelayed.UseVisualStyleBackColor = True
        '
        'wpSettings2
        '
        Me.wpSettings2.Controls.Add(Me.cmbNFScriptLanguage)
        Me.wpSettings2.Controls.Add(Me.lblScript)
        Me.wpSettings2.Controls.Add(Me.ctNFFilteredAlerts)
        Me.wpSettings2.Controls.Add(Me.grpSMSSettings)
        Me.wpSettings2.DescriptionText = "Any script fields and alerts that require notification will be logged"
        Me.wpSettings2.Name = "wpSettings2"
        Me.wpSettings2.Size = New System.Drawing.Size(768, 300)
        Me.wpSettings2.Text = "Configure Settings"
        '
        'cmbNFScriptLanguage
        '
        Me.cmbNFScriptLanguage.EditValue = "VBScript"
        Me.cmbNFScriptLanguage.Location = New System.Drawing.Point(124, 9)
        Me.cmbNFScriptLanguage.Name = "cmbNFScriptLanguage"
        Me.cmbNFScriptLanguage.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbNFScriptLanguage.Properties.Items.AddRange(New Object() {"VBScript", "Application-based indicators"})
        Me.cmbNFScriptLanguage.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cmbNFScriptLanguage.Size = New System.Drawing.Size(97, 20)
        Me.cmbNFScriptLanguage.TabIndex = 1
        '
        'lblScript
        '
        Me.lblScript.AutoSize = True
        Me.lblScript.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblScript.ForeColor = System.Drawing.Color.Black
        Me.lblScript.Location = New System.Drawing.Point(3, 12)
        Me.lblScript.Name = "lblScript"
        Me.lblScript.Size = New System.Drawing.Size(115, 13)
        Me.lblScript.TabIndex = 0
        Me.lblScript.Text = "Script parsed using:"
        '
        'ctNFFilteredAlerts
        '
        Me.ctNFFilteredAlerts.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ctNFFilteredAlerts.BackColor = System.Drawing.Color.Transparent
        Me.ctNFFilteredAlerts.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ctNFFilteredAlerts.Location = New System.Drawing.Point(2, 48)
        Me.ctNFFilteredAlerts.Name = "ctNFFilteredAlerts"
        Me.ctNFFilteredAlerts.SelectedSSISAlert = ""
        Me.ctNFFilteredAlerts.Size = New System.Drawing.Size(419, 249)
        Me.ctNFFilteredAlerts.TabIndex = 3
        '
        'grpSMSSettings
        '
        Me.grpSMSSettings.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grpSMSSettings.Controls.Add(Me.linkSMTP)
        Me.grpSMSSettings.Controls.Add(Me.ctNFSmsRecepientList)
        Me.grpSMSSettings.Controls.Add(Me.updownNFMaxSMSLength)
        Me.grpSMSSettings.Controls.Add(Me.cmdNFTestSMSSettings)
        Me.grpSMSSettings.Controls.Add(Me.Label73)
        Me.grpSMSSettings.Controls.Add(Me.lblNFTestSMSMsg)
        Me.grpSMSSettings.Controls.Add(Me.Label62)
        Me.grpSMSSettings.Location = New System.Drawing.Point(425, 2)
        Me.grpSMSSettings.Name = "grpSMSSettings"
        Me.grpSMSSettings.Size = New System.Drawing.Size(341, 296)
        Me.grpSMSSettings.TabIndex = 47
        Me.grpSMSSettings.Text = "SMS Configuration Options"
        '
        'linkSMTP
        '
        Me.linkSMTP.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.linkSMTP.EditValue = "api_id=[Your SmsGH provided Id]&user=[Username]&password=[Password]&text=[Message" & _
            "]&to=[Phone]"
        Me.linkSMTP.Location = New System.Drawing.Point(146, 26)
        Me.linkSMTP.Name = "linkSMTP"
        Me.linkSMTP.Size = New System.Drawing.Size(188, 20)
        Me.linkSMTP.TabIndex = 1
        '
        'ctNFSmsRecepientList
        '
        Me.ctNFSmsRecepientList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.ctNFSmsRecepientList.BackColor = System.Drawing.Color.Transparent
        Me.ctNFSmsRecepientList.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ctNFSmsRecepientList.Location = New System.Drawing.Point(8, 49)
        Me.ctNFSmsRecepientList.Name = "ctNFSmsRecepientList"
        Me.ctNFSmsRecepientList.SelectedProvider = ""
        Me.ctNFSmsRecepientList.Size = New System.Drawing.Size(328, 187)
        Me.ctNFSmsRecepientList.TabIndex = 2
        '
        'updownNFMaxSMSLength
        '
        Me.updownNFMaxSMSLength.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.updownNFMaxSMSLength.EditValue = New Decimal(New Integer() {140, 0, 0, 0})
        Me.updownNFMaxSMSLength.Location = New System.Drawing.Point(186, 242)
        Me.updownNFMaxSMSLength.Name = "updownNFMaxSMSLength"
        Me.updownNFMaxSMSLength.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.updownNFMaxSMSLength.Properties.IsFloatValue = False
        Me.updownNFMaxSMSLength.Properties.Mask.EditMask = "N00"
        Me.updownNFMaxSMSLength.Properties.MaxValue = New Decimal(New Integer() {8000, 0, 0, 0})
        Me.updownNFMaxSMSLength.Properties.MinValue = New Decimal(New Integer() {10, 0, 0, 0})
        Me.updownNFMaxSMSLength.Size = New System.Drawing.Size(58, 20)
        Me.updownNFMaxSMSLength.TabIndex = 4
        '
        'cmdNFTestSMSSettings
        '
        Me.cmdNFTestSMSSettings.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdNFTestSMSSettings.Location = New System.Drawing.Point(5, 269)
        Me.cmdNFTestSMSSettings.Name = "cmdNFTestSMSSettings"
        Me.cmdNFTestSMSSettings.Size = New System.Drawing.Size(149, 23)
        Me.cmdNFTestSMSSettings.TabIndex = 5
        Me.cmdNFTestSMSSettings.Text = "Test SMS Settings"
        '
        'Label73
        '
        Me.Label73.AutoSize = True
        Me.Label73.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label73.Location = New System.Drawing.Point(5, 29)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(138, 13)
        Me.Label73.TabIndex = 0
        Me.Label73.Text = "HTTP/SMTP providor URL:"
        '
        'lblNFTestSMSMsg
        '
        Me.lblNFTestSMSMsg.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblNFTestSMSMsg.BackColor = System.Drawing.SystemColors.Info
        Me.lblNFTestSMSMsg.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNFTestSMSMsg.ForeColor = System.Drawing.Color.Blue
        Me.lblNFTestSMSMsg.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblNFTestSMSMsg.ImageKey = "img_16x16_highup.png"
        Me.lblNFTestSMSMsg.ImageList = Me.smallImageList
        Me.lblNFTestSMSMsg.Location = New System.Drawing.Point(159, 269)
        Me.lblNFTestSMSMsg.Name = "lblNFTestSMSMsg"
        Me.lblNFTestSMSMsg.Size = New System.Drawing.Size(181, 22)
        Me.lblNFTestSMSMsg.TabIndex = 6
        Me.lblNFTestSMSMsg.Text = "Testing SMS connection ..."
        Me.lblNFTestSMSMsg.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblNFTestSMSMsg.Visible = False
        '
        'Label62
        '
        Me.Label62.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label62.AutoSize = True
        Me.Label62.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label62.Location = New System.Drawing.Point(9, 245)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(171, 13)
        Me.Label62.TabIndex = 3
        Me.Label62.Text = "Maximum characters per message:"
        '
        'SupportControl1
        '
        Me.SupportControl1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.SupportControl1.Location = New System.Drawing.Point(3, 414)
        Me.SupportControl1.Name = "SupportControl1"
        Me.SupportControl1.Size = New System.Drawing.Size(235, 17)
        Me.SupportControl1.TabIndex = 12
        '
        'NotificationFrameworkWizard
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.SupportControl1)
        Me.Controls.Add(Me.WizardControl1)
        Me.MinimumSize = New System.Drawing.Size(650, 421)
        Me.Name = "NotificationFrameworkWizard"
        Me.Size = New System.Drawing.Size(800, 445)
        CType(Me.WizardControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.WizardControl1.ResumeLayout(False)
        Me.wpMainOption.ResumeLayout(False)
        CType(Me.rgAddRemove.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.wpSelectItems.ResumeLayout(False)
        Me.wpSummary.ResumeLayout(False)
        Me.wpSettings1.ResumeLayout(False)
        Me.wpSettings1.PerformLayout()
        CType(Me.updownNFUrgencyMaxNotifications.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbNFOverwriteSetting.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNFConfigFilePath.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grpEmailSettings, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpEmailSettings.ResumeLayout(False)
        Me.grpEmailSettings.PerformLayout()
        CType(Me.cmbNFEmailFormat.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNFSMTPServerName.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNFSMTPPort.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNFSMTPPassword.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNFSMTPUserName.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNFToAddress.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNFFromAddress.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.wpSettings2.ResumeLayout(False)
        Me.wpSettings2.PerformLayout()
        CType(Me.cmbNFScriptLanguage.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grpSMSSettings, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpSMSSettings.ResumeLayout(False)
        Me.grpSMSSettings.PerformLayout()
        CType(Me.linkSMTP.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.updownNFMaxSMSLength.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
