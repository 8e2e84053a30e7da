Imports ZENMEFEN.Common

Partial Public Class NotificationFrameworkWizard

    'Messages and captions of the wizard pages
    Private Const cTestMessage As String = "This is a test message from the BIxPress notification framework."
    Private Const cErrorCaption As String = "Error"
    Private Const cValidationCaption As String = "Validation"
    Private Const cwarningCaption As String = "Warning"
    Private Const cUnableToLoadSomeSettings As String = "Unable to load some of the notification settings: "
    Private Const cWarningNotifyNoActionTaken As String = "No notification trigger is checked, so no notification will be sent. Do you want to continue?"
    Private Const cErrorConfigFileNotSpecified As String = "Please specify the configuration file."
    Private Const cErrorConfigDirectoryNoneExist1 As String = "The folder of the configuration file "
    Private Const cErrorConfigDirectoryNoneExist2 As String = " does not exist. Do you want to create it?"
    Private Const cNotificationNeedFromAddress As String = "Please enter a valid From e-mail address."
    Private Const cNotificationNeedSMTPServer As String = "Please enter the SMTP server."
    ''' <summary>
    ''' The default port is kept as text, the same form as txtNFSMTPPort.Text, which SendTestEmail
    ''' turns into a number with CInt when it builds the SmtpClient.
    ''' </summary>
    Private Const cNotificationSMTPEmptyPort As String = "The SMTP port is empty. Do you want to use the default port 25?"
    Private Const cNotificationSMTPDefaultPort As String = "25"
    Private Const cNotificationSMTPInvalidPort As String = "The SMTP port must be a number from 1 to 65535."
    Private Const cNotificationNoAddress As String = "Please enter a To e-mail address or at least one SMS recipient."
    ''' <summary>
    ''' Like the folder message above, the file path goes between part 1 and part 2.
    ''' </summary>
    Private Const cMsgFileAlreadyExists1 As String = "The file "
    Private Const cMsgFileAlreadyExists2 As String = " already exists. Do you want to overwrite it?"
    Private Const cMsgPleaseSpecifyANewFolderPath As String = "Press No to keep the file, or Cancel to specify a new path."
    Private Const cMsgCfgFileOverWriteSaveAndCreate1 As String = "The configuration file "
    Private Const cMsgCfgFileOverWriteSaveAndCreate2 As String = " was saved."
    Private Const cMsgCfgFileOverWriteSaveAndCreate3 As String = "Configuration File"
    ''' <summary>
    ''' Each filter is a pair of description and pattern separated by a bar, in the format that file
    ''' dialogs expect.
    ''' </summary>
    Private Const cCfgFilesSelectionFilter As String = "Configuration files (*.dtsConfig)|*.dtsConfig|All files (*.*)|*.*"
    Private Const cOpenCfgFileFilterName As String = "Open Configuration File"

    'Name of the WizardControl field that holds the Next button; the e-mail format shown for HTML
    Private Shared s_buttonHandlerNextButton As String = "nextButton"
    ''' <summary>
    ''' SendTestEmail sets IsBodyHtml only when the selected format item's text equals this same
    ''' constant.
    ''' </summary>
    Private Shared s_HtmlFormat As String = Resources.cEmailFormatHtml
    'Engine classes loaded by reflection (the same as the other wizards)
    Private Shared s_ssisEngine As String = My.Resources.PW_BIxPress_Update_SettingsManagement
    Private Shared s_ssisTools As String = My.Resources.PW_BIxPress_SSISEngine_TransferSSIS

    Private mHelpTopic As String = "BIxPress_Notification.htm"
    Private m_ShowWelcomePage As Boolean

    ''' <summary>
    ''' Texts of the test e-mail/SMS and of the notification message.
    ''' </summary>
    Private Class Resources
        ''' <summary>
        ''' Inside this class, an unqualified Resources refers to this nested class. Project
        ''' resources therefore have to be reached through My.Resources, as the shared fields above
        ''' do.
        ''' </summary>
        Public Const cMsgBoxCaption As String = "Notification Framework"
        Public Const cNFConfigFileFilter As String = "Configuration files (*.dtsConfig)|*.dtsConfig|All files (*.*)|*.*"
        Public Const cNFConfigFileDialogTitle As String = "Save Configuration File"
        Public Const cEmptySMSListTestErrMsg As String = "Add an SMS recipient first."
        Public Const cEmptySMSListItemTestErrMsg As String = "Select an SMS recipient to test."
        Public Const cMissingTestNotificationEmailAddress As String = "Enter the To e-mail address first."
        Public Const cTestNotificationCaption As String = "Test Notification"
        Public Const cTestMsgSendingSuffix As String = "..."
        Public Const cTestEmailSendingMsg As String = "Sending the test e-mail"
        Public Const cTestEmailSentMsg1 As String = "The test e-mail was sent to "
        Public Const cTestEmailSentMsg2 As String = "."
        Public Const cTestEmailFailedMsg As String = "The test e-mail could not be sent: "
        Public Const cTestSMSSendingMsg As String = "Sending the test SMS"
        Public Const cTestSMSSentMsg1 As String = "The test SMS was sent to "
        Public Const cTestSMSSentMsg2 As String = " through "
        Public Const cTestSMSSentMsg3 As String = "."
        Public Const cTestSMSFailedMsg As String = "The test SMS could not be sent: "
        Public Const cTestEmailSubjectPrefix As String = "BIxPress notification: "
        Public Const cTestEmailSubjectSuffix As String = " (test)"
        Public Const cTestPackageName As String = "TestPackage"
        Public Const cTestMachineName As String = "TestMachine"
        Public Const cTestServerName As String = "TestServer"
        Public Const cTestUserName As String = "TestUser"
        Public Const cTestAlertMessage1 As String = "Test warning 1"
        Public Const cTestAlertMessage2 As String = "Test error 1"
        Public Const cTestAlertMessage3 As String = "Test error 2"
        Public Const cTestAlertMessage4 As String = "Test warning 2"
        Public Const cTestAlertMessage5 As String = "Test warning 3"
        Public Const cTestAlertMessage6 As String = "Test warning 4"
        Public Const cTestAlertSource1 As String = "Data Flow Task"
        Public Const cTestAlertSource2 As String = "Execute SQL Task"
        Public Const cTestAlertSource3 As String = "Script Task"
        ''' <summary>
        ''' SendTestEmail compares these two against cmbNFEmailFormat.SelectedItem.ToString(). Both
        ''' must match the combo items' text, or the builder and the body type are chosen
        ''' differently.
        ''' </summary>
        Public Const cEmailFormatText As String = "Text"
        Public Const cEmailFormatHtml As String = "Html"
        Public Const cImageKeyProgress As String = "progress"
        Public Const cImageKeyError As String = "error"
        ''' <summary>
        ''' Both separators are a comma, so the Replace in SendTestEmail leaves the recipient
        ''' unchanged. If they ever differ, it turns phone-entry separators into address separators.
        ''' </summary>
        Public Const cPhoneEntrySeparator As String = ","
        Public Const cEmailAddressSeparator As String = ","
        ''' <summary>
        ''' After a test SMS, the text after this sign in the recipient is shown as the route the
        ''' message went through. For "number@domain", that is "domain".
        ''' </summary>
        Public Const cAtSign As String = "@"
        ''' <summary>
        ''' This prefix counts toward the SMS length cut. With maxLength 160 and a 20-character From
        ''' address, 140 characters remain, and this 10-character prefix takes 10 of them.
        ''' </summary>
        Public Const cSMSBodyPrefix As String = "BIxPress: "
        ''' <summary>
        ''' These are property names that BuildTextMessage reads from each alert through CallByName.
        ''' If an AlertInfo property is renamed, the build still succeeds, but the call fails when a
        ''' message is built.
        ''' </summary>
        Public Const cAlertTypeProperty As String = "AlertType"
        Public Const cAlertNameProperty As String = "SourceName"
        Public Const cAlertMessageProperty As String = "AlertDescription"
        ''' <summary>
        ''' The value read through this name is passed to CDate, so it must convert to a DateTime.
        ''' </summary>
        Public Const cAlertTimeProperty As String = "AlertTimeStamp"
        Public Const cAlertCodeProperty As String = "AlertCode"
        ''' <summary>
        ''' enumAlertType.Unknown is shown as cAlertTypeInformation and counted in infoCount. Only a
        ''' value outside the three tested ones gets cAlertTypeUnknown and adds to no count.
        ''' </summary>
        Public Const cAlertTypeError As String = "Error"
        Public Const cAlertTypeWarning As String = "Warning"
        Public Const cAlertTypeInformation As String = "Information"
        Public Const cAlertTypeUnknown As String = "Unknown"
        ''' <summary>
        ''' An SMS alert line reads source, separator, type, separator, message. The first sample
        ''' alert gives "Data Flow Task: Warning - Test warning 1".
        ''' </summary>
        Public Const cSMSAlertSeparator As String = ": "
        Public Const cSMSAlertTypeSeparator As String = " - "
        Public Const cTab As String = vbTab
        ''' <summary>
        ''' HH is the 24-hour clock. This format is used for the SMS start time and for each e-mail
        ''' alert's time stamp.
        ''' </summary>
        Public Const cShortDateTimeFormat As String = "yyyy-MM-dd HH:mm:ss"
        ''' <summary>
        ''' An e-mail alert line is a tab, the time, these two spaces, the source, two spaces, the
        ''' type, a tab, the code, two spaces, the message and then the empty suffix.
        ''' </summary>
        Public Const cAlertLineSeparator1 As String = "  "
        Public Const cAlertLineSeparator2 As String = "  "
        Public Const cAlertLineSeparator3 As String = "  "
        Public Const cAlertLineSuffix As String = ""
        ''' <summary>
        ''' The alert count goes between the two parts, so the six sample alerts give the header
        ''' "Alerts (6):".
        ''' </summary>
        Public Const cEmailAlertsHeader1 As String = "Alerts ("
        Public Const cEmailAlertsHeader2 As String = "):"
        Public Const cSMSAlertsHeader1 As String = "Alerts ("
        Public Const cSMSAlertsHeader2 As String = "):"
        Public Const cStartTimeLabel As String = "Start time: "
        Public Const cEndTimeLabel As String = "End time: "
        Public Const cDurationLabel As String = "Duration: "
        Public Const cPackageLabel As String = "Package: "
        Public Const cMachineLabel As String = "Machine: "
        Public Const cServerLabel As String = "Server: "
        Public Const cUserLabel As String = "User: "
        Public Const cStatusLabel As String = "Status: "
        Public Const cErrorsLabel As String = "Errors: "
        Public Const cWarningsLabel As String = "Warnings: "
        ''' <summary>
        ''' For e-mail, this line replaces the end time and duration while inProgress is True. SMS
        ''' adds nothing in its place.
        ''' </summary>
        Public Const cPackageRunningMsg As String = "The package is still running."
        Public Const cStatusRunning As String = "Running"
        Public Const cStatusRunningWithErrors As String = "Running with errors"
        Public Const cStatusRunningWithWarnings As String = "Running with warnings"
        Public Const cStatusSucceeded As String = "Succeeded"
        Public Const cStatusWithWarnings As String = "Succeeded with warnings"
        ''' <summary>
        ''' The test run has two errors and is not in progress, so GetStatusText returns this value.
        ''' </summary>
        Public Const cStatusFailed As String = "Failed"
        ''' <summary>
        ''' The note is wrapped as " (note)" and added only to the running status texts.
        ''' </summary>
        Public Const cStatusNotePrefix As String = " ("
        Public Const cStatusNoteSuffix As String = ")"
    End Class

    ''' <summary>
    ''' Texts of the elapsed time (Day, Hour, Minute, Second), in this control's resources.
    ''' </summary>
    Private LocRM As New Global.System.Resources.ResourceManager(GetType(NotificationFrameworkWizard))

    ''' <summary>
    ''' Puts the default configuration file path (the notification settings' default) in the box;
    ''' without bOverwrite only an empty box is filled.
    ''' </summary>
    Private Sub SetDefaultConfigFilePath(ByVal bOverwrite As Boolean)
        ' When bOverwrite is False, a path already in the box is kept. The reset button passes
        ' True, so it always replaces the path.
        If bOverwrite OrElse String.IsNullOrEmpty(Me.txtNFConfigFilePath.Text) Then
            Me.txtNFConfigFilePath.Text = New ArgNotification(True).ConfigFilePath
        End If
    End Sub

    ''' <summary>
    ''' The HTML form of BuildTextMessage: the same text, encoded, in a preformatted block.
    ''' </summary>
    Private Function BuildHtmlMessage(ByVal packageName As String, ByVal startTime As DateTime, ByVal endTime As DateTime, ByVal duration As String, ByVal machineName As String, ByVal serverName As String, ByVal userName As String, ByVal inProgress As Boolean, ByVal statusNote As String, ByRef errorCount As Integer, ByRef warningCount As Integer, ByRef infoCount As Integer, ByVal alerts As ArrayList, ByVal isSMS As Boolean, ByVal maxLength As Integer) As String
        ' The counts are passed ByRef straight through, so the tallies that BuildTextMessage adds
        ' reach this method's caller as well.
        Dim sText As String = BuildTextMessage(packageName, startTime, endTime, duration, machineName, serverName, userName, inProgress, statusNote, errorCount, warningCount, infoCount, alerts, isSMS, maxLength)
        ' HtmlEncode makes characters such as < and & in alert text show as text instead of
        ' markup. The pre block keeps the line breaks and tabs of the text form.
        Return "<html><body><pre>" & System.Web.HttpUtility.HtmlEncode(sText) & "</pre></body></html>"
    End Function

    ''' <summary>
    ''' Summary line of the package list: how many alerts are disabled and enabled.
    ''' </summary>
    Private Function GetSummaryText(ByVal includeTasks As Boolean, ByVal pConfigOption As String, ByVal DisableCounter As Int32, ByVal EnableCounter As Int32) As String
        ' Only the two counters go into the result. For example, 3 disabled and 5 enabled give
        ' "Disabled: 3, Enabled: 5".
        Return "Disabled: " & CStr(DisableCounter) & ", Enabled: " & CStr(EnableCounter)
    End Function

End Class
