''' <summary>
''' Holds the settings of the audit wizard action in public fields: the operations database
''' connection, switches for logging row counts, SQL statements, connection strings, warnings and
''' task start and stop, the event handler connection and configuration file, warnings to exclude,
''' custom logging scopes and events, and custom value names. Through IWizardAction it reports its
''' process type and exposes Version, UIState and ShowWelcomeScreen. The parameterless constructor
''' keeps each field at its initializer or type default, while New(True) fills in a default profile.
''' </summary>
<Serializable()> _
Public Class ArgAudit

    ' ---*** Region Exclude start

    Implements IWizardAction

    ''' <summary>
    ''' The answer is always Audit, whatever the field values are.
    ''' </summary>
    Public ReadOnly Property ProcessArgType() As WrapperGlobalDef.enumProcessArgType Implements IWizardAction.ProcessArgType
        Get
            Return WrapperGlobalDef.enumProcessArgType.Audit
        End Get
    End Property

    Public OpsDBConnInfo As ConnectionInfo
    Public RemoveFlag As Boolean
    Public EnableRowCountLogging As Boolean
    Public EnableRowCountLoggingForSource As Boolean
    Public EnableRowCountLoggingForDestination As Boolean
    Public LogSQLStmt As Boolean
    Public LogConnectionString As Boolean
    Public ThrowExcepton As Boolean
    Public RemoveDTSxCHangeEH As Boolean
    Public GenerateConfigFile As Boolean
    Public OverwriteConfigIfExists As Boolean
    Public LogWarnings As Boolean
    Public LogTaskStartStop As Boolean
    Public EHConnName As String
    Public EHConfigPath As String
    ''' <summary>
    ''' The initializer applies to both constructors, but New(True) overwrites it with 0.
    ''' </summary>
    Public MaxIterationsToLog As Integer = 100 'Used for Loop container only - number of times the on start/end events will log info
    Public WarningsToExclude As Collections.ObjectModel.Collection(Of AuditWarning)
    Public LogTaskTypeAndParent As Boolean
    Public CustLoggingSupport As Boolean
    Public CustLoggingPackageScope As Boolean
    Public CustLoggingTaskScope As Boolean
    Public CustLoggingOnError As Boolean
    Public CustLoggingOnWarning As Boolean
    Public CustLoggingOnPreExecute As Boolean
    Public CustLoggingOnPostExecute As Boolean
    Public varCustomValue_Num_1, varCustomValue_Num_2, varCustomValue_Num_3 As String
    Public varCustomValue_Dt_1, varCustomValue_Dt_2, varCustomValue_Dt_3 As String
    Public varCustomValue_Str_1, varCustomValue_Str_2, varCustomValue_Str_3 As String

    'Note: Version not used for this arg.
    Private mVersion As WrapperGlobalDef.enumSqlVersion
    Public Property Version() As WrapperGlobalDef.enumSqlVersion Implements IWizardAction.Version
        Get
            Return mVersion
        End Get
        Set(ByVal value As WrapperGlobalDef.enumSqlVersion)
            mVersion = value
        End Set
    End Property

    ''' <summary>
    ''' After this constructor, OpsDBConnInfo, SelectedPkgSrcConnInfo, SelectedPackages and
    ''' WarningsToExclude are Nothing, and MaxIterationsToLog is 100.
    ''' </summary>
    Public Sub New()
    End Sub

    Public sub New(bLoadDefault as Boolean)
        ' With False, nothing is set, which matches the parameterless constructor.
        If bLoadDefault = True Then
            EHConfigPath = "Audit.xml"
            EHConnName = WrapperGlobalDef.EH_CONN_NAME
            EnableRowCountLogging = True
            EnableRowCountLoggingForDestination = True
            EnableRowCountLoggingForSource = True
            GenerateConfigFile = True
            LogConnectionString = True
            LogSQLStmt = True
            LogTaskStartStop = True
            LogTaskTypeAndParent = True
            LogWarnings = True
            MaxIterationsToLog = 0
            ' The location type is set after construction, so the operations database is always
            ' read as a SQL Server location.
            OpsDBConnInfo = New ConnectionInfo("", "", "", True, WrapperGlobalDef.SSIS_DEFAULT_LOG_DB_NAME)
            OpsDBConnInfo.ConnectionLocationType = WrapperGlobalDef.enumConnectionLocationType.SQLSERVER
            OverwriteConfigIfExists = True
            ScriptLanguage = WrapperGlobalDef.enumLanguage.VBNET
            Me.Version = WrapperGlobalDef.enumSqlVersion.SQL_V_90
            ' Package sources default to the file system, rooted at C:\.
            SelectedPkgSrcConnInfo = New ConnectionInfo
            SelectedPkgSrcConnInfo.ConnectionLocationType = WrapperGlobalDef.enumConnectionLocationType.FILESYSTEM
            SelectedPkgSrcConnInfo.DataSource = "C:\"
        End If
    End sub

    Public ScriptLanguage As WrapperGlobalDef.enumLanguage
    Public SelectedPackages As ListItemCollection
    Public SelectedPkgSrcConnInfo As ZENMEFEN.Common.ConnectionInfo
    ' ---*** Region Exclude End

    Public _UIState As New UIState
    ''' <summary>
    ''' The public _UIState field and this property reach the same object, so a change made through
    ''' either one is seen by both.
    ''' </summary>
    Public Property UIState() As UIState Implements IWizardAction.UIState
        Get
            Return _UIState
        End Get
        Set(ByVal value As UIState)
            _UIState = value
        End Set
    End Property

    Public OfflineMode As Boolean

    ''' <summary>
    ''' Both constructors leave this True, because New(True) does not touch it.
    ''' </summary>
    Private _ShowWelcomeScreen As Boolean = True
    Public Property ShowWelcomeScreen() As Boolean Implements IWizardAction.ShowWelcomeScreen
        Get
            Return _ShowWelcomeScreen
        End Get
        Set(ByVal value As Boolean)
            _ShowWelcomeScreen = value
        End Set
    End Property

End Class
