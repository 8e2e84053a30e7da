' Removes the auditing framework from SSIS packages through the auditing wizard. Exec validates
' the selection, and if that succeeds RemoveAuditingFramework writes the selection, source
' location and version into the audit settings of the shared SSIS profile with RemoveFlag set,
' then opens the wizard. Its setup matches the auditing add command except for that flag and the
' last two wizard arguments.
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

    Public Class BIxCommandSSISAuditingRemove
        Inherits BIxPressCommandBase

#Region " Constructors "
        Public Sub New( _
         ByVal oVSCmdArg As VSAddinCommandArg)
            MyBase.New(oVSCmdArg)
        End Sub
#End Region

#Region " Properties "

        Public Overrides ReadOnly Property ShortName() As String
            Get
                Return CMD_AUDIT_REMOVE
            End Get
        End Property

        Public Overrides ReadOnly Property ButtonText() As String
            Get
                Return CMD_AUDIT_REMOVE_NAME
            End Get
        End Property

        Public Overrides Function DisplayCommand(ByVal item As EnvDTE.UIHierarchyItem) As Boolean
            Try
                ' Shown only for SSIS items under the auditing submenu. Any exception ends the
                ' function without a Return, which yields False and hides the command.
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
                ' The selection helper fills the list, type and path by reference, and nothing
                ' opens when it returns False.
                If AddInHelper.ValidateSelection(Me.ApplicationObject, ListCollection, vsHirerachyItemType, FilePaths, False, True) Then Me.RemoveAuditingFramework(ListCollection, vsHirerachyItemType, FilePaths)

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


        Private Sub RemoveAuditingFramework(ByVal SelectedPackages As ListItemCollection, ByVal Type As GlobalDeclare.enumVSHirerachyItemType, ByVal sPath As String)
            'Check users license level
            If Not Connect.ValidateLicense(Me) Then Exit Sub

            'init
            Dim audit As ArgAudit
            ' An empty selection sets allPackages and keeps the SelectedPackages already stored,
            ' because the list is only replaced when it has items.
            Dim allPackages As Boolean = SelectedPackages.Count = 0

            BIxPressUtil.LoadProfile(ZENMEFEN.Common.enumProfileType.SSIS, True)
            'auditing data
            If BIxPressUtil.CurrentProfile.SSISSettings.AuditSettings Is Nothing Then
                ' A profile without audit settings gets new defaults, so the assignments below
                ' have an object to write to.
                BIxPressUtil.CurrentProfile.SSISSettings.AuditSettings = New ArgAudit(True)
            End If
            audit = BIxPressUtil.CurrentProfile.SSISSettings.AuditSettings
            ' RemoveFlag lives on the shared settings object, so it stays True until the add
            ' command clears it again.
            audit.RemoveFlag = True
            If SelectedPackages.Count > 0 Then audit.SelectedPackages = SelectedPackages

            Dim pkgConnInfo As New ConnectionInfo(sPath, "", "", True, "")
            ' A solution selection maps to VS_Solution, and all other selections map to
            ' VS_SSISProject.
            Select Case Type
                Case GlobalDeclare.enumVSHirerachyItemType.SOLUTION
                    pkgConnInfo.ConnectionLocationType = WrapperGlobalDef.enumConnectionLocationType.VS_Solution
                Case Else
                    pkgConnInfo.ConnectionLocationType = WrapperGlobalDef.enumConnectionLocationType.VS_SSISProject
            End Select

            audit.Version = Version
            audit.SelectedPkgSrcConnInfo = pkgConnInfo


            ' The values set above sit on CurrentProfile.SSISSettings, which is the object passed
            ' here.
            WizardAction.ShowAuditingWizard(allPackages, True, BIxPressUtil.CurrentProfile.SSISSettings, True, False)
        End Sub

#End Region

    End Class
End Namespace
