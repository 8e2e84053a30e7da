' Removes SSIS package auditing through the auditing wizard. Exec collects the selected packages
' and their hierarchy context from the active window. ProcessTaskRemoval then writes them into the
' audit settings of the loaded system profile and opens the wizard. The setup matches the add
' command step for step, except that RemoveFlag is set to True and the wizard always gets True
' then False as its last two arguments.
Imports EnvDTE
Imports ZENMEFEN.BIxPress.UI
Imports ZENMEFEN.SSISCommon90
Imports Microsoft.SqlServer.Dts.Runtime
Imports ZENMEFEN.Common
Imports System.Windows.Forms
Imports App.Resources

Public Class BIxCommandSSISAuditingRemove
    Inherits BIxPressCommandBase

#Region " Constructors "
    Public Sub New(ByVal oVSCmdArg As VSAddinCommandArg)
        MyBase.New(oVSCmdArg)
    End Sub
#End Region ' Constructors


#Region " Overrides "

    Public Overrides ReadOnly Property ShortName() As String
        Get
            Return StringTable.ReadText172()
        End Get
    End Property
    Public Overrides ReadOnly Property ButtonText() As String
        Get
            Return StringTable.ReadText559()
        End Get
    End Property


    ''' <summary>
    ''' If CommandBarEnabled throws, the function falls through and returns False, which hides the
    ''' command.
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
            ' Removal starts only when the helper reports a selection; any error is shown as an
            ' information message.
            If AddInUtilities.GetSelectedPkgsFromActiveWindow(Me.ApplicationObject, oPkgsListItems, oClickedHierarchyType, sClickedHierarchyName, False, True) = True Then
                ProcessTaskRemoval(oPkgsListItems, oClickedHierarchyType, sClickedHierarchyName)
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


    Private Sub ProcessTaskRemoval(ByVal oPkgsListItems As ListItemCollection, ByVal enumSelectedVSHirerachyItemType As GlobalDeclare.enumVSHirerachyItemType, ByVal sHirerachyName As String)
        Dim bunchTransfer As Boolean

        ' A failed license check ends the command silently.
        If Connect.ValidateLicense(Me, enumLicenseProductID.BIXPRESS_BIDS_ADDIN) = False Then Exit Sub

        ' With nothing selected, bunchTransfer is True and the earlier SelectedPackages stay;
        ' otherwise the listed packages replace them.
        bunchTransfer = (oPkgsListItems.Count = 0)

        BIxPressUtil.LoadProfile(enumProfileType.SYSTEM, True) 'the CurrentProfile must be loaded


        If BIxPressUtil.CurrentProfile.SSISSettings.AuditSettings Is Nothing Then
            BIxPressUtil.CurrentProfile.SSISSettings.AuditSettings = New ArgAudit(True)
        End If

        Dim oargAuditing As ArgAudit
        oargAuditing = BIxPressUtil.CurrentProfile.SSISSettings.AuditSettings

        ' True switches the shared settings to removal, and it stays set in the profile object
        ' until the add command sets it back to False.
        oargAuditing.RemoveFlag = True
        If oPkgsListItems.Count > 0 Then
            oargAuditing.SelectedPackages = oPkgsListItems
        End If

        Dim ciPkgsSource As ConnectionInfo = New ConnectionInfo(sHirerachyName, "", "", True, "")

        ' A solution is read as an arbitrary path, and other items as a project.
        If enumSelectedVSHirerachyItemType = GlobalDeclare.enumVSHirerachyItemType.SOLUTION Then
            ciPkgsSource.ConnectionLocationType = enumConnectionLocationType.OtherPath
        Else
            ciPkgsSource.ConnectionLocationType = enumConnectionLocationType.VSProject
        End If

        oargAuditing.Version = Version
        oargAuditing.SelectedPkgSrcConnInfo = ciPkgsSource

        'the wizard action will save the auditing info to profile properly before show the wizard..
        Call WizardAction.ShowAuditingWizard(bunchTransfer, True, BIxPressUtil.CurrentProfile.SSISSettings, True, False)

    End Sub
End Class
