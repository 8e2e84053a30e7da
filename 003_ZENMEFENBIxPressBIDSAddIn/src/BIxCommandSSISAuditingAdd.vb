' Adds or refreshes SSIS package auditing from inside the designer. As a menu command, Exec
' gathers the packages selected in the active window, and ProcessTaskAddition fills the audit
' settings of the shared system profile before opening the auditing wizard. On window closing,
' UpdateAuditing reloads that package, compares its task list with the one stored in its auditing
' variable, and on a difference updates the framework and saves. ShowAuditingUpdateResult can then
' re-run ProcessTaskAddition for that single package. Every path needs BIxPressUtil.CurrentProfile
' to be loaded first.
Imports ZENMEFEN.BIxPress.UI
Imports ZENMEFEN.Common
Imports EnvDTE
Imports Microsoft.SqlServer.Dts.Runtime
Imports ZENMEFEN.SSISCommon90
Imports ZENMEFEN.BIxPress.AppDomainIF
Imports System.Windows.Forms
Imports App.Resources

Public Class BIxCommandSSISAuditingAdd
    Inherits BIxPressWindowActivatedCommandBase

#Region " Constructors "
    Public Sub New(ByVal oVSCmdArg As VSAddinCommandArg)
        MyBase.New(oVSCmdArg)
    End Sub
    Public Sub New()
    End Sub
#End Region ' Constructors

