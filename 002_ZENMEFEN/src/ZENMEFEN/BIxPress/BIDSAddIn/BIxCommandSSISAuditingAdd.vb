' Adds or updates the auditing framework on SSIS packages in two ways. From the menu, Exec
' validates the selection, and UpdateAuditingFramework fills the audit settings of the shared SSIS
' profile and opens the auditing wizard. When an editor window closes, OnWindowClosing runs
' CheckAuditForTaskListUpdate, which compares the task list stored in the package's audit variable
' with one computed from the package and updates and saves on a mismatch.
' MessageWithDTSPkgSaveRequired then either reopens the wizard for that one package or lets the
' caller save the package XML directly. All of these paths share BIxPressUtil.CurrentProfile and
' Connect.SSISApplication.
Imports EnvDTE
Imports EnvDTE80
Imports Microsoft.VisualStudio.CommandBars
Imports ZENMEFEN.BIxPress.UI.BIxPressUtil
Imports SSISCommon = ZENMEFEN.SSISCommon100
Imports Microsoft.DataWarehouse.Interfaces
Imports Microsoft.DataWarehouse.Design
Imports Microsoft.SqlServer.Dts.Design
Imports Microsoft.AnalysisServices.Controls
Imports Microsoft.DataWarehouse.ComponentModel
Imports Microsoft.DataWarehouse.SSIS
Imports Microsoft.DataWarehouse
Imports Microsoft.SqlServer.Dts.Runtime.Design
Imports Microsoft.SqlServer.Dts.Tasks.ExecuteSQLTask
Imports ZENMEFEN.BIxPress.AppLibraryLoader
Imports ZENMEFEN.BIxPress.UI
Imports ZENMEFEN.Common
Imports App.Resources2
Imports System.Windows.Forms

Namespace ZENMEFEN.BIxPress.BIDSAddIn

    Public Class BIxCommandSSISAuditingAdd
        Inherits BIxPressWindowActivatedCommandBase

#Region " Constructors "
        Public Sub New( _
         ByVal oVSCmdArg As VSAddinCommandArg)
            MyBase.New(oVSCmdArg)
        End Sub


        ''' <summary>
        ''' This parameterless constructor sets nothing and passes no command argument to the base
        ''' class.
        ''' </summary>
        Sub New()

        End Sub

#End Region

#Region " Methods "
        ''' <summary>
        ''' Returning True here and in ShouldHookWindowClosing opts this command in to window
        ''' events, but only the closing handler does any work.
        ''' </summary>
        Public Overrides ReadOnly Property ShouldHookWindowCreated() As Boolean
            Get
                Return True
            End Get
        End Property

        Public Overrides ReadOnly Property ShouldHookWindowClosing() As Boolean
            Get
                Return True
            End Get
        End Property

        Public Overrides Sub OnWindowActivated(ByVal GotFocus As EnvDTE.Window, ByVal LostFocus As EnvDTE.Window)
        End Sub

        Public Overrides Sub OnWindowClosing(ByVal ClosingWindow As EnvDTE.Window)
            ' Declared outside the Try so the catch can log the item name. If reading ProjectItem
            ' itself throws, the variable stays Nothing and the shorter log message is used.
            Dim prjItem As ProjectItem = Nothing
            Try
                prjItem = ClosingWindow.ProjectItem
                CheckAuditForTaskListUpdate(prjItem)

            Catch ex As Exception
                If prjItem Is Nothing Then
                    ' Failures are logged at low detail and swallowed, so no exception from the
                    ' audit check leaves this handler.
                    AddInHelper.WriteLog(AUDIT_LOG_WINDOWCLOSE & ex.Message, False, True, AddInHelper.enumLogDetailLevel.Low)
                Else
                    AddInHelper.WriteLog(AUDIT_LOG_WINDOWCLOSE_NAME & prjItem.Name & AUDIT_LOG_WINDOWCLOSE_END & ex.Message, False, True, AddInHelper.enumLogDetailLevel.Low)
                End If
                'don't throw error here
            End Try

        End Sub
