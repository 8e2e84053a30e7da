' Opens the auditing report viewer from the SSIS auditing submenu. DisplayCommand decides whether
' the command shows and sets the submenu popup's visibility to match. Exec goes straight to
' ViewAuditingReports, which checks the license and shows the report for the current profile's
' SSIS settings.
Imports EnvDTE
Imports EnvDTE80
Imports Microsoft.VisualStudio.CommandBars
Imports ZENMEFEN.BIxPress.UI.GlobalDeclare
Imports SSISCommon = ZENMEFEN.SSISCommon100
Imports Microsoft.DataWarehouse.Interfaces
Imports Microsoft.DataWarehouse.Design
Imports Microsoft.SqlServer.Dts.Design
Imports Microsoft.AnalysisServices.Controls
Imports Microsoft.DataWarehouse.ComponentModel
Imports Microsoft.DataWarehouse.SSIS
Imports Microsoft.DataWarehouse
Imports Microsoft.DataWarehouse.Data
Imports Microsoft.DataWarehouse.Utilities
Imports ZENMEFEN.BIxPress.AppLibraryLoader
Imports ZENMEFEN.BIxPress.UI
Imports ZENMEFEN.Common
Imports App.Resources2
Imports System.Windows.Forms

Namespace ZENMEFEN.BIxPress.BIDSAddIn

    Public Class BIxCommandSSISAuditingViewReports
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
                Return CMD_AUDIT_REPORTS
            End Get
        End Property

        Public Overrides ReadOnly Property ButtonText() As String
            Get
                Return CMD_AUDIT_REPORTS_NAME
            End Get
        End Property

        Public Overrides Function DisplayCommand(ByVal item As EnvDTE.UIHierarchyItem) As Boolean
            Try
                Dim IsVisible As Boolean = AddInHelper.MatchesProjectFilter(ShortName, Me.ApplicationObject, item, BIxPressCommandBase.UserDefinedCommandBarPopups, BIDSProjectKinds.enumProjectKinds.SSIS, CMD_SSIS_NAME, CMD_AUDIT_NAME)
                ' The submenu bar is checked for Nothing. When it exists, it is hidden together
                ' with the command, so an empty popup does not stay visible.
                If Not Me.SubMenuPopupBar Is Nothing Then
                    Me.SubMenuPopupBar.Visible = IsVisible
                End If

                ' An exception skips this Return, so the function returns False. If the failure
                ' came before the assignment above, the popup's visibility is left as it was.
                Return IsVisible
            Catch 'silent fail
            Finally

            End Try

        End Function

        Public Overrides Sub Exec(ByVal sCmdName As String)
            Try
                ' Nothing, UNKNOWN and an empty path are passed because ViewAuditingReports does
                ' not read its parameters.
                Me.ViewAuditingReports(Nothing, GlobalDeclare.enumVSHirerachyItemType.UNKNOWN, "")
            Catch ex As Exception
                BIxPressUtil.ShowErrorMessage(ex.Message, False, ERROR_AUDIT_REPORTS, Nothing)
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
        ''' Unlike the other SSIS commands, this one does not call LoadProfile, so it uses
        ''' CurrentProfile as it was last loaded.
        ''' </summary>
        Private Sub ViewAuditingReports(ByVal SelectedPackages As ListItemCollection, ByVal Type As GlobalDeclare.enumVSHirerachyItemType, ByVal sPath As String)
            'Check users license level
            If Not Connect.ValidateLicense(Me) Then Exit Sub

            WizardAction.ShowAuditingReport(BIxPressUtil.CurrentProfile.SSISSettings)
        End Sub

#End Region

    End Class
End Namespace
