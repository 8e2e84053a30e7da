<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AuditingFrameworkWizard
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.WizardControl1 = New DevExpress.XtraWizard.WizardControl()
        Me.wpIntro = New DevExpress.XtraWizard.WelcomeWizardPage()
        Me.wpSelectItems = New DevExpress.XtraWizard.WizardPage()
        Me.wpAuditOptions = New DevExpress.XtraWizard.WizardPage()
        Me.wpLogging = New DevExpress.XtraWizard.WizardPage()
        Me.wpSummary = New DevExpress.XtraWizard.WizardPage()
        Me.ucBiObjectSelection = New ZENMEFEN.BIxPress.UI.BIObjectSelection()
        Me.ucLogViewer = New ZENMEFEN.BIxPress.UI.LogViewer()
        Me.chkLogWarnings = New DevExpress.XtraEditors.CheckEdit()
        Me.chkLogTaskStartStop = New DevExpress.XtraEditors.CheckEdit()
        Me.chkLogTaskTypeAndParent = New DevExpress.XtraEditors.CheckEdit()
        Me.chkLogSQLStmt = New DevExpress.XtraEditors.CheckEdit()
        Me.chkLogConnectionString = New DevExpress.XtraEditors.CheckEdit()
        Me.chkRowCountLogging = New DevExpress.XtraEditors.CheckEdit()
        Me.chkThrowException = New DevExpress.XtraEditors.CheckEdit()
        Me.chkGenerateConfigFile = New DevExpress.XtraEditors.CheckEdit()
        Me.chkOverwriteConfig = New DevExpress.XtraEditors.CheckEdit()
        Me.lblMaxIterations = New DevExpress.XtraEditors.LabelControl()
        Me.spnMaxIterations = New DevExpress.XtraEditors.SpinEdit()
        Me.lblConnectionName = New DevExpress.XtraEditors.LabelControl()
        Me.txtConnectionName = New DevExpress.XtraEditors.TextEdit()
        Me.lblConfigPath = New DevExpress.XtraEditors.LabelControl()
        Me.txtConfigPath = New DevExpress.XtraEditors.TextEdit()
        Me.cmdBrowseConfigPath = New DevExpress.XtraEditors.SimpleButton()
        Me.WizardControl1.SuspendLayout()
        Me.SuspendLayout()
        '
        'WizardControl1
        '
        Me.WizardControl1.AllowTransitionAnimation = False
        Me.WizardControl1.Controls.Add(Me.wpIntro)
        Me.WizardControl1.Controls.Add(Me.wpSelectItems)
        Me.WizardControl1.Controls.Add(Me.wpAuditOptions)
        Me.WizardControl1.Controls.Add(Me.wpLogging)
        Me.WizardControl1.Controls.Add(Me.wpSummary)
        Me.WizardControl1.HeaderImage = My.Resources.Resources.img_wiztop_audit
        Me.WizardControl1.Image = My.Resources.Resources.img_auditing_side_banner_230x1024
        Me.WizardControl1.ImageLayout = System.Windows.Forms.ImageLayout.None
        Me.WizardControl1.ImageWidth = 230
        Me.WizardControl1.Name = "WizardControl1"
        Me.WizardControl1.Pages.AddRange(New DevExpress.XtraWizard.BaseWizardPage() {Me.wpIntro, Me.wpSelectItems, Me.wpAuditOptions, Me.wpLogging, Me.wpSummary})
        Me.WizardControl1.Text = ""
        '
        'wpIntro
        '
        Me.wpIntro.IntroductionText = "This wizard adds the auditing framework (event handlers, variables, tasks and the logging connection) to SSIS packages, or removes it."
        Me.wpIntro.Name = "wpIntro"
        Me.wpIntro.Text = "Welcome to the Auditing Framework Wizard"
        '
        'wpSelectItems
        '
        Me.wpSelectItems.Controls.Add(Me.ucBiObjectSelection)
        Me.wpSelectItems.DescriptionText = "Select the SSIS packages to audit."
        Me.wpSelectItems.Name = "wpSelectItems"
        Me.wpSelectItems.Size = New System.Drawing.Size(768, 300)
        Me.wpSelectItems.Text = "Select objects"
        '
        'wpAuditOptions
        '
        Me.wpAuditOptions.Controls.Add(Me.chkLogWarnings)
        Me.wpAuditOptions.Controls.Add(Me.chkLogTaskStartStop)
        Me.wpAuditOptions.Controls.Add(Me.chkLogTaskTypeAndParent)
        Me.wpAuditOptions.Controls.Add(Me.chkLogSQLStmt)
        Me.wpAuditOptions.Controls.Add(Me.chkLogConnectionString)
        Me.wpAuditOptions.Controls.Add(Me.chkRowCountLogging)
        Me.wpAuditOptions.Controls.Add(Me.chkThrowException)
        Me.wpAuditOptions.Controls.Add(Me.lblMaxIterations)
        Me.wpAuditOptions.Controls.Add(Me.spnMaxIterations)
        Me.wpAuditOptions.DescriptionText = "Choose what the auditing framework logs."
        Me.wpAuditOptions.Name = "wpAuditOptions"
        Me.wpAuditOptions.Size = New System.Drawing.Size(768, 300)
        Me.wpAuditOptions.Text = "Audit options"
        '
        'wpLogging
        '
        Me.wpLogging.Controls.Add(Me.lblConnectionName)
        Me.wpLogging.Controls.Add(Me.txtConnectionName)
        Me.wpLogging.Controls.Add(Me.lblConfigPath)
        Me.wpLogging.Controls.Add(Me.txtConfigPath)
        Me.wpLogging.Controls.Add(Me.cmdBrowseConfigPath)
        Me.wpLogging.Controls.Add(Me.chkGenerateConfigFile)
        Me.wpLogging.Controls.Add(Me.chkOverwriteConfig)
        Me.wpLogging.DescriptionText = "Choose the logging connection and the configuration file."
        Me.wpLogging.Name = "wpLogging"
        Me.wpLogging.Size = New System.Drawing.Size(768, 300)
        Me.wpLogging.Text = "Logging"
        '
        'wpSummary
        '
        Me.wpSummary.Controls.Add(Me.ucLogViewer)
        Me.wpSummary.DescriptionText = "Press Start to run the auditing framework on the packages below."
        Me.wpSummary.Name = "wpSummary"
        Me.wpSummary.Size = New System.Drawing.Size(768, 300)
        Me.wpSummary.Text = "Ready to run"
        Me.wpSummary.AllowNext = False
        '
        'ucBiObjectSelection
        '
        Me.ucBiObjectSelection.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ucBiObjectSelection.Name = "ucBiObjectSelection"
        Me.ucBiObjectSelection.TabIndex = 0
        '
        'ucLogViewer
        '
        Me.ucLogViewer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ucLogViewer.Name = "ucLogViewer"
        Me.ucLogViewer.TabIndex = 0
        '
        'chkLogWarnings
        '
        Me.chkLogWarnings.Location = New System.Drawing.Point(12, 12)
        Me.chkLogWarnings.Name = "chkLogWarnings"
        Me.chkLogWarnings.Properties.Caption = "Log warnings"
        Me.chkLogWarnings.Size = New System.Drawing.Size(400, 19)
        Me.chkLogWarnings.TabIndex = 0
        '
        'chkLogTaskStartStop
        '
        Me.chkLogTaskStartStop.Location = New System.Drawing.Point(12, 38)
        Me.chkLogTaskStartStop.Name = "chkLogTaskStartStop"
        Me.chkLogTaskStartStop.Properties.Caption = "Log task start and end"
        Me.chkLogTaskStartStop.Size = New System.Drawing.Size(400, 19)
        Me.chkLogTaskStartStop.TabIndex = 1
        '
        'chkLogTaskTypeAndParent
        '
        Me.chkLogTaskTypeAndParent.Location = New System.Drawing.Point(12, 64)
        Me.chkLogTaskTypeAndParent.Name = "chkLogTaskTypeAndParent"
        Me.chkLogTaskTypeAndParent.Properties.Caption = "Log task type and parent container"
        Me.chkLogTaskTypeAndParent.Size = New System.Drawing.Size(400, 19)
        Me.chkLogTaskTypeAndParent.TabIndex = 2
        '
        'chkLogSQLStmt
        '
        Me.chkLogSQLStmt.Location = New System.Drawing.Point(12, 90)
        Me.chkLogSQLStmt.Name = "chkLogSQLStmt"
        Me.chkLogSQLStmt.Properties.Caption = "Log SQL statements"
        Me.chkLogSQLStmt.Size = New System.Drawing.Size(400, 19)
        Me.chkLogSQLStmt.TabIndex = 3
        '
        'chkLogConnectionString
        '
        Me.chkLogConnectionString.Location = New System.Drawing.Point(12, 116)
        Me.chkLogConnectionString.Name = "chkLogConnectionString"
        Me.chkLogConnectionString.Properties.Caption = "Log connection strings"
        Me.chkLogConnectionString.Size = New System.Drawing.Size(400, 19)
        Me.chkLogConnectionString.TabIndex = 4
        '
        'chkRowCountLogging
        '
        Me.chkRowCountLogging.Location = New System.Drawing.Point(12, 142)
        Me.chkRowCountLogging.Name = "chkRowCountLogging"
        Me.chkRowCountLogging.Properties.Caption = "Log row counts"
        Me.chkRowCountLogging.Size = New System.Drawing.Size(400, 19)
        Me.chkRowCountLogging.TabIndex = 5
        '
        'chkThrowException
        '
        Me.chkThrowException.Location = New System.Drawing.Point(12, 168)
        Me.chkThrowException.Name = "chkThrowException"
        Me.chkThrowException.Properties.Caption = "Stop the package on an audit error"
        Me.chkThrowException.Size = New System.Drawing.Size(400, 19)
        Me.chkThrowException.TabIndex = 6
        Me.lblMaxIterations.Location = New System.Drawing.Point(14, 197)
        Me.lblMaxIterations.Name = "lblMaxIterations"
        Me.lblMaxIterations.Text = "Loop iterations to log:"
        Me.spnMaxIterations.Location = New System.Drawing.Point(160, 194)
        Me.spnMaxIterations.Name = "spnMaxIterations"
        Me.spnMaxIterations.Properties.MaxValue = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.spnMaxIterations.Size = New System.Drawing.Size(80, 20)
        Me.lblConnectionName.Location = New System.Drawing.Point(14, 15)
        Me.lblConnectionName.Name = "lblConnectionName"
        Me.lblConnectionName.Text = "Logging connection name:"
        Me.txtConnectionName.Location = New System.Drawing.Point(170, 12)
        Me.txtConnectionName.Name = "txtConnectionName"
        Me.txtConnectionName.Size = New System.Drawing.Size(300, 20)
        Me.lblConfigPath.Location = New System.Drawing.Point(14, 41)
        Me.lblConfigPath.Name = "lblConfigPath"
        Me.lblConfigPath.Text = "Configuration file folder:"
        Me.txtConfigPath.Location = New System.Drawing.Point(170, 38)
        Me.txtConfigPath.Name = "txtConfigPath"
        Me.txtConfigPath.Size = New System.Drawing.Size(300, 20)
        Me.cmdBrowseConfigPath.Location = New System.Drawing.Point(476, 37)
        Me.cmdBrowseConfigPath.Name = "cmdBrowseConfigPath"
        Me.cmdBrowseConfigPath.Size = New System.Drawing.Size(30, 22)
        Me.cmdBrowseConfigPath.Text = "..."
        Me.chkGenerateConfigFile.Location = New System.Drawing.Point(12, 70)
        Me.chkGenerateConfigFile.Name = "chkGenerateConfigFile"
        Me.chkGenerateConfigFile.Properties.Caption = "Generate the configuration file"
        Me.chkGenerateConfigFile.Size = New System.Drawing.Size(400, 19)
        Me.chkOverwriteConfig.Location = New System.Drawing.Point(12, 96)
        Me.chkOverwriteConfig.Name = "chkOverwriteConfig"
        Me.chkOverwriteConfig.Properties.Caption = "Overwrite an existing configuration file"
        Me.chkOverwriteConfig.Size = New System.Drawing.Size(400, 19)
        '
        'AuditingFrameworkWizard
        '
        Me.Controls.Add(Me.WizardControl1)
        Me.Name = "AuditingFrameworkWizard"
        Me.Size = New System.Drawing.Size(800, 450)
        Me.WizardControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WizardControl1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents WizardControl1 As DevExpress.XtraWizard.WizardControl
    Friend WithEvents wpIntro As DevExpress.XtraWizard.WelcomeWizardPage
    Friend WithEvents wpSelectItems As DevExpress.XtraWizard.WizardPage
    Friend WithEvents wpAuditOptions As DevExpress.XtraWizard.WizardPage
    Friend WithEvents wpLogging As DevExpress.XtraWizard.WizardPage
    Friend WithEvents wpSummary As DevExpress.XtraWizard.WizardPage
    Friend WithEvents ucBiObjectSelection As ZENMEFEN.BIxPress.UI.BIObjectSelection
    Friend WithEvents ucLogViewer As ZENMEFEN.BIxPress.UI.LogViewer
    Friend WithEvents chkLogWarnings As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkLogTaskStartStop As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkLogTaskTypeAndParent As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkLogSQLStmt As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkLogConnectionString As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkRowCountLogging As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkThrowException As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkGenerateConfigFile As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkOverwriteConfig As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents lblMaxIterations As DevExpress.XtraEditors.LabelControl
    Friend WithEvents spnMaxIterations As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents lblConnectionName As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtConnectionName As DevExpress.XtraEditors.TextEdit
    Friend WithEvents lblConfigPath As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtConfigPath As DevExpress.XtraEditors.TextEdit
    Friend WithEvents cmdBrowseConfigPath As DevExpress.XtraEditors.SimpleButton
End Class
