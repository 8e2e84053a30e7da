' Declares the controls and private state behind a user control that implements IPackageWizard and
' lays out its steps as a DevExpress wizard with a welcome page, an option page, an item-selection
' page, two settings pages and a summary page. The settings controls cover notification options
' (urgency, which outcomes notify, and alert filtering), email and SMTP settings, SMS recipients
' and message length, and configuration-script output. The private fields beneath them hold change
' and cancel flags, the interface's cancel and finish callbacks, application settings, and
' dependency state. Dispose here only forwards to the base class.
#Region " Imports "
Option Explicit On
Option Strict On
Imports System.ComponentModel
Imports DevExpress.XtraWizard
Imports DevExpress.XtraEditors
Imports System.Windows.Forms
Imports ZENMEFEN.Common
Imports ZENMEFEN.Common.WrapperGlobalDef
#End Region

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Public Class NotificationFrameworkWizard
    Inherits XtraUserControl
    Implements IPackageWizard

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        'Call parent method
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declared WithEvents, so Handles clauses can bind to the wizard's events; assigning another
    ''' instance to this field moves those handlers to the new object.
    ''' </summary>
    Friend WithEvents WizardControl1 As DevExpress.XtraWizard.WizardControl
    Friend WithEvents wpIntro As DevExpress.XtraWizard.WelcomeWizardPage
    Friend WithEvents wpMainOption As DevExpress.XtraWizard.WizardPage
    Friend WithEvents rgAddRemove As DevExpress.XtraEditors.RadioGroup
    Friend WithEvents wpSelectItems As DevExpress.XtraWizard.WizardPage
    ''' <summary>
    ''' BIObjectSelection, LogViewer, SSISAlertList, SMSRecepientList and SupportControl are project
    ''' types, so their fields use unqualified names resolved through the imports.
    ''' </summary>
    Friend WithEvents ucBiObjectSelection As BIObjectSelection
    Friend WithEvents wpSummary As DevExpress.XtraWizard.WizardPage
    Friend WithEvents wpSettings1 As DevExpress.XtraWizard.WizardPage

    Friend WithEvents ucLogViewer As LogViewer

    Friend WithEvents lblScript As System.Windows.Forms.Label
    Friend WithEvents chkNFGenerateConfig As System.Windows.Forms.CheckBox
    Friend WithEvents Label60 As System.Windows.Forms.Label
    ''' <summary>
    ''' The two urgency radio buttons are separate fields, so the chosen urgency is read by testing
    ''' each button's Checked state.
    ''' </summary>
    Friend WithEvents rbNFUrgencyImmidiate As System.Windows.Forms.RadioButton
    Friend WithEvents Label61 As System.Windows.Forms.Label
    Friend WithEvents rbNFUrgencyDelayed As System.Windows.Forms.RadioButton
    Friend WithEvents Label72 As System.Windows.Forms.Label
    Friend WithEvents smallImageList As System.Windows.Forms.ImageList
    Friend WithEvents chkNFNotifyOnError As System.Windows.Forms.CheckBox
    Friend WithEvents Label78 As System.Windows.Forms.Label
    Friend WithEvents Label77 As System.Windows.Forms.Label
    Friend WithEvents Label76 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents chkNFNotifyOnComplete As System.Windows.Forms.CheckBox
    Friend WithEvents chkNFNotifyOnSuccess As System.Windows.Forms.CheckBox
    Friend WithEvents chkNFNotifyOnWarning As System.Windows.Forms.CheckBox
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents ctNFFilteredAlerts As SSISAlertList
    Friend WithEvents wpSettings2 As DevExpress.XtraWizard.WizardPage
    Friend WithEvents Label63 As System.Windows.Forms.Label
    Friend WithEvents chkNFAdvancedSMTPOptions As System.Windows.Forms.CheckBox
    Friend WithEvents Label66 As System.Windows.Forms.Label
    Friend WithEvents Label68 As System.Windows.Forms.Label
    Friend WithEvents Label67 As System.Windows.Forms.Label
    Friend WithEvents Label64 As System.Windows.Forms.Label
    Friend WithEvents lblNFTestEmailMsg As System.Windows.Forms.Label
    Friend WithEvents lblNFTestSMSMsg As System.Windows.Forms.Label
    Friend WithEvents Label62 As System.Windows.Forms.Label
    Friend WithEvents Label73 As System.Windows.Forms.Label
    Friend WithEvents Label65 As System.Windows.Forms.Label
    Friend WithEvents Label69 As System.Windows.Forms.Label
    Friend WithEvents grpEmailSettings As DevExpress.XtraEditors.GroupControl
    Friend WithEvents grpSMSSettings As DevExpress.XtraEditors.GroupControl
    Friend WithEvents Label70 As System.Windows.Forms.Label
    Friend WithEvents txtNFConfigFilePath As DevExpress.XtraEditors.ButtonEdit
    Friend WithEvents cmbNFScriptLanguage As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents cmbNFOverwriteSetting As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents Label75 As System.Windows.Forms.Label
    ''' <summary>
    ''' A DevExpress SpinEdit holds its number in EditValue, unlike the TextEdit fields below, which
    ''' hold text.
    ''' </summary>
    Friend WithEvents updownNFUrgencyMaxNotifications As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtNFSMTPPort As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtNFSMTPPassword As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtNFSMTPUserName As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtNFToAddress As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtNFFromAddress As DevExpress.XtraEditors.TextEdit
    Friend WithEvents cmdNFTestEmailSettings As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents txtNFSMTPServerName As DevExpress.XtraEditors.TextEdit
    Friend WithEvents cmdNFTestSMSSettings As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents cmbNFEmailFormat As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents updownNFMaxSMSLength As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents ctNFSmsRecepientList As SMSRecepientList
    Friend WithEvents linkSMTP As DevExpress.XtraEditors.HyperLinkEdit
    Friend WithEvents lblTrialPackagesLeft As System.Windows.Forms.Label
    Friend WithEvents SupportControl1 As SupportControl

#Region " Instance Variables "
    ''' <summary>
    ''' Flags for unsaved changes and for whether Cancel should close the wizard; both default to
    ''' False until code sets them.
    ''' </summary>
    Private bChanges As Boolean
    Private bCloseOnCancel As Boolean
    ''' <summary>
    ''' These fields hold delegates of the handler types that IPackageWizard declares; each is
    ''' Nothing until a handler is assigned.
    ''' </summary>
    Private CancelClicked As IPackageWizard.CancelClickEventHandler
    Private FinishClicked As IPackageWizard.FinishClickEventHandler

    ''' <summary>
    ''' Typed by the IAppSettings interface, so any implementation can be supplied.
    ''' </summary>
    Private m_objAppSettings As IAppSettings

    'Keep track of property settings for dependent controls to manage
    'dependencies
    Private IsScheduleTemplate As Boolean
    Private hasValidConnectionString As Boolean
    Private hasUserDefinedDestinationTableName As Boolean
    ''' <summary>
    ''' Defaults to the first member of enumSqlVersion until assigned.
    ''' </summary>
    Private m_sSQLVersion As enumSqlVersion

    ''' <summary>
    ''' Nothing until assigned, so any code reading it must allow for an unset path.
    ''' </summary>
    Private m_sTrialFlagFilePath As String

    ''' <summary>
    ''' Shared, so every instance of this wizard sees the same list, created once when the type
    ''' first initializes. Because ArrayList stores Object, Option Strict On requires an explicit
    ''' cast such as CType or DirectCast whenever an item is read back as its real type.
    ''' </summary>
    Private Shared SchedulerJobs As New ArrayList
#End Region
End Class
