' Carries the choices for the package deploy step of the wizard: source and destination
' connections, deploy configuration, package lists and the last folders picked on each side.
' New(True) makes both connections file-system locations and builds a DeployConfiguration with its
' own defaults. The field initializers read four last-selected paths from the per-user cache on
' every construction. Fields marked NonSerialized hold live objects, a package list and a tree
' node, and are left out when the object is serialized.
Imports System.Windows.Forms

''' <summary>
''' Argument for the deploy action
''' </summary>
<Serializable()> _
Public Class ArgDeploy
    Implements IWizardAction

    #Region "Property/Variable declaration"
    ''' <summary>
    ''' Both fields are skipped when the object is serialized, so they come back as Nothing after
    ''' deserialization.
    ''' </summary>
    <NonSerialized()> Public SelectedPkgs As ArrayList
    <NonSerialized()> Public TargetLastSelectedFolderNode As TreeNode

    Public SelectedPkgSrcConnInfo As ConnectionInfo
    Public SelectedPkgDestConnInfo As ConnectionInfo
    Public DeployConfigSettings As DeployConfiguration

    ' Specify LastSelected for File1/2 and SSIS1/2
    Public SelectedPkgsListItems1 As ArrayList
    Public SelectedPkgsListItems2 As ArrayList
    ''' <summary>
    ''' These initializers run under both constructors, so even New() queries the cache. The two
    ''' file paths share one key and the two SSIS paths share another, so each pair starts out
    ''' equal.
    ''' </summary>
    Public LastSelectedFilePath1 As String = CStr(CacheSQLQueryResult.ExecuteScalar(enumLogType.Local, enumCacheInstanceID.ZusLocal, 0, 7, "Utility", enumCacheScope.SharedUser, Nothing))
    Public LastSelectedFilePath2 As String = CStr(CacheSQLQueryResult.ExecuteScalar(enumLogType.Local, enumCacheInstanceID.ZusLocal, 0, 7, "Utility", enumCacheScope.SharedUser, Nothing))
    Public LastSelectedSSISPath1 As String = CStr(CacheSQLQueryResult.ExecuteScalar(enumLogType.Local, enumCacheInstanceID.ZusLocal, 0, 9, "Utility", enumCacheScope.SharedUser, Nothing))
    Public LastSelectedSSISPath2 As String = CStr(CacheSQLQueryResult.ExecuteScalar(enumLogType.Local, enumCacheInstanceID.ZusLocal, 0, 9, "Utility", enumCacheScope.SharedUser, Nothing))

    Private _UIState As New UIState()
    Property UIState() As UIState Implements IWizardAction.UIState
        Get
            Return _UIState
        End Get
        Set(ByVal value As UIState)
            _UIState = value
        End Set
    End Property

    ''' <summary>
    ''' This is a field initializer, so it is True after either constructor.
    ''' </summary>
    Public ShowLogAfterTransfer As Boolean = True
#End Region

#Region "Custom Constructor to load from default.xml"
    ''' <summary>
    ''' Only the field initializers run here, so the connections and DeployConfigSettings stay
    ''' Nothing and Version keeps the enum's zero value.
    ''' </summary>
    Public Sub New()   'default constructor
    End Sub

    ''' <summary>
    ''' Constructor to initialize from default.xml file
    ''' </summary>
    Public Sub New(ByVal bLoadDefault As Boolean)
        If bLoadDefault = True Then
            'populate default.xml values from zus.xml
            SelectedPkgSrcConnInfo = New ConnectionInfo()
            SelectedPkgSrcConnInfo.ConnectionLocationType = WrapperGlobalDef.enumConnectionLocationType.FILESYSTEM
            SelectedPkgDestConnInfo = New ConnectionInfo()
            SelectedPkgDestConnInfo.ConnectionLocationType = WrapperGlobalDef.enumConnectionLocationType.FILESYSTEM
            DeployConfigSettings = New DeployConfiguration(True)
            Version = WrapperGlobalDef.enumSqlVersion.SQL_V_90
        End If
    End Sub
#End Region

#Region "Version"
    ''' <summary>
    ''' The property is auto-implemented, and its hidden backing field is serialized along with the
    ''' other fields.
    ''' </summary>
    Public Property Version() As WrapperGlobalDef.enumSqlVersion Implements IWizardAction.Version

#End Region

#Region "ProcessArgType"
    Public ReadOnly Property ProcessArgType() As WrapperGlobalDef.enumProcessArgType Implements IWizardAction.ProcessArgType
        Get
            Return WrapperGlobalDef.enumProcessArgType.Deploy
        End Get
    End Property
#End Region

#Region "ShowWelcomeScreen"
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
