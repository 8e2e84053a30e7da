' Starts the SSIS deployment wizard for the packages selected in the designer. Exec reads the
' selection from the active window. ProcessDeployment copies it into the deployment settings of
' the loaded system profile and marks the source as files, possibly on a remote share, before
' opening the wizard with those settings.
Imports EnvDTE
Imports Microsoft.SqlServer.Dts.Runtime
Imports ZENMEFEN.BIxPress.UI
Imports ZENMEFEN.Common
Imports System.IO
Imports System.Windows.Forms
Imports App.Resources

Public Class BIxCommandSSISDeployment
    Inherits BIxPressCommandBase

#Region " Constructors "
    Public Sub New(ByVal oVSCmdArg As VSAddinCommandArg)
        MyBase.New(oVSCmdArg)
    End Sub

#End Region ' Constructors

#Region " Overrides "
    Public Overrides ReadOnly Property ShortName() As String
        Get
            Return StringTable.ReadText168()
        End Get
    End Property
    Public Overrides ReadOnly Property ButtonText() As String
        Get
            Return StringTable.ReadText558()
        End Get
    End Property

    Public Overrides Function DisplayCommand(ByVal item As UIHierarchyItem) As Boolean
        Try
            ' Unlike the auditing commands, no user-defined popups and an empty second filter are
            ' passed; an exception hides the command by returning False.
            Return AddInUtilities.CommandBarEnabled(Me.ShortName, Me.ApplicationObject, item, Nothing, BIDSProjectKinds.enumProjectKinds.SSIS, StringTable.ReadText538(), "")
        Catch ex As Exception
        End Try
    End Function

    Public Overrides Sub Exec(ByVal sCmdName As String)
        Dim oClickedHierarchyType As GlobalDeclare.enumVSHirerachyItemType

        Try
            Dim oPkgsListItems As ListItemCollection = Nothing
            Dim sClickedHierarchyName As String = ""
            If AddInUtilities.GetSelectedPkgsFromActiveWindow(Me.ApplicationObject, oPkgsListItems, oClickedHierarchyType, sClickedHierarchyName, False, True) = True Then
                ProcessDeployment(oPkgsListItems, oClickedHierarchyType, sClickedHierarchyName)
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

    Private Sub ProcessDeployment(ByVal oPkgsListItems As ListItemCollection, ByVal enumSelectedVSHirerachyItemType As GlobalDeclare.enumVSHirerachyItemType, ByVal sHirerachyName As String)
        Dim bunchTransfer As Boolean
        Dim oargDeploy As ArgDeploy
        Dim oPkgListItem As ListItem
        Dim aryPkgsInfoList As ArrayList

        ' A failed license check ends the command silently.
        If Connect.ValidateLicense(Me, enumLicenseProductID.BIXPRESS_BIDS_ADDIN) = False Then Exit Sub

        ' Always True, whether or not packages were selected.
        bunchTransfer = True
        BIxPressUtil.LoadProfile(enumProfileType.SYSTEM, True) 'the CurrentProfile must be loaded

        oargDeploy = BIxPressUtil.CurrentProfile.SSISSettings.DeploymentSettings
        ' A missing settings object is replaced by a default one stored back in the profile, so
        ' the edits below persist there.
        If oargDeploy Is Nothing Then
            BIxPressUtil.CurrentProfile.SSISSettings.DeploymentSettings = New ArgDeploy(True)
            oargDeploy = BIxPressUtil.CurrentProfile.SSISSettings.DeploymentSettings
        End If

        ' Only each item's Value is kept, and the new list replaces any earlier one; with no
        ' selection the stored list is left unchanged.
        If oPkgsListItems.Count > 0 Then
            aryPkgsInfoList = New ArrayList

            For Each oPkgListItem In oPkgsListItems
                aryPkgsInfoList.Add(oPkgListItem.Value)
            Next

            oargDeploy.SelectedPkgsListItems1 = aryPkgsInfoList
        End If

        oargDeploy.Version = Version
        ' The last-used folder is the directory part of the clicked item's name; for example,
        ' C:\Work\Proj\Pkgs.dtproj gives C:\Work\Proj.
        oargDeploy.SelectedPkgSrcConnInfo.ConnectionLocationType = enumConnectionLocationType.File
        oargDeploy.LastSelectedFilePath1 = Path.GetDirectoryName(sHirerachyName)

        ' Names starting with the string-table prefix are treated as a remote shared folder whose
        ' root becomes the share. All other names clear both remote flags, so an earlier run's
        ' settings do not carry over.
        If sHirerachyName.StartsWith(StringTable.ReadText557()) Then
            oargDeploy.SelectedPkgSrcConnInfo.IsRemoteFileSystem = True
            oargDeploy.SelectedPkgSrcConnInfo.UseSharedFolderAsRemotePath = True
            oargDeploy.SelectedPkgSrcConnInfo.RemoteSharedFolder = Path.GetPathRoot(sHirerachyName)
        Else
            oargDeploy.SelectedPkgSrcConnInfo.IsRemoteFileSystem = False
            oargDeploy.SelectedPkgSrcConnInfo.UseSharedFolderAsRemotePath = False
        End If

        WizardAction.ShowDeploymentWizard(bunchTransfer, True, BIxPressUtil.CurrentProfile.SSISSettings)

    End Sub

End Class
