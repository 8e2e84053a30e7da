''' <summary>
''' Snippet Selection argument
''' </summary>
<Serializable()> _
Public Class ArgSnippet
    Implements IWizardAction

    #Region "Property/Variable declaration"
    Public ScriptLanguage As WrapperGlobalDef.enumLanguage
    ''' <summary>
    ''' Neither constructor sets TargetView, TargetEventHandler or LastSelectedPath, so they start
    ''' at their type defaults.
    ''' </summary>
    Public TargetView As enumDesignerView
    Public TargetEventHandler As String
    Public LastSelectedPath As String
    ''' <summary>
    ''' Holds a live object that is left out of serialization, so it is Nothing after a round trip.
    ''' Because it is typed as Object, callers must cast it before use.
    ''' </summary>
    <NonSerialized()> Public Snippet As Object

    Public SelectedPackages As ListItemCollection
    Public SelectedPkgSrcConnInfo As ConnectionInfo

    ' Add this to avoid breaking SourceCode
    Public _UIState As New UIState()
    ''' <summary>
    ''' The public field and the property share one UIState, created new for each instance.
    ''' </summary>
    Property UIState() As UIState Implements IWizardAction.UIState
        Get
            Return _UIState
        End Get
        Set(ByVal value As UIState)
            _UIState = value
        End Set
    End Property

    ' Version of scripts to be generated
    Private m_nVersion As WrapperGlobalDef.enumSqlVersion
    Public Property Version() As WrapperGlobalDef.enumSqlVersion Implements IWizardAction.Version
        Get
            Return m_nVersion
        End Get
        Set(ByVal value As WrapperGlobalDef.enumSqlVersion)
            m_nVersion = value
        End Set
    End Property
#End Region

#Region "Custom Constructor to load from default.xml"
    ''' <summary>
    ''' Leaves the source connection as Nothing and Version at the enum's zero value.
    ''' </summary>
    Public Sub New()    'default constructor
    End Sub

    ''' <summary>
    ''' Constructor to initialize from default.xml file
    ''' </summary>
    Public Sub New(ByVal bLoadDefault As Boolean)
        ' Only True loads defaults. The source connection becomes a file-system location whose
        ' data source comes from a per-user cache lookup, and CStr keeps a Nothing result as
        ' Nothing.
        If bLoadDefault = True Then
            ScriptLanguage = WrapperGlobalDef.enumLanguage.VBNET
            Version = WrapperGlobalDef.enumSqlVersion.SQL_V_90
            SelectedPkgSrcConnInfo = New ConnectionInfo()
            SelectedPkgSrcConnInfo.ConnectionLocationType = WrapperGlobalDef.enumConnectionLocationType.FILESYSTEM
            SelectedPkgSrcConnInfo.DataSource = (CStr(CacheSQLQueryResult.ExecuteScalar(enumLogType.Local, enumCacheInstanceID.ZusLocal, 0, 7, "Utility", enumCacheScope.SharedUser, Nothing)))

        End If
    End Sub
#End Region

#Region "ProcessArgType"
    Public ReadOnly Property ProcessArgType() As WrapperGlobalDef.enumProcessArgType Implements IWizardAction.ProcessArgType
        Get
            Return WrapperGlobalDef.enumProcessArgType.Snippet
        End Get
    End Property
#End Region

#Region "ShowWelcomeScreen"
    ''' <summary>
    ''' This is a field initializer, so it is True after either constructor.
    ''' </summary>
    Private m_bShowWelcomeScreen As Boolean = True
    Public Property ShowWelcomeScreen() As Boolean Implements IWizardAction.ShowWelcomeScreen
        Get
            Return m_bShowWelcomeScreen
        End Get
        Set(ByVal value As Boolean)
            m_bShowWelcomeScreen = value
        End Set
    End Property

#End Region

End Class
