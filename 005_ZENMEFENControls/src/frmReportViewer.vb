' Declares a Windows Forms window for viewing reports, and it also acts as a package wizard
' through the IPackageWizard interface. Its controls let the user pick a report, set a date range
' and trend options, filter by execution attributes, choose a database connection, and refresh the
' view on a timer. Private fields hold state that is kept between calls: the catalog table, the
' splitter position, busy and initialized flags, the chosen report, the connection and settings
' objects, and wizard page options. Several string fields get their values from the resource
' string table when an instance is created.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmReportViewer
    Inherits System.Windows.Forms.Form
    Implements ZENMEFEN.Common.IPackageWizard

    'Required by the Windows Form Designer
    Private _components As System.ComponentModel.IContainer
    ''' <summary>
    ''' These Friend WithEvents fields are the controls placed on the form, and WithEvents lets
    ''' Handles clauses attach to their events. Renaming a field breaks any handler that refers to
    ''' it.
    ''' </summary>
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents pnlParametersTop As System.Windows.Forms.Panel
    Friend WithEvents cmdShowHideParameters As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbReports As System.Windows.Forms.ComboBox
    Friend WithEvents pnlParametersBottom As System.Windows.Forms.Panel
    Friend WithEvents picDown As System.Windows.Forms.PictureBox
    Friend WithEvents picUp As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' The start and end pickers together set the date range that a report covers.
    ''' </summary>
    Friend WithEvents dtEnd As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents dtStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmbTrendInterval As System.Windows.Forms.ComboBox
    Friend WithEvents cmbExecStatus As System.Windows.Forms.ComboBox
    Friend WithEvents lblParaTrendColCount As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents updownTrendColCount As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label11 As System.Windows.Forms.Label
    ''' <summary>
    ''' Each filter text box pairs with the label declared just before it.
    ''' </summary>
    Friend WithEvents txtFilterDataObject As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtFilterCatalogName As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtFilterPackageName As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtFilterDataSource As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cmbShowConnStr As System.Windows.Forms.ComboBox
    Friend WithEvents cmbShowSqlStatement As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents PwReportViewer1 As PWReportViewer
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdViewReport As System.Windows.Forms.Button
    Friend WithEvents Label13 As System.Windows.Forms.Label
    ''' <summary>
    ''' This button reloads the database list in the combo box below, and lblRuleDBLoading is the
    ''' label shown next to it.
    ''' </summary>
    Friend WithEvents cmdRuleLoggingEventHandlerRefreshDBList As System.Windows.Forms.Button
    Friend WithEvents lblRuleDBLoading As System.Windows.Forms.Label
    Friend WithEvents cmbRuleLoggingEventHandlerDatabase As System.Windows.Forms.ComboBox
    Friend WithEvents Label38 As System.Windows.Forms.Label
    ''' <summary>
    ''' The Windows authentication check box sits alongside the user name and password boxes.
    ''' </summary>
    Friend WithEvents chkRuleLoggingEventHandlerUseWinAuth As System.Windows.Forms.CheckBox
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents txtRuleLoggingEventHandlerPassword As System.Windows.Forms.TextBox
    Friend WithEvents txtRuleLoggingEventHandlerUserName As System.Windows.Forms.TextBox
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents txtRuleLoggingEventHandlerServer As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Together with chkAutoRefresh and Timer1, this sets the automatic refresh, where the up-down
    ''' value is the interval.
    ''' </summary>
    Friend WithEvents updownRefreshInterval As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents chkAutoRefresh As System.Windows.Forms.CheckBox
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents cmdResetPara As System.Windows.Forms.Button
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtFilterMachineName As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmbPackageExecutionMode As System.Windows.Forms.ComboBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtFilterPackageExecutionAcct As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents cmdPurgeHistory As System.Windows.Forms.Button
    Friend WithEvents chkAutoHide As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' Field initializers run before the constructor body, so these resource reads finish before
    ''' InitializeComponent creates any controls.
    ''' </summary>
    Private _hostState As Object = Resources2.StringTable.ReadText9798Len72()
    Private _defaultCatalog As String = CStr(Resources2.StringTable.ReadText2250Len14())
    Private _catalogTable As System.Data.DataTable
    Private _savedSplitterDistance As Integer
    Private _isBusy As Boolean
    Private _isInitialized As Boolean
    ''' <summary>
    ''' Each form instance creates its own execution monitor when it is constructed.
    ''' </summary>
    Private _executionMonitor As SSISOpsExecutionMonitor = New SSISOpsExecutionMonitor
    Private _selectedReport As String
    Private _promptForParametersOnLoad As Boolean
    Private _raiseMissingObjectEvent As Boolean
    Public Event MissingObjects As MissingObjectsEventHandler
    ''' <summary>
    ''' These two events satisfy the interface's cancel and finish events, so a wizard host that
    ''' subscribes through the interface receives them from this form.
    ''' </summary>
    Public Event CancelClick As ZENMEFEN.Common.IPackageWizard.CancelClickEventHandler Implements ZENMEFEN.Common.IPackageWizard.CancelClick
    Public Event FinishClick As ZENMEFEN.Common.IPackageWizard.FinishClickEventHandler Implements ZENMEFEN.Common.IPackageWizard.FinishClick
    Private _appSettings As ZENMEFEN.Common.IAppSettings
    Private _connectionInfo As ZENMEFEN.Common.ConnectionInfo
    Private _showWelcomePage As Boolean
    Private _showPackageSelectionPage As Boolean
    Private _showSummaryPage As Boolean
    Private _sqlVersion As ZENMEFEN.Common.WrapperGlobalDef.enumSqlVersion
    Private _currentHelpTopic As String = CStr(Resources2.StringTable.ReadText7680Len44())

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' When disposing is False the call comes from finalization, and other managed objects must
        ' not be touched then. The Nothing check handles a form that has no component container.
        If disposing AndAlso _components IsNot Nothing Then
            _components.Dispose()
        End If
        ' The base Dispose runs in both cases, so the form's own window resources are released
        ' even when disposing is False.
        MyBase.Dispose(disposing)
    End Sub

End Class
