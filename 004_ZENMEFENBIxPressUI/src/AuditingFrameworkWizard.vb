Imports ZENMEFEN.Common
Imports ZENMEFEN.Common.WrapperGlobalDef

''' <summary>
''' Wizard that adds the auditing framework to the selected SSIS packages, or removes it when
''' ArgAudit.RemoveFlag is set. Pages: welcome, package selection, audit options, logging options,
''' summary/run (the LogViewer sends the audit action to the engine for each package).
''' </summary>
Public Class AuditingFrameworkWizard
    Inherits DevExpress.XtraEditors.XtraUserControl
    Implements IPackageWizard

    ''' <summary>
    ''' Set either through Engine, which stores the object as given, or by LoadEngine, which also
    ''' wires up its tools, initializes it and registers this wizard with the log viewer; it stays
    ''' Nothing until one of these runs.
    ''' </summary>
    Private WithEvents _Engine As IPackageManagerFramework
    Private m_AppSettings As IAppSettings
    Private m_ShowWelcomePage As Boolean
    Private m_ShowPackageSelectionPage As Boolean
    Private m_ShowSummaryPage As Boolean
    ''' <summary>
    ''' Starts at None, so only the first assignment of another version through the Version property
    ''' can trigger LoadEngine.
    ''' </summary>
    Private m_Version As WrapperGlobalDef.enumSqlVersion = enumSqlVersion.None
    Private m_HelpTopic As String = "BIxPress_Auditing.htm"

    ''' <summary>
    ''' Both events are raised from the WizardControl1 handlers below. FinishClick is also raised
    ''' after a successful run when close-on-success is checked, and then it passes Nothing as the
    ''' event arguments.
    ''' </summary>
    Public Event CancelClick(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Implements IPackageWizard.CancelClick
    Public Event FinishClick(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Implements IPackageWizard.FinishClick

    Public Sub New()
        InitializeComponent()
    End Sub

#Region "IPackageWizard"

    ''' <summary>
    ''' The value lives on the summary page. Setting it also enables or disables the Finish button;
    ''' if that button update fails, the error is only printed to the debug output and the
    ''' assignment still takes effect.
    ''' </summary>
    Public Property AllowCancel() As Boolean Implements IPackageWizard.AllowCancel
        Get
            Return wpSummary.AllowCancel
        End Get
        Set(ByVal value As Boolean)
            wpSummary.AllowCancel = value
            Try
                BIxPressUtil.SetFinishButtonState(Me.WizardControl1, value)
            Catch ex As Exception
                Debug.Print(ex.Message)
            End Try
        End Set
    End Property

    ''' <summary>
    ''' Unlike LoadEngine, this setter neither initializes the engine nor calls
    ''' ucLogViewer.SetCaller. Storing an engine here also stops the Version setter from loading
    ''' another one.
    ''' </summary>
    Public Property Engine() As IPackageManagerFramework Implements IPackageWizard.Engine
        Get
            Return _Engine
        End Get
        Set(ByVal value As IPackageManagerFramework)
            _Engine = value
        End Set
    End Property

    ''' <summary>
    ''' Assigning settings pushes their audit options into the pages at once, which can change
    ''' Version and so load the engine. An AuditSettings of Nothing leaves the pages as they are.
    ''' </summary>
    Public Property AppSettings() As IAppSettings Implements IPackageWizard.AppSettings
        Get
            Return m_AppSettings
        End Get
        Set(ByVal value As IAppSettings)
            m_AppSettings = value
            ' The value must be an SSISAppSettings; its audit settings are loaded into the pages.
            SetCurrentConfiguration(CType(m_AppSettings, SSISAppSettings).AuditSettings)
        End Set
    End Property

    ''' <summary>
    ''' Reads AuditSettings from the settings on each call, and returns Nothing while no AppSettings
    ''' are assigned.
    ''' </summary>
    Public ReadOnly Property ActionPara() As IWizardAction Implements IPackageWizard.ActionPara
        Get
            If AppSettings Is Nothing Then Return Nothing
            Return CType(AppSettings, SSISAppSettings).AuditSettings
        End Get
    End Property

    ''' <summary>
    ''' The getter reads the connection currently entered in the selection control. The setter
    ''' ignores Nothing and sets the location type before it hands over the connection.
    ''' </summary>
    Public Property SourceLocation() As ConnectionInfo Implements IPackageWizard.SourceLocation
        Get
            Return Me.ucBiObjectSelection.ucConnection.GetConnection()
        End Get
        Set(ByVal value As ConnectionInfo)
            If value IsNot Nothing Then
                Me.ucBiObjectSelection.ucLocation.LocationType = value.ConnectionLocationType
                Me.ucBiObjectSelection.ucConnection.SetConnection(value)
            End If
        End Set
    End Property

    Public Property SelectedPackages() As IList Implements IPackageWizard.SelectedPackages
        Get
            Return Me.ucBiObjectSelection.ucItemSelection.SelectedPackages
        End Get
        Set(ByVal value As IList)
            Me.ucBiObjectSelection.ucItemSelection.SelectedPackages = value
        End Set
    End Property

    Public Property ShowWelcomePage() As Boolean Implements IPackageWizard.ShowWelcomePage
        Get
            Return m_ShowWelcomePage
        End Get
        Set(ByVal value As Boolean)
            m_ShowWelcomePage = value
        End Set
    End Property

    Public Property ShowPackageSelectionPage() As Boolean Implements IPackageWizard.ShowPackageSelectionPage
        Get
            Return m_ShowPackageSelectionPage
        End Get
        Set(ByVal value As Boolean)
            m_ShowPackageSelectionPage = value
        End Set
    End Property

    Public Property ShowSummaryPage() As Boolean Implements IPackageWizard.ShowSummaryPage
        Get
            Return m_ShowSummaryPage
        End Get
        Set(ByVal value As Boolean)
            m_ShowSummaryPage = value
        End Set
    End Property

    ''' <summary>
    ''' Backed directly by the log viewer's close-on-success check box, which
    ''' ucLogViewer_ProcessCompleted reads after a run.
    ''' </summary>
    Public Property CloseAfterProcess() As Boolean Implements IPackageWizard.CloseAfterProcess
        Get
            Return Me.ucLogViewer.chkCloseOnSuccess.Checked
        End Get
        Set(ByVal value As Boolean)
            Me.ucLogViewer.chkCloseOnSuccess.Checked = value
        End Set
    End Property

    Public Property CurrentHelpTopic() As String Implements IPackageWizard.CurrentHelpTopic
        Get
            Return m_HelpTopic
        End Get
        Set(ByVal value As String)
            m_HelpTopic = value
        End Set
    End Property

    ''' <summary>
    ''' The engine is created once, for the first version other than None.
    ''' </summary>
    Public Property Version() As WrapperGlobalDef.enumSqlVersion Implements IPackageWizard.Version
        Get
            Return m_Version
        End Get
        Set(ByVal value As WrapperGlobalDef.enumSqlVersion)
            ' The engine is loaded only when none exists, the value changes and the value is not
            ' None. Going from None to a real version loads it, but a later switch to another
            ' version keeps the first engine. m_Version is assigned after LoadEngine, so if
            ' loading throws, the stored version stays unchanged.
            If _Engine Is Nothing AndAlso m_Version <> value AndAlso value <> enumSqlVersion.None Then
                LoadEngine(value)
            End If
            m_Version = value
            Me.ucBiObjectSelection.ucConnection.Version = value
        End Set
    End Property

    ''' <summary>
    ''' Copies the page values into the audit action, stores it back on the settings and persists
    ''' the SSIS profile. It returns True on every path that completes, and any exception from these
    ''' calls reaches the caller.
    ''' </summary>
    Public Function SaveSettings() As Boolean Implements IPackageWizard.SaveSettings
        CType(AppSettings, SSISAppSettings).AuditSettings = CType(GetCurrentConfiguration(), ArgAudit)
        AppSettings.SaveSettings(enumProfileType.SSIS)
        Return True
    End Function

#End Region

#Region "Settings"

    ''' <summary>
    ''' Both helpers are created by reflection for the given version. The tools instance is assigned
    ''' before Initialize runs, and the log viewer gets this wizard as its caller only after the
    ''' engine is ready.
    ''' </summary>
    Private Sub LoadEngine(ByVal iVersion As WrapperGlobalDef.enumSqlVersion)
        _Engine = CType(ReflectionHelper.GetSSISHelper(iVersion, My.Resources.PW_BIxPress_Update_SettingsManagement, True), IPackageManagerFramework)
        _Engine.SSISToolsInstance = CType(ReflectionHelper.GetSSISHelper(iVersion, My.Resources.PW_BIxPress_SSISEngine_TransferSSIS, True), ISSISTools)
        _Engine.Initialize()
        Me.ucLogViewer.SetCaller(Me)
    End Sub

    ''' <summary>
    ''' Version is applied first, so the engine and the connection control match it before the
    ''' source connection is set. A failure anywhere shows an error message and leaves the remaining
    ''' fields unapplied.
    ''' </summary>
    Private Sub SetCurrentConfiguration(ByVal oArg As ArgAudit)
        If oArg Is Nothing Then Return
        Try
            Me.Version = oArg.Version
            Me.SourceLocation = oArg.SelectedPkgSrcConnInfo
            If oArg.SelectedPackages IsNot Nothing Then
                ' The list is cleared only when new packages are supplied; if the action holds
                ' Nothing, the current selection stays.
                Me.ucBiObjectSelection.ItemSelectionControl.lstSelected.Items.Clear()
                Me.SelectedPackages = oArg.SelectedPackages
            End If
            chkLogWarnings.Checked = oArg.LogWarnings
            chkLogTaskStartStop.Checked = oArg.LogTaskStartStop
            chkLogTaskTypeAndParent.Checked = oArg.LogTaskTypeAndParent
            chkLogSQLStmt.Checked = oArg.LogSQLStmt
            chkLogConnectionString.Checked = oArg.LogConnectionString
            chkRowCountLogging.Checked = oArg.EnableRowCountLogging
            chkThrowException.Checked = oArg.ThrowExcepton
            spnMaxIterations.Value = oArg.MaxIterationsToLog
            chkGenerateConfigFile.Checked = oArg.GenerateConfigFile
            chkOverwriteConfig.Checked = oArg.OverwriteConfigIfExists
            txtConnectionName.Text = oArg.EHConnName
            txtConfigPath.Text = oArg.EHConfigPath
            BIxPressUtil.SetMRU_DevX(BIObjectConnection.MRUServers, Me.ucBiObjectSelection.ucConnection.mruServer, 15)
        Catch ex As Exception
            BIxPressUtil.ShowErrorMessage(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Writes every page value into the object returned by ActionPara and returns it; Version is
    ''' not written here. AppSettings must be assigned first, because ActionPara is Nothing
    ''' otherwise and the first assignment would fail.
    ''' </summary>
    Private Function GetCurrentConfiguration() As IWizardAction
        Dim oArg As ArgAudit = CType(ActionPara, ArgAudit)
        oArg.SelectedPkgSrcConnInfo = SourceLocation
        oArg.SelectedPackages = ucBiObjectSelection.ucItemSelection.SelectedPackagesAsListItems
        oArg.LogWarnings = chkLogWarnings.Checked
        oArg.LogTaskStartStop = chkLogTaskStartStop.Checked
        oArg.LogTaskTypeAndParent = chkLogTaskTypeAndParent.Checked
        oArg.LogSQLStmt = chkLogSQLStmt.Checked
        oArg.LogConnectionString = chkLogConnectionString.Checked
        oArg.EnableRowCountLogging = chkRowCountLogging.Checked
        oArg.ThrowExcepton = chkThrowException.Checked
        ' CInt rounds the spin editor's value to the nearest integer, with halves going to the
        ' even neighbour, e.g. 2.5 becomes 2.
        oArg.MaxIterationsToLog = CInt(spnMaxIterations.Value)
        oArg.GenerateConfigFile = chkGenerateConfigFile.Checked
        oArg.OverwriteConfigIfExists = chkOverwriteConfig.Checked
        oArg.EHConnName = txtConnectionName.Text
        oArg.EHConfigPath = txtConfigPath.Text
        ' Copying the most-recently-used server list into the settings is a side effect of
        ' collecting the configuration.
        CType(AppSettings, SSISAppSettings).MRUServers = BIObjectConnection.MRUServers
        Return oArg
    End Function

