' Declares the engine that runs actions on SSIS packages: auditing and notification event
' handlers, annotations, validation, snippets, deployment, saving and backup. Apart from
' BackupPackage, each Boolean action method takes the package's ConnectionInfo, name and path plus
' a parent LogEntry. ProcessPackageActions instead takes a list of IWizardAction objects and
' returns Object. Only the declaring class can raise a VB event, so the FireEvent_* methods are
' how other code triggers the On* events. Windows Forms is imported for the TreeNode that
' DeployPackage takes.
Imports System.Collections.ObjectModel
Imports System.Windows.Forms

Public Interface IPackageManagerFramework

#Region " Events "
    Event OnValidationWarning(ByVal sender As Object, ByVal warningCode As Integer, ByVal subComponent As String, ByVal description As String, ByVal helpFile As String, ByVal helpContext As Integer, ByVal idofInterfaceWithError As String)
    ''' <summary>
    ''' Only the information event has a ByRef fireAgain that handlers can write back; the warning
    ''' and error events carry codes and help context but no such flag.
    ''' </summary>
    Event OnValidationInformation(ByVal sender As Object, ByVal informationCode As Integer, ByVal subComponent As String, ByVal description As String, ByVal helpFile As String, ByVal helpContext As Integer, ByVal idofInterfaceWithError As String, ByRef fireAgain As Boolean)
    Event OnValidationError(ByVal sender As Object, ByVal errorCode As Integer, ByVal subComponent As String, ByVal description As String, ByVal helpFile As String, ByVal helpContext As Integer, ByVal idofInterfaceWithError As String)
    Event OnProcessWarning(ByVal sender As Object, ByVal Message As String)
    Event OnProcessInformation(ByVal sender As Object, ByVal Message As String)
    Event OnProcessError(ByVal sender As Object, ByVal Message As String)
    ''' <summary>
    ''' Both SkipThisPackage and sMsg are ByRef, so a handler can set both.
    ''' IMigrationEngine.OnMigrationStart has no sMsg.
    ''' </summary>
    Event OnProcessStart(ByVal sender As Object, ByVal PkgGUID As String, ByRef SkipThisPackage As Boolean, ByVal MaxCounter As Integer, ByRef sMsg As String)
    Event OnProcessCompleted(ByVal sender As Object, ByVal PkgGUID As String, ByVal Success As Boolean)

#End Region

#Region " Properties "
    Property TotalValidateAlerts() As Integer
    Property ScriptLanguage() As WrapperGlobalDef.enumLanguage
    Property CurrentParentLogEntry() As LogEntry
    ReadOnly Property FrameworkVersion() As WrapperGlobalDef.enumSqlVersion
    Property ProcessCancelled() As Boolean
    Property BackupFolder() As String
    Property BackupPassword() As String
    Property PackagePassword() As String
    Property RememberPackagePassword() As Boolean
    Property PackageProtectionLevel() As WrapperGlobalDef.enumProtectionLevel
    Property CheckFor64BitSupport() As enumSupportState
#End Region

#Region " Functions "
    ''' <summary>
    ''' Takes the loaded package as Object. EncryptPassword is a per-call argument separate from the
    ''' BackupPassword property, and sSufix has a default, so three arguments suffice.
    ''' </summary>
    Function BackupPackage(ByVal oSSISPackage As Object, ByVal oParentLogEntry As LogEntry, ByVal EncryptPassword As String, Optional ByVal sSufix As String = "_MM_dd_yyyy_hh_mm_ss") As Boolean
    ''' <summary>
    ''' This is a parameterized property: reading ProcessStatus with no argument passes bReset =
    ''' False, while ProcessStatus(True) passes True.
    ''' </summary>
    Property ProcessStatus(Optional ByVal bReset As Boolean = False) As WrapperGlobalDef.enumProcessStatus
    Property SSISToolsInstance() As ISSISTools


#End Region

