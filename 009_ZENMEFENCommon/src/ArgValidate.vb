''' <summary>
''' Holds the settings for a validate wizard action: which checks to run (errors, warnings, best
''' practices), the selected packages and their source connection, the UI state and the SQL version.
''' Through IWizardAction it reports its kind as Validate via ProcessArgType. The parameterless
''' constructor leaves every field at its default. New(True) instead sets the version to SQL_V_90
''' and builds a file-system source connection rooted at the registry's RptHelpFilesRoot.
''' </summary>
Public Class ArgValidate
    Implements IWizardAction


    '-----------------------------------------------------------------------------
    '
    ' Data type for the Validate() method of the Wrapper class.
    '
    '-----------------------------------------------------------------------------
    Public ValidateForErrors As Boolean
    Public ValidateForWarnings As Boolean
    Public ValidateForBestPractices As Boolean
    ''' <summary>
    ''' Created per instance; the UIState property reads and replaces this same field.
    ''' </summary>
    Public _UIState As New UIState
    Public SelectedPackages As ListItemCollection
    Public SelectedPkgSrcConnInfo As ConnectionInfo

    Public Sub New()
        'Empty
    End Sub

    ''' <summary>
    ''' With bLoadDefault False this behaves like New(): SelectedPkgSrcConnInfo stays Nothing and
    ''' Version keeps its default, so callers must assign them before use.
    ''' </summary>
    Public Sub New(ByVal bLoadDefault As Boolean)
        If bLoadDefault Then
            Me.Version = WrapperGlobalDef.enumSqlVersion.SQL_V_90
            Me.SelectedPkgSrcConnInfo = New ConnectionInfo
            Me.SelectedPkgSrcConnInfo.ConnectionLocationType = WrapperGlobalDef.enumConnectionLocationType.FILESYSTEM
            Me.SelectedPkgSrcConnInfo.DataSource = ZENMEFEN.Common.Reg.RegistryAccess.RptHelpFilesRoot
        End If
    End Sub

    Public Property UIState() As UIState Implements ZENMEFEN.Common.IWizardAction.UIState
        Get
            Return _UIState
        End Get
        Set(ByVal Value As UIState)
            _UIState = Value
        End Set
    End Property

#Region "IWizardAction Members"

    Private _SQLVersion As WrapperGlobalDef.enumSqlVersion
    Public Property Version() As WrapperGlobalDef.enumSqlVersion Implements ZENMEFEN.Common.IWizardAction.Version
        Get
            Return _SQLVersion
        End Get
        Set(ByVal Value As WrapperGlobalDef.enumSqlVersion)
            _SQLVersion = Value
        End Set
    End Property

    Public ReadOnly Property ProcessArgType() As ZENMEFEN.Common.WrapperGlobalDef.enumProcessArgType Implements ZENMEFEN.Common.IWizardAction.ProcessArgType
        Get
            Return WrapperGlobalDef.enumProcessArgType.Validate
        End Get
    End Property

    ''' <summary>
    ''' Defaults to True, so the welcome screen shows unless a caller turns it off.
    ''' </summary>
    Private _ShowWelcomeScreen As Boolean = True
    Public Property ShowWelcomeScreen() As Boolean Implements ZENMEFEN.Common.IWizardAction.ShowWelcomeScreen
        Get
            Return _ShowWelcomeScreen
        End Get
        Set(ByVal Value As Boolean)
            _ShowWelcomeScreen = Value
        End Set
    End Property

#End Region

End Class
