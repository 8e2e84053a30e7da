' Builds a DevExpress wizard that adds or removes notification settings on the packages the user
' selects, and optionally writes a notification config file. Setting AppSettings loads its
' ArgNotification into the page controls through LoadNotificationArg. GetNotificationArgs does the
' reverse, copying every control back into the object ActionPara returns. The SelectedPageChanging
' handler validates each page as it is entered, and before the summary page it stores the settings
' through UpdateSettings. SaveSettings then persists them under the SSIS profile. AppSettings must
' hold an SSISAppSettings before ActionPara, GetNotificationArgs or SaveSettings run, since each
' casts it.
Imports ZENMEFEN.Common
Imports ZENMEFEN.Common.WrapperGlobalDef
Imports System.IO
Imports System.ComponentModel
Imports ZENMEFEN.SSISCommon
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors
Imports DevExpress.XtraWizard
Imports DevExpress.XtraEditors.DXErrorProvider

Partial Public Class NotificationFrameworkWizard
    Inherits DevExpress.XtraEditors.XtraUserControl
    Implements ZENMEFEN.Common.IPackageWizard

    ''' <summary>
    ''' Set True for the whole of constructor setup, LoadNotificationArg and LoadConfigFile, and
    ''' reset in a Finally block in each.
    ''' </summary>
    Private m_bLoadingSettings As Boolean
    Private vx As Boolean
    Private m_sTestMessage As String
    ''' <summary>
    ''' Shared by every instance of the class; each constructor call adds one entry, so the list
    ''' grows by one per control created.
    ''' </summary>
    Private Shared s_Instances As New ArrayList

    Public Sub New()
        ' A WeakReference lists this control in the shared s_Instances without keeping it alive.
        s_Instances.Add(New WeakReference(Me))
        m_sTestMessage = cTestMessage
        ' Errors from InitializeComponent() or page setup are discarded, so construction always completes; Finally
        ' resets m_bLoadingSettings.
        Try
            m_bLoadingSettings = True

            InitializeComponent()

            InitNotificationSettingsPage()

        Catch ex As Exception
        Finally
            m_bLoadingSettings = False
        End Try
    End Sub

    Private Sub InitNotificationSettingsPage()
        Try
            ' Gives the config path box file-system suggestions as the user types; a failure here
            ' is ignored so page setup still finishes.
            BIxPressUtil.SetAutoCompleteMode(txtNFConfigFilePath, System.Windows.Forms.AutoCompleteSource.FileSystem, System.Windows.Forms.AutoCompleteMode.Suggest)
        Catch ex As Exception

        End Try

    End Sub


    Private Sub CenterMainOptions()
        ' Runs on entering wpMainOption and on every resize of this control, so the add/remove
        ' choice stays centred.
        ControlsHelper.CenterControl(wpMainOption, rgAddRemove)
    End Sub