#Region " Overrides "
    ''' <summary>
    ''' Returning True for both hooks makes the base class deliver window events; only closing does
    ''' any work here.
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

    Public Overrides Sub OnWindowActivated(ByVal GotFocus As Window, ByVal LostFocus As Window)

    End Sub

    ''' <summary>
    ''' Errors are never raised to the host. They are logged as low-detail warnings, naming the
    ''' project item when it was obtained before the failure.
    ''' </summary>
    Public Overrides Sub OnWindowClosing(ByVal ClosingWindow As Window)
        Dim oProjectItem As ProjectItem = Nothing

        Try
            oProjectItem = ClosingWindow.ProjectItem
            Me.UpdateAuditing(oProjectItem)
        Catch ex As Exception
            If oProjectItem Is Nothing Then
                AddInUtilities.HandleWarningExtended(StringTable.ReadText571() & ex.Message, False, True, AddInUtilities.enumLogDetailLevel.LOW)
            Else
                AddInUtilities.HandleWarningExtended(StringTable.ReadText572() & oProjectItem.Name & StringTable.ReadText573() & ex.Message, False, True, AddInUtilities.enumLogDetailLevel.LOW)
            End If

        End Try
    End Sub

    Public Overrides ReadOnly Property ShortName() As String
        Get
            Return StringTable.ReadText174()
        End Get
    End Property
    Public Overrides ReadOnly Property ButtonText() As String
        Get
            Return StringTable.ReadText570()
        End Get
    End Property

    ''' <summary>
    ''' If CommandBarEnabled throws, the Catch falls through and the function returns its default
    ''' False, which hides the command.
    ''' </summary>
    Public Overrides Function DisplayCommand(ByVal item As UIHierarchyItem) As Boolean
        Try
            Return AddInUtilities.CommandBarEnabled(Me.ShortName, Me.ApplicationObject, item, BIxPressCommandBase.UserDefinedCommandBarPopups, BIDSProjectKinds.enumProjectKinds.SSIS, StringTable.ReadText538(), StringTable.ReadText111())
        Catch ex As Exception
        End Try
    End Function

    Public Overrides Sub Exec(ByVal sCmdName As String)
        Dim oClickedHierarchyType As GlobalDeclare.enumVSHirerachyItemType

        Try
            Dim oPkgsListItems As ListItemCollection = Nothing
            Dim sClickedHierarchyName As String = ""

            ' The helper fills the package list, item type and item name by reference; the wizard
            ' starts only when it returns True.
            If AddInUtilities.GetSelectedPkgsFromActiveWindow(Me.ApplicationObject, oPkgsListItems, oClickedHierarchyType, sClickedHierarchyName, False, True) = True Then
                ProcessTaskAddition(oPkgsListItems, oClickedHierarchyType, sClickedHierarchyName)
            End If

        Catch ex As Exception
            BIxPressUtil.ShowMessage(ex.Message, StringTable.ReadText551(), MessageBoxButtons.OK, MessageBoxIcon.Information, Nothing)
        End Try
    End Sub

    Public Overrides ReadOnly Property Description() As String
        Get
            Return ResourceHelper.ResourceString(Me.ShortName & StringTable.ReadText510())
        End Get
    End Property
#End Region ' Overrides 

    ''' <summary>
    ''' Returns True whenever it reaches the end, updated or not. The early exit for a locked item
    ''' returns the default False.
    ''' </summary>
    Private Function UpdateAuditing(ByVal oProjectItem As ProjectItem) As Boolean
        Dim bSuccess As Boolean
        Dim oPackage As Package
        Dim ovAuditTaskInfo As Variable
        Dim sAuditAttributes As String
        Dim sDatasourceList As String
        Dim sVarDatasourceList As String
        Dim sOriginalPassword As String
        Dim bNeedSave As Boolean
        Dim oargAuditing As ArgAudit

        'get the package
        If oProjectItem IsNot Nothing AndAlso AddInUtilities.IsSSISPackageProject(oProjectItem) = True Then
            ' Loaded before the package because the audit settings are later read from
            ' CurrentProfile.
            Call BIxPressUtil.LoadProfile(enumProfileType.SYSTEM, True) 'the CurrentProfile must be loaded
            oPackage = PackageLoader.LoadSSISPackage(oProjectItem, False)
            If oPackage IsNot Nothing Then

                'see if there is existing auditing framework
                If PackageManager.IsAuditingFrameworkFound(oPackage) = True Then

                    'ALL BIDS EnvDTE Object - dispose and release from memory when no longer used -
                    'this will allow access to any extension object - such as SSIS
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
                    ' A locked item is left unchanged, and the package object is released before
                    ' leaving.
                    If PackageManager.IsLocked(oProjectItem) = True Then
                        PackageManager.ReleasePackageObject(oPackage)
                        Exit Function
                    End If
#Enable Warning BC42105 ' Function doesn't return a value on all code paths


                    oargAuditing = BIxPressUtil.CurrentProfile.SSISSettings.AuditSettings

                    'get the audit task default attributes
                    sAuditAttributes = PackageManager.GetAuditAttributesString(oargAuditing)

                    'get the package tasks informaiton
                    sDatasourceList = PackageManager.GetSSISTaskListInfo(oPackage, True, sAuditAttributes)

                    'get the audit info 
                    ovAuditTaskInfo = Nothing
                    ovAuditTaskInfo = PackageManager.GetAuditingTaskInfoVariable(oPackage)

                    If ovAuditTaskInfo Is Nothing Then
                        BIxPressUtil.ShowMessage(StringTable.ReadText564() & oPackage.Name & StringTable.ReadText565(), StringTable.ReadText566(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing)
                    Else
                        ' The variable holds the task list recorded when auditing was last
                        ' applied. The framework is updated only when the list freshly built from
                        ' the package with the audit attributes differs from it.
                        sVarDatasourceList = CType(ovAuditTaskInfo.Value, String)

                        'see if it is necessary to update the variable value
                        If sDatasourceList <> sVarDatasourceList Then
                            'make sure the project item is saved first
                            If oProjectItem.Document IsNot Nothing AndAlso oProjectItem.Document.Saved = False Then
                                ' For an open document with unsaved edits the user is asked first.
                                ' On Yes the update is saved through the designer's Save, not
                                ' written as XML.
                                If BIxPressUtil.ShowMessage(StringTable.ReadText567() & oPackage.Name & StringTable.ReadText568(), StringTable.ReadText569(), MessageBoxButtons.YesNo, MessageBoxIcon.Question, Nothing) = DialogResult.Yes Then
                                    bSuccess = PackageManager.UpdateAuditingFramework(sDatasourceList, sVarDatasourceList, ovAuditTaskInfo, oPackage, oargAuditing)
                                    oProjectItem.Document.Save()
                                    ' Passing False makes ShowAuditingUpdateResult assume Yes, so
                                    ' a successful update goes straight on to the wizard for this
                                    ' package.
                                    Call ShowAuditingUpdateResult(bSuccess, oProjectItem, False)
                                End If
                            Else
                                bSuccess = PackageManager.UpdateAuditingFramework(sDatasourceList, sVarDatasourceList, ovAuditTaskInfo, oPackage, oargAuditing)

                                ' For password-protected packages the SSIS application is given
                                ' the package's password before SaveToXml writes the file.
                                If oPackage.ProtectionLevel = DTSProtectionLevel.EncryptSensitiveWithPassword OrElse oPackage.ProtectionLevel = DTSProtectionLevel.EncryptAllWithPassword Then
                                    sOriginalPassword = AddInUtilities.GetPackagePassword(oProjectItem)
                                    Connect.SSISApplication.PackagePassword = sOriginalPassword
                                End If

                                bNeedSave = ShowAuditingUpdateResult(bSuccess, oProjectItem, True)

                                If bNeedSave = True Then
                                    ' Writes over the item's first file name. This runs after
                                    ' ShowAuditingUpdateResult returns, so any wizard it opened
                                    ' has already run.
                                    Connect.SSISApplication.SaveToXml(oProjectItem.FileNames(0), oPackage, Nothing)
                                End If
                            End If
                        End If
                    End If
                End If

                ' Reached after every successful load except the locked-item exit, which does its
                ' own release.
                PackageManager.ReleasePackageObject(oPackage)
            End If
        End If

        Return True
    End Function

    ''' <summary>
    ''' Returns whether the caller should save. A failed update returns False without a message.
    ''' After a success the user is asked only when bDisplayMessage is True; otherwise Yes is
    ''' assumed.
    ''' </summary>
    Private Function ShowAuditingUpdateResult(ByVal excVEResultSummary As Boolean, ByVal oProjectItem As ProjectItem, ByVal bDisplayMessage As Boolean) As Boolean
        Dim drMessageResult As DialogResult
        Dim bNeedSave As Boolean

        If excVEResultSummary = True Then
            'update successful, show result
            If bDisplayMessage = True Then
                drMessageResult = BIxPressUtil.ShowMessage(StringTable.ReadText561() & System.IO.Path.GetFileName(oProjectItem.FileNames(0)) & StringTable.ReadText562(), StringTable.ReadText563(), MessageBoxButtons.YesNo, MessageBoxIcon.Question, Nothing)
            Else
                drMessageResult = DialogResult.Yes
            End If

            If drMessageResult = DialogResult.Yes Then
                bNeedSave = True
                ' A one-item list with the item's name and first file name is passed as a project
                ' selection, with the specific-path flag set.
                Dim oPkgsListItems As ListItemCollection = New ListItemCollection
                oPkgsListItems.Add(New ListItem(oProjectItem.Name, oProjectItem.FileNames(0)))
                Call ProcessTaskAddition(oPkgsListItems, GlobalDeclare.enumVSHirerachyItemType.PROJECT, oProjectItem.ContainingProject.FullName, True)
            Else
                ' A note naming the file is appended to the current status text rather than
                ' replacing it.
                bNeedSave = False
                Dim sCurrentMessage As String

                sCurrentMessage = BIxPressUtil.ShowstatusMessage()
                sCurrentMessage &= GlobalDeclare.MSG_SSIS_AUDIT_TASK_UPDATE_AFTER_SAVE_NA1 & System.IO.Path.GetFileName(oProjectItem.FileNames(0))
                BIxPressUtil.ShowStatusMessage(sCurrentMessage)
            End If
        End If

        Return bNeedSave
    End Function

    ''' <summary>
    ''' The audit settings object in CurrentProfile is edited in place, so earlier values such as
    ''' SelectedPackages persist unless they are overwritten here.
    ''' </summary>
    Private Sub ProcessTaskAddition(ByVal oPkgsListItems As ListItemCollection, ByVal enumSelectedVSHirerachyItemType As GlobalDeclare.enumVSHirerachyItemType, ByVal sHirerachyName As String, Optional ByVal bProgrammaticallySpecificPkgpath As Boolean = False)
        Dim bunchTransfer As Boolean

        If Connect.ValidateLicense(Me, enumLicenseProductID.BIXPRESS_BIDS_ADDIN) = False Then Exit Sub

        ' For example, 0 selected packages gives bunchTransfer True and keeps the old
        ' SelectedPackages, while 2 selected gives False and stores those 2.
        bunchTransfer = (oPkgsListItems.Count = 0)

        BIxPressUtil.LoadProfile(enumProfileType.SYSTEM, True) 'the CurrentProfile must be loaded


        ' A profile without audit settings gets a default ArgAudit, so the assignments below have
        ' an object to write to.
        If BIxPressUtil.CurrentProfile.SSISSettings.AuditSettings Is Nothing Then
            BIxPressUtil.CurrentProfile.SSISSettings.AuditSettings = New ArgAudit(True)
        End If

        Dim oargAuditing As ArgAudit
        oargAuditing = BIxPressUtil.CurrentProfile.SSISSettings.AuditSettings

        ' False selects adding; the remove command sets the same flag on the same shared object to
        ' True.
        oargAuditing.RemoveFlag = False
        If oPkgsListItems.Count > 0 Then
            oargAuditing.SelectedPackages = oPkgsListItems
        End If

        Dim ciPkgsSource As ConnectionInfo = New ConnectionInfo(sHirerachyName, "", "", True, "")

        ' A clicked solution is treated as an arbitrary path, and any other item as a project.
        If enumSelectedVSHirerachyItemType = GlobalDeclare.enumVSHirerachyItemType.SOLUTION Then
            ciPkgsSource.ConnectionLocationType = enumConnectionLocationType.OtherPath
        Else
            ciPkgsSource.ConnectionLocationType = enumConnectionLocationType.VSProject
        End If

        oargAuditing.Version = Version
        ' bProgrammaticallySpecificPkgpath is passed through unchanged; it is True only for the
        ' call from ShowAuditingUpdateResult.
        oargAuditing.SelectedPkgSrcConnInfo = ciPkgsSource

        'the wizard action will save the auditing info to profile properly before show the wizard..
        Call WizardAction.ShowAuditingWizard(bunchTransfer, True, BIxPressUtil.CurrentProfile.SSISSettings, bProgrammaticallySpecificPkgpath, True)

    End Sub

End Class
