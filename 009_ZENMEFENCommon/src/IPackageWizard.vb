''' <summary>
''' Declares a package wizard. It takes a source ConnectionInfo, selected packages, SQL version, an
''' IAppSettings and an IPackageManagerFramework engine, and exposes the chosen IWizardAction
''' through read-only ActionPara. FinishClick and CancelClick pass CancelEventArgs, whose Cancel
''' flag a handler can set.
''' </summary>
Public Interface IPackageWizard

#Region " Properties "
    ReadOnly Property ActionPara() As IWizardAction

    Property ShowWelcomePage() As Boolean

    Property SourceLocation() As ConnectionInfo

    Property SelectedPackages() As System.Collections.IList

    Property ShowPackageSelectionPage() As Boolean

    Property ShowSummaryPage() As Boolean

    Property Version() As WrapperGlobalDef.enumSqlVersion

    Property AppSettings() As IAppSettings

    Property Engine() As IPackageManagerFramework

    Property AllowCancel() As Boolean

    Property CloseAfterProcess() As Boolean

    Property CurrentHelpTopic() As String
#End Region

#Region " Methods "
    Function SaveSettings() As Boolean
#End Region

#Region " Events "
    Event FinishClick(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
    Event CancelClick(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)

#End Region

End Interface