#Region " IPackageWizard Implementation"

    Public Event CancelClick As ZENMEFEN.Common.IPackageWizard.CancelClickEventHandler Implements ZENMEFEN.Common.IPackageWizard.CancelClick

    Public Event FinishClick As ZENMEFEN.Common.IPackageWizard.FinishClickEventHandler Implements ZENMEFEN.Common.IPackageWizard.FinishClick

    ''' <summary>
    ''' One flag drives both the summary page's Cancel and the Next button, which is reached by
    ''' reflection; a reflection failure is only printed to the debug output.
    ''' </summary>
    Public Property AllowCancel() As Boolean Implements ZENMEFEN.Common.IPackageWizard.AllowCancel
        Get
            Return wpSummary.AllowCancel
        End Get
        Set(ByVal value As Boolean)
            wpSummary.AllowCancel = value
            Try
                SetNextButtonEnabled(WizardControl1, value)
            Catch ex As Exception
                Debug.Print(ex.Message)
            End Try
        End Set
    End Property

    ''' <summary>
    ''' Backing field _Engine is normally filled by LoadEngine, the first time Version is set to a
    ''' real version.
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
    ''' Assigning this fills the pages: LoadNotificationArg sets Version (which can load the
    ''' engine), the connection, the packages and every option control.
    ''' </summary>
    Public Property AppSettings() As ZENMEFEN.Common.IAppSettings Implements ZENMEFEN.Common.IPackageWizard.AppSettings
        Get
            Return m_objAppSettings
        End Get
        Set(ByVal value As ZENMEFEN.Common.IAppSettings)
            m_objAppSettings = value
            ' The value must be an SSISAppSettings; its notification settings are loaded into the pages.
            LoadNotificationArg(CType(m_objAppSettings, SSISAppSettings).NotificationSettings)
        End Set
    End Property

    ''' <summary>
    ''' GetNotificationArgs, rgAddRemove_SelectedIndexChanged and LoadConfigFile all write into the
    ''' object this returns; it fails if AppSettings is Nothing or not an SSISAppSettings.
    ''' </summary>
    Public ReadOnly Property ActionPara() As ZENMEFEN.Common.IWizardAction Implements ZENMEFEN.Common.IPackageWizard.ActionPara
        Get
            Return CType(AppSettings, SSISAppSettings).NotificationSettings
        End Get
    End Property

    Public Property SourceLocation() As ZENMEFEN.Common.ConnectionInfo Implements ZENMEFEN.Common.IPackageWizard.SourceLocation
        Get
            Return Me.ucBiObjectSelection.ucConnection.GetConnection()
        End Get
        Set(ByVal value As ZENMEFEN.Common.ConnectionInfo)
            ' Nothing is ignored, so loading settings without a stored connection keeps the
            ' connection currently shown; the location type is set before the connection itself.
            If value IsNot Nothing Then
                Me.ucBiObjectSelection.ucLocation.LocationType = value.ConnectionLocationType
                Me.ucBiObjectSelection.ucConnection.SetConnection(value)
            End If
        End Set
    End Property

    Public Property SelectedPackages() As System.Collections.IList Implements ZENMEFEN.Common.IPackageWizard.SelectedPackages
        Get
            Return Me.ucBiObjectSelection.ucItemSelection.SelectedPackages
        End Get
        Set(ByVal value As System.Collections.IList)
            Me.ucBiObjectSelection.ucItemSelection.SelectedPackages = value
        End Set
    End Property

    ''' <summary>
    ''' Only stored in m_ShowWelcomePage here.
    ''' </summary>
    Public Property ShowWelcomePage() As Boolean Implements ZENMEFEN.Common.IPackageWizard.ShowWelcomePage
        Get
            Return m_ShowWelcomePage
        End Get
        Set(ByVal value As Boolean)
            m_ShowWelcomePage = value
        End Set
    End Property

    ''' <summary>
    ''' Always reports True; an assigned value is discarded. ShowSummaryPage behaves the same way.
    ''' </summary>
    Public Property ShowPackageSelectionPage() As Boolean Implements IPackageWizard.ShowPackageSelectionPage
        Get
            Return True
        End Get
        Set(ByVal Value As Boolean)

        End Set
    End Property

    Public Property ShowSummaryPage() As Boolean Implements IPackageWizard.ShowSummaryPage
        Get
            Return True
        End Get
        Set(ByVal Value As Boolean)

        End Set
    End Property

    Public Property Version() As ZENMEFEN.Common.WrapperGlobalDef.enumSqlVersion Implements ZENMEFEN.Common.IPackageWizard.Version
        Get
            Return m_sSQLVersion
        End Get
        Set(ByVal value As ZENMEFEN.Common.WrapperGlobalDef.enumSqlVersion)
            ' The engine is loaded once, for the first version other than None.
            If _Engine Is Nothing AndAlso m_sSQLVersion <> value AndAlso value <> enumSqlVersion.None Then
                LoadEngine(value)
            End If
            ' Example: with no engine yet, setting SQL_V_80 calls LoadEngine(SQL_V_80); a later
            ' change to another version keeps that engine, because _Engine is no longer Nothing.
            m_sSQLVersion = value
            ' The connection control receives every assigned version, None included.
            Me.ucBiObjectSelection.ucConnection.Version = value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Reads the wizard's non-public Next button field by the name in s_buttonHandlerNextButton. If
    ''' that field is not found, fieldInfo is Nothing and GetValue throws; the AllowCancel setter
    ''' and the page-changing handler both catch this.
    ''' </summary>
    Private Sub SetNextButtonEnabled(ByVal c As WizardControl, ByVal enabled As Boolean)

        Dim hiddenButton As WizardButton
        Dim fieldInfo As System.Reflection.FieldInfo = GetType(WizardControl).GetField(s_buttonHandlerNextButton, System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic)
        hiddenButton = CType(fieldInfo.GetValue(c), WizardButton)
        hiddenButton.Enabled = enabled
    End Sub

    ''' <summary>
    ''' Fills the object ActionPara returns with the current state of every page and returns that
    ''' same object. It also copies the MRU server list into the settings on each call.
    ''' </summary>
    Private Function GetNotificationArgs() As IWizardAction
        Dim args As ArgNotification
        args = ActionPara
        args.SelectedPkgSrcConnInfo = SourceLocation

        'Notification Settings Page
        If (rgAddRemove.SelectedIndex = 0) Then
            args.RemoveFlag = False
        Else
            args.RemoveFlag = True
        End If
        args.NotifyOnError = chkNFNotifyOnError.Checked
        args.NotifyOnWarning = chkNFNotifyOnWarning.Checked
        args.NotifyOnSuccess = chkNFNotifyOnSuccess.Checked
        args.NotifyOnComplete = chkNFNotifyOnComplete.Checked


        ' DELAYED only when the delayed radio is checked; otherwise URGENT, including when neither
        ' radio is checked.
        args.SendPriorityMode = CType(IIf(rbNFUrgencyDelayed.Checked = True, enumSendPriority.DELAYED, enumSendPriority.URGENT), enumSendPriority)
        args.MaxAlertsPerExecution = Convert.ToInt32(updownNFUrgencyMaxNotifications.Value)

        If cmbNFEmailFormat.SelectedItem IsNot Nothing Then
            ' Any text other than s_HtmlFormat gives TEXT; with no selected item, EmailType keeps
            ' its previous value.
            args.EmailType = CType(IIf(cmbNFEmailFormat.SelectedItem.ToString = s_HtmlFormat, enumEmailType.html, enumEmailType.TEXT), enumEmailType)
        End If

        args.GenerateConfigFile = chkNFGenerateConfig.Checked
        args.ConfigFilePath = txtNFConfigFilePath.Text
        ' The combo's item order must follow enumOverwriteOption, because its index is cast
        ' straight to the enum; LoadNotificationArg makes the reverse assignment.
        args.OverWriteOption = CType(cmbNFOverwriteSetting.SelectedIndex(), enumOverwriteOption)
        args.SMTPServer = txtNFSMTPServerName.Text
        args.SMTPUserName = txtNFSMTPUserName.Text
        args.SMTPPassword = txtNFSMTPPassword.Text
        ' Text that is not a number, such as an emptied box in remove mode where the settings
        ' pages are hidden, keeps the previous port.
        If IsNumeric(txtNFSMTPPort.Text) Then args.SMTPPort = CInt(txtNFSMTPPort.Text)
        args.FromAddrress = txtNFFromAddress.Text
        args.ToAddrress = txtNFToAddress.Text
        ' The SMS recipients and filtered alerts are read as single strings using the
        ' NotificationHelper delimiters; LoadNotificationArg writes them back with the same
        ' delimiters.
        args.SMSAddress = ctNFSmsRecepientList.Item(NotificationHelper.NF_SMS_RECEPIENT_DEL)

        args.FilteredAlerts = ctNFFilteredAlerts.AlertList(NotificationHelper.NF_FILTERED_ALERTS_DEL)

        args.SMSMaxLength = Convert.ToInt32(updownNFMaxSMSLength.Value)
        args.SMSSelectedProvider = ctNFSmsRecepientList.SelectedProvider()

        ' Every version but Sql2000, whose combo is locked, takes the combo's choice; Sql2000, and
        ' an empty selection, give VBScript.
        If cmbNFScriptLanguage.SelectedItem IsNot Nothing Then
            If (Version <> enumSqlVersion.SQL_V_80) Then
                args.ScriptLanguage = ParseScriptLanguage(cmbNFScriptLanguage.SelectedItem.ToString())
            Else
                args.ScriptLanguage = enumLanguage.VBScript
            End If
        Else
            args.ScriptLanguage = enumLanguage.VBScript
        End If

        ' Packages are taken as list items from the selection control.
        args.SelectedPackages = ucBiObjectSelection.ucItemSelection.SelectedPackagesAsListItems

        CType(AppSettings, SSISAppSettings).MRUServers = BIObjectConnection.MRUServers

        Return args

    End Function

    ''' <summary>
    ''' True when at least one of the four notify checkboxes is ticked.
    ''' </summary>
    Private ReadOnly Property NotificationEnabled() As Boolean
        Get
            If chkNFNotifyOnError.Checked = False AndAlso _
               chkNFNotifyOnWarning.Checked = False AndAlso _
               chkNFNotifyOnSuccess.Checked = False AndAlso _
               chkNFNotifyOnComplete.Checked = False Then
                Return False
            End If
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Reverses GetNotificationArgs. A Nothing argument returns at once and leaves the controls and
    ''' m_bLoadingSettings untouched. A setter that throws stops the remaining assignments and shows
    ''' a single error message.
    ''' </summary>
    Private Sub LoadNotificationArg(ByVal notificationArg As ArgNotification)

        Dim args As ArgNotification
        args = notificationArg

        If args Is Nothing Then Return

        ' m_bLoadingSettings stays True for the whole load and is reset in Finally, even when a setter throws.
        m_bLoadingSettings = True
        Try
            '' Generic Notification Settings
            Version = args.Version
            SourceLocation = args.SelectedPkgSrcConnInfo

            If args.SelectedPackages IsNot Nothing Then
                'to prevent duplicate when user selects the same package again
                ucBiObjectSelection.ItemSelectionControl.lstSelected.Items.Clear()
                SelectedPackages = args.SelectedPackages
            End If

            If args.RemoveFlag = True Then
                rgAddRemove.SelectedIndex = 1
            Else
                rgAddRemove.SelectedIndex = 0
            End If

            chkNFNotifyOnError.Checked = args.NotifyOnError
            chkNFNotifyOnWarning.Checked = args.NotifyOnWarning
            chkNFNotifyOnSuccess.Checked = args.NotifyOnSuccess
            chkNFNotifyOnComplete.Checked = args.NotifyOnComplete

            rbNFUrgencyDelayed.Checked = (args.SendPriorityMode = enumSendPriority.DELAYED)
            ' The other radio is set explicitly to the opposite state, so exactly one of the two
            ' ends up checked.
            rbNFUrgencyImmidiate.Checked = Not rbNFUrgencyDelayed.Checked
            updownNFUrgencyMaxNotifications.Value = args.MaxAlertsPerExecution

            ' The combo is matched by the format's name, as GetNotificationArgs reads it.
            BIxPressUtil.SetComboItemByText_DevX(cmbNFEmailFormat, CStr(IIf(args.EmailType = enumEmailType.HTML, s_HtmlFormat, Resources.cEmailFormatText)), True)

            chkNFGenerateConfig.Checked = args.GenerateConfigFile
            txtNFConfigFilePath.Text = args.ConfigFilePath
            ' Mirror of the cast in GetNotificationArgs: the enum value becomes the combo index.
            cmbNFOverwriteSetting.SelectedIndex = args.OverWriteOption
            txtNFSMTPServerName.Text = args.SMTPServer
            txtNFSMTPUserName.Text = args.SMTPUserName
            txtNFSMTPPassword.Text = args.SMTPPassword
            txtNFSMTPPort.Text = CStr(args.SMTPPort)

            chkNFAdvancedSMTPOptions.Checked = args.SMTPShowAdvSetting
            lblNFTestEmailMsg.Visible = False

            txtNFToAddress.Text = args.ToAddrress
            txtNFFromAddress.Text = args.FromAddrress

            ' Empty stored lists leave the recipient and alert controls as they already are; they
            ' are not cleared.
            If Not String.IsNullOrEmpty(args.SMSAddress) Then
                ctNFSmsRecepientList.Item(NotificationHelper.NF_SMS_RECEPIENT_DEL) = args.SMSAddress
            End If

            If Not String.IsNullOrEmpty(args.FilteredAlerts) Then
                ctNFFilteredAlerts.AlertList(NotificationHelper.NF_FILTERED_ALERTS_DEL) = args.FilteredAlerts
            End If

            updownNFMaxSMSLength.Value = args.SMSMaxLength

            If args.SMSSelectedProvider IsNot Nothing Then
                ctNFSmsRecepientList.SelectedProvider = args.SMSSelectedProvider
            End If

            ' Sql2000 locks the combo on its first item. For other versions the ScriptLanguage
            ' value is used directly as the index, so the combo order must follow enumLanguage.
            If (Version = enumSqlVersion.SQL_V_80) Then
                cmbNFScriptLanguage.Enabled = False
                cmbNFScriptLanguage.SelectedIndex = 0
            Else
                cmbNFScriptLanguage.Enabled = True
                cmbNFScriptLanguage.SelectedIndex = args.ScriptLanguage
            End If

            ' A stored user name turns the advanced SMTP options on even when SMTPShowAdvSetting
            ' was False.
            If Not String.IsNullOrEmpty(txtNFSMTPUserName.Text) Then
                chkNFAdvancedSMTPOptions.Checked = True
            End If

            BIxPressUtil.SetMRU_DevX(BIObjectConnection.MRUServers, ucBiObjectSelection.ucConnection.mruServer, 15)
            ' Runs after the checkboxes are set, so the enabled state matches the loaded values.
            SetEnableDisableNFControls()
        Catch ex As Exception
            BIxPressUtil.ShowErrorMessage(cUnableToLoadSomeSettings & ex.Message, False, cErrorCaption, Nothing)
        Finally
            m_bLoadingSettings = False
        End Try


    End Sub

    ''' <summary>
    ''' The SMTP user name, password and port follow the advanced-options box; the config path and
    ''' overwrite choice follow the generate-config box.
    ''' </summary>
    Private Sub SetEnableDisableNFControls()
        ''Notification Settings Page

        txtNFSMTPUserName.Enabled = chkNFAdvancedSMTPOptions.Checked
        txtNFSMTPPassword.Enabled = chkNFAdvancedSMTPOptions.Checked
        txtNFSMTPPort.Enabled = chkNFAdvancedSMTPOptions.Checked
        txtNFConfigFilePath.Enabled = chkNFGenerateConfig.Checked
        cmbNFOverwriteSetting.Enabled = chkNFGenerateConfig.Checked


    End Sub

    ''' <summary>
    ''' Relays the wizard's cancel to subscribers; an exception thrown by a subscriber is discarded.
    ''' </summary>
    Private Sub WizardControl1_CancelClick(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles WizardControl1.CancelClick
        Try
            RaiseEvent CancelClick(sender, e)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Collects the pages, stores them in the settings and persists them. Exceptions are not caught
    ''' here, so True is only returned when every step completed.
    ''' </summary>
    Public Function SaveSettings() As Boolean Implements ZENMEFEN.Common.IPackageWizard.SaveSettings
        CType(AppSettings, SSISAppSettings).NotificationSettings = CType(GetNotificationArgs(), ArgNotification)
        AppSettings.SaveSettings(enumProfileType.SSIS)
        Return True
    End Function

    Private Sub WizardControl1_FinishClick(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles WizardControl1.FinishClick
        Try
            RaiseEvent FinishClick(sender, e)
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Remove mode hides both settings pages and sets RemoveFlag straight on the stored args; add
    ''' mode shows them again.
    ''' </summary>
    Private Sub rgAddRemove_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rgAddRemove.SelectedIndexChanged
        Try
            If rgAddRemove.SelectedIndex = 1 Then
                wpSettings1.Visible = False
                wpSettings2.Visible = False
                CType(ActionPara, ArgNotification).RemoveFlag = True
            Else
                wpSettings1.Visible = True
                wpSettings2.Visible = True
                CType(ActionPara, ArgNotification).RemoveFlag = False
            End If
        Catch ex As Exception

        End Try



    End Sub

    ''' <summary>
    ''' e.Page is the page about to be shown, so each check runs when entering a page, not when
    ''' leaving one. Items are reloaded whenever wpSelectItems is entered, in either direction.
    ''' </summary>
    Private Sub WizardControl1_SelectedPageChanging(ByVal sender As Object, ByVal e As DevExpress.XtraWizard.WizardPageChangingEventArgs) Handles WizardControl1.SelectedPageChanging
        Try

            If e.Page Is wpMainOption Then
                CenterMainOptions()
            End If

            If e.Direction = Direction.Forward Then

                Dim wiz As WizardControl = e.Page.Owner

                ' Pages are compared by Name; entering the last page disables Next.
                If wiz.Pages.Item(wiz.Pages.Count - 1).Name = e.Page.Name Then
                    SetNextButtonEnabled(WizardControl1, False)
                End If

                If e.Page Is wpSelectItems Then

                    ucBiObjectSelection.LoadItems(False, True)

                ElseIf e.Page Is wpSettings1 AndAlso Not ucBiObjectSelection.ValidateFields() Then
                    e.Cancel = True

                ElseIf e.Page Is wpSettings2 AndAlso Not ValidateNotificationSetting() Then
                    e.Cancel = True

                ElseIf e.Page Is wpSummary Then
                    ' Add mode checks the notification targets and remove mode rechecks the
                    ' selection before the summary; when the check passes, the settings are
                    ' stored.
                    If rgAddRemove.SelectedIndex = 0 AndAlso ValidateNotificationTargets() = False Then
                        e.Cancel = True
                    ElseIf rgAddRemove.SelectedIndex = 1 AndAlso ucBiObjectSelection.ValidateFields() = False Then
                        e.Cancel = True
                    Else
                        ' The result is not used. With an existing config file,
                        ' UpdateSettings(False, False) stores the args and returns False without
                        ' writing, and the page still changes.
                        UpdateSettings(False, False)
                    End If

                    If e.Cancel = False Then
                        lblTrialPackagesLeft.Text = WrapperGlobalDef.TrialLeftMsg
                        BIxPressUtil.LoadSummaryPage(ucBiObjectSelection, ucLogViewer)
                    End If

                End If
            ElseIf e.Direction = Direction.Backward Then
                If e.Page Is wpSelectItems Then
                    ucBiObjectSelection.LoadItems(False, True)

                End If
            End If

        Catch ex As Exception

            ' The page change is cancelled, so the wizard does not move on with unchecked or unsaved
            ' settings.
            e.Cancel = True
            BIxPressUtil.ShowErrorMessage(ex.Message, False, cErrorCaption, Nothing)
        End Try


    End Sub


    ''' <summary>
    ''' Loads the engine and tools helpers for the given version and initialises the engine.
    ''' Failures in those steps reach the Version setter's caller, while failures in the log viewer
    ''' and license hookups are ignored.
    ''' </summary>
    Private Sub LoadEngine(ByVal sqlVersion As WrapperGlobalDef.enumSqlVersion)
        _Engine = ReflectionHelper.GetSSISHelper(sqlVersion, s_ssisEngine, True)
        _Engine.SSISToolsInstance = ReflectionHelper.GetSSISHelper(sqlVersion, s_ssisTools, True)
        _Engine.Initialize()
        Try
            ucLogViewer.SetCaller(Me)
        Catch ex As Exception

        End Try

        Try
            CurrentLicenseInfo.AppDomainInstance.HookupEngineEvents(_Engine)
        Catch ex As Exception

        End Try

    End Sub

    Private Sub wpMainOption_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Try
            CenterMainOptions()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Checks run in a fixed order and stop at the first refusal. First a Yes/No warning when no
    ''' notification type is ticked, then the config path and its directory, the From address, the
    ''' SMTP server, and last the port.
    ''' </summary>
    Private Function ValidateNotificationSetting() As Boolean

        If Not NotificationEnabled Then
            If BIxPressUtil.ShowMessage(cWarningNotifyNoActionTaken, "", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, Nothing) = DialogResult.No Then
                Return False
            End If
        End If

        If String.IsNullOrEmpty(txtNFConfigFilePath.Text) Then
            BIxPressUtil.ShowErrorMessage(cErrorConfigFileNotSpecified, False, cValidationCaption, Nothing)
            Return False
        Else
            Dim configFile As String = txtNFConfigFilePath.Text
            ' For a bare file name such as "alerts.dtsConfig", GetDirectoryName gives an empty
            ' string, so the directory check fails. If the user agrees, CreateDirectory throws,
            ' the error is shown and False is returned.
            If Not System.IO.Directory.Exists(Path.GetDirectoryName(configFile)) Then
                Dim result As DialogResult = BIxPressUtil.ShowMessage(cErrorConfigDirectoryNoneExist1 & configFile & cErrorConfigDirectoryNoneExist2, cValidationCaption, MessageBoxButtons.YesNo, MessageBoxIcon.Stop, Nothing)
                If result = DialogResult.Yes Then
                    Try
                        Directory.CreateDirectory(Path.GetDirectoryName(configFile))
                    Catch ex As Exception
                        BIxPressUtil.ShowErrorMessage(ex.Message, False, cErrorCaption, Nothing)
                        Return False
                    End Try
                Else
                    Return False
                End If
            End If
        End If

        'validate from address
        If String.IsNullOrEmpty(txtNFFromAddress.Text) OrElse Not ZENMEFEN.Common.ValidationHelper.IsValidEmail(txtNFFromAddress.Text) Then
            BIxPressUtil.ShowErrorMessage(cNotificationNeedFromAddress, False, cValidationCaption, Nothing)
            Return False
        End If

        If String.IsNullOrEmpty(txtNFSMTPServerName.Text) Then
            BIxPressUtil.ShowErrorMessage(cNotificationNeedSMTPServer, False, cValidationCaption, Nothing)
            Return False
        End If

        ' An empty port can be replaced by cNotificationSMTPDefaultPort after a Yes answer; that
        ' text is then written into the box and checked like any other value.
        If String.IsNullOrEmpty(txtNFSMTPPort.Text) Then
            If BIxPressUtil.ShowMessage(cNotificationSMTPEmptyPort, "SMTP Port", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, Nothing) = DialogResult.No Then
                Return False
            End If
            txtNFSMTPPort.Text = cNotificationSMTPDefaultPort
        End If
        ' Only 1 to 65535 passes: "25" is accepted, while "0", "70000" and "abc" are each refused.
        If Not IsNumeric(txtNFSMTPPort.Text) OrElse CInt(txtNFSMTPPort.Text) <= 0 OrElse CInt(txtNFSMTPPort.Text) > 65535 Then
            BIxPressUtil.ShowErrorMessage(cNotificationSMTPInvalidPort, False, cValidationCaption, Nothing)
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Passes at once when no notification type is ticked; otherwise it needs either a To address
    ''' or at least one SMS recipient.
    ''' </summary>
    Private Function ValidateNotificationTargets() As Boolean

        If Not NotificationEnabled Then
            Return True
        End If

        If String.IsNullOrEmpty(txtNFToAddress.Text) AndAlso _
           ctNFSmsRecepientList.ListView1.Items.Count <= 0 Then
            BIxPressUtil.ShowErrorMessage(cNotificationNoAddress, False, cValidationCaption, Nothing)
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Always stores the current args in the settings first. Returns False when nothing is written
    ''' (generation off, the file exists and showFileExists is False, validation fails, or the user
    ''' cancels). Returns True when the user declines to overwrite or after the file is written.
    ''' </summary>
    Private Function UpdateSettings(ByVal forceOverwriteCfgFile As Boolean, _
                                    ByVal showFileExists As Boolean) As Boolean

        Dim args As ArgNotification
        args = GetNotificationArgs()

        CType(AppSettings, SSISAppSettings).NotificationSettings = args

        ' Example: the page-change call passes showFileExists False, so with an existing file it
        ' returns here and the overwrite prompt below is never reached.
        If (showFileExists = False AndAlso _
            File.Exists(txtNFConfigFilePath.Text)) OrElse Not chkNFGenerateConfig.Checked Then
            Return False
        End If


        ' Both validations run again here and may show their messages a second time.
        If ValidateNotificationSetting() = False OrElse _
           ValidateNotificationTargets() = False Then
            Return False
        End If

        Dim configFilePath As String = txtNFConfigFilePath.Text

        If File.Exists(configFilePath) Then
            ' Yes continues to generation, No returns True without writing, and Cancel returns
            ' False.
            If (cmbNFOverwriteSetting.SelectedIndex = enumOverwriteOption.PROMPT_IF_EXIST) Or _
                (cmbNFOverwriteSetting.SelectedIndex = enumOverwriteOption.ALWAYS_OVERWRITE) Then
                Dim msg As String = cMsgFileAlreadyExists1 & configFilePath & cMsgFileAlreadyExists2
                msg += vbCrLf & cMsgPleaseSpecifyANewFolderPath

                Dim overwriteResult As DialogResult = BIxPressUtil.ShowMessage(msg, cwarningCaption, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, Nothing)
                If overwriteResult = DialogResult.Cancel Then
                    Return False
                End If

                If overwriteResult = DialogResult.No Then
                    Return True
                End If
            End If
        End If

        ' With any overwrite option other than the two above, an existing file reaches this call
        ' with no prompt.
        NotificationHelper.GenerateConfigFileForNF(args, configFilePath)


        vx = False

        ' forceOverwriteCfgFile only adds this information message; it does not change whether the
        ' file is written.
        If forceOverwriteCfgFile Then
            BIxPressUtil.ShowMessage(cMsgCfgFileOverWriteSaveAndCreate1 & configFilePath & cMsgCfgFileOverWriteSaveAndCreate2, cMsgCfgFileOverWriteSaveAndCreate3, MessageBoxButtons.OK, MessageBoxIcon.Information, Nothing)
        End If

        Return True
    End Function

    ''' <summary>
    ''' Lets the user pick a config file, reads the SMTP server, To, From and other settings from it
    ''' into the stored args, and reloads the pages from them. An empty result from the browse
    ''' dialog returns False before anything is changed.
    ''' </summary>
    Private Function LoadConfigFile(Optional ByVal flag As Boolean = False) As Boolean

        Dim args = CType(ActionPara, ArgNotification)
        Dim selectedFilter As String = cCfgFilesSelectionFilter
        Dim selectedFile As String = FileFodersHelper.BrowseForFile(args.ConfigFilePath, _
                                                                         selectedFilter, _
                                                                         cOpenCfgFileFilterName)
        If String.IsNullOrEmpty(selectedFile) Then
            Return False
        End If

        ' The args (ActionPara) take the wizard's current entries first, so reloading them below
        ' keeps the packages and settings chosen on the other pages.
        GetNotificationArgs()
        ' The stored path holds the chosen file even if the existence check below then returns
        ' False.
        args.ConfigFilePath = selectedFile

        Dim prevLoadSetting As Boolean
        Try
            ' The previous m_bLoadingSettings value is saved and restored in Finally, so a call made during a load
            ' leaves it as it was.
            prevLoadSetting = m_bLoadingSettings
            m_bLoadingSettings = True
            If (Not File.Exists(selectedFile)) Then
                Return False
            End If

            '' Use Helper class to access configuration file
            args.SMTPServer = XMLHelper.GetVariableValueFromConfigFile(selectedFile, ZENMEFEN.SSISCommon.GlobalDeclare.SSISOPS_NF_VAR_SMTP_SERVERNAME)
            args.ToAddrress = XMLHelper.GetVariableValueFromConfigFile(selectedFile, ZENMEFEN.SSISCommon.GlobalDeclare.SSISOPS_NF_VAR_SMTP_TO)
            args.FromAddrress = XMLHelper.GetVariableValueFromConfigFile(selectedFile, ZENMEFEN.SSISCommon.GlobalDeclare.SSISOPS_NF_VAR_SMTP_FROM)
            args.SetOtherSettings(XMLHelper.GetVariableValueFromConfigFile(selectedFile, ZENMEFEN.SSISCommon.GlobalDeclare.SSISOPS_NF_VAR_SMTP_OTHERCONFIGSETTINGS))

            Try
                ' LoadNotificationArg reports its own errors and sets m_bLoadingSettings False in
                ' its Finally. The flag stays False until the Finally below restores the saved
                ' value, and True is returned either way.
                LoadNotificationArg(args)
            Catch ex As Exception

            End Try
            Return True
        Catch ex As Exception
            BIxPressUtil.ShowErrorMessage(ex.Message, False, cErrorCaption, Nothing)
            Return False
        Finally
            m_bLoadingSettings = prevLoadSetting
        End Try

    End Function


End Class
