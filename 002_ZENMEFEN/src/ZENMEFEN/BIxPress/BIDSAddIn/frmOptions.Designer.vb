Namespace ZENMEFEN.BIxPress.BIDSAddIn
  <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmOptions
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOptions))
        Me.XtraTabBIDSOptions = New DevExpress.XtraTab.XtraTabControl
        Me.tpPluginSettings = New DevExpress.XtraTab.XtraTabPage
        Me.BIxPressOptionsPage1 = New ZENMEFEN.BIxPress.BIDSAddIn.BIxPressOptionsPage
        Me.tpProfileSettings = New DevExpress.XtraTab.XtraTabPage
        Me.lblVistaWarning = New System.Windows.Forms.Label
        Me.cmdVistaReLaunch = New DevExpress.XtraEditors.SimpleButton
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl
        Me.lblProfilePath = New DevExpress.XtraEditors.HyperLinkEdit
        Me.chkShowVistaUACWarning = New DevExpress.XtraEditors.CheckEdit
        Me.cmdDeleteProfile = New DevExpress.XtraEditors.SimpleButton
        Me.cmdNewProfile = New DevExpress.XtraEditors.SimpleButton
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl
        Me.ddlProfileList = New DevExpress.XtraEditors.ComboBoxEdit
        Me.tpVersionCheckSettings = New DevExpress.XtraTab.XtraTabPage
        Me.cmdCheckUpdate = New DevExpress.XtraEditors.SimpleButton
        Me.lblCurVer = New DevExpress.XtraEditors.LabelControl
        Me.cmdOK = New DevExpress.XtraEditors.SimpleButton
        Me.cmdClose = New DevExpress.XtraEditors.SimpleButton
        Me.HyperLinkEdit1 = New DevExpress.XtraEditors.HyperLinkEdit
        Me.cmdRestoreDefault = New DevExpress.XtraEditors.SimpleButton
        Me.SplitContainerControl1 = New DevExpress.XtraEditors.SplitContainerControl
        Me.tvlBIDSOptions = New DevExpress.XtraTreeList.TreeList
        Me.TreeListColumn1 = New DevExpress.XtraTreeList.Columns.TreeListColumn
        Me.RepositoryItemCheckEdit2 = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
        CType(Me.XtraTabBIDSOptions, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabBIDSOptions.SuspendLayout()
        Me.tpPluginSettings.SuspendLayout()
        Me.tpProfileSettings.SuspendLayout()
        CType(Me.lblProfilePath.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkShowVistaUACWarning.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ddlProfileList.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpVersionCheckSettings.SuspendLayout()
        CType(Me.HyperLinkEdit1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainerControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerControl1.SuspendLayout()
        CType(Me.tvlBIDSOptions, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCheckEdit2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'XtraTabBIDSOptions
        '
        Me.XtraTabBIDSOptions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XtraTabBIDSOptions.Location = New System.Drawing.Point(0, 0)
        Me.XtraTabBIDSOptions.Name = "XtraTabBIDSOptions"
        Me.XtraTabBIDSOptions.SelectedTabPage = Me.tpPluginSettings
        Me.XtraTabBIDSOptions.Size = New System.Drawing.Size(465, 340)
        Me.XtraTabBIDSOptions.TabIndex = 1
        Me.XtraTabBIDSOptions.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.tpPluginSettings, Me.tpProfileSettings, Me.tpVersionCheckSettings})
        '
        'tpPluginSettings
        '
        Me.tpPluginSettings.Controls.Add(Me.BIxPressOptionsPage1)
        Me.tpPluginSettings.Name = "tpPluginSettings"
        Me.tpPluginSettings.Size = New System.Drawing.Size(456, 310)
        Me.tpPluginSettings.Text = "Plugin Management"
        '
        'BIxPressOptionsPage1
        '
        Me.BIxPressOptionsPage1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.BIxPressOptionsPage1.Location = New System.Drawing.Point(4, 4)
        Me.BIxPressOptionsPage1.Name = "BIxPressOptionsPage1"
        Me.BIxPressOptionsPage1.Size = New System.Drawing.Size(449, 302)
        Me.BIxPressOptionsPage1.TabIndex = 0
        '
        'tpProfileSettings
        '
        Me.tpProfileSettings.Controls.Add(Me.lblVistaWarning)
        Me.tpProfileSettings.Controls.Add(Me.cmdVistaReLaunch)
        Me.tpProfileSettings.Controls.Add(Me.LabelControl1)
        Me.tpProfileSettings.Controls.Add(Me.lblProfilePath)
        Me.tpProfileSettings.Controls.Add(Me.chkShowVistaUACWarning)
        Me.tpProfileSettings.Controls.Add(Me.cmdDeleteProfile)
        Me.tpProfileSettings.Controls.Add(Me.cmdNewProfile)
        Me.tpProfileSettings.Controls.Add(Me.LabelControl2)
        Me.tpProfileSettings.Controls.Add(Me.ddlProfileList)
        Me.tpProfileSettings.Name = "tpProfileSettings"
        Me.tpProfileSettings.Size = New System.Drawing.Size(456, 310)
        Me.tpProfileSettings.Text = "Profile Management"
        '
        'lblVistaWarning
        '
        Me.lblVistaWarning.ForeColor = System.Drawing.Color.Maroon
        Me.lblVistaWarning.Location = New System.Drawing.Point(15, 180)
        Me.lblVistaWarning.Name = "lblVistaWarning"
        Me.lblVistaWarning.Size = New System.Drawing.Size(430, 42)
        Me.lblVistaWarning.TabIndex = 9
        Me.lblVistaWarning.Text = "VISTA SPECIFIC: Some features may not work in ON THIS VERSION of Windows. You sho" & _
            "uld re-launch Visual Studio using the Button below if you plan to work with anyt" & _
            "hing DVSA does not support."
        '
        'cmdVistaReLaunch
        '
        Me.cmdVistaReLaunch.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.cmdVistaReLaunch.Image = CType(resources.GetObject("cmdVistaReLaunch.Image"), System.Drawing.Image)
        Me.cmdVistaReLaunch.Location = New System.Drawing.Point(18, 225)
        Me.cmdVistaReLaunch.Name = "cmdVistaReLaunch"
        Me.cmdVistaReLaunch.Size = New System.Drawing.Size(185, 23)
        Me.cmdVistaReLaunch.TabIndex = 8
        Me.cmdVistaReLaunch.Text = "Launch Visual Studio Elevated"
        '
        'LabelControl1
        '
        Me.LabelControl1.Location = New System.Drawing.Point(18, 71)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(111, 13)
        Me.LabelControl1.TabIndex = 7
        Me.LabelControl1.Text = "Current Profile Path:"
        '
        'lblProfilePath
        '
        Me.lblProfilePath.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblProfilePath.Location = New System.Drawing.Point(135, 64)
        Me.lblProfilePath.Name = "lblProfilePath"
        Me.lblProfilePath.Size = New System.Drawing.Size(310, 20)
        Me.lblProfilePath.TabIndex = 6
        '
        'chkShowVistaUACWarning
        '
        Me.chkShowVistaUACWarning.EditValue = True
        Me.chkShowVistaUACWarning.Location = New System.Drawing.Point(16, 152)
        Me.chkShowVistaUACWarning.Name = "chkShowVistaUACWarning"
        Me.chkShowVistaUACWarning.Properties.Caption = "Display Vista UAC Limist Warning Message"
        Me.chkShowVistaUACWarning.Size = New System.Drawing.Size(429, 18)
        Me.chkShowVistaUACWarning.TabIndex = 5
        '
        'cmdDeleteProfile
        '
        Me.cmdDeleteProfile.Location = New System.Drawing.Point(388, 35)
        Me.cmdDeleteProfile.Name = "cmdDeleteProfile"
        Me.cmdDeleteProfile.Size = New System.Drawing.Size(57, 23)
        Me.cmdDeleteProfile.TabIndex = 3
        Me.cmdDeleteProfile.Text = "Delete"
        Me.cmdDeleteProfile.ToolTip = "Remove currently Selected Profile from BIxPress"
        '
        'cmdNewProfile
        '
        Me.cmdNewProfile.Location = New System.Drawing.Point(325, 35)
        Me.cmdNewProfile.Name = "cmdNewProfile"
        Me.cmdNewProfile.Size = New System.Drawing.Size(57, 23)
        Me.cmdNewProfile.TabIndex = 2
        Me.cmdNewProfile.Text = "New"
        Me.cmdNewProfile.ToolTip = "Create new BIxPress Profile"
        '
        'LabelControl2
        '
        Me.LabelControl2.Location = New System.Drawing.Point(18, 45)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(100, 13)
        Me.LabelControl2.TabIndex = 1
        Me.LabelControl2.Text = "Select Active Profile:"
        '
        'ddlProfileList
        '
        Me.ddlProfileList.Location = New System.Drawing.Point(135, 38)
        Me.ddlProfileList.Name = "ddlProfileList"
        Me.ddlProfileList.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ddlProfileList.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        Me.ddlProfileList.Size = New System.Drawing.Size(184, 20)
        Me.ddlProfileList.TabIndex = 0
        '
        'tpVersionCheckSettings
        '
        Me.tpVersionCheckSettings.Controls.Add(Me.cmdCheckUpdate)
        Me.tpVersionCheckSettings.Controls.Add(Me.lblCurVer)
        Me.tpVersionCheckSettings.Name = "tpVersionCheckSettings"
        Me.tpVersionCheckSettings.Size = New System.Drawing.Size(456, 310)
        Me.tpVersionCheckSettings.Text = "Version Check"
        '
        'cmdCheckUpdate
        '
        Me.cmdCheckUpdate.Location = New System.Drawing.Point(219, 17)
        Me.cmdCheckUpdate.Name = "cmdCheckUpdate"
        Me.cmdCheckUpdate.Size = New System.Drawing.Size(101, 23)
        Me.cmdCheckUpdate.TabIndex = 3
        Me.cmdCheckUpdate.Text = "Check Now"
        '
        'lblCurVer
        '
        Me.lblCurVer.Location = New System.Drawing.Point(31, 23)
        Me.lblCurVer.Name = "lblCurVer"
        Me.lblCurVer.Size = New System.Drawing.Size(101, 13)
        Me.lblCurVer.TabIndex = 0
        Me.lblCurVer.Text = "Version: {0}"
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.Appearance.Options.UseTextOptions = True
        Me.cmdOK.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.cmdOK.Image = CType(resources.GetObject("cmdOK.Image"), System.Drawing.Image)
        Me.cmdOK.Location = New System.Drawing.Point(519, 363)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(61, 26)
        Me.cmdOK.TabIndex = 2
        Me.cmdOK.Text = "OK"
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdClose.Appearance.Options.UseTextOptions = True
        Me.cmdClose.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.cmdClose.Image = CType(resources.GetObject("cmdClose.Image"), System.Drawing.Image)
        Me.cmdClose.Location = New System.Drawing.Point(586, 363)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(64, 26)
        Me.cmdClose.TabIndex = 3
        Me.cmdClose.Text = "Close"
        '
        'HyperLinkEdit1
        '
        Me.HyperLinkEdit1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HyperLinkEdit1.EditValue = "Project Website"
        Me.HyperLinkEdit1.Location = New System.Drawing.Point(13, 364)
        Me.HyperLinkEdit1.Name = "HyperLinkEdit1"
        Me.HyperLinkEdit1.Properties.Image = CType(resources.GetObject("HyperLinkEdit1.Properties.Image"), System.Drawing.Image)
        Me.HyperLinkEdit1.Properties.ReadOnly = True
        Me.HyperLinkEdit1.Size = New System.Drawing.Size(268, 24)
        Me.HyperLinkEdit1.TabIndex = 5
        '
        'cmdRestoreDefault
        '
        Me.cmdRestoreDefault.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdRestoreDefault.Appearance.Options.UseTextOptions = True
        Me.cmdRestoreDefault.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.cmdRestoreDefault.Location = New System.Drawing.Point(422, 363)
        Me.cmdRestoreDefault.Name = "cmdRestoreDefault"
        Me.cmdRestoreDefault.Size = New System.Drawing.Size(91, 26)
        Me.cmdRestoreDefault.TabIndex = 18
        Me.cmdRestoreDefault.Text = "Reset Default"
        Me.cmdRestoreDefault.Visible = False
        '
        'SplitContainerControl1
        '
        Me.SplitContainerControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitContainerControl1.Location = New System.Drawing.Point(13, 13)
        Me.SplitContainerControl1.Name = "SplitContainerControl1"
        Me.SplitContainerControl1.Panel1.Controls.Add(Me.tvlBIDSOptions)
        Me.SplitContainerControl1.Panel1.Text = "Panel1"
        Me.SplitContainerControl1.Panel2.Controls.Add(Me.XtraTabBIDSOptions)
        Me.SplitContainerControl1.Panel2.Text = "Panel2"
        Me.SplitContainerControl1.Size = New System.Drawing.Size(644, 344)
        Me.SplitContainerControl1.SplitterPosition = 169
        Me.SplitContainerControl1.TabIndex = 19
        Me.SplitContainerControl1.Text = "SplitContainerControl1"
        '
        'tvlBIDSOptions
        '
        Me.tvlBIDSOptions.Columns.AddRange(New DevExpress.XtraTreeList.Columns.TreeListColumn() {Me.TreeListColumn1})
        Me.tvlBIDSOptions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvlBIDSOptions.Location = New System.Drawing.Point(0, 0)
        Me.tvlBIDSOptions.Name = "tvlBIDSOptions"
        Me.tvlBIDSOptions.BeginUnboundLoad()
        Me.tvlBIDSOptions.AppendNode(New Object() {Me.tpPluginSettings.Text}, -1)
        Me.tvlBIDSOptions.AppendNode(New Object() {Me.tpProfileSettings.Text}, -1)
        Me.tvlBIDSOptions.AppendNode(New Object() {Me.tpVersionCheckSettings.Text}, -1)
        Me.tvlBIDSOptions.EndUnboundLoad()
        Me.tvlBIDSOptions.OptionsBehavior.Editable = False
        Me.tvlBIDSOptions.OptionsBehavior.EnableFiltering = True
        Me.tvlBIDSOptions.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.tvlBIDSOptions.OptionsView.ShowColumns = False
        Me.tvlBIDSOptions.OptionsView.ShowIndicator = False
        Me.tvlBIDSOptions.OptionsView.ShowRoot = False
        Me.tvlBIDSOptions.OptionsView.ShowVertLines = False
        Me.tvlBIDSOptions.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemCheckEdit2})
        Me.tvlBIDSOptions.Size = New System.Drawing.Size(165, 340)
        Me.tvlBIDSOptions.TabIndex = 18
        Me.tvlBIDSOptions.TreeLineStyle = DevExpress.XtraTreeList.LineStyle.Solid
        '
        'TreeListColumn1
        '
        Me.TreeListColumn1.Caption = "OptionName"
        Me.TreeListColumn1.FieldName = "OptionName"
        Me.TreeListColumn1.MinWidth = 36
        Me.TreeListColumn1.Name = "OptionName"
        Me.TreeListColumn1.Visible = True
        Me.TreeListColumn1.VisibleIndex = 0
        Me.TreeListColumn1.Width = 366
        '
        'RepositoryItemCheckEdit2
        '
        Me.RepositoryItemCheckEdit2.AutoHeight = False
        Me.RepositoryItemCheckEdit2.Name = "RepositoryItemCheckEdit2"
        '
        'frmOptions
        '
        Me.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.Appearance.Options.UseBackColor = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(669, 401)
        Me.Controls.Add(Me.SplitContainerControl1)
        Me.Controls.Add(Me.cmdRestoreDefault)
        Me.Controls.Add(Me.HyperLinkEdit1)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdOK)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(677, 428)
        Me.Name = "frmOptions"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.Text = "BIxPress Options"
        CType(Me.XtraTabBIDSOptions, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabBIDSOptions.ResumeLayout(False)
        Me.tpPluginSettings.ResumeLayout(False)
        Me.tpProfileSettings.ResumeLayout(False)
        Me.tpProfileSettings.PerformLayout()
        CType(Me.lblProfilePath.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkShowVistaUACWarning.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddlProfileList.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpVersionCheckSettings.ResumeLayout(False)
        Me.tpVersionCheckSettings.PerformLayout()
        CType(Me.HyperLinkEdit1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SplitContainerControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerControl1.ResumeLayout(False)
        CType(Me.tvlBIDSOptions, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCheckEdit2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents XtraTabBIDSOptions As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents tpPluginSettings As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents tpProfileSettings As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents cmdOK As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents cmdClose As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents HyperLinkEdit1 As DevExpress.XtraEditors.HyperLinkEdit
    Friend WithEvents tpVersionCheckSettings As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents cmdRestoreDefault As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SplitContainerControl1 As DevExpress.XtraEditors.SplitContainerControl
    Friend WithEvents tvlBIDSOptions As DevExpress.XtraTreeList.TreeList
    Friend WithEvents TreeListColumn1 As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents RepositoryItemCheckEdit2 As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents cmdDeleteProfile As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents cmdNewProfile As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents ddlProfileList As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents lblCurVer As DevExpress.XtraEditors.LabelControl
    Friend WithEvents cmdCheckUpdate As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents BIxPressOptionsPage1 As ZENMEFEN.BIxPress.BIDSAddIn.BIxPressOptionsPage
    Friend WithEvents chkShowVistaUACWarning As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblProfilePath As DevExpress.XtraEditors.HyperLinkEdit
    Friend WithEvents cmdVistaReLaunch As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents lblVistaWarning As System.Windows.Forms.Label

End Class
End Namespace