#End Region

#Region "Wizard events"

    Private Sub WizardControl1_CancelClick(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles WizardControl1.CancelClick
        ' Any exception thrown by a subscriber is discarded, so it never propagates back into the
        ' wizard control.
        Try
            RaiseEvent CancelClick(sender, e)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub WizardControl1_FinishClick(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles WizardControl1.FinishClick
        Try
            RaiseEvent FinishClick(sender, e)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Only forward moves are handled, keyed on the page being entered. Entering the selection page
    ''' loads the item list. The audit options page is refused while the selection fails validation.
    ''' Entering the summary collects the configuration, builds the summary and disables Finish
    ''' until ucLogViewer_ProcessCompleted enables it again.
    ''' </summary>
    Private Sub WizardControl1_SelectedPageChanging(ByVal sender As Object, ByVal e As DevExpress.XtraWizard.WizardPageChangingEventArgs) Handles WizardControl1.SelectedPageChanging
        Try
            If e.Direction = DevExpress.XtraWizard.Direction.Forward Then
                If e.Page Is Me.wpSelectItems Then
                    ucBiObjectSelection.LoadItems(False, True)
                ElseIf e.Page Is Me.wpAuditOptions Then
                    If Not Me.ucBiObjectSelection.ValidateFields() Then e.Cancel = True
                ElseIf e.Page Is Me.wpSummary Then
                    ' The settings on the pages go into the action before the summary is built.
                    GetCurrentConfiguration()
                    BIxPressUtil.LoadSummaryPage(ucBiObjectSelection, ucLogViewer)
                    BIxPressUtil.SetFinishButtonState(Me.WizardControl1, False)
                End If
            End If
        Catch ex As Exception
            BIxPressUtil.ShowErrorMessage(ex.Message)
        End Try
    End Sub

    Private Sub ucLogViewer_ProcessCompleted(ByVal sender As Object, ByVal e As ProcessStatusEventArgs) Handles ucLogViewer.ProcessCompleted
        Try
            ' Finish is enabled after every run, successful or not. Only a successful run with
            ' close-on-success checked raises FinishClick, and it passes Nothing as the event
            ' arguments, so handlers get no CancelEventArgs to read.
            BIxPressUtil.SetFinishButtonState(Me.WizardControl1, True)
            If e.Success AndAlso Me.ucLogViewer.chkCloseOnSuccess.Checked Then RaiseEvent FinishClick(sender, Nothing)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub cmdBrowseConfigPath_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdBrowseConfigPath.Click
        Try
            Dim dlg As New FolderBrowserDialog
            ' A cancelled dialog leaves the current path unchanged.
            If dlg.ShowDialog = DialogResult.OK Then txtConfigPath.Text = dlg.SelectedPath
        Catch ex As Exception
            BIxPressUtil.ShowErrorMessage(ex.Message)
        End Try
    End Sub

#End Region

End Class
