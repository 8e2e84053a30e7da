' Adds an SSIS add-in command that sets up the shared SSIS profile's notification settings with a
' remove flag and opens the notification wizard. DisplayCommand decides visibility from a project
' filter and applies the same result to the submenu bar. Exec validates the current selection and
' passes the package list, the item kind and the kind string to ShowLogging. ShowLogging checks
' the license, loads the SSIS profile, fills
' BIxPressUtil.CurrentProfile.SSISSettings.NotificationSettings and hands those settings to
' WizardAction.ShowNotificationWizard. Any exception raised along that path reaches Exec and is
' shown in an information message box.
Option Strict On
Option Explicit On


Imports ZENMEFEN.Common.WrapperGlobalDef

Imports Microsoft.DataTransformationServices.Design.Controls
Imports Microsoft.SqlServer.Dts.Design

Imports App.Resources2

Namespace ZENMEFEN.BIxPress.BIDSAddIn

    '
    'THIS CLASS DEFINES BIxCommandSSISNotificationRemove COMMAND FOR THE BIxPress SSIS ADDIN
    '
    Public Class BIxCommandSSISNotificationRemove
        Inherits BIxPressCommandBase

        Public Sub New(ByVal oVSCmdArg As VSAddinCommandArg)
            MyBase.New(oVSCmdArg)
        End Sub

        Public Overrides ReadOnly Property ShortName() As String
            Get
                Return GetString("C_14")
            End Get
        End Property

        Public Overrides ReadOnly Property ButtonText() As String
            Get
                Return GetString("C_19")
            End Get
        End Property

        Public Overrides Function DisplayCommand(ByVal item As EnvDTE.UIHierarchyItem) As Boolean
            Try
                ' The filter receives the user-defined command bar popups and two looked-up
                ' strings. Any exception falls into the empty Catch, so the function returns
                ' False, the Boolean default, and the submenu visibility is left as it was.
                Dim blnRetValue As Boolean = AddInHelper.MatchesProjectFilter(ShortName, ApplicationObject, item, BIxPressCommandBase.UserDefinedCommandBarPopups, BIDSProjectKinds.enumProjectKinds.SSIS, GetString("C_129"), GetString("C_22"))
                If Not Me.SubMenuPopupBar Is Nothing Then
                    Me.SubMenuPopupBar.Visible = blnRetValue
                End If
                Return blnRetValue
            Catch
            End Try
        End Function

        Public Overrides Sub Exec(ByVal sCmdName As String)
            Dim oTargetDTSKind As GlobalDeclare.enumVSHirerachyItemType

            Try

                Dim listPackageSources As ZENMEFEN.Common.ListItemCollection = Nothing
                Dim sTargetDTSKind As String = ""

                ' ValidateSelection fills the three ByRef values, and ShowLogging runs only when
                ' it returns True.
                If AddInHelper.ValidateSelection(ApplicationObject, listPackageSources, oTargetDTSKind, sTargetDTSKind, False, True) Then

                    ShowLogging(listPackageSources, oTargetDTSKind, sTargetDTSKind)
                End If

            Catch ex As Exception

                ZENMEFEN.BIxPress.UI.BIxPressUtil.ShowMessage(ex.Message, GetString("B_03"), Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information)

            End Try
        End Sub


        Public Overrides ReadOnly Property Description() As String
            Get
                ' The resource key is ShortName's value followed by the C_20 string, so a change
                ' to ShortName's value changes which description is found.
                Return ResourceHelper.ResourceString(Me.ShortName & GetString("C_20"))
            End Get
        End Property


#Region "Dialog helper"


        Private Sub ShowLogging(ByVal listPackageSources As ZENMEFEN.Common.ListItemCollection, ByVal oTargetDTSKind As GlobalDeclare.enumVSHirerachyItemType, ByVal sTargetDTSKind As String)
            If Not Connect.ValidateLicense(Me, 6) Then
                Return
            End If
            ' listPackageSources must not be Nothing here, because Count is read first. bEmptyList
            ' is passed on to the wizard.
            Dim bEmptyList As Boolean = (listPackageSources.Count = 0)
            Dim oSelectedConnection As ZENMEFEN.Common.ConnectionInfo

            '
            'LOAD THE PROFILE!
            '
            ZENMEFEN.BIxPress.UI.BIxPressUtil.LoadProfile(ZENMEFEN.Common.enumProfileType.SSIS, True)
            ' A profile that has no notification settings gets a new ArgNotification, so the With
            ' block below never works on Nothing.
            If ZENMEFEN.BIxPress.UI.BIxPressUtil.CurrentProfile.SSISSettings.NotificationSettings Is Nothing Then
                ZENMEFEN.BIxPress.UI.BIxPressUtil.CurrentProfile.SSISSettings.NotificationSettings = New ZENMEFEN.Common.ArgNotification(True)
            End If

            With ZENMEFEN.BIxPress.UI.BIxPressUtil.CurrentProfile.SSISSettings.NotificationSettings
                .RemoveFlag = True
                ' An empty selection keeps whatever SelectedPackages the loaded profile already
                ' held instead of replacing it with an empty list.
                If listPackageSources.Count > 0 Then
                    .SelectedPackages = listPackageSources
                End If

                oSelectedConnection = New ZENMEFEN.Common.ConnectionInfo(sTargetDTSKind, "", "", True, "")
                ' Only a solution node maps to VS_Solution; every other item kind is treated as an
                ' SSIS project location.
                If oTargetDTSKind = GlobalDeclare.enumVSHirerachyItemType.SOLUTION Then
                    oSelectedConnection.ConnectionLocationType = enumConnectionLocationType.VS_Solution
                Else
                    oSelectedConnection.ConnectionLocationType = enumConnectionLocationType.VS_SSISProject
                End If

                .Version = BIxPressCommandBase.Version
                .SelectedPkgSrcConnInfo = oSelectedConnection

                ZENMEFEN.BIxPress.UI.WizardAction.ShowNotificationWizard(bEmptyList, True, ZENMEFEN.BIxPress.UI.BIxPressUtil.CurrentProfile.SSISSettings, True)

            End With


        End Sub



#End Region

    End Class

End Namespace
