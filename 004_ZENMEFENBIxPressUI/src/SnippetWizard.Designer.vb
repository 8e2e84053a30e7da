#Region "Namespaces"

Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors
Imports System

#End Region
 
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SnippetWizard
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SnippetWizard))
        Me.WizardControl1 = New DevExpress.XtraWizard.WizardControl
        Me.wpIntro = New DevExpress.XtraWizard.WelcomeWizardPage
        Me.wpSelectItems = New DevExpress.XtraWizard.WizardPage
        Me.ucBiObjectSelection = New ZENMEFEN.BIxPress.UI.BIObjectSelection
        Me.wpSummary = New DevExpress.XtraWizard.WizardPage
        Me.ucLogViewer = New ZENMEFEN.BIxPress.UI.LogViewer
        Me.wpSelectSnippet = New DevExpress.XtraWizard.WizardPage
        Me.lblScript = New System.Windows.Forms.Label
        Me.cmbScriptLanguage = New DevExpress.XtraEditors.ComboBoxEdit
        Me.SnippetBrowser1 = New ZENMEFEN.BIxPress.UI.SnippetBrowser
        Me.wpFillParameters = New DevExpress.XtraWizard.WizardPage
        Me.SnippetParameterBrowser1 = New ZENMEFEN.BIxPress.UI.SnippetParameterBrowser
        Me.smallImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.SupportControl1 = New ZENMEFEN.BIxPress.UI.SupportControl
        CType(Me.WizardControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.WizardControl1.SuspendLayout()
        Me.wpSelectItems.SuspendLayout()
        Me.wpSummary.SuspendLayout()
        Me.wpSelectSnippet.SuspendLayout()
        CType(Me.cmbScriptLanguage.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.wpFillParameters.SuspendLayout()
        Me.SuspendLayout()
        '
        'WizardControl1
        '
        Me.WizardControl1.AllowTransitionAnimation = False
        Me.WizardControl1.Controls.Add(Me.wpIntro)
        Me.WizardControl1.Controls.Add(Me.wpSelectItems)
        Me.WizardControl1.Controls.Add(Me.wpSummary)
        Me.WizardControl1.Controls.Add(Me.wpSelectSnippet)
        Me.WizardControl1.Controls.Add(Me.wpFillParameters)
        Me.WizardControl1.HeaderImage = My.Resources.Resources.img_wiztop_snippet
        Me.WizardControl1.HelpVisible = True
        Me.WizardControl1.Image = My.Resources.Resources.img_snippet_side_banner_230x1024
        Me.WizardControl1.ImageLayout = System.Windows.Forms.ImageLayout.None
        Me.WizardControl1.ImageWidth = 230
        Me.WizardControl1.Name = "WizardControl1"
        Me.WizardControl1.Pages.AddRange(New DevExpress.XtraWizard.BaseWizardPage() {Me.wpIntro, Me.wpSelectItems, Me.wpSelectSnippet, Me.wpFillParameters, Me.wpSummary})
        Me.WizardControl1.Text = ""
        '
        'wpIntro
        '
        Me.wpIntro.IntroductionText = "BIxPress Snippet allows one to run execute script against SSIS Packages. Its simi" & _
            "lar to BIxPress Batch."
        Me.wpIntro.Name = "wpIntro"
        Me.wpIntro.Size = New System.Drawing.Size(538, 312)
        Me.wpIntro.Text = "Welcome to BIxPress Snippet Wizard"
        '
        'wpSelectItems
        '
        Me.wpSelectItems.Controls.Add(Me.ucBiObjectSelection)
        Me.wpSelectItems.DescriptionText = "Select the SSIS packages to run snippets against."
        Me.wpSelectItems.Name = "wpSelectItems"
        Me.wpSelectItems.Size = New System.Drawing.Size(768, 300)
        Me.wpSelectItems.Text = "Select objects"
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
        Me.wpSummary.Controls.Add(Me.ucLogViewer)
        Me.wpSummary.DescriptionText = "BIxPress Snippet wrote up the following summary of this wizard."
        Me.wpSummary.Name = "wpSummary"
        Me.wpSummary.Size = New System.Drawing.Size(768, 300)
        Me.wpSummary.Text = "Ready to run BIxPress Snippet"
        '
        'ucLogViewer
        '
        Me.ucLogViewer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ucLogViewer.Location = New System.Drawing.Point(0, 0)
        Me.ucLogViewer.Name = "ucLogViewer"
        Me.ucLogViewer.Size = New System.Drawing.Size(768, 300)
        Me.ucLogViewer.TabIndex = 0
        '
        'wpSelectSnippet
        '
        Me.wpSelectSnippet.Controls.Add(Me.lblScript)
        Me.wpSelectSnippet.Controls.Add(Me.cmbScriptLanguage)
        Me.wpSelectSnippet.Controls.Add(Me.SnippetBrowser1)
        Me.wpSelectSnippet.DescriptionText = "Select snippet file..."
        Me.wpSelectSnippet.Name = "wpSelectSnippet"
        Me.wpSelectSnippet.Size = New System.Drawing.Size(768, 300)
        Me.wpSelectSnippet.Text = "Select Snippet"
        '
        'lblScript
        '
        Me.lblScript.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblScript.AutoSize = True
        Me.lblScript.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblScript.ForeColor = System.Drawing.Color.Black
        Me.lblScript.Location = New System.Drawing.Point(547, 6)
        Me.lblScript.Name = "lblScript"
        Me.lblScript.Size = New System.Drawing.Size(115, 13)
        Me.lblScript.TabIndex = 5
        Me.lblScript.Text = "Script Language:"
        '
        'cmbScriptLanguage
        '
        Me.cmbScriptLanguage.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbScriptLanguage.EditValue = "C#"
        Me.cmbScriptLanguage.Location = New System.Drawing.Point(668, 3)
        Me.cmbScriptLanguage.Name = "cmbScriptLanguage"
        Me.cmbScriptLanguage.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbScriptLanguage.Properties.Items.AddRange(New Object() {"C#", "VB.Net"})
        Me.cmbScriptLanguage.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cmbScriptLanguage.Size = New System.Drawing.Size(97, 20)
        Me.cmbScriptLanguage.TabIndex = 6
        '
        'SnippetBrowser1
        '
        Me.SnippetBrowser1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SnippetBrowser1.LastSelectedPath = Nothing
        Me.SnippetBrowser1.Location = New System.Drawing.Point(0, 0)
        Me.SnippetBrowser1.Name = "SnippetBrowser1"
        Me.SnippetBrowser1.ScriptLanguage = ZENMEFEN.Common.WrapperGlobalDef.enumLanguage.CS
        Me.SnippetBrowser1.Size = New System.Drawing.Size(768, 300)
        Me.SnippetBrowser1.TabIndex = 4
        '
        'wpFillParameters
        '
        Me.wpFillParameters.Controls.Add(Me.SnippetParameterBrowser1)
        Me.wpFillParameters.DescriptionText = "Fill parameters..."
        Me.wpFillParameters.Name = "wpFillParameters"
        Me.wpFillParameters.Size = New System.Drawing.Size(768, 300)
        Me.wpFillParameters.Text = "Fill Parameters"
        '
        'SnippetParameterBrowser1
        '
        Me.SnippetParameterBrowser1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.SnippetParameterBrowser1.Location = New System.Drawing.Point(0, 0)
        Me.SnippetParameterBrowser1.Name = "SnippetParameterBrowser1"
        Me.SnippetParameterBrowser1.ScriptLanguage = ZENMEFEN.Common.WrapperGlobalDef.enumLanguage.CS
        Me.SnippetParameterBrowser1.Size = New System.Drawing.Size(768, 272)
        Me.SnippetParameterBrowser1.TabIndex = 4
        Me.SnippetParameterBrowser1.Version = ZENMEFEN.Common.WrapperGlobalDef.enumSqlVersion.None
        '
        'smallImageList
        '
        Me.smallImageList.ImageStream = CType(resources.GetObject("smallImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.smallImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.smallImageList.Images.SetKeyName(0, "")
        Me.smallImageList.Images.SetKeyName(1, "server_connect.ico")
        Me.smallImageList.Images.SetKeyName(2, "bullet_magnifier.ico")
        Me.smallImageList.Images.SetKeyName(3, "bullet_go.ico")
        Me.smallImageList.Images.SetKeyName(4, "error.ico")
        Me.smallImageList.Images.SetKeyName(5, "warning.ico")
        Me.smallImageList.Images.SetKeyName(6, "delete.ico")
        Me.smallImageList.Images.SetKeyName(7, "bullet_copy.ico")
        Me.smallImageList.Images.SetKeyName(8, "package_add.ico")
        Me.smallImageList.Images.SetKeyName(9, "info.ico")
        Me.smallImageList.Images.SetKeyName(10, "package_wrench.ico")
        Me.smallImageList.Images.SetKeyName(11, "bullet_delete.ico")
        Me.smallImageList.Images.SetKeyName(12, "bullet_add.ico")
        Me.smallImageList.Images.SetKeyName(13, "bullet_error.ico")
        Me.smallImageList.Images.SetKeyName(14, "bullet_flag_white.ico")
        Me.smallImageList.Images.SetKeyName(15, "bullet_flag_yellow.ico")
        Me.smallImageList.Images.SetKeyName(16, "bullet_flag_orange.ico")
        Me.smallImageList.Images.SetKeyName(17, "bullet_flag_red.ico")
        Me.smallImageList.Images.SetKeyName(18, "bullet_flag_black.ico")
        Me.smallImageList.Images.SetKeyName(19, "icons_2/16_02.ico")
        Me.smallImageList.Images.SetKeyName(20, "icons_2/16_06.ico")
        Me.smallImageList.Images.SetKeyName(21, "icons_2/16_03.ico")
        Me.smallImageList.Images.SetKeyName(22, "bullet_flag_black.ico")
        Me.smallImageList.Images.SetKeyName(23, "bullet_time.ico")
        Me.smallImageList.Images.SetKeyName(24, "icons_2/16_04.ico")
        Me.smallImageList.Images.SetKeyName(25, "bullet_go.ico")
        Me.smallImageList.Images.SetKeyName(26, "icons_2/32_03.ico")
        Me.smallImageList.Images.SetKeyName(27, "icons_2/16_05.ico")
        Me.smallImageList.Images.SetKeyName(28, "package_explore.ico")
        Me.smallImageList.Images.SetKeyName(29, "icons_2/16_03.ico")
        Me.smallImageList.Images.SetKeyName(30, "bullet_compile.ico")
        Me.smallImageList.Images.SetKeyName(31, "report_error.ico")
        Me.smallImageList.Images.SetKeyName(32, "icons_2/16_02.ico")
        Me.smallImageList.Images.SetKeyName(33, "bullet_flag_black")
        Me.smallImageList.Images.SetKeyName(34, "icons_2/32_04.ico")
        '
        'SupportControl1
        '
        Me.SupportControl1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.SupportControl1.Location = New System.Drawing.Point(3, 415)
        Me.SupportControl1.Name = "SupportControl1"
        Me.SupportControl1.Size = New System.Drawing.Size(235, 17)
        Me.SupportControl1.TabIndex = 12
        '
        'SnippetWizard
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.SupportControl1)
        Me.Controls.Add(Me.WizardControl1)
        Me.MinimumSize = New System.Drawing.Size(650, 421)
        Me.Name = "SnippetWizard"
        Me.Size = New System.Drawing.Size(800, 445)
        CType(Me.WizardControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.WizardControl1.ResumeLayout(False)
        Me.wpSelectItems.ResumeLayout(False)
        Me.wpSummary.ResumeLayout(False)
        Me.wpSelectSnippet.ResumeLayout(False)
        Me.wpSelectSnippet.PerformLayout()
        CType(Me.cmbScriptLanguage.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.wpFillParameters.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents WizardControl1 As DevExpress.XtraWizard.WizardControl
    Friend WithEvents wpIntro As DevExpress.XtraWizard.WelcomeWizardPage
    Friend WithEvents wpSelectItems As DevExpress.XtraWizard.WizardPage
    Friend WithEvents ucBiObjectSelection As BIObjectSelection
    Friend WithEvents wpSummary As DevExpress.XtraWizard.WizardPage
    Friend WithEvents wpSelectSnippet As DevExpress.XtraWizard.WizardPage
    Friend WithEvents ucLogViewer As ZENMEFEN.BIxPress.UI.LogViewer
    Friend WithEvents smallImageList As System.Windows.Forms.ImageList
    Friend WithEvents SnippetBrowser1 As SnippetBrowser
    Friend WithEvents wpFillParameters As DevExpress.XtraWizard.WizardPage
    Friend WithEvents SnippetParameterBrowser1 As SnippetParameterBrowser
    Friend WithEvents lblScript As System.Windows.Forms.Label
    Friend WithEvents cmbScriptLanguage As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents SupportControl1 As ZENMEFEN.BIxPress.UI.SupportControl

End Class