#End Region


#Region " Properties "

        Public Overrides ReadOnly Property ShortName() As String
            Get
                Return CMD_AUDIT_ADD
            End Get
        End Property

        Public Overrides ReadOnly Property ButtonText() As String
            Get
                Return CMD_AUDIT_ADD_NAME
            End Get
        End Property
        Public Overrides Function DisplayCommand(ByVal item As EnvDTE.UIHierarchyItem) As Boolean
            Try
                ' Visible only for SSIS items under the SSIS and auditing submenus. If the check
                ' throws, the empty catch ends the function without a Return, so VB returns False
                ' and the command is hidden.
                Return AddInHelper.MatchesProjectFilter(ShortName, Me.ApplicationObject, item, BIxPressCommandBase.UserDefinedCommandBarPopups, BIDSProjectKinds.enumProjectKinds.SSIS, CMD_SSIS_NAME, CMD_AUDIT_NAME)

            Catch 'silent fail
            Finally

            End Try

        End Function


        Public Overrides Sub Exec(ByVal sCmdName As String)
            Try
                Dim vsHirerachyItemType As GlobalDeclare.enumVSHirerachyItemType
                Dim ListCollection As ListItemCollection = Nothing
                Dim FilePaths As String = ""
                ' ValidateSelection fills the package list, the item type and the path by
                ' reference, and the wizard opens only when it returns True.
                If AddInHelper.ValidateSelection(Me.ApplicationObject, ListCollection, vsHirerachyItemType, FilePaths, False, True) Then
                    Me.UpdateAuditingFramework(ListCollection, vsHirerachyItemType, FilePaths)
                End If

            Catch ex As Exception
                BIxPressUtil.ShowMessage(ex.Message, DIALOG_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Information, Nothing)
            Finally
            End Try
        End Sub

        Public Overrides ReadOnly Property Description() As String
            Get
                Return ResourceHelper.ResourceString(ShortName & CMD_DESCRIPTION)
            End Get
        End Property

#End Region

