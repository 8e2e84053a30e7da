' Opens the SSIS auditing reports. DisplayCommand decides visibility and keeps the command's
' submenu popup in step with it. Exec checks the license and passes the current profile's SSIS
' settings to the report viewer.
Imports EnvDTE
Imports ZENMEFEN.BIxPress.UI
Imports ZENMEFEN.Common
Imports ZENMEFEN.SSISCommon90
Imports App.Resources

Public Class BIxCommandSSISAuditingViewReports
    Inherits BIxPressCommandBase
#Region " Constructors "
    Public Sub New(ByVal oVSCmdArg As VSAddinCommandArg)
        MyBase.New(oVSCmdArg)
    End Sub

#End Region ' Constructors

#Region " Overrides "

    Public Overrides ReadOnly Property ShortName() As String
        Get
            Return StringTable.ReadText170()
        End Get
    End Property
    Public Overrides ReadOnly Property ButtonText() As String
        Get
            Return StringTable.ReadText560()
        End Get
    End Property

    Public Overrides Function DisplayCommand(ByVal item As UIHierarchyItem) As Boolean
        Try
            Dim bShowReportMenuVisible As Boolean

            ' The submenu bar, when present, takes the same visibility as the command. If the
            ' check throws, the function returns its default False.
            bShowReportMenuVisible = AddInUtilities.CommandBarEnabled(Me.ShortName, Me.ApplicationObject, item, BIxPressCommandBase.UserDefinedCommandBarPopups, BIDSProjectKinds.enumProjectKinds.SSIS, StringTable.ReadText538(), StringTable.ReadText111())
            If Me.SubMenuPopupBar IsNot Nothing Then
                Me.SubMenuPopupBar.Visible = bShowReportMenuVisible
            End If

            Return bShowReportMenuVisible

        Catch ex As Exception
        End Try
    End Function

    Public Overrides Sub Exec(ByVal sCmdName As String)
        Try

            ' No selection is passed; ProcessShowAuditingReport does not use these arguments.
            Me.ProcessShowAuditingReport(Nothing, GlobalDeclare.enumVSHirerachyItemType.UNKNOWN, "")

        Catch ex As Exception
            BIxPressUtil.ShowErrorMessage(ex.Message, False, StringTable.ReadText006(), Nothing)
        End Try
    End Sub

    Public Overrides ReadOnly Property Description() As String
        Get
            Return ResourceHelper.ResourceString(Me.ShortName & StringTable.ReadText510())
        End Get
    End Property
#End Region ' Overrides 

    ''' <summary>
    ''' Unlike the other SSIS commands it loads no profile first, so it reads whatever
    ''' CurrentProfile already holds.
    ''' </summary>
    Private Sub ProcessShowAuditingReport(ByVal oPkgsListItems As ListItemCollection, ByVal enumSelectedVSHirerachyItemType As GlobalDeclare.enumVSHirerachyItemType, ByVal sHirerachyName As String)
        If Connect.ValidateLicense(Me, enumLicenseProductID.BIXPRESS_BIDS_ADDIN) = False Then Exit Sub

        WizardAction.ShowAuditingReport(BIxPressUtil.CurrentProfile.SSISSettings)
    End Sub

End Class