#Region " Methods "
    Sub Validate()
    Sub Initialize()
    Sub UnInitialize()

#End Region


#Region " Log File "
    ReadOnly Property LogEntries() As LogEntryCollection
    ReadOnly Property ValidationEntries() As LogEntryCollection
#End Region

    ''' <summary>
    ''' Applies a list of IWizardAction objects to one package. PkgObject defaults to Nothing, and
    ''' the caller must cast the Object result.
    ''' </summary>
    Function ProcessPackageActions(ByVal PkgConnInfo As ConnectionInfo, ByVal PackageName As String, ByVal PackagePath As String, ByVal oActionList As Collection(Of IWizardAction), Optional ByVal PkgObject As Object = Nothing) As Object
    ''' <summary>
    ''' Three Boolean flags choose the checks. retErrors and retWarnings are ByRef, so counts come
    ''' back in the caller's variables alongside the Boolean. The order here is PackageName, then
    ''' PackagePath, the reverse of DeployPackage and the Arg* overloads below; swapping them still
    ''' compiles.
    ''' </summary>
    Function ValidatePackage(ByVal PkgConnInfo As ConnectionInfo, ByVal PackageName As String, ByVal PackagePath As String, ByVal oParentLogEntry As LogEntry, ByVal bValidateForErrors As Boolean, ByVal bValidateForWarnings As Boolean, ByVal bValidateForBestPractices As Boolean, ByRef retErrors As Integer, ByRef retWarnings As Integer) As Boolean
    ''' <summary>
    ''' This overload spreads the auditing options over 39 arguments, ending with three numeric,
    ''' three date and three string custom values, all passed as String. The overload below takes an
    ''' ArgAudit instead, with path and name in the opposite order.
    ''' </summary>
    Function AddAuditingEventHandler(ByVal PkgConnInfo As ConnectionInfo, ByVal PackageName As String, ByVal PackagePath As String, ByVal EhConnInfo As ConnectionInfo, ByVal EhTableame As String, ByVal RCTableName As String, ByVal EnableRowCountLogging As Boolean, ByVal EnableRowCountLoggingForSource As Boolean, ByVal EnableRowCountLoggingForDestination As Boolean, ByVal LogSQLStmt As Boolean, ByVal LogConnectionString As Boolean, ByVal ThrowExcepton As Boolean, ByVal RemoveDTSxCHangeEH As Boolean, ByVal GenerateConfigFile As Boolean, ByVal OverwriteConfigIfExists As Boolean, ByVal bLogWarnings As Boolean, ByVal bLogTaskStartStop As Boolean, ByVal EHConnName As String, ByVal EHConfigPath As String, ByVal ParentPackageLogEntry As LogEntry, ByVal arrExcludeWarnings As Collection(Of AuditWarning), ByVal MaxIterationsToLog As Integer, ByVal bLogTaskTypeAndParent As Boolean, ByVal bCustLoggingSupport As Boolean, ByVal bCustLoggingPackageScope As Boolean, ByVal bCustLoggingTaskScope As Boolean, ByVal bCustLoggingOnError As Boolean, ByVal bCustLoggingOnWarning As Boolean, ByVal bCustLoggingOnPreExecute As Boolean, ByVal bCustLoggingOnPostExecute As Boolean, ByVal varCustomValue_Num_1 As String, ByVal varCustomValue_Num_2 As String, ByVal varCustomValue_Num_3 As String, ByVal varCustomValue_Dt_1 As String, ByVal varCustomValue_Dt_2 As String, ByVal varCustomValue_Dt_3 As String, ByVal varCustomValue_Str_1 As String, ByVal varCustomValue_Str_2 As String, ByVal varCustomValue_Str_3 As String) As Boolean
    Function RemoveAuditingEventHandler(ByVal PkgConnInfo As ConnectionInfo, ByVal PackageName As String, ByVal PackagePath As String, ByVal oParentLogEntry As LogEntry, ByVal RemoveDTSxCHangeEH As Boolean) As Boolean
    Function RemoveNotificationEventHandler(ByVal PkgConnInfo As ConnectionInfo, ByVal PackageName As String, ByVal PackagePath As String, ByVal oParentLogEntry As LogEntry) As Boolean
    Function DeployPackage(ByVal PkgConnInfo As ConnectionInfo, ByVal PackagePath As String, ByVal PackageName As String, ByVal oParentLogEntry As LogEntry, ByVal srcConnInfo As ConnectionInfo, ByVal targetConnInfo As ConnectionInfo, ByVal arrSelectedPkgs As ArrayList, ByVal oTargetLastSelectedFolderNode As TreeNode, ByVal oDeployConfigSettings As DeployConfiguration) As Boolean

    ''' <summary>
    ''' One package action each, with its wizard argument (called through this interface by ISSISTools).
    ''' </summary>
    Function AddAuditingEventHandler(ByVal PkgConnInfo As ConnectionInfo, ByVal PackagePath As String, ByVal PackageName As String, ByVal oParentLogEntry As LogEntry, ByVal oAudit As ArgAudit) As Boolean
    Function AddAnnotations(ByVal PkgConnInfo As ConnectionInfo, ByVal PackagePath As String, ByVal PackageName As String, ByVal oParentLogEntry As LogEntry, ByVal oAnnotation As ArgNotification) As Boolean
    Function ValidatePkg(ByVal PkgConnInfo As ConnectionInfo, ByVal PackagePath As String, ByVal PackageName As String, ByVal oParentLogEntry As LogEntry, ByVal oValidate As ArgValidate) As Boolean
    Function SnipPkg(ByVal PkgConnInfo As ConnectionInfo, ByVal PackagePath As String, ByVal PackageName As String, ByVal oParentLogEntry As LogEntry, ByVal oSnippet As ArgSnippet) As Boolean
    Function DeployPkg(ByVal PkgConnInfo As ConnectionInfo, ByVal PackagePath As String, ByVal PackageName As String, ByVal oParentLogEntry As LogEntry, ByVal oDeploy As ArgDeploy) As Boolean
    Function SavePkg(ByVal PkgConnInfo As ConnectionInfo, ByVal PackagePath As String, ByVal PackageName As String, ByVal oParentLogEntry As LogEntry) As Boolean
    ''' <summary>
    ''' Unlike the Arg* methods above, oArg comes before oParentLogEntry, and PackageName comes
    ''' before PackagePath.
    ''' </summary>
    Function AddNotificationEventHandler(ByVal PkgConnInfo As ConnectionInfo, ByVal PackageName As String, ByVal PackagePath As String, ByVal oArg As ArgNotification, ByVal oParentLogEntry As LogEntry) As Boolean

    ''' <summary>
    ''' Raise the matching On* event of the framework.
    ''' </summary>
    Sub FireEvent_OnProcessError(ByVal Message As String)
    ''' <summary>
    ''' bSkipThisPackage and sMsg are ByRef to match OnProcessStart, so an implementation can return
    ''' handler changes to its caller.
    ''' </summary>
    Sub FireEvent_OnProcessStart(ByVal sender As Object, ByVal PkgGUID As String, ByRef bSkipThisPackage As Boolean, ByVal MaxCounter As Integer, ByRef sMsg As String)
    Sub FireEvent_OnProcessCompleted(ByVal sender As Object, ByVal PkgGUID As String, ByVal bSuccess As Boolean)
    ''' <summary>
    ''' The Error, Information and Warning helpers take only a message, so the implementation
    ''' chooses the sender; Start and Completed take the sender explicitly.
    ''' </summary>
    Sub FireEvent_OnProcessInformation(ByVal Message As String)
    Sub FireEvent_OnProcessWarning(ByVal Message As String)

End Interface