#Region " Private methods "

        ''' <summary>
        ''' Returns auditUpdated, which can be True only on the branch for a saved or unopened
        ''' document. Every Exit Function, the unsaved-changes branch and an unchanged task list all
        ''' give False.
        ''' </summary>
        Private Function CheckAuditForTaskListUpdate(ByVal prjItem As ProjectItem) As Boolean
            Dim auditUpdated As Boolean = False
            ' Items that fail IsMatchingProjectItem are skipped before any profile or package is
            ' loaded.
            If prjItem Is Nothing OrElse Not AddInHelper.IsMatchingProjectItem(prjItem) Then Exit Function
            BIxPressUtil.LoadProfile(ZENMEFEN.Common.enumProfileType.SSIS, True)


            Dim dtsPackage As Microsoft.SqlServer.Dts.Runtime.Package = PackageHelper.GetPackageFromItem(prjItem, False)
            If dtsPackage Is Nothing Then Exit Function

            ' Packages without the auditing framework are left untouched, and the function returns
            ' False.
            Dim auditFramworkFound As Boolean = ZENMEFEN.SSISCommon100.PackageManager.IsAuditingFrameworkFound(dtsPackage)
            If auditFramworkFound Then
                Dim auditSetting As ArgAudit = BIxPressUtil.CurrentProfile.SSISSettings.AuditSettings
                Dim auditAttributes As String = ZENMEFEN.SSISCommon100.PackageManager.GetAuditAttributesString(auditSetting)
                ' The expected task-list string is built from the package and the profile's audit
                ' attributes. It is then compared with the string held in the audit variable.
                Dim NewSSISTaskListInfo As String = ZENMEFEN.SSISCommon100.PackageManager.GetSSISTaskListInfo(dtsPackage, True, auditAttributes)

                Dim auditVar As Microsoft.SqlServer.Dts.Runtime.Variable = Nothing
                auditVar = ZENMEFEN.SSISCommon100.PackageManager.GetAuditingTaskInfoVariable(dtsPackage)
                If auditVar Is Nothing Then
                    ' A package that has the framework but no audit variable only gets a warning,
                    ' and nothing is updated.
                    BIxPressUtil.ShowMessage(DIALOG_MESSAGE_PACKAGE & dtsPackage.Name & DIALOG_MESSAGE_AUDIT_VARIABLE_NOT_FOUND, DIALOG_TITLE_PACKAGE_NOT_FOUND, MessageBoxButtons.OK, MessageBoxIcon.Warning, Nothing)
                    Exit Function
                End If
                Dim auditStr As String = auditVar.Value.ToString
                ' Equal strings mean the stored list already matches the package, so nothing is
                ' changed and False is returned.
                If NewSSISTaskListInfo <> auditStr Then
                    ' An open document with unsaved changes takes the prompted branch. A document
                    ' that is Nothing or already saved takes the Else branch.
                    If Not prjItem.Document Is Nothing AndAlso Not prjItem.Document.Saved Then
                        Dim saveRequired As Boolean = BIxPressUtil.ShowMessage(DIALOG_MESSAGE_PACKAGE & dtsPackage.Name & DIALOG_MESSAGE_AUDIT_UPDATE_REQUIRED, DIALOG_TITLE_PACKAGE_AUDIT_UPDATED, MessageBoxButtons.YesNo, MessageBoxIcon.Question, Nothing) = System.Windows.Forms.DialogResult.Yes
                        If saveRequired Then
                            ' On Yes the framework is updated and the open document is saved. The
                            ' helper is then called without its prompt, so a successful update
                            ' goes straight to reopening the wizard for this package. This branch
                            ' returns False whatever the update reported.
                            auditUpdated = ZENMEFEN.SSISCommon100.PackageManager.UpdateAuditingFramework(NewSSISTaskListInfo, auditStr, auditVar, dtsPackage, auditSetting)
                            prjItem.Document.Save("")
                            MessageWithDTSPkgSaveRequired(auditUpdated, prjItem, False)
                            Return False
                        End If

                    Else 'document is saved / no unsaved code changes
                        auditUpdated = ZENMEFEN.SSISCommon100.PackageManager.UpdateAuditingFramework(NewSSISTaskListInfo, auditStr, auditVar, dtsPackage, auditSetting)
                        ' For the two password-based protection levels, the item's password is
                        ' placed on the shared SSIS application before the save below, and nothing
                        ' here clears it afterwards.
                        If dtsPackage.ProtectionLevel = Microsoft.SqlServer.Dts.Runtime.DTSProtectionLevel.EncryptAllWithPassword Or dtsPackage.ProtectionLevel = Microsoft.SqlServer.Dts.Runtime.DTSProtectionLevel.EncryptSensitiveWithPassword Then
                            Dim pkgPass As String = AddInHelper.GetPackagePasswordFromItem(prjItem)
                            Connect.SSISApplication.PackagePassword = pkgPass
                        End If

                        ' The package XML is written to the item's first file only when the helper
                        ' returns False, which happens when the update reported False or the user
                        ' answered No. For example, a successful update followed by a Yes reopens
                        ' the wizard instead of saving here.
                        If Not MessageWithDTSPkgSaveRequired(auditUpdated, prjItem, True) Then Connect.SSISApplication.SaveToXml(prjItem.FileNames(0), dtsPackage, Nothing)
                    End If
                End If
            End If
            Return auditUpdated
        End Function


        ''' <summary>
        ''' Returns False when saveRequired is False or the user declines. On Yes, or when
        ''' lShowMessage is False, it returns True, and if the item has an open document it also
        ''' reopens the auditing wizard for that single package with aFROnLoad set.
        ''' </summary>
        Private Function MessageWithDTSPkgSaveRequired(ByVal saveRequired As Boolean, ByVal prjItem As ProjectItem, ByVal lShowMessage As Boolean) As Boolean

            If saveRequired Then
                Dim DialogResult As MsgBoxResult
                If lShowMessage Then
                    DialogResult = BIxPressUtil.ShowMessage(DIALOG_MESSAGE_PACKAGE & IO.Path.GetFileName(prjItem.FileNames(0)) & DIALOG_MESSAGE_CONTINUE_PROMPT, DIALOG_TITLE_PACKAGE_CHANGES, MessageBoxButtons.YesNo, MessageBoxIcon.Question, Nothing)
                Else
                    DialogResult = MsgBoxResult.Yes
                End If

                If DialogResult = MsgBoxResult.Yes Then
                    If prjItem.Document Is Nothing Then
                        Return True
                    End If

                    MessageWithDTSPkgSaveRequired = True
                    Dim lPackages As New ListItemCollection
                    lPackages.Add(New ListItem(prjItem.Name, prjItem.FileNames(0)))
                    ' With a one-item list, allPackages is False inside UpdateAuditingFramework,
                    ' and the PROJECT type gives a VS_SSISProject location based on the containing
                    ' project's path.
                    Me.UpdateAuditingFramework(lPackages, GlobalDeclare.enumVSHirerachyItemType.PROJECT, prjItem.ContainingProject.FullName, True)
                Else
                    MessageWithDTSPkgSaveRequired = False
                End If
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' After the license check, this makes sure the profile has audit settings and clears
        ''' RemoveFlag, which the remove command sets. It then records the selection, source
        ''' location and version on those shared settings before opening the wizard.
        ''' </summary>
        Private Sub UpdateAuditingFramework(ByVal SelectedPackages As ListItemCollection, ByVal Type As GlobalDeclare.enumVSHirerachyItemType, ByVal sPath As String, Optional ByVal aFROnLoad As Boolean = False)
            'Check users license level
            If Not Connect.ValidateLicense(Me) Then Exit Sub

            'init
            Dim audit As ArgAudit
            Dim allPackages As Boolean = SelectedPackages.Count = 0

            BIxPressUtil.LoadProfile(ZENMEFEN.Common.enumProfileType.SSIS, True)
            'auditing data
            If BIxPressUtil.CurrentProfile.SSISSettings.AuditSettings Is Nothing Then
                BIxPressUtil.CurrentProfile.SSISSettings.AuditSettings = New ArgAudit(True)
            End If
            audit = BIxPressUtil.CurrentProfile.SSISSettings.AuditSettings
            audit.RemoveFlag = False


            ' Only a non-empty selection replaces SelectedPackages. After an empty selection the
            ' settings keep whatever list they already held, and allPackages is passed to the
            ' wizard as True.
            If SelectedPackages.Count > 0 Then
                audit.SelectedPackages = SelectedPackages
            End If

            Dim pkgConnInfo As New ConnectionInfo(sPath, "", "", True, "")
            ' A solution selection maps to VS_Solution, and every other item type, UNKNOWN
            ' included, maps to VS_SSISProject.
            Select Case Type
                Case GlobalDeclare.enumVSHirerachyItemType.SOLUTION
                    pkgConnInfo.ConnectionLocationType = WrapperGlobalDef.enumConnectionLocationType.VS_Solution
                Case Else
                    pkgConnInfo.ConnectionLocationType = WrapperGlobalDef.enumConnectionLocationType.VS_SSISProject
            End Select

            audit.Version = Version
            audit.SelectedPkgSrcConnInfo = pkgConnInfo
            WizardAction.ShowAuditingWizard(allPackages, True, BIxPressUtil.CurrentProfile.SSISSettings, aFROnLoad, True)
        End Sub

#End Region

    End Class
End Namespace
