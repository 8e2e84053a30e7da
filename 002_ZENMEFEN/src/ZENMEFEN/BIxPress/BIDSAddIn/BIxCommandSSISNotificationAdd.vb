' Adds or updates the notification framework on SSIS packages through the notification wizard.
' Exec validates the selection, and AddUpdateNotificationFramework then checks the license and
' makes sure the shared SSIS profile has notification settings. It clears their RemoveFlag,
' records the selection, source location and version, and opens the wizard. The setup matches the
' auditing add command but works on NotificationSettings.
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

    Public Class BIxCommandSSISNotificationAdd
        Inherits BIxPressCommandBase

#Region " Constructors "
        Public Sub New(ByVal oVSCmdArg As VSAddinCommandArg)
            MyBase.New(oVSCmdArg)
        End Sub
#End Region

#Region " Properties "

        Public Overrides ReadOnly Property ShortName() As String
            Get
                Return CMD_NOTIFICATION_ADD
            End Get
        End Property

        Public Overrides ReadOnly Property ButtonText() As String
            Get
                Return CMD_NOTIFICATION_ADD_NAME
            End Get
        End Property

        Public Overrides Function DisplayCommand(ByVal item As EnvDTE.UIHierarchyItem) As Boolean
            Try
                ' Shown only for SSIS items under the notification submenu. An exception ends the
                ' function with no Return, which gives False.
                Return AddInHelper.MatchesProjectFilter(ShortName, Me.ApplicationObject, item, BIxPressCommandBase.UserDefinedCommandBarPopups, BIDSProjectKinds.enumProjectKinds.SSIS, CMD_SSIS_NAME, CMD_NOTIFICATION_NAME)
            Catch
            Finally

            End Try
        End Function

        Public Overrides Sub Exec(ByVal sCmdName As String)
            Try
                Dim vsHirerachyItemType As GlobalDeclare.enumVSHirerachyItemType
                Dim ListCollection As ListItemCollection = Nothing
                Dim FilePaths As String = ""
                ' Nothing happens unless ValidateSelection returns True after filling the list,
                ' type and path by reference.
                If AddInHelper.ValidateSelection(Me.ApplicationObject, ListCollection, vsHirerachyItemType, FilePaths, False, True) Then AddUpdateNotificationFramework(ListCollection, vsHirerachyItemType, FilePaths)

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

        Private Sub AddUpdateNotificationFramework(ByVal SelectedPackages As ListItemCollection, ByVal Type As GlobalDeclare.enumVSHirerachyItemType, ByVal sPath As String)
            'Check users license level
            If Not Connect.ValidateLicense(Me) Then Exit Sub

            'init
            Dim notify As ArgNotification
            ' True only for an empty selection, which also leaves the previous SelectedPackages in
            ' place because the assignment below is skipped.
            Dim allPackages As Boolean = SelectedPackages.Count = 0

            BIxPressUtil.LoadProfile(ZENMEFEN.Common.enumProfileType.SSIS, True)
            'notification data
            If BIxPressUtil.CurrentProfile.SSISSettings.NotificationSettings Is Nothing Then
                ' Default settings are created when none exist, so the assignments below write to
                ' an object held by the profile.
                BIxPressUtil.CurrentProfile.SSISSettings.NotificationSettings = New ArgNotification(True)
            End If
            notify = BIxPressUtil.CurrentProfile.SSISSettings.NotificationSettings
            ' RemoveFlag is set explicitly on the shared settings instead of being left at its
            ' stored value.
            notify.RemoveFlag = False
            If SelectedPackages.Count > 0 Then
                notify.SelectedPackages = SelectedPackages
            End If

            Dim pkgConnInfo As New ConnectionInfo(sPath, "", "", True, "")
            ' A solution selection becomes VS_Solution, and any other type, UNKNOWN included,
            ' becomes VS_SSISProject.
            Select Case Type
                Case GlobalDeclare.enumVSHirerachyItemType.SOLUTION
                    pkgConnInfo.ConnectionLocationType = WrapperGlobalDef.enumConnectionLocationType.VS_Solution
                Case Else
                    pkgConnInfo.ConnectionLocationType = WrapperGlobalDef.enumConnectionLocationType.VS_SSISProject
            End Select

            ' The command's Version property and the source connection are stamped on the settings
            ' before the wizard opens.
            notify.Version = Version
            notify.SelectedPkgSrcConnInfo = pkgConnInfo

            ' The whole SSISSettings object is passed, and it carries the notification values set
            ' above.
            WizardAction.ShowNotificationWizard(allPackages, True, BIxPressUtil.CurrentProfile.SSISSettings, True)

        End Sub

#End Region

    End Class
End Namespace
