' Drives the notification step of a wizard. It marks the page dirty when the user edits a setting,
' lets the user reset or browse for the notification config file, and sends a test email or SMS.
' Every change handler returns early while m_Loading is True, so controls can be filled from code
' without flagging unsaved edits. Each test button checks its input, disables itself and calls
' SendTestEmail. SendTestEmail builds a sample run report through BuildTextMessage or
' BuildHtmlMessage, with GetStatusText supplying the status line, and sends it over SMTP.
Imports System.IO
Imports System.Net
Imports System.Net.Mail
Imports System.Text
Imports DevExpress.XtraEditors
Imports ZENMEFEN.Common
Imports ZENMEFEN.SSISCommon

Partial Public Class NotificationFrameworkWizard
    Inherits XtraUserControl


#Region " Fields "
    ''' <summary>
    ''' While True, every change handler in this class returns at once, so it neither sets m_IsDirty
    ''' nor refreshes which controls are enabled. Set it around any code that fills the controls.
    ''' </summary>
    Private m_Loading As Boolean
    ''' <summary>
    ''' Set to True by any user edit to the SMTP fields, format, urgency, options, lists or
    ''' counters. Nothing in this class sets it back to False.
    ''' </summary>
    Private m_IsDirty As Boolean
#End Region


#Region " Event Handlers "
    ''' <summary>
    ''' Only checks that a To address was entered. The From address, server and port are checked
    ''' only when SendTestEmail uses them and fails.
    ''' </summary>
    Private Sub cmdNFTestEmailSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNFTestEmailSettings.Click
        Try

            'If values are not entered for the configuration, don't let them call this method
            If String.IsNullOrEmpty(Me.txtNFToAddress.Text) Then
                BIxPressUtil.ShowErrorMessage(Resources.cMissingTestNotificationEmailAddress, False, Resources.cMsgBoxCaption, Nothing)
                ' Exit Sub inside Try still runs Finally, which re-enables the button; it was
                ' never disabled on this path.
                Exit Sub
            End If

            'Send test email
            Me.cmdNFTestEmailSettings.Enabled = False
            ' The button is disabled before sending because SendTestEmail calls DoEvents, which
            ' would otherwise let a second click start another send. Finally enables it again
            ' whether the send succeeds or fails.
            Me.SendTestEmail(Me.txtNFToAddress.Text, False)


        Catch ex As Exception
            BIxPressUtil.ShowErrorMessage(ex.Message, True, Resources.cMsgBoxCaption, Nothing)
        Finally
            Me.cmdNFTestEmailSettings.Enabled = True

        End Try
    End Sub


    Private Sub cmdNFTestSMSSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNFTestSMSSettings.Click
        Try

            ' The list control's default member, given the recipient delimiter, returns a string.
            ' An empty result means there are no recipients, so no test is attempted.
            If String.IsNullOrEmpty(Me.ctNFSmsRecepientList(NotificationHelper.NF_SMS_RECEPIENT_DEL)) Then
                BIxPressUtil.ShowErrorMessage(Resources.cEmptySMSListTestErrMsg, False, Resources.cMsgBoxCaption, Nothing)
                Exit Sub
            End If

            ' A recipient must also be selected, because only the selected phone entry receives
            ' the test.
            If String.IsNullOrEmpty(Me.ctNFSmsRecepientList.SelectedPhoneEntry) Then
                BIxPressUtil.ShowErrorMessage(Resources.cEmptySMSListItemTestErrMsg, False, Resources.cMsgBoxCaption, Nothing)
                Exit Sub
            End If

            'Send test email
            Me.cmdNFTestSMSSettings.Enabled = False
            ' Passing True makes SendTestEmail use the SMS label and the text body, trim the body
            ' to the SMS length and skip the email subject.
            Me.SendTestEmail(Me.ctNFSmsRecepientList.SelectedPhoneEntry, True)


        Catch ex As Exception
            BIxPressUtil.ShowErrorMessage(ex.Message, True, Resources.cMsgBoxCaption, Nothing)
        Finally
            Me.cmdNFTestSMSSettings.Enabled = True
        End Try

    End Sub


    ''' <summary>
    ''' Button index 0 restores the default path and index 1 opens a save-file dialog. A chosen path
    ''' that does not exist yet is only shown in the text box. Only an existing file is stored on
    ''' the action argument and loaded into the page.
    ''' </summary>
    Private Sub txtNFConfigFilePath_ButtonClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles txtNFConfigFilePath.ButtonClick
        Dim filter As String
        Dim filePath As String
        Dim arg As ArgNotification
        Try
            filePath = ""
            filter = Resources.cNFConfigFileFilter
            Select Case e.Button.Index
                Case 0
                    Me.SetDefaultConfigFilePath(True)
                Case 1
                    filePath = FileFodersHelper.BrowseForSaveFile(Me.txtNFConfigFilePath.Text, filter, Resources.cNFConfigFileDialogTitle)
                    If Not String.IsNullOrEmpty(filePath) Then
                        Me.txtNFConfigFilePath.Text = filePath
                        ' CType throws if ActionPara is not an ArgNotification; the Catch below
                        ' shows that message.
                        arg = CType(Me.ActionPara, ArgNotification)
                        If File.Exists(filePath) Then
                            arg.ConfigFilePath = filePath
                            Me.LoadConfigFile(True)
                        End If
                    End If
            End Select
        Catch ex As Exception
            BIxPressUtil.ShowErrorMessage(ex.Message, False, Resources.cMsgBoxCaption, Nothing)
        End Try
    End Sub


    ''' <summary>
    ''' One handler covers all SMTP and address text boxes; any edit after loading marks the page
    ''' dirty.
    ''' </summary>
    Private Sub txtNFSettings_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNFSMTPPort.EditValueChanged, txtNFSMTPPassword.EditValueChanged, txtNFSMTPUserName.EditValueChanged, txtNFToAddress.EditValueChanged, txtNFFromAddress.EditValueChanged, txtNFSMTPServerName.EditValueChanged
        Try
            If m_Loading Then
                Exit Sub
            End If
            m_IsDirty = True
        Catch ex As Exception
        End Try
    End Sub


    Private Sub cmbNFEmailFormat_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbNFEmailFormat.SelectedIndexChanged
        Try
            If m_Loading Then
                Exit Sub
            End If
            m_IsDirty = True
        Catch ex As Exception
        End Try
    End Sub


    Private Sub rbNFUrgency_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbNFUrgencyImmidiate.CheckedChanged, rbNFUrgencyDelayed.CheckedChanged
        Try
            If m_Loading Then
                Exit Sub
            End If
            m_IsDirty = True
        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' chkNFGenerateConfig is also handled by chkNFGenerateConfig_CheckedChanged, so one click both
    ''' marks the page dirty and refreshes which controls are enabled.
    ''' </summary>
    Private Sub chkNFOptions_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkNFGenerateConfig.CheckedChanged, chkNFNotifyOnError.CheckedChanged, chkNFNotifyOnComplete.CheckedChanged, chkNFNotifyOnSuccess.CheckedChanged, chkNFNotifyOnWarning.CheckedChanged
        Try
            If m_Loading Then
                Exit Sub
            End If
            m_IsDirty = True
        Catch ex As Exception
        End Try
    End Sub


    Private Sub ctNFLists_ItemChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctNFFilteredAlerts.ItemRemoved, ctNFFilteredAlerts.ItemAdded, ctNFSmsRecepientList.ItemRemoved, ctNFSmsRecepientList.ItemAdded
        Try
            If m_Loading Then
                Exit Sub
            End If
            m_IsDirty = True
        Catch ex As Exception
        End Try
    End Sub


    Private Sub updownNF_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles updownNFUrgencyMaxNotifications.EditValueChanged, updownNFMaxSMSLength.EditValueChanged
        Try
            If m_Loading Then
                Exit Sub
            End If
            m_IsDirty = True
        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Toggling the advanced SMTP options only changes which controls are enabled; it does not mark
    ''' the page dirty.
    ''' </summary>
    Private Sub chkNFAdvancedSMTPOptions_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkNFAdvancedSMTPOptions.CheckedChanged
        Try
            If m_Loading Then
                Exit Sub
            End If
            Me.SetEnableDisableNFControls()
        Catch ex As Exception
        End Try
    End Sub


    Private Sub chkNFGenerateConfig_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkNFGenerateConfig.CheckedChanged
        Try
            If m_Loading Then
                Exit Sub
            End If
            Me.SetEnableDisableNFControls()
        Catch ex As Exception
        End Try
    End Sub

#End Region


#Region " Private Methods "
    Private Sub SendTestEmail(ByVal toAddress As String, ByVal isSMS As Boolean)
        ' These are declared outside Try so that Catch and Finally can use them. lblStatus is
        ' assigned first, before anything that can throw.
        Dim lblStatus As Label = Nothing
        Dim mail As MailMessage = Nothing
        Dim smtp As SmtpClient = Nothing
        Try
            Dim inProgress As Boolean
            Dim endTime As DateTime
            Dim startTime As DateTime
            Dim maxLength As Integer
            Dim alerts As ArrayList
            Dim body As String
            Dim serverName As String
            Dim userName As String
            Dim machineName As String
            Dim packageName As String
            Dim subject As String
            Dim message As String

            If isSMS Then
                lblStatus = Me.lblNFTestSMSMsg
                lblStatus.Text = Resources.cTestSMSSendingMsg & toAddress & Resources.cTestMsgSendingSuffix
            Else
                lblStatus = Me.lblNFTestEmailMsg
                lblStatus.Text = Resources.cTestEmailSendingMsg & toAddress & Resources.cTestMsgSendingSuffix
            End If
            lblStatus.ImageKey = Resources.cImageKeyProgress
            lblStatus.Visible = True
            ' DoEvents repaints the progress label before the blocking smtp.Send. It also lets
            ' other UI events run, which is why the caller disables its button first.
            Application.DoEvents()

            ' CInt rounds to the nearest integer, with halves going to the even number.
            maxLength = CInt(Me.updownNFMaxSMSLength.Value)

            mail = New MailMessage()
            mail.From = New MailAddress(Me.txtNFFromAddress.Text)
            ' Replaces the phone-entry separator with the address separator so a selected SMS
            ' entry becomes one address. An email address without that separator passes through
            ' unchanged.
            mail.To.Add(toAddress.Replace(Resources.cPhoneEntrySeparator, Resources.cEmailAddressSeparator))

            'Sample run data for the test message
            packageName = Resources.cTestPackageName
            ' The sample run starts four hours before now, so the duration reads four hours. For
            ' example, a run ending at 14:00 starts at 10:00.
            startTime = DateAdd(DateInterval.Hour, -4, Now)
            endTime = Now
            serverName = Resources.cTestServerName
            machineName = Resources.cTestMachineName
            userName = Resources.cTestUserName
            inProgress = False

            alerts = New ArrayList()
            ' The six sample alerts are two errors and four warnings. Because the run is not in
            ' progress, GetStatusText reports it as failed.
            alerts.Add(New AlertInfo(Resources.cTestAlertMessage1, -33456778, Resources.cTestAlertSource1, "", enumAlertType.WarningAlert))
            alerts.Add(New AlertInfo(Resources.cTestAlertMessage2, -1071636471, Resources.cTestAlertSource1, "", enumAlertType.ErrorAlert))
            alerts.Add(New AlertInfo(Resources.cTestAlertMessage3, -22334567, Resources.cTestAlertSource2, "", enumAlertType.ErrorAlert))
            alerts.Add(New AlertInfo(Resources.cTestAlertMessage4, -22334567, Resources.cTestAlertSource3, "", enumAlertType.WarningAlert))
            alerts.Add(New AlertInfo(Resources.cTestAlertMessage5, -22334567, Resources.cTestAlertSource3, "", enumAlertType.WarningAlert))
            alerts.Add(New AlertInfo(Resources.cTestAlertMessage6, -22334567, Resources.cTestAlertSource3, "", enumAlertType.WarningAlert))

            ' An SMS always gets the text body. Or evaluates both sides, so a format must be
            ' selected even for an SMS test: a null SelectedItem throws, and the error is shown to
            ' the user.
            If isSMS Or Me.cmbNFEmailFormat.SelectedItem.ToString() = Resources.cEmailFormatText Then
                ' The three zero counts are passed ByRef, so the builder adds up the totals from
                ' zero.
                body = Me.BuildTextMessage(packageName, startTime, endTime, FormatTimeDifference(startTime, endTime), machineName, serverName, userName, inProgress, "", 0, 0, 0, alerts, isSMS, maxLength)
            Else
                body = Me.BuildHtmlMessage(packageName, startTime, endTime, FormatTimeDifference(startTime, endTime), machineName, serverName, userName, inProgress, "", 0, 0, 0, alerts, isSMS, maxLength)
            End If

            If isSMS Then
                subject = ""
                ' The prefixed body is cut to the SMS limit minus the From address length. For
                ' example, with a limit of 160 and a 20-character sender, the first 140 characters
                ' are kept. A sender longer than the limit gives a negative length, which makes
                ' Strings.Left throw.
                mail.Body = Strings.Left(Resources.cSMSBodyPrefix & body, maxLength - Me.txtNFFromAddress.Text.Length)
                mail.Subject = subject
            Else
                subject = Resources.cTestEmailSubjectPrefix & packageName & Resources.cTestEmailSubjectSuffix
                mail.Priority = MailPriority.High
                ' The body is marked as HTML only when the selected format equals the HTML entry;
                ' any other choice is sent as plain text.
                mail.IsBodyHtml = (Me.cmbNFEmailFormat.SelectedItem.ToString() = Resources.cEmailFormatHtml)
                mail.Body = body
                mail.Subject = subject
            End If

            ' CInt throws on non-numeric port text. The Catch then shows the failure on the label
            ' and in an error dialog.
            smtp = New SmtpClient(Me.txtNFSMTPServerName.Text, CInt(Me.txtNFSMTPPort.Text))
            ' Credentials are set only when a user name is given; the password may be empty.
            If Not String.IsNullOrEmpty(Me.txtNFSMTPUserName.Text) Then smtp.Credentials = New NetworkCredential(Me.txtNFSMTPUserName.Text, Me.txtNFSMTPPassword.Text)

            If Not mail Is Nothing Then
                ' When the SMS limit is above 400 characters, the SMS is sent with high priority.
                If isSMS AndAlso Me.updownNFMaxSMSLength.Value > 400 Then
                    mail.Priority = MailPriority.High
                    mail.Subject = subject
                End If
                smtp.Send(mail)
            End If

            lblStatus.Visible = False

            If isSMS Then
                ' The confirmation names the text after the first @ in the address. If there is no
                ' @, IndexOf returns -1 and Substring(0) returns the whole address.
                message = Resources.cTestSMSSentMsg1 & toAddress & Resources.cTestSMSSentMsg2 & toAddress.Substring(toAddress.IndexOf(Resources.cAtSign) + 1) & Resources.cTestSMSSentMsg3
                BIxPressUtil.ShowMessage(message, Resources.cTestNotificationCaption, MessageBoxButtons.OK, MessageBoxIcon.Information, Nothing)
            Else
                BIxPressUtil.ShowMessage(Resources.cTestEmailSentMsg1 & toAddress & Resources.cTestEmailSentMsg2, Resources.cTestNotificationCaption, MessageBoxButtons.OK, MessageBoxIcon.Information, Nothing)
            End If

        Catch ex As Exception
            ' On failure the label gets the error image and text. Finally then hides the label, so
            ' the error dialog is what the user sees.
            lblStatus.ImageKey = Resources.cImageKeyError
            If isSMS Then
                lblStatus.Text = Resources.cTestSMSFailedMsg & ex.Message
            Else
                lblStatus.Text = Resources.cTestEmailFailedMsg & ex.Message
            End If
            BIxPressUtil.ShowErrorMessage(ex.Message, False, Resources.cMsgBoxCaption, Nothing)
        Finally
            ' Disposal happens in Finally so the SMTP connection and the message are released on
            ' both success and failure.
            If smtp IsNot Nothing Then smtp.Dispose()
            If mail IsNot Nothing Then mail.Dispose()
            lblStatus.Visible = False
        End Try
    End Sub


    ''' <summary>
    ''' The alert details are built before the header because the status line and counts depend on
    ''' the tallies made in the loop. The counts are ByRef: they are added to whatever the caller
    ''' passed in, and the caller sees the totals afterwards.
    ''' </summary>
    Private Function BuildTextMessage(ByVal packageName As String, ByVal startTime As DateTime, ByVal endTime As DateTime, ByVal duration As String, ByVal machineName As String, ByVal serverName As String, ByVal userName As String, ByVal inProgress As Boolean, ByVal statusNote As String, ByRef errorCount As Integer, ByRef warningCount As Integer, ByRef infoCount As Integer, ByVal alerts As ArrayList, ByVal isSMS As Boolean, ByVal maxLength As Integer) As String
        Dim header As New StringBuilder()
        Dim details As New StringBuilder()
        Dim alertTypeText As String
        Dim status As String

        ' With no alerts the details section is empty and all counts keep their starting values.
        If alerts.Count > 0 Then
            If Not isSMS Then
                details.AppendLine(Resources.cEmailAlertsHeader1 & alerts.Count & Resources.cEmailAlertsHeader2)
            Else
                details.AppendLine(Resources.cSMSAlertsHeader1 & alerts.Count & Resources.cSMSAlertsHeader2)
            End If
            details.AppendLine("")

            For Each alert As Object In alerts
                ' Alert fields are read late-bound by property names held in resources, so any
                ' object exposing those properties works. An alert of type Unknown is labelled as
                ' information and counted in infoCount. Any other unmatched type is labelled
                ' unknown and not counted.
                If CallByName(alert, Resources.cAlertTypeProperty, CallType.Get) = enumAlertType.ErrorAlert Then
                    alertTypeText = Resources.cAlertTypeError
                    errorCount += 1
                ElseIf CallByName(alert, Resources.cAlertTypeProperty, CallType.Get) = enumAlertType.WarningAlert Then
                    alertTypeText = Resources.cAlertTypeWarning
                    warningCount += 1
                ElseIf CallByName(alert, Resources.cAlertTypeProperty, CallType.Get) = enumAlertType.Unknown Then
                    alertTypeText = Resources.cAlertTypeInformation
                    infoCount += 1
                Else
                    alertTypeText = Resources.cAlertTypeUnknown
                End If

                If isSMS Then
                    ' An SMS line holds only the name, type and message. An email line adds a
                    ' leading tab, a short timestamp and the alert code.
                    details.AppendLine(CallByName(alert, Resources.cAlertNameProperty, CallType.Get) & Resources.cSMSAlertSeparator & alertTypeText & Resources.cSMSAlertTypeSeparator & CallByName(alert, Resources.cAlertMessageProperty, CallType.Get))
                Else
                    details.AppendLine(Resources.cTab & CDate(CallByName(alert, Resources.cAlertTimeProperty, CallType.Get)).ToString(Resources.cShortDateTimeFormat) & Resources.cAlertLineSeparator1 & CallByName(alert, Resources.cAlertNameProperty, CallType.Get) & Resources.cAlertLineSeparator2 & alertTypeText & Resources.cTab & CallByName(alert, Resources.cAlertCodeProperty, CallType.Get) & Resources.cAlertLineSeparator3 & CallByName(alert, Resources.cAlertMessageProperty, CallType.Get) & Resources.cAlertLineSuffix)
                End If
            Next
        End If

        ' GetStatusText runs after the loop so that it sees the final error and warning counts.
        status = Me.GetStatusText(inProgress, statusNote, errorCount, warningCount)
        header.AppendLine(Resources.cPackageLabel & packageName)
        header.AppendLine(Resources.cStatusLabel & status)
        If isSMS Then
            header.AppendLine(Resources.cStartTimeLabel & startTime.ToString(Resources.cShortDateTimeFormat))
        Else
            header.AppendLine(Resources.cStartTimeLabel & startTime)
        End If

        ' A finished run shows its duration, and only the email also shows the end time. A running
        ' run shows a running note in email only.
        If Not inProgress Then
            If Not isSMS Then header.AppendLine(Resources.cEndTimeLabel & endTime)
            header.AppendLine(Resources.cDurationLabel & FormatTimeDifference(startTime, endTime))
        Else
            If Not isSMS Then header.AppendLine(Resources.cPackageRunningMsg)
        End If

        ' The SMS header stops at package, status, start time and duration. The counts, machine,
        ' user and server lines appear only in email.
        If Not isSMS Then
            header.AppendLine(Resources.cErrorsLabel & errorCount)
            header.AppendLine(Resources.cWarningsLabel & warningCount)
            header.AppendLine(Resources.cMachineLabel & machineName)
            header.AppendLine(Resources.cUserLabel & userName)
            header.AppendLine(Resources.cServerLabel & serverName)
            header.AppendLine("")
        End If

        Return header.ToString() & details.ToString()
    End Function


    ''' <summary>
    ''' With errors, a finished run is simply failed, with no note attached. A running run shows
    ''' running, the errors suffix and the note. Without errors, a finished run is succeeded, plus a
    ''' warnings suffix when warningCount is above zero. A running run shows running, the warnings
    ''' suffix and the note. Example: inProgress False and errorCount 2 give cStatusFailed.
    ''' </summary>
    Private Function GetStatusText(ByVal inProgress As Boolean, ByVal statusNote As String, ByVal errorCount As Integer, ByVal warningCount As Integer) As String
        Dim noteText As String = ""
        Dim status As String

        ' The note is wrapped in its prefix and suffix, but only the two running branches append
        ' it.
        If Not String.IsNullOrEmpty(statusNote) Then noteText = Resources.cStatusNotePrefix & statusNote & Resources.cStatusNoteSuffix

        If errorCount > 0 Then
            If Not inProgress Then
                status = Resources.cStatusFailed
            Else
                status = Resources.cStatusRunning & IIf(errorCount > 0, Resources.cStatusRunningWithErrors, "") & noteText
            End If
        Else
            If Not inProgress Then
                status = Resources.cStatusSucceeded & IIf(warningCount > 0, Resources.cStatusWithWarnings, "")
            Else
                status = Resources.cStatusRunning & IIf(warningCount > 0, Resources.cStatusRunningWithWarnings, "") & noteText
            End If
        End If

        Return status
    End Function
#End Region

End Class
