' Opens the auditing, snippet, notification and deployment wizards in a host form. Each Show
' method reads its own settings object from the application settings and builds a window caption
' from a localized name, a version string and the application name. It then asks CloseIfWizardOpen
' whether to go on, shows a loading form, creates the wizard control, assigns the settings and
' picks a start page. ShowSSISWizard then docks the control in a frmWizard, restores the saved
' window placement, clears the welcome flag and shows the form. The caption is the key
' CloseIfWizardOpen looks up in frmWizard.RunningInstances.
Imports System.Windows.Forms
Imports ZENMEFEN.Common
Public Class WizardAction


    Public Shared Sub ShowAuditingWizard( _
     ByVal ShowPackageSelectionPage As Boolean, _
     ByVal ShowSummaryPage As Boolean, _
     ByVal oAppSettings As SSISAppSettings, _
     Optional ByVal bShowModal As Boolean = False, _
     Optional ByVal CloseAfterProcess As Boolean = False)

        Try

            ' Stays Nothing when no application settings are passed in.
            Dim oSetting As ArgAudit = Nothing
            If Not (oAppSettings Is Nothing) Then
                oSetting = oAppSettings.AuditSettings
            End If

            ' Wizard type plus SQL version yields the caption, so the same pair maps to the same
            ' running-instance key; for example, SQL_V_100 gives Localized.WizAuditFramework &
            ' Localized.Ver100 & WizAppName.
            Dim strCaption As String = Localized.WizAuditFramework & GetVersionString(oSetting.Version) & WizAppName

            ' A False result means the user chose to keep the already open window, which has been
            ' brought to the front.
            If Not WizardAction.CloseIfWizardOpen(strCaption) Then
                'message shown already
                Exit Sub
            End If

            ' DoEvents lets the loading form paint before building the wizard holds the UI thread.
            ControlsHelper.SimpleLoadingForm.Show()
            Application.DoEvents()

            Dim wizAudit As New AuditingFrameworkWizard

            '--setup up connection manager
            Try
                ' Both statements share one Try, so if loading the server list throws, AppSettings
                ' is not assigned and the error is swallowed.
                BIxPressUtil.LoadConnectionServerListIfNotLoaded(oAppSettings)
                '--assign connection manager to the wizard control
                wizAudit.AppSettings = oAppSettings
            Catch ex As Exception
            End Try

            'retrieve data from settings if not disabled
            If oSetting.ShowWelcomeScreen = False Then

                ' With the welcome screen off and no removal pending, the start page is chosen
                ' here. Items are preloaded and the wizard jumps to page 2 only when the caller
                ' did not ask for package selection. Otherwise the default page stays.
                If oSetting.RemoveFlag = False Then
                    If Not ShowPackageSelectionPage Then
                        wizAudit.ucBiObjectSelection.LoadItems(True, True)
                        wizAudit.WizardControl1.SelectedPageIndex = 2
                    End If
                Else
                    ' When removing, a missing or empty package list goes to page 4 (delete all).
                    ' Any selected packages go to page 1.
                    If (oSetting.SelectedPackages Is Nothing OrElse _
                        oSetting.SelectedPackages.Count <= 0) Then
                        'delete all / existing selected packages to audit
                        wizAudit.WizardControl1.SelectedPageIndex = 4
                    Else
                        'delete some of the selected not-exists packages
                        wizAudit.WizardControl1.SelectedPageIndex = 1
                    End If


                End If

            End If

            ShowSSISWizard(wizAudit, oAppSettings, oSetting, strCaption, _
                bShowModal, CloseAfterProcess)

        Catch ex As Exception
            Throw ex
        Finally
            ' Runs on every exit, including the early Exit Sub before the loading form was shown.
            ControlsHelper.SimpleLoadingForm.Hide()
        End Try
    End Sub

    Public Shared Sub ShowSnippetWizard( _
     ByVal ShowPackageSelectionPage As Boolean, _
     ByVal ShowSummaryPage As Boolean, _
     ByVal oAppSettings As SSISAppSettings, _
     Optional ByVal bShowModal As Boolean = False, _
     Optional ByVal CloseAfterProcess As Boolean = False)

        Try
            Dim oSetting As ArgSnippet = Nothing
            If Not (oAppSettings Is Nothing) Then
                oSetting = oAppSettings.SnippetSettings
            End If
            ' Missing snippet settings are created with defaults and stored back, so later calls
            ' reuse the same object.
            If oSetting Is Nothing Then
                oSetting = New ArgSnippet(True)
                oAppSettings.SnippetSettings = oSetting
            End If

            Dim strCaption As String = Localized.WizSnippetFramework & GetVersionString(oSetting.Version) & WizAppName
            If Not WizardAction.CloseIfWizardOpen(strCaption) Then
                Exit Sub
            End If

            ControlsHelper.SimpleLoadingForm.Show()
            Application.DoEvents()

            Dim wiz As New SnippetWizard

            '--assign connection manager to the wizard control
            Try
                BIxPressUtil.LoadConnectionServerListIfNotLoaded(oAppSettings)
                wiz.AppSettings = oAppSettings
            Catch ex As Exception
                Debug.Print(ex.Message)
            End Try

            ' Start page: welcome off with package selection gives 1, welcome off without it gives
            ' 2, and welcome on gives 0.
            If oSetting.ShowWelcomeScreen = False AndAlso ShowPackageSelectionPage Then
                wiz.WizardControl1.SelectedPageIndex = 1
            ElseIf oSetting.ShowWelcomeScreen = False AndAlso ShowPackageSelectionPage = False Then
                wiz.WizardControl1.SelectedPageIndex = 2
            Else
                wiz.WizardControl1.SelectedPageIndex = 0
            End If


            ShowSSISWizard(wiz, oAppSettings, oSetting, strCaption, bShowModal, CloseAfterProcess)

        Catch ex As Exception
            Throw ex
        Finally
            ControlsHelper.SimpleLoadingForm.Hide()
        End Try


    End Sub

    Public Shared Sub ShowAuditingReport(ByVal oAppSettings As SSISAppSettings)
        ' Opens the report viewer non-modally; the settings argument is not passed to the form.
        Dim oFrm As New ZENMEFEN.Controls.frmReportViewer
        oFrm.Show()
    End Sub

    Public Shared Sub ShowNotificationWizard( _
            ByVal ShowPackageSelectionPage As Boolean, _
            ByVal ShowSummaryPage As Boolean, _
            ByVal oAppSettings As SSISAppSettings, _
            Optional ByVal CloseAfterProcess As Boolean = False)


        Try

            Dim oSetting As ArgNotification = Nothing
            If Not (oAppSettings Is Nothing) Then
                oSetting = oAppSettings.NotificationSettings

            End If

            Dim strCaption As String = Localized.WizNotifyFramework & GetVersionString(oSetting.Version) & WizAppName

            If Not WizardAction.CloseIfWizardOpen(strCaption) Then
                'already show message
                Exit Sub
            End If

            ControlsHelper.SimpleLoadingForm.Show()
            Application.DoEvents()

            Dim wizNotify As New NotificationFrameworkWizard

            '--assign connection manager to the wizard control
            Try
                ' Unlike the auditing and snippet paths, the connection server list is not loaded
                ' here.
                wizNotify.AppSettings = oAppSettings
            Catch ex As Exception
            End Try

            If oSetting.ShowWelcomeScreen = False Then
                If oSetting.RemoveFlag = False Then
                    If ShowPackageSelectionPage = False Then
                        wizNotify.ucBiObjectSelection.LoadItems(True, True)
                        wizNotify.WizardControl1.SelectedPageIndex = 2
                    End If
                Else
                    ' The same removal logic as auditing, but the delete-all page is index 5
                    ' instead of 4.
                    If (oSetting.SelectedPackages Is Nothing OrElse _
                        oSetting.SelectedPackages.Count <= 0) Then
                        'delete all
                        wizNotify.WizardControl1.SelectedPageIndex = 5
                    Else
                        'delete some of the selected
                        wizNotify.WizardControl1.SelectedPageIndex = 1
                    End If
                End If
            End If

            ' Always shown non-modally; there is no modal option for this wizard.
            ShowSSISWizard(wizNotify, oAppSettings, oSetting, _
                strCaption, False, CloseAfterProcess)

        Catch ex As Exception
            Throw ex
        Finally
            ControlsHelper.SimpleLoadingForm.Hide()
        End Try

    End Sub

    Public Shared Sub ShowDeploymentWizard(ByVal ShowPackageSelectionPage As Boolean, ByVal ShowSummaryPage As Boolean, ByVal oAppSettings As SSISAppSettings)

        Try
            Dim oSetting As ArgDeploy = Nothing
            If Not (oAppSettings Is Nothing) Then
                oSetting = oAppSettings.DeploymentSettings
            End If

            Dim strCaption As String = Localized.WizDeployFramework & GetVersionString(oSetting.Version) & WizAppName

            If Not WizardAction.CloseIfWizardOpen(strCaption) Then
                'message showed
                Exit Sub
            End If

            ControlsHelper.SimpleLoadingForm.Show()
            Application.DoEvents()

            Dim wizDeploy As New DeploymentFrameworkWizard
            '--assign connection manager to the wizard control
            Try
                wizDeploy.AppSettings = oAppSettings
            Catch ex As Exception
            End Try

            ' Deployment only skips the welcome page. It has no removal or package-selection
            ' branching.
            If oSetting.ShowWelcomeScreen = False Then
                wizDeploy.WizardControl1.SelectedPageIndex = 1
            End If

            ShowSSISWizard(wizDeploy, oAppSettings, oSetting, strCaption, False, False)

        Catch ex As Exception
            Throw ex
        Finally
            ControlsHelper.SimpleLoadingForm.Hide()
        End Try

    End Sub

    Public Shared Function CloseIfWizardOpen(ByVal sCaption As String) As Boolean
        Try
            ' Yes closes the existing window and returns True, so a new one opens. No restores the
            ' existing window and also returns True. Cancel restores it and returns False, so the
            ' caller stops. A caption that is not running, or any exception, returns True.
            If Not (frmWizard.RunningInstances Is Nothing) AndAlso frmWizard.RunningInstances.ContainsKey(sCaption) Then
                Dim oFrm As frmWizard = CType(frmWizard.RunningInstances.Item(sCaption), frmWizard)
                Dim oResult As DialogResult = BIxPressUtil.ShowMessage(LA("ComModInst01") & sCaption & LA("ComModInst02"), LA("ComModInst03"), MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, Nothing)
                If oResult = DialogResult.Yes Then
                    oFrm.Close()
                    Return True
                ElseIf oResult = DialogResult.No Then
                    oFrm.WindowState = FormWindowState.Normal
                    oFrm.BringToFront()
                    Return True
                Else
                    'continue running the wizard that already open
                    oFrm.WindowState = FormWindowState.Normal
                    oFrm.BringToFront()
                    Return False
                End If
            Else
                Return True
            End If

        Catch ex As Exception
            Return True
        End Try
    End Function


    Public Shared Sub ShowSSISWizard(ByVal ucWizard As IPackageWizard, _
        ByVal oAppSettings As SSISAppSettings, _
        ByVal oArg As IWizardAction, ByVal sCaption As String, _
        Optional ByVal bShowModal As Boolean = False, _
        Optional ByVal CloseAfterProcess As Boolean = False)

        ' Set before hosting, so the wizard knows whether to close its form once processing ends.
        ucWizard.CloseAfterProcess = CloseAfterProcess
        Dim oFrm As New ZENMEFEN.BIxPress.UI.frmWizard
        ' The wizard must also be a Control for these casts to work; it fills the whole form.
        CType(ucWizard, Control).Dock = DockStyle.Fill
        oFrm.Controls.Add(CType(ucWizard, Control))
        oFrm.WizardControl = ucWizard


        If Not oArg Is Nothing Then
            Try
                ' Manual positioning applies whenever settings exist. Saved placement is restored
                ' only when UIState has a non-empty size and was not minimized. Otherwise the form
                ' keeps its default location, and any error here is ignored.
                oFrm.StartPosition = FormStartPosition.Manual
                If Not oArg.UIState Is Nothing AndAlso Not oArg.UIState.Size.IsEmpty AndAlso _
                    oArg.UIState.WindowState <> FormWindowState.Minimized Then
                    oFrm.Location = oArg.UIState.Location
                    oFrm.Size = oArg.UIState.Size
                    oFrm.WindowState = oArg.UIState.WindowState
                End If
            Catch ex As Exception
            End Try
        End If

        ' Later calls see ShowWelcomeScreen = False, so the next opening of this wizard skips the
        ' welcome page.
        oArg.ShowWelcomeScreen = False

        oFrm.Text = sCaption
        ' ShowDialog blocks until the form closes; Show returns immediately.
        If bShowModal Then
            oFrm.ShowDialog()
        Else
            oFrm.Show()
        End If

    End Sub

    Public Shared Function GetVersionString(ByVal iVersion As WrapperGlobalDef.enumSqlVersion) As String
        ' Only SQL_V_100 maps to Ver100. SQL_V_90 and every other value fall back to Ver50.
        Select Case iVersion
            Case WrapperGlobalDef.enumSqlVersion.SQL_V_90
                Return Localized.Ver50
            Case WrapperGlobalDef.enumSqlVersion.SQL_V_100
                Return Localized.Ver100
            Case Else
                Return Localized.Ver50
        End Select
    End Function

End Class
