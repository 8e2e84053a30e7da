' Starts the SSIS deployment wizard for the selected packages. Exec validates the selection.
' DeploySSISPackages then makes sure the shared SSIS profile has deployment settings, stores the
' selected package values and version, sets a file-system source whose folder comes from the
' selected path, and opens the wizard.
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
Imports ZENMEFEN.BIxPress.AppLibraryLoader
Imports ZENMEFEN.BIxPress.UI
Imports ZENMEFEN.Common
Imports App.Resources2
Imports System.Windows.Forms

Namespace ZENMEFEN.BIxPress.BIDSAddIn


    Public Class BIxCommandSSISDeployment
        Inherits BIxPressCommandBase

#Region " Constructors "
        Public Sub New(ByVal oVSCmdArg As VSAddinCommandArg)
            MyBase.New(oVSCmdArg)
        End Sub
#End Region


#Region " Properties "

        Public Overrides ReadOnly Property ShortName() As String
            Get
                Return CMD_DEPLOYMENT
            End Get
        End Property

        Public Overrides ReadOnly Property ButtonText() As String
            Get
                Return CMD_DEPLOYMENT_NAME
            End Get
        End Property


        Public Overrides Function DisplayCommand(ByVal item As EnvDTE.UIHierarchyItem) As Boolean
            Try
                ' No popup list and an empty submenu name are passed here, unlike the auditing and
                ' notification commands. A thrown exception makes the function return False.
                Return AddInHelper.MatchesProjectFilter(ShortName, Me.ApplicationObject, item, Nothing, BIDSProjectKinds.enumProjectKinds.SSIS, CMD_SSIS_NAME, "")

            Catch
            Finally

            End Try
        End Function

        Public Overrides Sub Exec(ByVal sCmdName As String)
            Try
                Dim vsHirerachyItemType As GlobalDeclare.enumVSHirerachyItemType
                Dim ListCollection As ListItemCollection = Nothing
                Dim FilePaths As String = ""
                ' The wizard opens only when ValidateSelection accepts the selection and fills the
                ' list, type and path.
                If AddInHelper.ValidateSelection(Me.ApplicationObject, ListCollection, vsHirerachyItemType, FilePaths, False, True) Then Me.DeploySSISPackages(ListCollection, vsHirerachyItemType, FilePaths)

            Catch ex As Exception
                BIxPressUtil.ShowMessage(ex.Message, DIALOG_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Information, Nothing)
            Finally
            End Try
        End Sub

        Private Sub DeploySSISPackages(ByVal SelectedPackages As ListItemCollection, ByVal Type As GlobalDeclare.enumVSHirerachyItemType, ByVal sPath As String)
            'Check users license level
            If Not Connect.ValidateLicense(Me) Then Exit Sub

            'init
            Dim allPackages As Boolean = True
            Dim dep As ArgDeploy


            BIxPressUtil.LoadProfile(ZENMEFEN.Common.enumProfileType.SSIS, True)

            dep = BIxPressUtil.CurrentProfile.SSISSettings.DeploymentSettings
            ' A profile without deployment settings gets new defaults, and dep is read again so it
            ' refers to the object now stored on the profile.
            If dep Is Nothing Then
                BIxPressUtil.CurrentProfile.SSISSettings.DeploymentSettings = New ArgDeploy(True)
                dep = BIxPressUtil.CurrentProfile.SSISSettings.DeploymentSettings
            End If

            ' Only each item's Value is copied into SelectedPkgsListItems1, and only for a
            ' non-empty selection, so an empty one keeps the list already stored. allPackages
            ' above is True in both cases.
            If SelectedPackages.Count > 0 Then
                Dim al As New ArrayList
                Dim lItem As ListItem = Nothing
                For Each lItem In SelectedPackages
                    al.Add(lItem.Value)
                Next
                dep.SelectedPkgsListItems1 = al
            End If

            dep.Version = Version
            ' The source type is always the file system, even when a whole solution was selected.
            dep.SelectedPkgSrcConnInfo.ConnectionLocationType = WrapperGlobalDef.enumConnectionLocationType.FILESYSTEM

            ' The last folder is the directory part of the selected path. For example,
            ' C:\work\proj\proj.dtproj gives C:\work\proj.
            dep.LastSelectedFilePath1 = IO.Path.GetDirectoryName(sPath)
            ' A UNC path marks the source as a remote shared folder. For example,
            ' \\server\share\dir\p.dtproj gives the root \\server\share.
            ' Any other path is a local folder.
            If sPath.StartsWith(BIxPressUtil.UNC_PREFIX) Then
                dep.SelectedPkgSrcConnInfo.IsRemoteFileSystem = True
                dep.SelectedPkgSrcConnInfo.UseSharedFolderAsRemotePath = True
                dep.SelectedPkgSrcConnInfo.RemoteSharedFolder = IO.Path.GetPathRoot(sPath)
            Else
                ' For a local path, RemoteSharedFolder is not reset, so a value from an earlier
                ' UNC run stays on the settings while the remote flags are off.
                dep.SelectedPkgSrcConnInfo.IsRemoteFileSystem = False
                dep.SelectedPkgSrcConnInfo.UseSharedFolderAsRemotePath = False
            End If

            WizardAction.ShowDeploymentWizard(allPackages, True, BIxPressUtil.CurrentProfile.SSISSettings)
        End Sub


        Public Overrides ReadOnly Property Description() As String
            Get
                Return ResourceHelper.ResourceString(ShortName & CMD_DESCRIPTION)
            End Get
        End Property

#End Region


    End Class
End Namespace
