Partial Class SSISPackageExplorer
    Inherits DevExpress.XtraEditors.XtraUserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SSISPackageExplorer))
		Me.pnlLoadingMsg = New System.Windows.Forms.Panel
		Me.lblSubMessage = New System.Windows.Forms.Label
		Me.lblLoadingMsg = New System.Windows.Forms.Label
		Me.ToolStrip2 = New System.Windows.Forms.ToolStrip
		Me.cmdToolsSSISReload = New System.Windows.Forms.ToolStripButton
		Me.cmdToolsSSISAddFolderChild = New System.Windows.Forms.ToolStripButton
		Me.cmdToolsSSISAddFolderSibling = New System.Windows.Forms.ToolStripButton
		Me.cmdToolsSSISOpenExplorer = New System.Windows.Forms.ToolStripButton
		Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
		Me.cmdToolsSSISCut = New System.Windows.Forms.ToolStripButton
		Me.cmdToolsSSISCopy = New System.Windows.Forms.ToolStripButton
		Me.cmdToolsSSISPaste = New System.Windows.Forms.ToolStripButton
		Me.cmdToolsSSISDelete = New System.Windows.Forms.ToolStripButton
		Me.txtSelectedPath = New System.Windows.Forms.TextBox
		Me.Label5 = New System.Windows.Forms.Label
		Me.Label6 = New System.Windows.Forms.Label
		Me.GroupBox1 = New System.Windows.Forms.GroupBox
		Me.pnlFileSys = New System.Windows.Forms.Panel
		Me.lblDrive = New DevExpress.XtraEditors.LabelControl
		Me.rgRemoteFileSystem = New DevExpress.XtraEditors.RadioGroup
		Me.chkUseRemotePath = New DevExpress.XtraEditors.CheckEdit
		Me.cmbRemoteDrive = New DevExpress.XtraEditors.ComboBoxEdit
		Me.txtSharedFolder = New DevExpress.XtraEditors.TextEdit
		Me.txtRemoteServer = New DevExpress.XtraEditors.TextEdit
		Me.ctConnection = New ZENMEFEN.BIxPress.UI.BIObjectConnection
		Me.lblTotalPkgs = New System.Windows.Forms.Label
		Me.lblSelectedPkgCaption = New DevExpress.XtraEditors.LabelControl
		Me.tv = New System.Windows.Forms.TreeView
		Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
		Me.mnuReload = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuViewSelectedPackages = New System.Windows.Forms.ToolStripMenuItem
		Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
		Me.mnuCopy = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuPaste = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuCut = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuDelete = New System.Windows.Forms.ToolStripMenuItem
		Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
		Me.mnuAddUnder = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuAddFolderSibling = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuOpenExplorer = New System.Windows.Forms.ToolStripMenuItem
		Me.SplitContainerControl1 = New DevExpress.XtraEditors.SplitContainerControl
		Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
		Me.cmdToolRemove = New System.Windows.Forms.ToolStripButton
		Me.cmdToolRemoveAll = New System.Windows.Forms.ToolStripButton
		Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
		Me.cmdToolSortAsc = New System.Windows.Forms.ToolStripButton
		Me.cmdToolSortDesc = New System.Windows.Forms.ToolStripButton
		Me.cmdToolViewPackages = New System.Windows.Forms.ToolStripButton
		Me.lstSelectedPackagesList = New DevExpress.XtraEditors.ListBoxControl
		Me.ctPkgLocation = New ZENMEFEN.BIxPress.UI.BIObjectLocation
		Me.lblCaption = New System.Windows.Forms.Label
		Me.pnlLoadingMsg.SuspendLayout()
		Me.ToolStrip2.SuspendLayout()
		Me.GroupBox1.SuspendLayout()
		Me.pnlFileSys.SuspendLayout()
		CType(Me.rgRemoteFileSystem.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.chkUseRemotePath.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.cmbRemoteDrive.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.txtSharedFolder.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.txtRemoteServer.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.ContextMenuStrip1.SuspendLayout()
		CType(Me.SplitContainerControl1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SplitContainerControl1.SuspendLayout()
		Me.ToolStrip1.SuspendLayout()
		CType(Me.lstSelectedPackagesList, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'pnlLoadingMsg
		'
		Me.pnlLoadingMsg.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
				   Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.pnlLoadingMsg.Controls.Add(Me.lblSubMessage)
		Me.pnlLoadingMsg.Controls.Add(Me.lblLoadingMsg)
		Me.pnlLoadingMsg.Location = New System.Drawing.Point(15, 26)
		Me.pnlLoadingMsg.MinimumSize = New System.Drawing.Size(0, 81)
		Me.pnlLoadingMsg.Name = "pnlLoadingMsg"
		Me.pnlLoadingMsg.Size = New System.Drawing.Size(361, 81)
		Me.pnlLoadingMsg.TabIndex = 113
		Me.pnlLoadingMsg.Visible = False
		'
		'lblSubMessage
		'
		Me.lblSubMessage.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
				   Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lblSubMessage.BackColor = System.Drawing.Color.WhiteSmoke
		Me.lblSubMessage.Location = New System.Drawing.Point(7, 11)
		Me.lblSubMessage.Name = "lblSubMessage"
		Me.lblSubMessage.Size = New System.Drawing.Size(345, 18)
		Me.lblSubMessage.TabIndex = 108
		Me.lblSubMessage.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'lblLoadingMsg
		'
		Me.lblLoadingMsg.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
				   Or System.Windows.Forms.AnchorStyles.Left) _
				   Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lblLoadingMsg.BackColor = System.Drawing.Color.WhiteSmoke
		Me.lblLoadingMsg.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblLoadingMsg.Font = New System.Drawing.Font(My.Resources.CommonFont, 8.25!, System.Drawing.FontStyle.Bold)
		Me.lblLoadingMsg.ForeColor = System.Drawing.Color.Blue
		Me.lblLoadingMsg.Location = New System.Drawing.Point(4, 6)
		Me.lblLoadingMsg.Name = "lblLoadingMsg"
		Me.lblLoadingMsg.Size = New System.Drawing.Size(352, 69)
		Me.lblLoadingMsg.TabIndex = 107
		Me.lblLoadingMsg.Text = "Please wait."
		Me.lblLoadingMsg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'ToolStrip2
		'
		Me.ToolStrip2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
				   Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.ToolStrip2.AutoSize = False
		Me.ToolStrip2.BackColor = System.Drawing.Color.Transparent
		Me.ToolStrip2.Dock = System.Windows.Forms.DockStyle.None
		Me.ToolStrip2.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
		Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdToolsSSISReload, Me.cmdToolsSSISAddFolderChild, Me.cmdToolsSSISAddFolderSibling, Me.cmdToolsSSISOpenExplorer, Me.ToolStripSeparator3, Me.cmdToolsSSISCut, Me.cmdToolsSSISCopy, Me.cmdToolsSSISPaste, Me.cmdToolsSSISDelete})
		Me.ToolStrip2.Location = New System.Drawing.Point(97, 148)
		Me.ToolStrip2.Name = "ToolStrip2"
		Me.ToolStrip2.Size = New System.Drawing.Size(297, 23)
		Me.ToolStrip2.TabIndex = 1
		Me.ToolStrip2.Text = "ToolStrip2"
		'
		'cmdToolsSSISReload
		'
		Me.cmdToolsSSISReload.BackColor = System.Drawing.Color.Transparent
		Me.cmdToolsSSISReload.Enabled = False
		Me.cmdToolsSSISReload.Image = CType(resources.GetObject("cmdToolsSSISReload.Image"), System.Drawing.Image)
		Me.cmdToolsSSISReload.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.cmdToolsSSISReload.Name = "cmdToolsSSISReload"
		Me.cmdToolsSSISReload.Size = New System.Drawing.Size(84, 20)
		Me.cmdToolsSSISReload.Text = "Reload"
		Me.cmdToolsSSISReload.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.cmdToolsSSISReload.ToolTipText = "Reload current folder info"
		'
		'cmdToolsSSISAddFolderChild
		'
		Me.cmdToolsSSISAddFolderChild.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.cmdToolsSSISAddFolderChild.Enabled = False
		Me.cmdToolsSSISAddFolderChild.Image = CType(resources.GetObject("cmdToolsSSISAddFolderChild.Image"), System.Drawing.Image)
		Me.cmdToolsSSISAddFolderChild.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.cmdToolsSSISAddFolderChild.Name = "cmdToolsSSISAddFolderChild"
		Me.cmdToolsSSISAddFolderChild.Size = New System.Drawing.Size(23, 20)
		Me.cmdToolsSSISAddFolderChild.Text = "Add"
		Me.cmdToolsSSISAddFolderChild.ToolTipText = "Add new subfolder"
		'
		'cmdToolsSSISAddFolderSibling
		'
		Me.cmdToolsSSISAddFolderSibling.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.cmdToolsSSISAddFolderSibling.Enabled = False
		Me.cmdToolsSSISAddFolderSibling.Image = CType(resources.GetObject("cmdToolsSSISAddFolderSibling.Image"), System.Drawing.Image)
		Me.cmdToolsSSISAddFolderSibling.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.cmdToolsSSISAddFolderSibling.Name = "cmdToolsSSISAddFolderSibling"
		Me.cmdToolsSSISAddFolderSibling.Size = New System.Drawing.Size(23, 20)
		Me.cmdToolsSSISAddFolderSibling.Text = "Add"
		Me.cmdToolsSSISAddFolderSibling.ToolTipText = "Add new folder in same level"
		'
		'cmdToolsSSISOpenExplorer
		'
		Me.cmdToolsSSISOpenExplorer.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.cmdToolsSSISOpenExplorer.Enabled = False
		Me.cmdToolsSSISOpenExplorer.Image = Global.ZENMEFEN.BIxPress.UI.My.Resources.Resources.img_open
		Me.cmdToolsSSISOpenExplorer.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.cmdToolsSSISOpenExplorer.Name = "cmdToolsSSISOpenExplorer"
		Me.cmdToolsSSISOpenExplorer.Size = New System.Drawing.Size(23, 20)
		Me.cmdToolsSSISOpenExplorer.Text = "Add"
		Me.cmdToolsSSISOpenExplorer.ToolTipText = "Open folder in explorer"
		'
		'ToolStripSeparator3
		'
		Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
		Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 23)
		'
		'cmdToolsSSISCut
		'
		Me.cmdToolsSSISCut.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.cmdToolsSSISCut.Enabled = False
		Me.cmdToolsSSISCut.Image = CType(resources.GetObject("cmdToolsSSISCut.Image"), System.Drawing.Image)
		Me.cmdToolsSSISCut.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.cmdToolsSSISCut.Name = "cmdToolsSSISCut"
		Me.cmdToolsSSISCut.Size = New System.Drawing.Size(23, 20)
		Me.cmdToolsSSISCut.Text = "Cut"
		Me.cmdToolsSSISCut.ToolTipText = "Cut selected folder/package(s)"
		'
		'cmdToolsSSISCopy
		'
		Me.cmdToolsSSISCopy.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.cmdToolsSSISCopy.Enabled = False
		Me.cmdToolsSSISCopy.Image = CType(resources.GetObject("cmdToolsSSISCopy.Image"), System.Drawing.Image)
		Me.cmdToolsSSISCopy.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.cmdToolsSSISCopy.Name = "cmdToolsSSISCopy"
		Me.cmdToolsSSISCopy.Size = New System.Drawing.Size(23, 20)
		Me.cmdToolsSSISCopy.Text = "Copy"
		Me.cmdToolsSSISCopy.ToolTipText = "Copy selected folder/packages(s)"
		'
		'cmdToolsSSISPaste
		'
		Me.cmdToolsSSISPaste.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.cmdToolsSSISPaste.Enabled = False
		Me.cmdToolsSSISPaste.Image = CType(resources.GetObject("cmdToolsSSISPaste.Image"), System.Drawing.Image)
		Me.cmdToolsSSISPaste.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.cmdToolsSSISPaste.Name = "cmdToolsSSISPaste"
		Me.cmdToolsSSISPaste.Size = New System.Drawing.Size(23, 20)
		Me.cmdToolsSSISPaste.Text = "Paste"
		Me.cmdToolsSSISPaste.ToolTipText = "Paste copied/cut folder(s)"
		'
		'cmdToolsSSISDelete
		'
		Me.cmdToolsSSISDelete.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.cmdToolsSSISDelete.Enabled = False
		Me.cmdToolsSSISDelete.Image = CType(resources.GetObject("cmdToolsSSISDelete.Image"), System.Drawing.Image)
		Me.cmdToolsSSISDelete.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.cmdToolsSSISDelete.Name = "cmdToolsSSISDelete"
		Me.cmdToolsSSISDelete.Size = New System.Drawing.Size(23, 20)
		Me.cmdToolsSSISDelete.Text = "Delete"
		Me.cmdToolsSSISDelete.ToolTipText = "Delete selected folder(s)"
		'
		'txtSelectedPath
		'
		Me.txtSelectedPath.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
				   Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.txtSelectedPath.BackColor = System.Drawing.SystemColors.Window
		Me.txtSelectedPath.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtSelectedPath.Location = New System.Drawing.Point(93, 416)
		Me.txtSelectedPath.Name = "txtSelectedPath"
		Me.txtSelectedPath.ReadOnly = True
		Me.txtSelectedPath.Size = New System.Drawing.Size(303, 21)
		Me.txtSelectedPath.TabIndex = 2
		'
		'Label5
		'
		Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.Label5.AutoSize = True
		Me.Label5.Font = New System.Drawing.Font(My.Resources.CommonFont, 8.25!, System.Drawing.FontStyle.Bold)
		Me.Label5.Location = New System.Drawing.Point(1, 424)
		Me.Label5.Name = "Label5"
		Me.Label5.Size = New System.Drawing.Size(85, 13)
		Me.Label5.TabIndex = 112
		Me.Label5.Text = "Selected Path:"
		'
		'Label6
		'
		Me.Label6.AutoSize = True
		Me.Label6.Font = New System.Drawing.Font(My.Resources.CommonFont, 8.25!, System.Drawing.FontStyle.Bold)
		Me.Label6.Location = New System.Drawing.Point(3, 153)
		Me.Label6.Name = "Label6"
		Me.Label6.Size = New System.Drawing.Size(93, 13)
		Me.Label6.TabIndex = 111
		Me.Label6.Text = "SSIS Store Tools"
		'
		'GroupBox1
		'
		Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
				   Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.GroupBox1.Controls.Add(Me.pnlFileSys)
		Me.GroupBox1.Controls.Add(Me.ctConnection)
		Me.GroupBox1.Location = New System.Drawing.Point(5, 43)
		Me.GroupBox1.Name = "GroupBox1"
		Me.GroupBox1.Size = New System.Drawing.Size(391, 101)
		Me.GroupBox1.TabIndex = 114
		Me.GroupBox1.TabStop = False
		'
		'pnlFileSys
		'
		Me.pnlFileSys.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
				   Or System.Windows.Forms.AnchorStyles.Left) _
				   Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.pnlFileSys.Controls.Add(Me.lblDrive)
		Me.pnlFileSys.Controls.Add(Me.rgRemoteFileSystem)
		Me.pnlFileSys.Controls.Add(Me.chkUseRemotePath)
		Me.pnlFileSys.Controls.Add(Me.cmbRemoteDrive)
		Me.pnlFileSys.Controls.Add(Me.txtSharedFolder)
		Me.pnlFileSys.Controls.Add(Me.txtRemoteServer)
		Me.pnlFileSys.Location = New System.Drawing.Point(4, 10)
		Me.pnlFileSys.Name = "pnlFileSys"
		Me.pnlFileSys.Size = New System.Drawing.Size(381, 85)
		Me.pnlFileSys.TabIndex = 98
		'
		'lblDrive
		'
		Me.lblDrive.Location = New System.Drawing.Point(244, 32)
		Me.lblDrive.Name = "lblDrive"
		Me.lblDrive.Size = New System.Drawing.Size(25, 13)
		Me.lblDrive.TabIndex = 3
		Me.lblDrive.Text = ":"
		'
		'rgRemoteFileSystem
		'
		Me.rgRemoteFileSystem.EditValue = "Local"
		Me.rgRemoteFileSystem.Location = New System.Drawing.Point(19, 24)
		Me.rgRemoteFileSystem.Name = "rgRemoteFileSystem"
		Me.rgRemoteFileSystem.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
		Me.rgRemoteFileSystem.Properties.Appearance.Options.UseBackColor = True
		Me.rgRemoteFileSystem.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
		Me.rgRemoteFileSystem.Properties.Items.AddRange(New DevExpress.XtraEditors.Controls.RadioGroupItem() {New DevExpress.XtraEditors.Controls.RadioGroupItem("Local", "L"), New DevExpress.XtraEditors.Controls.RadioGroupItem("Remote", "R")})
		Me.rgRemoteFileSystem.Size = New System.Drawing.Size(100, 56)
		Me.rgRemoteFileSystem.TabIndex = 1
		'
		'chkUseRemotePath
		'
		Me.chkUseRemotePath.Location = New System.Drawing.Point(4, 4)
		Me.chkUseRemotePath.Name = "chkUseRemotePath"
		Me.chkUseRemotePath.Properties.Caption = "Use Remote FileSystem"
		Me.chkUseRemotePath.Size = New System.Drawing.Size(190, 19)
		Me.chkUseRemotePath.TabIndex = 0
		'
		'cmbRemoteDrive
		'
		Me.cmbRemoteDrive.EditValue = "C"
		Me.cmbRemoteDrive.Location = New System.Drawing.Point(275, 29)
		Me.cmbRemoteDrive.Name = "cmbRemoteDrive"
		Me.cmbRemoteDrive.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
		Me.cmbRemoteDrive.Properties.Items.AddRange(New Object() {"C", "D", "E", "F", "G", "H", "I", "J", "K", "L", "M", "N", "O", "P", "Q", "R", "S", "T", "U", "V", "W", "X", "Y", "Z"})
		Me.cmbRemoteDrive.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
		Me.cmbRemoteDrive.Size = New System.Drawing.Size(46, 20)
		Me.cmbRemoteDrive.TabIndex = 4
		'
		'txtSharedFolder
		'
		Me.txtSharedFolder.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
				   Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.txtSharedFolder.Location = New System.Drawing.Point(124, 55)
		Me.txtSharedFolder.Name = "txtSharedFolder"
		Me.txtSharedFolder.Size = New System.Drawing.Size(251, 20)
		Me.txtSharedFolder.TabIndex = 5
		'
		'txtRemoteServer
		'
		Me.txtRemoteServer.EditValue = "SERVER"
		Me.txtRemoteServer.Location = New System.Drawing.Point(124, 29)
		Me.txtRemoteServer.Name = "txtRemoteServer"
		Me.txtRemoteServer.Size = New System.Drawing.Size(107, 20)
		Me.txtRemoteServer.TabIndex = 2
		'
		'ctConnection
		'
		Me.ctConnection.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
				   Or System.Windows.Forms.AnchorStyles.Left) _
				   Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.ctConnection.Appearance.BackColor = System.Drawing.Color.Transparent
		Me.ctConnection.Appearance.Options.UseBackColor = True
		Me.ctConnection.Database = ""
		Me.ctConnection.Location = New System.Drawing.Point(4, 10)
		Me.ctConnection.LocationType = ZENMEFEN.Common.WrapperGlobalDef.enumConnectionLocationType.FILESYSTEM
		Me.ctConnection.MSDBPathVisible = False
		Me.ctConnection.Name = "ctConnection"
		Me.ctConnection.OfflineMode = False
		Me.ctConnection.Password = ""
		Me.ctConnection.Path = ""
		Me.ctConnection.PathVisible = True
		Me.ctConnection.ProjectExtension = Global.ZENMEFEN.BIxPress.UI.My.Resources.CommonFiles.PROJECT_EXT
		Me.ctConnection.RecentFileSystemPath = Nothing
		Me.ctConnection.RecentMSDBPath = Global.ZENMEFEN.BIxPress.UI.My.Resources.CommonFiles.PROJECT_DEFAULTMSDB
		Me.ctConnection.RecentProjectPath = Nothing
		Me.ctConnection.RecentSolutionPath = Nothing
		Me.ctConnection.RecentSSISStorePath = Global.ZENMEFEN.BIxPress.UI.My.Resources.CommonFiles.PROJECT_DEFAULTSSISSTORE
		Me.ctConnection.Recursive = False
		Me.ctConnection.RecursiveVisible = False
		Me.ctConnection.Server = ""
		Me.ctConnection.ShowDatabase = False
		Me.ctConnection.ShowNewDatabase = False
		Me.ctConnection.Size = New System.Drawing.Size(381, 85)
		Me.ctConnection.SolutionExtension = Global.ZENMEFEN.BIxPress.UI.My.Resources.CommonFiles.SOLUTION_EXT
		Me.ctConnection.TabIndex = 120
		Me.ctConnection.UserName = ""
		Me.ctConnection.UseWinAuth = True
		Me.ctConnection.Version = ZENMEFEN.Common.WrapperGlobalDef.enumSqlVersion.SQL_V_90
		'
		'lblTotalPkgs
		'
		Me.lblTotalPkgs.BackColor = System.Drawing.SystemColors.Desktop
		Me.lblTotalPkgs.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblTotalPkgs.Font = New System.Drawing.Font(My.Resources.CommonFont, 8.25!, System.Drawing.FontStyle.Bold)
		Me.lblTotalPkgs.ForeColor = System.Drawing.Color.White
		Me.lblTotalPkgs.Location = New System.Drawing.Point(113, 3)
		Me.lblTotalPkgs.Name = "lblTotalPkgs"
		Me.lblTotalPkgs.Size = New System.Drawing.Size(33, 19)
		Me.lblTotalPkgs.TabIndex = 115
		Me.lblTotalPkgs.Text = "0"
		Me.lblTotalPkgs.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'lblSelectedPkgCaption
		'
		Me.lblSelectedPkgCaption.Appearance.Font = New System.Drawing.Font(My.Resources.CommonFont, 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblSelectedPkgCaption.Appearance.Options.UseFont = True
		Me.lblSelectedPkgCaption.Location = New System.Drawing.Point(1, 6)
		Me.lblSelectedPkgCaption.Name = "lblSelectedPkgCaption"
		Me.lblSelectedPkgCaption.Size = New System.Drawing.Size(106, 13)
		Me.lblSelectedPkgCaption.TabIndex = 119
		Me.lblSelectedPkgCaption.Text = "Selected packages:"
		'
		'tv
		'
		Me.tv.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.tv.CheckBoxes = True
		Me.tv.ContextMenuStrip = Me.ContextMenuStrip1
		Me.tv.Dock = System.Windows.Forms.DockStyle.Fill
		Me.tv.Location = New System.Drawing.Point(0, 0)
		Me.tv.Name = "tv"
		Me.tv.ShowRootLines = False
		Me.tv.Size = New System.Drawing.Size(385, 134)
		Me.tv.TabIndex = 0
		'
		'ContextMenuStrip1
		'
		Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuReload, Me.mnuViewSelectedPackages, Me.ToolStripSeparator1, Me.mnuCopy, Me.mnuPaste, Me.mnuCut, Me.mnuDelete, Me.ToolStripSeparator2, Me.mnuAddUnder, Me.mnuAddFolderSibling, Me.mnuOpenExplorer})
		Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
		Me.ContextMenuStrip1.Size = New System.Drawing.Size(228, 214)
		'
		'mnuReload
		'
		Me.mnuReload.Image = CType(resources.GetObject("mnuReload.Image"), System.Drawing.Image)
		Me.mnuReload.Name = "mnuReload"
		Me.mnuReload.ShortcutKeys = System.Windows.Forms.Keys.F5
		Me.mnuReload.Size = New System.Drawing.Size(227, 22)
		Me.mnuReload.Text = "Reload"
		'
		'mnuViewSelectedPackages
		'
		Me.mnuViewSelectedPackages.Image = Global.ZENMEFEN.BIxPress.UI.My.Resources.Resources.img_vs
		Me.mnuViewSelectedPackages.Name = "mnuViewSelectedPackages"
		Me.mnuViewSelectedPackages.Size = New System.Drawing.Size(227, 22)
		Me.mnuViewSelectedPackages.Text = "View Selected Packages"
		'
		'ToolStripSeparator1
		'
		Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
		Me.ToolStripSeparator1.Size = New System.Drawing.Size(224, 6)
		'
		'mnuCopy
		'
		Me.mnuCopy.Image = CType(resources.GetObject("mnuCopy.Image"), System.Drawing.Image)
		Me.mnuCopy.Name = "mnuCopy"
		Me.mnuCopy.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
		Me.mnuCopy.Size = New System.Drawing.Size(227, 22)
		Me.mnuCopy.Text = "Copy"
		'
		'mnuPaste
		'
		Me.mnuPaste.Image = CType(resources.GetObject("mnuPaste.Image"), System.Drawing.Image)
		Me.mnuPaste.Name = "mnuPaste"
		Me.mnuPaste.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
		Me.mnuPaste.Size = New System.Drawing.Size(227, 22)
		Me.mnuPaste.Text = "Paste"
		'
		'mnuCut
		'
		Me.mnuCut.Image = CType(resources.GetObject("mnuCut.Image"), System.Drawing.Image)
		Me.mnuCut.Name = "mnuCut"
		Me.mnuCut.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
		Me.mnuCut.Size = New System.Drawing.Size(227, 22)
		Me.mnuCut.Text = "Cut"
		'
		'mnuDelete
		'
		Me.mnuDelete.Image = CType(resources.GetObject("mnuDelete.Image"), System.Drawing.Image)
		Me.mnuDelete.Name = "mnuDelete"
		Me.mnuDelete.ShortcutKeys = System.Windows.Forms.Keys.Delete
		Me.mnuDelete.Size = New System.Drawing.Size(227, 22)
		Me.mnuDelete.Text = "Delete"
		'
		'ToolStripSeparator2
		'
		Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
		Me.ToolStripSeparator2.Size = New System.Drawing.Size(224, 6)
		'
		'mnuAddUnder
		'
		Me.mnuAddUnder.Image = CType(resources.GetObject("mnuAddUnder.Image"), System.Drawing.Image)
		Me.mnuAddUnder.Name = "mnuAddUnder"
		Me.mnuAddUnder.Size = New System.Drawing.Size(227, 22)
		Me.mnuAddUnder.Text = "Add New Folder Under Selected"
		'
		'mnuAddFolderSibling
		'
		Me.mnuAddFolderSibling.Image = CType(resources.GetObject("mnuAddFolderSibling.Image"), System.Drawing.Image)
		Me.mnuAddFolderSibling.Name = "mnuAddFolderSibling"
		Me.mnuAddFolderSibling.Size = New System.Drawing.Size(227, 22)
		Me.mnuAddFolderSibling.Text = "Add New Folder at Same Level"
		'
		'mnuOpenExplorer
		'
		Me.mnuOpenExplorer.Image = Global.ZENMEFEN.BIxPress.UI.My.Resources.Resources.img_open
		Me.mnuOpenExplorer.Name = "mnuOpenExplorer"
		Me.mnuOpenExplorer.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.E), System.Windows.Forms.Keys)
		Me.mnuOpenExplorer.Size = New System.Drawing.Size(227, 22)
		Me.mnuOpenExplorer.Text = "Open in Explorer"
		'
		'SplitContainerControl1
		'
		Me.SplitContainerControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
				   Or System.Windows.Forms.AnchorStyles.Left) _
				   Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.SplitContainerControl1.FixedPanel = DevExpress.XtraEditors.SplitFixedPanel.Panel2
		Me.SplitContainerControl1.Horizontal = False
		Me.SplitContainerControl1.Location = New System.Drawing.Point(4, 173)
		Me.SplitContainerControl1.Name = "SplitContainerControl1"
		Me.SplitContainerControl1.Panel1.Controls.Add(Me.pnlLoadingMsg)
		Me.SplitContainerControl1.Panel1.Controls.Add(Me.tv)
		Me.SplitContainerControl1.Panel1.Text = "Reports"
		Me.SplitContainerControl1.Panel2.Controls.Add(Me.ToolStrip1)
		Me.SplitContainerControl1.Panel2.Controls.Add(Me.lstSelectedPackagesList)
		Me.SplitContainerControl1.Panel2.Controls.Add(Me.lblSelectedPkgCaption)
		Me.SplitContainerControl1.Panel2.Controls.Add(Me.lblTotalPkgs)
		Me.SplitContainerControl1.Panel2.Text = "Panel2"
		Me.SplitContainerControl1.Size = New System.Drawing.Size(389, 237)
		Me.SplitContainerControl1.SplitterPosition = 93
		Me.SplitContainerControl1.TabIndex = 121
		Me.SplitContainerControl1.Text = "SplitContainerControl1"
		'
		'ToolStrip1
		'
		Me.ToolStrip1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
				   Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.ToolStrip1.AutoSize = False
		Me.ToolStrip1.BackColor = System.Drawing.Color.Transparent
		Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.None
		Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
		Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdToolRemove, Me.cmdToolRemoveAll, Me.ToolStripSeparator6, Me.cmdToolSortAsc, Me.cmdToolSortDesc, Me.cmdToolViewPackages})
		Me.ToolStrip1.Location = New System.Drawing.Point(151, 2)
		Me.ToolStrip1.Name = "ToolStrip1"
		Me.ToolStrip1.Size = New System.Drawing.Size(237, 23)
		Me.ToolStrip1.TabIndex = 121
		Me.ToolStrip1.Text = "ToolStrip1"
		'
		'cmdToolRemove
		'
		Me.cmdToolRemove.BackColor = System.Drawing.Color.Transparent
		Me.cmdToolRemove.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.cmdToolRemove.Enabled = False
		Me.cmdToolRemove.Image = CType(resources.GetObject("cmdToolRemove.Image"), System.Drawing.Image)
		Me.cmdToolRemove.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.cmdToolRemove.Name = "cmdToolRemove"
		Me.cmdToolRemove.Size = New System.Drawing.Size(23, 20)
		Me.cmdToolRemove.Text = "Remove"
		Me.cmdToolRemove.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.cmdToolRemove.ToolTipText = "Remove selected package(s)"
		'
		'cmdToolRemoveAll
		'
		Me.cmdToolRemoveAll.BackColor = System.Drawing.Color.Transparent
		Me.cmdToolRemoveAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.cmdToolRemoveAll.Enabled = False
		Me.cmdToolRemoveAll.Image = CType(resources.GetObject("cmdToolRemoveAll.Image"), System.Drawing.Image)
		Me.cmdToolRemoveAll.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.cmdToolRemoveAll.Name = "cmdToolRemoveAll"
		Me.cmdToolRemoveAll.Size = New System.Drawing.Size(23, 20)
		Me.cmdToolRemoveAll.Text = "Remove all"
		Me.cmdToolRemoveAll.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.cmdToolRemoveAll.ToolTipText = "Remove all package(s)"
		'
		'ToolStripSeparator6
		'
		Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
		Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 23)
		'
		'cmdToolSortAsc
		'
		Me.cmdToolSortAsc.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.cmdToolSortAsc.Enabled = False
		Me.cmdToolSortAsc.Image = CType(resources.GetObject("cmdToolSortAsc.Image"), System.Drawing.Image)
		Me.cmdToolSortAsc.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.cmdToolSortAsc.Name = "cmdToolSortAsc"
		Me.cmdToolSortAsc.Size = New System.Drawing.Size(23, 20)
		Me.cmdToolSortAsc.Text = "Add"
		Me.cmdToolSortAsc.ToolTipText = "Sort ascending"
		'
		'cmdToolSortDesc
		'
		Me.cmdToolSortDesc.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.cmdToolSortDesc.Enabled = False
		Me.cmdToolSortDesc.Image = CType(resources.GetObject("cmdToolSortDesc.Image"), System.Drawing.Image)
		Me.cmdToolSortDesc.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.cmdToolSortDesc.Name = "cmdToolSortDesc"
		Me.cmdToolSortDesc.Size = New System.Drawing.Size(23, 20)
		Me.cmdToolSortDesc.Text = "Delete"
		Me.cmdToolSortDesc.ToolTipText = "Sort descending"
		'
		'cmdToolViewPackages
		'
		Me.cmdToolViewPackages.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.cmdToolViewPackages.Enabled = False
		Me.cmdToolViewPackages.Image = Global.ZENMEFEN.BIxPress.UI.My.Resources.Resources.img_vs
		Me.cmdToolViewPackages.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.cmdToolViewPackages.Name = "cmdToolViewPackages"
		Me.cmdToolViewPackages.Size = New System.Drawing.Size(23, 20)
		Me.cmdToolViewPackages.Text = "View Packages"
		Me.cmdToolViewPackages.ToolTipText = "View selected package(s)"
		'
		'lstSelectedPackagesList
		'
		Me.lstSelectedPackagesList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
				   Or System.Windows.Forms.AnchorStyles.Left) _
				   Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lstSelectedPackagesList.HorizontalScrollbar = True
		Me.lstSelectedPackagesList.Location = New System.Drawing.Point(-1, 25)
		Me.lstSelectedPackagesList.Name = "lstSelectedPackagesList"
		Me.lstSelectedPackagesList.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
		Me.lstSelectedPackagesList.Size = New System.Drawing.Size(387, 65)
		Me.lstSelectedPackagesList.TabIndex = 0
		'
		'ctPkgLocation
		'
		Me.ctPkgLocation.Appearance.Font = New System.Drawing.Font(My.Resources.CommonFont, 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.ctPkgLocation.Appearance.Options.UseFont = True
		Me.ctPkgLocation.Location = New System.Drawing.Point(9, 24)
		Me.ctPkgLocation.LocationType = ZENMEFEN.Common.WrapperGlobalDef.enumConnectionLocationType.FILESYSTEM
		Me.ctPkgLocation.Name = "ctPkgLocation"
		Me.ctPkgLocation.ShowFileSystem = True
		Me.ctPkgLocation.ShowSQLServer = True
		Me.ctPkgLocation.ShowSSISProject = False
		Me.ctPkgLocation.ShowSSISStore = True
		Me.ctPkgLocation.ShowVSSolution = False
		Me.ctPkgLocation.Size = New System.Drawing.Size(257, 21)
		Me.ctPkgLocation.TabIndex = 0
		'
		'lblCaption
		'
		Me.lblCaption.BackColor = System.Drawing.Color.Gray
		Me.lblCaption.Dock = System.Windows.Forms.DockStyle.Top
		Me.lblCaption.Font = New System.Drawing.Font(My.Resources.CommonFont, 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblCaption.ForeColor = System.Drawing.Color.White
		Me.lblCaption.Location = New System.Drawing.Point(0, 0)
		Me.lblCaption.Name = "lblCaption"
		Me.lblCaption.Size = New System.Drawing.Size(400, 21)
		Me.lblCaption.TabIndex = 122
		Me.lblCaption.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'SSISPackageExplorer
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.Controls.Add(Me.lblCaption)
		Me.Controls.Add(Me.SplitContainerControl1)
		Me.Controls.Add(Me.ctPkgLocation)
		Me.Controls.Add(Me.GroupBox1)
		Me.Controls.Add(Me.ToolStrip2)
		Me.Controls.Add(Me.txtSelectedPath)
		Me.Controls.Add(Me.Label5)
		Me.Controls.Add(Me.Label6)
		Me.Name = "SSISPackageExplorer"
		Me.Size = New System.Drawing.Size(400, 441)
		Me.pnlLoadingMsg.ResumeLayout(False)
		Me.ToolStrip2.ResumeLayout(False)
		Me.ToolStrip2.PerformLayout()
		Me.GroupBox1.ResumeLayout(False)
		Me.pnlFileSys.ResumeLayout(False)
		Me.pnlFileSys.PerformLayout()
		CType(Me.rgRemoteFileSystem.Properties, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.chkUseRemotePath.Properties, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.cmbRemoteDrive.Properties, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtSharedFolder.Properties, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtRemoteServer.Properties, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ContextMenuStrip1.ResumeLayout(False)
		CType(Me.SplitContainerControl1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.SplitContainerControl1.ResumeLayout(False)
		Me.ToolStrip1.ResumeLayout(False)
		Me.ToolStrip1.PerformLayout()
		CType(Me.lstSelectedPackagesList, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub

End Class
