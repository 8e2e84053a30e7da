' Holds the settings for the audit report and event-handler generator step of the wizard, as
' public fields plus the IWizardAction members. Callers build it either empty with New() or with
' New(True). New(True) turns most logging switches on and reads the config path, the connection
' name and the operations database connection from the shared per-machine cache through
' CacheSQLQueryResult.ExecuteScalar. The class is marked Serializable, so every field here is part
' of its persisted form. ProcessArgType always reports AuditReport, which lets the wizard tell
' this argument apart from the other IWizardAction types.
Imports System.Collections.ObjectModel

''' <summary>
''' Class defining the Audit Report and EH Generator argument
''' </summary>
<Serializable()> _
Public Class ArgAuditReport
    Implements IWizardAction

    #Region "Property/Variable declaration"
    ''' <summary>
    ''' Connection to the operations database. New(True) builds it from two cache lookups and marks
    ''' it as a SQL Server location, while New() leaves it Nothing.
    ''' </summary>
    Public OpsDBConnInfo As ConnectionInfo

    ' Logging Options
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
    ''' Starts at 100 with New(), but New(True) overwrites it with 0, so the two constructors give
    ''' different values.
    ''' </summary>
    Public MaxIterationsToLog As Integer = 100
    ''' <summary>
    ''' Neither constructor fills this collection, so it stays Nothing until a caller assigns one.
    ''' </summary>
    Public WarningsToExclude As Collection(Of AuditWarning)

    Public LogTaskTypeAndParent As Boolean

    ''' <summary>
    ''' Neither constructor sets the CustLogging flags or the varCustomValue strings, so they keep
    ''' False and Nothing unless assigned.
    ''' </summary>
    Public CustLoggingSupport As Boolean
    Public CustLoggingPackageScope As Boolean
    Public CustLoggingTaskScope As Boolean
    Public CustLoggingOnError As Boolean
    Public CustLoggingOnWarning As Boolean
    Public CustLoggingOnPreExecute As Boolean
    Public CustLoggingOnPostExecute As Boolean
    Public varCustomValue_Num_1 As String
    Public varCustomValue_Num_2 As String
    Public varCustomValue_Num_3 As String
    Public varCustomValue_Dt_1 As String
    Public varCustomValue_Dt_2 As String
    Public varCustomValue_Dt_3 As String
    Public varCustomValue_Str_1 As String
    Public varCustomValue_Str_2 As String
    Public varCustomValue_Str_3 As String

    Public ScriptLanguage As WrapperGlobalDef.enumLanguage
    Public SelectedPackages As ListItemCollection
    Public SelectedPkgSrcConnInfo As ConnectionInfo

    ''' <summary>
    ''' Backing field for Version. New(True) sets it to SQL_V_90 through the property, and New()
    ''' leaves it at the enum's zero value.
    ''' </summary>
    Private m_nVersion As WrapperGlobalDef.enumSqlVersion
    Public Property Version() As WrapperGlobalDef.enumSqlVersion Implements IWizardAction.Version
        Get
            Return m_nVersion
        End Get
        Set(ByVal value As WrapperGlobalDef.enumSqlVersion)
            m_nVersion = value
        End Set
    End Property

    Public ReadOnly Property ProcessArgType() As WrapperGlobalDef.enumProcessArgType Implements IWizardAction.ProcessArgType
        Get
            Return WrapperGlobalDef.enumProcessArgType.AuditReport
        End Get
    End Property

    Public Sub New()    ' Default constructor
    End Sub

    ' Constructor to initialize from default.xml file
    Public Sub New(ByVal bLoadDefault As Boolean)
        ' Only True loads defaults, so New(False) yields the same empty object as New().
        If bLoadDefault = True Then
            ' populate default.xml values from zus.xml
            EHConfigPath = CStr(CacheSQLQueryResult.ExecuteScalar(enumLogType.Local, enumCacheInstanceID.ZusLocal, 0, 4, "Utility", enumCacheScope.SharedPC, Nothing))
            EHConnName = CStr(CacheSQLQueryResult.ExecuteScalar(enumLogType.Local, enumCacheInstanceID.ZusLocal, 0, 5, "Utility", enumCacheScope.SharedPC, Nothing))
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
            ' Each ExecuteScalar result goes through CStr, so a Nothing from the cache becomes a
            ' Nothing string instead of failing the conversion.
            OpsDBConnInfo = New ConnectionInfo(CStr(CacheSQLQueryResult.ExecuteScalar(enumLogType.Local, enumCacheInstanceID.ZusLocal, 0, 1, "Utility", enumCacheScope.SharedPC, Nothing)), "", "", True, CStr(CacheSQLQueryResult.ExecuteScalar(enumLogType.Local, enumCacheInstanceID.ZusLocal, 0, 11, "Utility", enumCacheScope.SharedPC, Nothing)))
            OpsDBConnInfo.ConnectionLocationType = WrapperGlobalDef.enumConnectionLocationType.SQLSERVER
            OverwriteConfigIfExists = True
            ScriptLanguage = WrapperGlobalDef.enumLanguage.VBNET
            ' Assigned through the Version property, which stores into m_nVersion.
            Version = WrapperGlobalDef.enumSqlVersion.SQL_V_90
        End If
    End Sub

    ''' <summary>
    ''' The public field and the UIState property expose the same object, and every instance gets
    ''' its own fresh UIState, even with New().
    ''' </summary>
    Public _UIState As New UIState()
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
