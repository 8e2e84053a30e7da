' Hosts a wizard control that copies packages between a source and a target package explorer and
' keeps the user's deployment options between runs. Settings come in through the AppSettings
' setter, which calls SetActionPara to load the stored ArgDeploy into the controls and both
' explorers while m_Loading holds back change handlers. They go back out through GetActionPara and
' GetWizardAction, which SaveSettings stores. Setting Version to a non-None value while no engine
' exists builds the engine and gives its tools instance to both explorers, so Version must be set
' before a transfer button is used. Events from that tools instance drive ProgressIndicator1, the
' time and size labels and the text log.
Imports ZENMEFEN.Common
Imports System.IO

Public Class DeploymentFrameworkWizard
    Inherits DevExpress.XtraEditors.XtraUserControl
    Implements IPackageWizard

    ''' <summary>
    ''' Resource-held file name, combined with the application path to form the log file that
    ''' LogEvent appends to and ClearLog deletes; it is declared As Object, so each use passes it
    ''' through CStr.
    ''' </summary>
    Private m_LogFileName As Object = My.Resources.frm_deployment_wizard_Log_TXT
    Private m_SelectedNode As DevExpress.XtraTreeList.Nodes.TreeListNode

    ''' <summary>
    ''' Both stay Nothing until InitEngine runs; m_TransferSSIS holds the engine's tools instance in
    ''' a WithEvents field so the TransferSSIS_* handlers receive its events.
    ''' </summary>
    Private WithEvents _Engine As IPackageManagerFramework
    Private WithEvents m_TransferSSIS As ISSISTools

    ''' <summary>
    ''' One clipboard instance, given to both explorers in InitDefaultValues and passed to every
    ''' TransferPackages call, so the two panes share copy state.
    ''' </summary>
    Private WithEvents m_SSISClipboard As New ZENMEFEN.Common.ClipboardManager
    ''' <summary>
    ''' True while the constructor or SetActionPara fills controls; radioGroup_SelectedIndexChanged
    ''' checks it so EnableDisableCtrl runs once at the end of loading instead of on every
    ''' programmatic change.
    ''' </summary>
    Private m_Loading As Boolean
    Private m_Initializing As Boolean

    Private m_AppSettings As IAppSettings

    Public Event CancelClick As ZENMEFEN.Common.IPackageWizard.CancelClickEventHandler Implements IPackageWizard.CancelClick
    Public Event FinishClick As ZENMEFEN.Common.IPackageWizard.FinishClickEventHandler Implements IPackageWizard.FinishClick

    Private m_ShowWelcomePage As Boolean
    Private m_ShowPackageSelectionPage As Boolean
    Private m_ShowSummaryPage As Boolean

    Private m_Version As WrapperGlobalDef.enumSqlVersion

    ''' <summary>
    ''' Reset by TransferSSIS_OnProcessStart; the start time feeds the elapsed-time label, and the
    ''' size adds up the kilobyte counts from OnBytesTransferred.
    ''' </summary>
    Private m_DeployStartTime As DateTime

    Private m_DeployTranSize As Double
    ''' <summary>
    ''' Defaults to True, so LogEvent writes to the log file unless a caller turns it off.
    ''' </summary>
    Private m_LogToAppLogFile As Boolean = True

    Private m_CloseAfterProcess As Boolean

    Private m_Helptopic As String = My.Resources.DeploymentFrameworkWizard_txt

    Public Sub New()
        Try
            ' m_Loading stays True until the Finally, so handlers fired while the designer
            ' controls and defaults are set up do nothing; any exception during construction is
            ' swallowed.
            m_Loading = True
            'This call is required by the Windows Form Designer.
            InitializeComponent()

            'Add any initialization after the InitializeComponent() call.
            Intitall()
            ' AppSettings has not been assigned yet, so DeployConfigSettings is Nothing here and
            ' both explorers get Nothing until GetActionPara assigns the real object.
            InitDefaultValues()
        Catch ex As Exception
        Finally
            m_Loading = False
        End Try
    End Sub


#Region "Private Methods"

    ''' <summary>
    ''' Both explorers share one Try, so if the source explorer throws, the target explorer is left
    ''' uninitialized and no error is shown.
    ''' </summary>
    Private Sub Intitall()
        'initialize SSIS Control Display
        Try
            InitSSISPackageExplorer(sourceSSISExplorer)
            InitSSISPackageExplorer(targetSSISExplorer)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Gives an explorer the shared progress indicator and the three shared transfer buttons, so
    ''' either pane can update the same progress display and button states.
    ''' </summary>
    Public Sub InitSSISPackageExplorer(ByVal tvExp As SSISPackageExplorer)
        tvExp.ProgressIndicator = ProgressIndicator1
        tvExp.ctConnection.ProgressIndicator = ProgressIndicator1
        tvExp.StopButton = cmdToolsTransferSSISStop
        tvExp.LeftToRightButton = cmdToolsTransferSSISLeftToRightStart
        tvExp.RightToLeftButton = cmdToolsTransferSSISRightToLeftStart
    End Sub

    Private Sub InitDefaultValues()
        Try

            sourceSSISExplorer.SSISClipboard = m_SSISClipboard
            targetSSISExplorer.SSISClipboard = m_SSISClipboard

            sourceSSISExplorer.DeployConfigSettings = Me.DeployConfigSettings
            targetSSISExplorer.DeployConfigSettings = Me.DeployConfigSettings


            ' Deleting the log here means each wizard instance starts with an empty log file.
            ClearLog()
        Catch ex As Exception
            BIxPressUtil.ShowErrorMessage(My.Resources.DeploymentFrameworkWizard_txt_Error_reading & ex.Message)
        End Try


    End Sub

    Public Sub ClearLog()
        Try
            ' File.Delete does not throw when the file is missing; other failures, such as a
            ' locked file, are swallowed.
            File.Delete(Path.Combine(FileFodersHelper.AppPath, CStr(m_LogFileName)))
        Catch ex As Exception
        End Try
    End Sub

#End Region




    Public Property AllowCancel() As Boolean Implements IPackageWizard.AllowCancel
        Get
            Return wpSettings2.AllowCancel
        End Get
        Set(ByVal value As Boolean)
            ' The finish button is set to the same value, so allowing cancel also enables finish,
            ' and disallowing it disables finish.
            wpSettings2.AllowCancel = value

            Try
                'Hack here to disable ok button to prevent toolbar button to take over the cancel button apperance
                Call DisableWizardFinishButton(Me.WizardControl1, value)
            Catch ex As Exception
                Debug.Print(ex.Message)
            End Try

        End Set
    End Property


    Public Property Engine() As IPackageManagerFramework Implements IPackageWizard.Engine
        Get
            Return Me._Engine
        End Get
        Set(ByVal Value As IPackageManagerFramework)
            ' Assigning here only swaps the engine reference; m_TransferSSIS and the explorers'
            ' PackageManagerInstance are wired only by InitEngine.
            _Engine = Value
        End Set
    End Property


    Public Property AppSettings() As IAppSettings Implements IPackageWizard.AppSettings
        Get
            Return Me.m_AppSettings
        End Get
        Set(ByVal value As IAppSettings)
            m_AppSettings = value
            ' The value must be an SSISAppSettings, or the cast throws; with Nothing the member
            ' access throws. Assigning settings reloads every control from its DeploymentSettings.
            Me.SetActionPara(CType(Me.m_AppSettings, SSISAppSettings).DeploymentSettings)
        End Set
    End Property

    Public ReadOnly Property ActionPara() As IWizardAction Implements IPackageWizard.ActionPara
        Get
            If Not Me.AppSettings Is Nothing Then
                ' Casts AppSettings to SSISAppSettings, so the same type rule as the AppSettings
                ' setter applies; with no settings, callers get Nothing.
                Return CType(Me.AppSettings, SSISAppSettings).DeploymentSettings
            Else
                Return Nothing
            End If
        End Get
    End Property

    Public ReadOnly Property DeployConfigSettings() As DeployConfiguration
        Get
            If ActionPara Is Nothing Then
                Return Nothing
            Else
                ' Assumes DeploymentSettings is an ArgDeploy; otherwise the cast throws.
                Return CType(ActionPara, ArgDeploy).DeployConfigSettings
            End If
        End Get
    End Property

    Public Property SourceLocation() As ConnectionInfo Implements IPackageWizard.SourceLocation
        Get
            Return sourceSSISExplorer.GetConnectionInfo
        End Get
        Set(ByVal Value As ConnectionInfo)
            ' A Nothing value is ignored, so loading settings that hold no saved connection keeps
            ' whatever the explorer already shows.
            If Not Value Is Nothing Then
                sourceSSISExplorer.SetConnectionInfo(Value)
            End If
        End Set
    End Property

    Public Property TargetLocation() As ConnectionInfo
        Get
            Return targetSSISExplorer.GetConnectionInfo
        End Get
        Set(ByVal Value As ConnectionInfo)
            If Not Value Is Nothing Then
                targetSSISExplorer.SetConnectionInfo(Value)
            End If
        End Set
    End Property

    Public Property SelectedPackages() As IList Implements IPackageWizard.SelectedPackages
        Get
            ' Throws when ActionPara is Nothing; the setter also requires an ArrayList, so any
            ' other IList fails the cast.
            Return CType(Me.ActionPara, ArgDeploy).SelectedPkgs
        End Get
        Set(ByVal Value As IList)
            CType(ActionPara, ArgDeploy).SelectedPkgs = CType(Value, ArrayList)
        End Set
    End Property

    ''' <summary>
    ''' Reads and writes the source explorer's live selection, unlike SelectedPackages, which is the
    ''' list stored in ArgDeploy; SelectedPackages2 does the same for the target explorer.
    ''' </summary>
    Public Property SelectedPackages1() As ArrayList
        Get
            Return sourceSSISExplorer.SelectedPackages
        End Get
        Set(ByVal Value As ArrayList)
            sourceSSISExplorer.SelectedPackages = Value
        End Set
    End Property

    Public Property SelectedPackages2() As ArrayList
        Get
            Return targetSSISExplorer.SelectedPackages
        End Get
        Set(ByVal Value As ArrayList)
            targetSSISExplorer.SelectedPackages = Value
        End Set
    End Property

    Public Property ShowWelcomePage() As Boolean Implements IPackageWizard.ShowWelcomePage
        Get
            Return m_ShowWelcomePage
        End Get
        Set(ByVal Value As Boolean)
            If m_ShowWelcomePage = Value Then Exit Property

            m_ShowWelcomePage = Value
        End Set
    End Property

    Public Property ShowPackageSelectionPage() As Boolean Implements IPackageWizard.ShowPackageSelectionPage
        Get
            Return m_ShowPackageSelectionPage
        End Get
        Set(ByVal Value As Boolean)
            If m_ShowPackageSelectionPage = Value Then Exit Property

            m_ShowPackageSelectionPage = Value
        End Set
    End Property

    Public Property ShowSummaryPage() As Boolean Implements IPackageWizard.ShowSummaryPage
        Get
            Return m_ShowSummaryPage
        End Get
        Set(ByVal Value As Boolean)
            If m_ShowSummaryPage = Value Then Exit Property

            m_ShowSummaryPage = Value
        End Set
    End Property

    Public Property Version() As WrapperGlobalDef.enumSqlVersion Implements IPackageWizard.Version
        Get
            Return m_Version
        End Get
        Set(ByVal value As WrapperGlobalDef.enumSqlVersion)
            ' The engine is built only once, by the first non-None version that differs from the
            ' current one while _Engine is Nothing; later changes update only m_Version, and the
            ' engine and explorers keep the version they were built with.
            If _Engine Is Nothing AndAlso m_Version <> value AndAlso value <> WrapperGlobalDef.enumSqlVersion.None Then
                Call InitEngine(value)
            End If
            m_Version = value
        End Set
    End Property


    ''' <summary>
    ''' Reads the WizardControl's non-public finishButton field through reflection and sets its
    ''' Enabled to bCheck, so True enables the button. If the field is not found, GetValue throws,
    ''' which is why every caller wraps this in Try.
    ''' </summary>
    Private Sub DisableWizardFinishButton(ByVal b As DevExpress.XtraWizard.WizardControl, ByVal bCheck As Boolean)


        Dim fieldInfo As System.Reflection.FieldInfo = GetType(DevExpress.XtraWizard.WizardControl).GetField("finishButton", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)

        Dim finishButton As DevExpress.XtraWizard.WizardButton = DirectCast(fieldInfo.GetValue(b), DevExpress.XtraWizard.WizardButton)

        finishButton.Enabled = bCheck
    End Sub

    ''' <summary>
    ''' Builds the object that SaveSettings stores. It first refreshes DeployConfigSettings from the
    ''' controls through GetActionPara, then copies each explorer's selection, last paths and
    ''' connection, plus the log option, into the same ArgDeploy that ActionPara exposes.
    ''' </summary>
    Private Function GetWizardAction() As IWizardAction
        Dim oArgDeploy As ArgDeploy

        oArgDeploy = CType(ActionPara, ArgDeploy)

        If oArgDeploy Is Nothing Then Return Nothing

        Call GetActionPara()

        oArgDeploy.SelectedPkgsListItems1 = sourceSSISExplorer.SelectedPackages
        oArgDeploy.LastSelectedFilePath1 = sourceSSISExplorer.LastSelectedFilePath
        oArgDeploy.LastSelectedSSISPath1 = sourceSSISExplorer.LastSelectedSSISPath
        oArgDeploy.SelectedPkgsListItems2 = targetSSISExplorer.SelectedPackages
        oArgDeploy.LastSelectedFilePath2 = targetSSISExplorer.LastSelectedFilePath
        oArgDeploy.LastSelectedSSISPath2 = targetSSISExplorer.LastSelectedSSISPath

        oArgDeploy.ShowLogAfterTransfer = chkAutoShowProcessLog.Checked
        oArgDeploy.SelectedPkgSrcConnInfo = Me.SourceLocation
        oArgDeploy.SelectedPkgDestConnInfo = Me.TargetLocation

        'save MRU Servers
        CType(Me.AppSettings, SSISAppSettings).MRUServers = BIObjectConnection.MRUServers

        Return oArgDeploy
    End Function

    ''' <summary>
    ''' Moves control values into DeployConfigSettings, the reverse of SetActionPara; a new option
    ''' must be added to both methods or it will not round-trip.
    ''' </summary>
    Private Function GetActionPara() As DeployConfiguration
        Dim oArgDeploy As ArgDeploy

        oArgDeploy = CType(ActionPara, ArgDeploy)

        If oArgDeploy Is Nothing Then Return Nothing

        oArgDeploy.DeployConfigSettings.CopyPackages = Me.chkCopyPackages.Checked
        oArgDeploy.DeployConfigSettings.CopyConfigFiles = Me.chkCopyConfigFiles.Checked
        oArgDeploy.DeployConfigSettings.ChangeConfigValues = Me.chkChangeConfigValue.Checked
        oArgDeploy.DeployConfigSettings.ChangeConfigPath = Me.chkChangeConfigPath.Checked
        oArgDeploy.DeployConfigSettings.NewConfigPath = Me.txtNewConfigPath.Text
        oArgDeploy.DeployConfigSettings.ChangeCheckPointPath = Me.chkChangeCheckPointPath.Checked
        oArgDeploy.DeployConfigSettings.NewCheckPointPath = Me.txtNewCheckPointPath.Text

        Call GetActionPara_FileSysCred(oArgDeploy)


        oArgDeploy.DeployConfigSettings.ChangePackageProtectionLevel = Me.chkChangeProtectionLevel.Checked
        oArgDeploy.DeployConfigSettings.NewPackageProtectionLevel = Me.ctPackageProtectionLevel.ProtectionLevel
        oArgDeploy.DeployConfigSettings.NewPackageProtectionPassword = Me.ctPackageProtectionLevel.ProtectionPassword

        ' SelectedIndex is cast straight to enumOverwriteOption, so combo item order must match
        ' the enum values; with no selection, index -1 becomes an enum value of -1.
        oArgDeploy.DeployConfigSettings.OverWriteOptionForConfig = CType(Me.cmbOverwriteOptionForConfig.SelectedIndex, WrapperGlobalDef.enumOverwriteOption)
        oArgDeploy.DeployConfigSettings.OverWriteOptionForPackage = CType(Me.cmbOverwriteOptionForPackages.SelectedIndex, WrapperGlobalDef.enumOverwriteOption)


        ' Reassigned every time because the explorers may still hold the Nothing they received in
        ' the constructor.
        sourceSSISExplorer.DeployConfigSettings = oArgDeploy.DeployConfigSettings
        targetSSISExplorer.DeployConfigSettings = oArgDeploy.DeployConfigSettings

        Return oArgDeploy.DeployConfigSettings
    End Function



    ''' <summary>
    ''' Loads a stored ArgDeploy into the controls and both explorers; a Nothing argument is
    ''' ignored.
    ''' </summary>
    Private Sub SetActionPara(ByVal oArgDeploy As ArgDeploy)
        If oArgDeploy Is Nothing Then Exit Sub
        m_Loading = True
        Try
            ' Explorers are marked uninitialized during the load and restored in Finally, even
            ' when loading throws.
            sourceSSISExplorer.Initialized = False
            targetSSISExplorer.Initialized = False

            ' Version is applied first, which may build the engine and set the explorers' version
            ' before their selections and connections are assigned.
            Me.Version = oArgDeploy.Version

            If Not oArgDeploy.SelectedPkgsListItems1 Is Nothing Then
                SelectedPackages1 = oArgDeploy.SelectedPkgsListItems1
            End If
            If Not oArgDeploy.SelectedPkgsListItems2 Is Nothing Then
                SelectedPackages2 = oArgDeploy.SelectedPkgsListItems2
            End If

            'load deploy settings
            If Not oArgDeploy.DeployConfigSettings Is Nothing Then
                chkCopyPackages.Checked = oArgDeploy.DeployConfigSettings.CopyPackages
                chkCopyConfigFiles.Checked = oArgDeploy.DeployConfigSettings.CopyConfigFiles
                chkChangeConfigValue.Checked = oArgDeploy.DeployConfigSettings.ChangeConfigValues
                chkChangeConfigPath.Checked = oArgDeploy.DeployConfigSettings.ChangeConfigPath
                txtNewConfigPath.Text = oArgDeploy.DeployConfigSettings.NewConfigPath
                chkChangeCheckPointPath.Checked = oArgDeploy.DeployConfigSettings.ChangeCheckPointPath
                txtNewCheckPointPath.Text = oArgDeploy.DeployConfigSettings.NewCheckPointPath

                SetActionPara_FileSysCred(oArgDeploy)

                chkChangeProtectionLevel.Checked = oArgDeploy.DeployConfigSettings.ChangePackageProtectionLevel
                ctPackageProtectionLevel.ProtectionLevel = oArgDeploy.DeployConfigSettings.NewPackageProtectionLevel
                ctPackageProtectionLevel.ProtectionPassword = oArgDeploy.DeployConfigSettings.NewPackageProtectionPassword

                ' Relies on the same index-to-enum match as GetActionPara, in the other direction.
                cmbOverwriteOptionForConfig.SelectedIndex = CInt(oArgDeploy.DeployConfigSettings.OverWriteOptionForConfig)
                cmbOverwriteOptionForPackages.SelectedIndex = CInt(oArgDeploy.DeployConfigSettings.OverWriteOptionForPackage)
            End If

            chkAutoShowProcessLog.Checked = oArgDeploy.ShowLogAfterTransfer

            sourceSSISExplorer.LastSelectedFilePath = oArgDeploy.LastSelectedFilePath1
            targetSSISExplorer.LastSelectedFilePath = oArgDeploy.LastSelectedFilePath2

            sourceSSISExplorer.LastSelectedSSISPath = oArgDeploy.LastSelectedSSISPath1
            targetSSISExplorer.LastSelectedSSISPath = oArgDeploy.LastSelectedSSISPath2

            SourceLocation = oArgDeploy.SelectedPkgSrcConnInfo
            TargetLocation = oArgDeploy.SelectedPkgDestConnInfo

            sourceSSISExplorer.ShowLogAfterTransfer = oArgDeploy.ShowLogAfterTransfer
            targetSSISExplorer.ShowLogAfterTransfer = oArgDeploy.ShowLogAfterTransfer

            'load MRU Servers
            BIxPressUtil.SetMRU_DevX(BIObjectConnection.MRUServers, sourceSSISExplorer.ctConnection.mruServer, 15)
            ' Both connection boxes get the same MRU list.
            BIxPressUtil.SetMRU_DevX(BIObjectConnection.MRUServers, targetSSISExplorer.ctConnection.mruServer, 15)


            ' Called once here because m_Loading kept the checkbox handler from running for each
            ' assignment above.
            EnableDisableCtrl()
        Catch ex As Exception
            BIxPressUtil.ShowErrorMessage(My.Resources.DeploymentFrameworkWizard_txt_Error_displaying & ex.Message)
        Finally
            sourceSSISExplorer.Initialized = True
            targetSSISExplorer.Initialized = True
            m_Loading = False
        End Try

    End Sub


    Public Sub GetActionPara_FileSysCred(ByVal oArg As ArgDeploy)
        Try
            If oArg Is Nothing OrElse oArg.DeployConfigSettings Is Nothing Then Return

            ' Radio index 0 means use the current credentials; any other index stores False, and
            ' EnableDisableCtrl enables the custom-credential panel only for index 1.
            oArg.DeployConfigSettings.CredUseCurrent = CBool(IIf(rgFileSysCred.SelectedIndex = 0, True, False))
            oArg.DeployConfigSettings.CredDomainName = txtCredDomainName.Text
            oArg.DeployConfigSettings.CredPassword = txtCredPassword.Text
            oArg.DeployConfigSettings.CredUserName = txtCredUserName.Text

        Catch ex As Exception
        End Try

    End Sub

    Public Sub SetActionPara_FileSysCred(ByVal oArg As ArgDeploy)
        Try
            ' No null check on oArg: a Nothing argument or DeployConfigSettings throws inside the
            ' Try and is reported through the message box below.
            If oArg.DeployConfigSettings.CredUseCurrent Then
                rgFileSysCred.SelectedIndex = 0
            Else
                rgFileSysCred.SelectedIndex = 1
            End If
            txtCredDomainName.Text = oArg.DeployConfigSettings.CredDomainName
            txtCredPassword.Text = oArg.DeployConfigSettings.CredPassword
            txtCredUserName.Text = oArg.DeployConfigSettings.CredUserName

        Catch ex As Exception
            BIxPressUtil.ShowMessage(My.Resources.DeploymentFrameworkWizard_txt_Error_setting & ex.Message, My.Resources.DeploymentFrameworkWizard_txt_Failed_to_Setting, MessageBoxButtons.OK, MessageBoxIcon.Information, Nothing)
        End Try

    End Sub


    ''' <summary>
    ''' Each dependent control follows its checkbox or radio choice; for example, unchecking
    ''' chkCopyPackages disables the package overwrite combo, and choosing radio index 0 disables
    ''' the credential panel.
    ''' </summary>
    Private Sub EnableDisableCtrl()
        Try
            pnlCredUseDifferent.Enabled = (rgFileSysCred.SelectedIndex = 1)


            cmbOverwriteOptionForPackages.Enabled = chkCopyPackages.Checked
            cmbOverwriteOptionForConfig.Enabled = chkCopyConfigFiles.Checked
            txtNewConfigPath.Enabled = chkChangeConfigPath.Checked
            txtNewCheckPointPath.Enabled = chkChangeCheckPointPath.Checked
            ctPackageProtectionLevel.Enabled = chkChangeProtectionLevel.Checked
        Catch ex As Exception

        End Try
    End Sub

    Private Sub OnCancel(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles WizardControl1.CancelClick
        Try

            ' The same CancelEventArgs is passed on, so the host can set Cancel to keep the wizard
            ' open.
            RaiseEvent CancelClick(sender, e)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Always returns True when it completes; a missing or wrongly typed AppSettings throws to the
    ''' caller instead of returning False.
    ''' </summary>
    Public Function SaveSettings() As Boolean Implements IPackageWizard.SaveSettings

        CType(Me.AppSettings, SSISAppSettings).DeploymentSettings = CType(GetWizardAction(), ArgDeploy)
        Me.AppSettings.SaveSettings(enumProfileType.SSIS)
        Return True

    End Function
    Private Sub OnFinish(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles WizardControl1.FinishClick
        Try

            RaiseEvent FinishClick(sender, e)

        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' The checkpoint path is checked before the config path, and only the first failure is
    ''' reported; with both boxes checked and both paths blank, only the checkpoint message appears.
    ''' </summary>
    Private Function ValidateChoosePath() As Boolean
        If chkChangeCheckPointPath.Checked AndAlso String.IsNullOrEmpty(txtNewCheckPointPath.Text.Trim) Then
            BIxPressUtil.ShowErrorMessage("Please type in path for new check point root folder.")
            Return False

        ElseIf chkChangeConfigPath.Checked AndAlso String.IsNullOrEmpty(txtNewConfigPath.Text.Trim) Then
            BIxPressUtil.ShowErrorMessage("Please type in path for new config root folder.")
            Return False
        End If

        Return True

    End Function

    Private Sub wiz_OnStateChanged(ByVal sender As Object, ByVal e As DevExpress.XtraWizard.WizardPageChangingEventArgs) Handles WizardControl1.SelectedPageChanging
        Try
            ' Only forward moves are checked; going back is never validated or blocked.
            If e.Direction = DevExpress.XtraWizard.Direction.Forward Then
                Dim wizNow As DevExpress.XtraWizard.WizardControl

                wizNow = e.Page.Owner


                ' e.Page is the page being moved to; arriving at the last page disables finish
                ' until a transfer completes and EnableWizardFinish enables it again.
                If wizNow.Pages.Item(wizNow.Pages.Count - 1).Name = e.Page.Name Then
                    DisableWizardFinishButton(WizardControl1, False)
                End If

                If e.Page Is wpSettings2 Then
                    If Not ValidateChoosePath() Then
                        ' Cancelling the page change keeps the user on the current page, where the
                        ' path fields can be filled in.
                        e.Cancel = True
                    Else
                        Call OnLoadSSISExplorer()
                    End If
                End If

            End If
        Catch ex As Exception
            BIxPressUtil.ShowErrorMessage(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Pushes the current options into the explorers, then reloads source and then target. A wait
    ''' form appears only when an explorer tree is still empty, so later visits reload without it.
    ''' </summary>
    Public Sub OnLoadSSISExplorer()
        Dim obj As frmWait = Nothing
        Try


            Call GetActionPara()

            If sourceSSISExplorer.tv.Nodes.Count <= 0 Then
                obj = CType(WrapperGlobalDef.ShowWaitSingleThread(My.Resources.DeploymentFrameworkWizard_txt_Loading_package, Me, True), frmWait)
            End If
            sourceSSISExplorer.OnReload_SSIS(False, Nothing)
            If targetSSISExplorer.tv.Nodes.Count <= 0 Then
                If Not obj Is Nothing Then
                    ' If the user cancelled the wait form during the source load, the target
                    ' reload is skipped; Finally still hides the form.
                    If obj.CancelFlag Then Exit Sub
                    obj.Message = My.Resources.DeploymentFrameworkWizard_txt_Deployment_Target_Explorer
                Else
                    ' No wait form is open yet, for example when the source tree was already
                    ' filled and only the target is empty, so one is created here for the target.
                    obj = CType(WrapperGlobalDef.ShowWaitSingleThread(My.Resources.DeploymentFrameworkWizard_txt_Deployment_Target_Explorer, Me, True), frmWait)
                End If
            End If
            targetSSISExplorer.OnReload_SSIS(False, Nothing)

        Catch ex As Exception
            BIxPressUtil.ShowErrorMessage(ex.Message)
        Finally
            If Not obj Is Nothing Then WrapperGlobalDef.HideWaitSingleThreaded(obj)
        End Try
    End Sub

    Private Sub InitEngine(ByVal va As WrapperGlobalDef.enumSqlVersion)
        sourceSSISExplorer.Version = va
        targetSSISExplorer.Version = va
        ' The settings engine and its transfer tools are both obtained through ReflectionHelper
        ' for the chosen version; the tools are attached before Initialize is called.
        _Engine = CType(ReflectionHelper.GetSSISHelper(va, My.Resources.PW_BIxPress_Update_SettingsManagement, True), IPackageManagerFramework)
        _Engine.SSISToolsInstance = CType(ReflectionHelper.GetSSISHelper(va, My.Resources.PW_BIxPress_SSISEngine_TransferSSIS, True), ISSISTools)
        m_TransferSSIS = _Engine.SSISToolsInstance
        _Engine.Initialize()

        sourceSSISExplorer.PackageManagerInstance = _Engine.SSISToolsInstance
        targetSSISExplorer.PackageManagerInstance = _Engine.SSISToolsInstance

        ' The custom credential dialog setup has its own Try, so a failure here leaves the engine
        ' and explorers wired. Type.GetType returns Nothing when the named type cannot be
        ' resolved.
        Try
            m_TransferSSIS.UseCustomCredDialog = True
            m_TransferSSIS.CustAuthenticationDilogType = System.Type.GetType(My.Resources.DTSAdminiDown)
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Checks in this order: tv1 has selected packages, tv2 has a selected folder node, and a
    ''' file-system tv2 does not get the password-encryption protection level. Callers swap the
    ''' arguments to check the other direction.
    ''' </summary>
    Private Function ValidateSSISExplorerContent(ByVal tv1 As SSISPackageExplorer, ByVal tv2 As SSISPackageExplorer) As Boolean
        If tv1.SelectedPackageNodes.Count <= 0 Then
            BIxPressUtil.ShowErrorMessage(My.Resources.DeploymentFrameworkWizard_txt_Select_SSIS_package)
            Return False
        ElseIf tv2.LastSelectedFolderNode Is Nothing OrElse tv2.tv.SelectedNode Is Nothing Then
            BIxPressUtil.ShowErrorMessage(My.Resources.DeploymentFrameworkWizard_txt_Select_a_folder)
            Return False
        ElseIf tv2.PackageLocation = WrapperGlobalDef.enumConnectionLocationType.FileSystem AndAlso _
        chkChangeProtectionLevel.Checked AndAlso ctPackageProtectionLevel.ProtectionLevel = WrapperGlobalDef.enumProtectionLevel.EncryptSensitiveWithPassword Then
            BIxPressUtil.ShowErrorMessage(My.Resources.DeploymentFrameworkWizard_txt_Encrypt_sensitive_data, False, My.Resources.k9)
            Return False
        Else
            Return True
        End If
    End Function


    Private Sub cmdToolsTransferSSISLeftToRightStart_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdToolsTransferSSISLeftToRightStart.Click

        Try

            ' After any click that does not throw, EnableWizardFinish runs, whether or not
            ' validation passed.
            If ValidateSSISExplorerContent(sourceSSISExplorer, targetSSISExplorer) Then
                SSISPackageExplorer.TransferPackages(sourceSSISExplorer, targetSSISExplorer, enumClipBoardAction.Copy, _
                cmdToolsTransferSSISLeftToRightStart, cmdToolsTransferSSISRightToLeftStart, cmdToolsTransferSSISStop, _
                ProgressIndicator1, Engine.SSISToolsInstance, chkAutoShowProcessLog.Checked, m_SSISClipboard, Me.DeployConfigSettings, Me.Version)
            End If
            Call EnableWizardFinish()
        Catch ex As Exception
            BIxPressUtil.ShowErrorMessage(ex.Message, True)
        Finally
            ' Stopping progress in Finally ensures the indicator is reset even when the transfer
            ' throws.
            ProgressIndicator1.StopProgress()
        End Try

    End Sub

    Private Sub cmdToolsTransferSSISRightToLeftStart_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdToolsTransferSSISRightToLeftStart.Click

        Try

            If ValidateSSISExplorerContent(targetSSISExplorer, sourceSSISExplorer) Then
                SSISPackageExplorer.TransferPackages(targetSSISExplorer, sourceSSISExplorer, enumClipBoardAction.Copy, _
                cmdToolsTransferSSISLeftToRightStart, cmdToolsTransferSSISRightToLeftStart, cmdToolsTransferSSISStop, _
                ProgressIndicator1, Engine.SSISToolsInstance, chkAutoShowProcessLog.Checked, m_SSISClipboard, Me.DeployConfigSettings, Me.Version)
            End If
            Call EnableWizardFinish()
        Catch ex As Exception
            BIxPressUtil.ShowErrorMessage(ex.Message, True)
        Finally
            ProgressIndicator1.StopProgress()
        End Try

    End Sub

    Private Sub cmdToolsTransferSSISStop_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdToolsTransferSSISStop.Click
        Try
            ' This only sets the flag on the tools instance; if no engine exists yet, the null
            ' reference is shown as an error.
            _Engine.SSISToolsInstance.StopTransfer = True
        Catch ex As Exception
            BIxPressUtil.ShowErrorMessage(ex.Message, True)
        End Try
    End Sub

#Region "Transfer SSIS Events"
    'complete
    Private Sub TransferSSIS_OnProcessComplete(ByVal sender As Object) Handles m_TransferSSIS.OnProcessComplete
        Try
            ' Fills the bar to its maximum and pumps messages so the full bar paints before
            ' progress stops; Engine_OnProcessCompleted does the same for engine events.
            ProgressIndicator1.ProgressBarValue = ProgressIndicator1.ProgressBarMax
            System.Windows.Forms.Application.DoEvents()
            ProgressIndicator1.StopProgress()
        Catch ex As Exception
        Finally
            ' Button states are restored in Finally, the reverse of TransferSSIS_OnProcessStart,
            ' so a failing progress update cannot leave the start buttons disabled.
            cmdToolsTransferSSISLeftToRightStart.Enabled = True
            cmdToolsTransferSSISRightToLeftStart.Enabled = True
            cmdToolsTransferSSISStop.Enabled = False
            System.Windows.Forms.Application.DoEvents()

        End Try

    End Sub

    Private Sub TransferSSIS_OnMessageBox(ByVal sender As Object, ByVal e As MessageBoxEventArg) Handles m_TransferSSIS.OnMessageBox
        Try
            ' The user's choice is written back into e.Result, so the tools instance can act on
            ' the answer after raising the event.
            e.Result = BIxPressUtil.ShowMessage(e.Text, e.Caption, e.Buttons, e.Icon, Nothing)

        Catch ex As Exception
        End Try
    End Sub

    Private Sub TransferSSIS_OnError(ByVal sender As Object, ByVal s As String) Handles m_TransferSSIS.OnError
        Try
            ProgressIndicator1.Message = s
            System.Windows.Forms.Application.DoEvents()
            ' Passing True makes LogEvent add the error prefix to the entry.
            Call LogEvent(s, True)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub TransferSSIS_OnProcessStart(ByVal sender As Object, ByVal ilMax As Integer) Handles m_TransferSSIS.OnProcessStart
        Try
            'Start the starttime count
            lblTransTime.Visible = True
            ' The timer and size counter restart for each process, so the labels show values for
            ' the current transfer only.
            m_DeployStartTime = Now
            m_DeployTranSize = 0
            cmdToolsTransferSSISLeftToRightStart.Enabled = False
            cmdToolsTransferSSISRightToLeftStart.Enabled = False
            cmdToolsTransferSSISStop.Enabled = True
            ' ilMax from the tools instance becomes the bar maximum, which OnProgress values are
            ' measured against.
            ProgressIndicator1.StartProgress(My.Resources.frmSSISPackageExplorer_txt_Wait_Rcvd_WMIOutputString_ProcessStart, True, True, ilMax)
        Catch ex As Exception
        Finally
        End Try

    End Sub
    Private Sub TransferSSIS_OnBytesTransferred(ByVal sender As Object, ByVal strDescription As String, ByVal bytesTxferredInKB As Integer) Handles m_TransferSSIS.OnBytesTransferred
        Try
            lblTranSize.Visible = True
            ' Sizes add up across events; two events of 120 and 30 give a total of 150 before
            ' formatting.
            m_DeployTranSize += bytesTxferredInKB
            lblTranSize.Text = FileFodersHelper.FormatSize(m_DeployTranSize)
        Catch ex As Exception
        End Try

    End Sub

    Private Sub TransferSSIS_OnInformation(ByVal sender As Object, ByVal s As String) Handles m_TransferSSIS.OnInformation
        Try
            ' Elapsed time is measured from m_DeployStartTime, so it is meaningful only after
            ' OnProcessStart has set it.
            lblTransTime.Text = StringHelper.GetTimeDiff(m_DeployStartTime, Now)
            ProgressIndicator1.Message = s
            Call LogEvent(s)

        Catch ex As Exception
        End Try
    End Sub

    Private Sub TransferSSIS_OnProgress(ByVal sender As Object, ByVal s As String, ByVal iProgress As Integer) Handles m_TransferSSIS.OnProgress
        Try
            lblTransTime.Text = StringHelper.GetTimeDiff(m_DeployStartTime, Now)
            ProgressIndicator1.ProgressBarValue = iProgress
        Catch ex As Exception
        End Try
    End Sub

    Private Function GetHostName(ByVal sServer As String) As String
        If sServer.ToUpper = "(LOCAL)" Or sServer.ToUpper = "LOCAL" Or sServer.ToUpper = "." Then
            Return My.Computer.Name
        Else
            Return sServer
        End If
    End Function

#End Region 'Transfer SSIS Event

#Region "Generic Engine Event Handlers"


    Private Sub Engine_OnProcessStart(ByVal sender As Object, ByVal Action As String, ByRef CancelRequested As Boolean, ByVal lMaximumValue As Integer, ByRef strMessage As String) Handles _Engine.OnProcessStart

    End Sub

    Private Sub Engine_OnProcessCompleted(ByVal sender As Object, ByVal Action As String, ByVal Success As Boolean) Handles _Engine.OnProcessCompleted
        Try
            ' Same completion handling as TransferSSIS_OnProcessComplete, for events raised by the
            ' engine itself.
            ProgressIndicator1.ProgressBarValue = ProgressIndicator1.ProgressBarMax
            System.Windows.Forms.Application.DoEvents()
            ProgressIndicator1.StopProgress()
        Catch ex As Exception
        Finally
            cmdToolsTransferSSISLeftToRightStart.Enabled = True
            cmdToolsTransferSSISRightToLeftStart.Enabled = True
            cmdToolsTransferSSISStop.Enabled = False
            System.Windows.Forms.Application.DoEvents()
        End Try

    End Sub

    Private Sub Engine_OnProcessError(ByVal sender As Object, ByVal strMessage As String) Handles _Engine.OnProcessError
        Try
            ProgressIndicator1.Message = strMessage
            System.Windows.Forms.Application.DoEvents()
            ' Engine errors go to the same log with the error prefix, like transfer errors.
            Call LogEvent(strMessage, True)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Engine_OnProcessInformation(ByVal sender As Object, ByVal strMessage As String) Handles _Engine.OnProcessInformation
        Try
        Catch ex As Exception
        End Try

    End Sub


    Private Sub Engine_OnProcessWarning(ByVal sender As Object, ByVal strMessage As String) Handles _Engine.OnProcessWarning
        Try
        Catch ex As Exception
        End Try

    End Sub

#End Region 'Generic Engine Event Handlers

#Region "Logging Facilities"

    Public Property LogToAppLogFile() As Boolean
        Get
            Return m_LogToAppLogFile
        End Get
        Set(ByVal Value As Boolean)
            m_LogToAppLogFile = Value
        End Set
    End Property

    ''' <summary>
    ''' Appends one line to the log file when LogToAppLogFile is True. By default the line gets a
    ''' timestamp built from resource text around Now, and an error prefix is added when bError is
    ''' set. Each line ends with vbCrLf, and any write failure is swallowed so logging never
    ''' interrupts a transfer.
    ''' </summary>
    Public Sub LogEvent(ByVal sMsg As String, Optional ByVal bError As Boolean = False, Optional ByVal bAddTimeStamp As Boolean = True)
        Try

            If Me.LogToAppLogFile Then
                Dim sMessage As String

                If bAddTimeStamp Then
                    sMessage = CStr(My.Resources.Entered_at & CStr(Now) & My.Resources.PW_BIxPress_UI_55 & IIf(bError, My.Resources.Error_ & sMsg, sMsg) & vbCrLf)
                Else
                    sMessage = CStr(IIf(bError, My.Resources.Error_ & sMsg, sMsg) & vbCrLf)
                End If

                FileFodersHelper.SaveTextToFile(sMessage, Path.Combine(FileFodersHelper.AppPath, CStr(m_LogFileName)), "", True)
            End If
        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "Control Events 1"


    ''' <summary>
    ''' One handler serves the credential radio group and all five option checkboxes, since each
    ''' change only needs the enabled states recomputed.
    ''' </summary>
    Private Sub radioGroup_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rgFileSysCred.SelectedIndexChanged, chkChangeProtectionLevel.CheckedChanged, chkCopyPackages.CheckedChanged, chkChangeCheckPointPath.CheckedChanged, chkCopyConfigFiles.CheckedChanged, chkChangeConfigPath.CheckedChanged
        Try
            If m_Loading Then Exit Sub


            EnableDisableCtrl()


        Catch ex As Exception
        End Try

    End Sub


    Private Sub chkAutoShowProcessLog_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAutoShowProcessLog.CheckedChanged
        Try
            ' Both explorers follow the checkbox straight away; SetActionPara sets them as well,
            ' because the load may run while this handler is suppressed or before the explorers
            ' are ready.
            sourceSSISExplorer.ShowLogAfterTransfer = chkAutoShowProcessLog.Checked
            targetSSISExplorer.ShowLogAfterTransfer = chkAutoShowProcessLog.Checked

        Catch ex As Exception
        End Try

    End Sub

#End Region

    Private Sub LoadSSISExplorerSettingsChanged(ByVal s As String) Handles sourceSSISExplorer.SettingsChanged, targetSSISExplorer.SettingsChanged, m_TransferSSIS.SettingsChanged
        Try
            ' Only the credentials-login setting name is handled; it reloads the credential
            ' controls from the stored ArgDeploy, and every other string is ignored.
            Select Case s
                Case My.Resources.PW_BIxPress_SSISConnection_CredentialsLogin
                    Call SetActionPara_FileSysCred(CType(ActionPara, ArgDeploy))
            End Select
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' A DeployComplete from either explorer enables the finish button again after navigation to
    ''' the last page disabled it.
    ''' </summary>
    Private Sub EnableWizardFinish() Handles sourceSSISExplorer.DeployComplete, targetSSISExplorer.DeployComplete
        Try

            Call DisableWizardFinishButton(WizardControl1, True)

        Catch ex As Exception
        End Try
    End Sub
    Private Sub ChkAllowBiDirectionalDeploy_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkAllowBiDirectionalDeploy.CheckedChanged
        Try
            ' Checkboxes on the target explorer and the right-to-left button are shown or hidden
            ' together, so the target pane can act as a source only when bidirectional deploy is
            ' checked.
            targetSSISExplorer.CheckBoxes = chkAllowBiDirectionalDeploy.Checked
            cmdToolsTransferSSISRightToLeftStart.Visible = chkAllowBiDirectionalDeploy.Checked
        Catch ex As Exception
        End Try
    End Sub

    Public Property CloseAfterProcess() As Boolean Implements IPackageWizard.CloseAfterProcess
        Get
            Return m_CloseAfterProcess
        End Get
        Set(ByVal Value As Boolean)
            m_CloseAfterProcess = Value
        End Set
    End Property

    ''' <summary>
    ''' Starts as the resource-held topic name and is stored as given, with no validation.
    ''' </summary>
    Public Property CurrentHelpTopic() As String Implements IPackageWizard.CurrentHelpTopic
        Get
            Return m_Helptopic
        End Get
        Set(ByVal Value As String)
            m_Helptopic = Value
        End Set
    End Property

End Class
