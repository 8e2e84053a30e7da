' Entry points that let the framework run audit, notification, validation, snippet, deploy and
' save actions on one SSIS package through IPackageManagerFramework. The private interface members
' unpack an argument object, pass the work to public workers, and turn any exception into False.
' The audit add and remove workers load the package only when none is open. They strip earlier
' auditing handlers from the package, its child and shared packages and xCHangeEH, and save
' through SavePackage only if they did the load themselves. The fields below hold per-call state
' that both audit workers reset or clear before any work starts.
Imports ZENMEFEN.Common
Imports ZENMEFEN.Common.WrapperGlobalDef
Imports ZENMEFEN.SSISCommon
Imports Microsoft.SqlServer.Dts.Runtime
Imports System.IO
Imports System.Windows.Forms

'****************************************************************************************************************
Partial Public Class PackageManager
    Implements IPackageManagerFramework, IDTSEvents

#Region "Global Variables"
    ''' <summary>
    ''' Warning, error and failed-task counters; both audit workers set all three to zero at the
    ''' start of each call.
    ''' </summary>
    Private iWarningCount As Integer
    Private iErrorCount As Integer
    Private iTaskFailedCount As Integer
    ''' <summary>
    ''' Cleared by the add path just before it is handed to OnProcessStart.
    ''' </summary>
    Private bSkipPackage As Boolean
    ''' <summary>
    ''' Holds the EHConnName argument of the latest add call; it is set before the connection
    ''' lookup.
    ''' </summary>
    Private strEHConnName As String
    ''' <summary>
    ''' Package password handed to LoadSSISPackage by both audit workers.
    ''' </summary>
    Private strPkgPassword As String
    ''' <summary>
    ''' Remember-password flag that the add path passes to LoadSSISPackage.
    ''' </summary>
    Private bRememberPkgPassword As Boolean
#End Region

    ''' <summary>
    ''' Routes an audit request: with RemoveFlag set it strips the auditing handlers, otherwise it
    ''' sets the model reference and adds them. Any exception is swallowed and reported only as
    ''' False, with no log entry. The workers take PackageName before PackagePath, the reverse of
    ''' this signature, so the calls below pass them in that swapped order.
    ''' </summary>
    Private Function AddAuditingEventHandler(ByVal PkgConnInfo As ConnectionInfo, ByVal PackagePath As String, ByVal PackageName As String, ByVal oParentLogEntry As LogEntry, ByVal oAudit As ArgAudit) As Boolean Implements IPackageManagerFramework.AddAuditingEventHandler
        Try
            If oAudit.RemoveFlag Then
                Return RemoveAuditingEventHandler(PkgConnInfo, PackageName, PackagePath, oParentLogEntry, oAudit.RemoveDTSxCHangeEH)
            Else
                ' Called first, with the ArgAudit script language, before any handler is
                ' configured.
                Me.SetModelReference(oAudit.ScriptLanguage)
                ' The same CMN_AUDIT_LOGTABLENAME is passed as both the event table name and the
                ' row-count table name; every remaining option is copied one-for-one from oAudit.
                Return Me.AddAuditingEventHandler(PkgConnInfo, PackageName, PackagePath, oAudit.OpsDBConnInfo, CMN_AUDIT_LOGTABLENAME, CMN_AUDIT_LOGTABLENAME, oAudit.EnableRowCountLogging, oAudit.EnableRowCountLoggingForSource, oAudit.EnableRowCountLoggingForDestination, oAudit.LogSQLStmt, oAudit.LogConnectionString, oAudit.ThrowExcepton, oAudit.RemoveDTSxCHangeEH, oAudit.GenerateConfigFile, oAudit.OverwriteConfigIfExists, oAudit.LogWarnings, oAudit.LogTaskStartStop, oAudit.EHConnName, oAudit.EHConfigPath, oParentLogEntry, oAudit.WarningsToExclude, oAudit.MaxIterationsToLog, oAudit.LogTaskTypeAndParent, oAudit.CustLoggingSupport, oAudit.CustLoggingPackageScope, oAudit.CustLoggingTaskScope, oAudit.CustLoggingOnError, oAudit.CustLoggingOnWarning, oAudit.CustLoggingOnPreExecute, oAudit.CustLoggingOnPostExecute, oAudit.varCustomValue_Num_1, oAudit.varCustomValue_Num_2, oAudit.varCustomValue_Num_3, oAudit.varCustomValue_Dt_1, oAudit.varCustomValue_Dt_2, oAudit.varCustomValue_Dt_3, oAudit.varCustomValue_Str_1, oAudit.varCustomValue_Str_2, oAudit.varCustomValue_Str_3)
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Notification counterpart of the audit router: RemoveFlag chooses removal, otherwise the
    ''' whole ArgNotification goes to AddNotificationEventHandler. Exceptions become False without
    ''' logging.
    ''' </summary>
    Private Function AddAnnotations(ByVal PkgConnInfo As ConnectionInfo, ByVal PackagePath As String, ByVal PackageName As String, ByVal oParentLogEntry As LogEntry, ByVal oAnnotation As ArgNotification) As Boolean Implements IPackageManagerFramework.AddAnnotations
        Try
            If oAnnotation.RemoveFlag Then
                Return Me.RemoveNotificationEventHandler(PkgConnInfo, PackageName, PackagePath, oParentLogEntry)
            Else
                Return Me.AddNotificationEventHandler(PkgConnInfo, PackageName, PackagePath, oAnnotation, oParentLogEntry)
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Only the Boolean from ValidatePackage reaches the caller; the iErr and iWarn locals passed
    ''' to it are not read afterwards.
    ''' </summary>
    Private Function ValidatePkg(ByVal PkgConnInfo As ConnectionInfo, ByVal PackagePath As String, ByVal PackageName As String, ByVal oParentLogEntry As LogEntry, ByVal oValidate As ArgValidate) As Boolean Implements IPackageManagerFramework.ValidatePkg
        Dim iErr As Integer
        Dim iWarn As Integer
        Try
            Return Me.ValidatePackage(PkgConnInfo, PackageName, PackagePath, oParentLogEntry, oValidate.ValidateForErrors, oValidate.ValidateForWarnings, oValidate.ValidateForBestPractices, iErr, iWarn)
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' A new SnippetManager is created for each call and given this manager as its last argument.
    ''' Its result is returned as is, and exceptions become False.
    ''' </summary>
    Private Function SnipPkg(ByVal PkgConnInfo As ConnectionInfo, ByVal PackagePath As String, ByVal PackageName As String, ByVal oParentLogEntry As LogEntry, ByVal oSnippet As ArgSnippet) As Boolean Implements IPackageManagerFramework.SnipPkg
        Try
            Dim oSM As New SnippetManager
            Return oSM.SnipPkg(PkgConnInfo, PackageName, PackagePath, oSnippet, oParentLogEntry, Me)
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Deploys one package by wrapping its fully qualified name in a one-item list for
    ''' DeployPackage. Unlike the other routers, an exception here is logged as an error under
    ''' oParentLogEntry before False is returned.
    ''' </summary>
    Private Function DeployPkg(ByVal PkgConnInfo As ConnectionInfo, ByVal PackagePath As String, ByVal PackageName As String, _
                              ByVal oParentLogEntry As LogEntry, ByVal oDeploy As ArgDeploy) As Boolean Implements IPackageManagerFramework.DeployPkg
        Try
            Dim colPackagePaths As New ArrayList
            colPackagePaths.Add(DeriveFullyQualifiedPackageName(PackagePath, PackageName))
            Return Me.DeployPackage(PkgConnInfo, PackagePath, PackageName, oParentLogEntry, oDeploy.SelectedPkgSrcConnInfo, oDeploy.SelectedPkgDestConnInfo, colPackagePaths, oDeploy.TargetLastSelectedFolderNode, oDeploy.DeployConfigSettings)
        Catch ex As Exception
            Me.LogMessage(oParentLogEntry, ex.Message, enumIconType.ICON_ERROR, "", Nothing, "", True)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Copies the selected packages from srcConnInfo to targetConnInfo with a Copy clipboard
    ''' action, then turns the two copy-exception flags into log entries and the result. Nothing
    ''' here catches exceptions, so a failure inside TransferSSISPackages reaches the caller; when
    ''' called from DeployPkg, it is logged there.
    ''' </summary>
    Public Function DeployPackage(ByVal PkgConnInfo As ConnectionInfo, ByVal PackagePath As String, ByVal PackageName As String, ByVal oParentLogEntry As LogEntry, _
            ByVal srcConnInfo As ConnectionInfo, ByVal targetConnInfo As ConnectionInfo, ByVal arrSelectedPkgs As ArrayList, ByVal oTargetLastSelectedFolderNode As TreeNode, ByVal oDeployConfigSettings As DeployConfiguration) As Boolean Implements IPackageManagerFramework.DeployPackage

        Dim bConfigCopyExceptions As Boolean
        Dim bPkgCopyExceptions As Boolean
        ' The two flags are given to TransferSSISPackages and read afterwards as its report of
        ' whether copying configurations or copying packages hit an exception.
        Me.m_SSISToolsInstance.TransferSSISPackages(srcConnInfo, targetConnInfo, arrSelectedPkgs, enumClipBoardAction.Copy, oTargetLastSelectedFolderNode, oDeployConfigSettings, _
            bConfigCopyExceptions, bPkgCopyExceptions, oParentLogEntry, Me.DynamicPackage, False)

        Dim bCheckForFailures As Boolean
        Dim strLogInfo As String
        ' Target folders are derived only to name them in log text; they do not steer the copy.
        Dim strTargetCfgPath As String = DeployManager.DeriveDirectoryString(oDeployConfigSettings.NewConfigPath, OFFLINE_CONFIG_FOLDER)
        Dim strTargetPkgPath As String = DeployManager.DeriveDirectoryString(oDeployConfigSettings.OfflineDeployPath, OFFLINE_PACKAGE_FOLDER)
        ' Starts as success, and either exception flag below turns the result to False. Example: a
        ' failed config copy with a good package copy gives one error entry and False; two failed
        ' copies give two error entries and False.
        bCheckForFailures = True

        If bConfigCopyExceptions Then       ''some problem during deploying configurations
            strLogInfo = cCommonPrefix & DEPKG_PostUpdateFile & strTargetCfgPath & cCommonSuffix
            Me.LogMessage(oParentLogEntry, strLogInfo, enumIconType.ICON_ERROR, "", Nothing, "", True)
            bCheckForFailures = False
        Else
            ' A success line for configurations is written only when at least one package was
            ' selected and CopyConfigFiles is on. From DeployPkg the list always holds exactly one
            ' item.
            If arrSelectedPkgs.Count > 0 AndAlso oDeployConfigSettings.CopyConfigFiles Then
                Me.LogMessage(oParentLogEntry, DEPKG_PostUpdateFileSuccess & DeployManager.CreateEventLogEntry(oDeployConfigSettings.NewConfigPath, strTargetCfgPath, OFFLINE_MANIFEST_FILE), enumIconType.ICON_INFO, "", Nothing, "", True)
            End If
        End If

        ' Checked independently of the configuration result, so both errors can be logged in one
        ' call.
        If bPkgCopyExceptions Then       ''some problem during deploying packages 
            strLogInfo = cCommonPrefix & DEPKG_PostUpdatePkgFile & strTargetPkgPath & cCommonSuffix
            Me.LogMessage(oParentLogEntry, strLogInfo, enumIconType.ICON_ERROR, "", Nothing, "", True)
            bCheckForFailures = False
        End If

        Return bCheckForFailures
    End Function

    ''' <summary>
    ''' Raises the before-store event with file or server wording, then saves the currently open
    ''' package, not one loaded from the given arguments. Returns True once it is saved.
    ''' </summary>
    Public Function SavePackage(ByVal PkgConnInfo As ConnectionInfo, ByVal PackagePath As String, ByVal PackageName As String, ByVal oParentLogEntry As LogEntry) As Boolean Implements IPackageManagerFramework.SavePkg
        Dim bResult As Boolean

        ' A file connection names only the package path in the event text, while a server
        ' connection puts the data source and separator in front of it.
        If PkgConnInfo.IsFileConnection Then
            RaiseEvent OnBeforeStorePackage(Me, cDTSBeforeStorePackage & DeriveFullyQualifiedPackageName(PackagePath, PackageName) & "'")     ''trigger Event
        Else
            RaiseEvent OnBeforeStorePackage(Me, cDTSBeforeStorePackageOnServer & PkgConnInfo.DataSource & cServerPackageSeparator & DeriveFullyQualifiedPackageName(PackagePath, PackageName) & "'")       ''trigger Event
        End If

        'Save package
        Me.m_SSISToolsInstance.SaveSSISPackage(Me.DynamicPackage, PkgConnInfo.ConnectionLocationType, DeriveFullyQualifiedPackageName(PackagePath, PackageName), PkgConnInfo.DataSource, PkgConnInfo.UserName, PkgConnInfo.Password, PkgConnInfo.UseWindowsAuthentication)
        ' Set only after SaveSSISPackage returns. Nothing here catches, so a failed save
        ' propagates to the caller and True is never returned for it.
        bResult = True

        'derive string for event log and log file.
        If PkgConnInfo.IsFileConnection Then
            ' The log message mirrors the event wording chosen above and is written only after the
            ' save has returned.
            Me.LogMessage(oParentLogEntry, cFWKPackageManagerPrefix & CustomerWordingSavePkg & DeriveFullyQualifiedPackageName(PackagePath, PackageName), enumIconType.ICON_INFO, "", Nothing, "", True)
        Else
            Me.LogMessage(oParentLogEntry, cFWKPackageManagerPrefix & CustomerWordingSavePkgOnServer & PkgConnInfo.DataSource & cServerPackageSeparator & DeriveFullyQualifiedPackageName(PackagePath, PackageName), enumIconType.ICON_INFO, "", Nothing, "", True)
        End If

        Return bResult
    End Function

    ''' <summary>
    ''' Adds auditing to one package in a fixed order: reset state, announce the start and honour a
    ''' cancel, load the package if none is open, strip earlier auditing handlers, and ensure the
    ''' event-handler connection. It then builds the OnError, optional OnWarning, OnPreExecute and
    ''' OnPostExecute handlers, optionally adds row-count handlers and a configuration file, and
    ''' saves if this call did the load. Any exception is logged and gives False.
    ''' </summary>
    Public Function AddAuditingEventHandler(ByVal PkgConnInfo As ConnectionInfo, ByVal PackageName As String, ByVal PackagePath As String, _
           ByVal EhConnInfo As ConnectionInfo, ByVal EhTableame As String, ByVal RCTableName As String, _
           ByVal EnableRowCountLogging As Boolean, ByVal EnableRowCountLoggingForSource As Boolean, _
           ByVal EnableRowCountLoggingForDestination As Boolean, ByVal LogSQLStmt As Boolean, _
           ByVal LogConnectionString As Boolean, ByVal ThrowExcepton As Boolean, ByVal RemoveDTSxCHangeEH As Boolean, ByVal bGenerateConfigFile As Boolean, _
           ByVal bOverwriteConfigIfExists As Boolean, ByVal bLogWarnings As Boolean, ByVal bLogTaskStartStop As Boolean, ByVal EHConnName As String, ByVal EHConfigPath As String, ByVal oParentLogEntry As LogEntry, ByVal arrExcludeWarnings As Collections.ObjectModel.Collection(Of AuditWarning), ByVal MaxIterationsToLog As Integer, ByVal bLogTaskTypeAndParent As Boolean, ByVal bCustLoggingSupport As Boolean, ByVal bCustLoggingPackageScope As Boolean, ByVal bCustLoggingTaskScope As Boolean, ByVal bCustLoggingOnError As Boolean, ByVal bCustLoggingOnWarning As Boolean, ByVal bCustLoggingOnPreExecute As Boolean, ByVal bCustLoggingOnPostExecute As Boolean, ByVal varCustomValue_Num_1 As String, ByVal varCustomValue_Num_2 As String, ByVal varCustomValue_Num_3 As String, ByVal varCustomValue_Dt_1 As String, ByVal varCustomValue_Dt_2 As String, ByVal varCustomValue_Dt_3 As String, ByVal varCustomValue_Str_1 As String, ByVal varCustomValue_Str_2 As String, ByVal varCustomValue_Str_3 As String) As Boolean Implements IPackageManagerFramework.AddAuditingEventHandler

        Dim bResult As Boolean
        Dim bOpenPackages As Boolean
        Dim sEventFilterList As String
        Dim strLogInfo As String
        Dim ConnMgr As ConnectionManager
        Dim htLog As Hashtable
        Dim ehEvent As DtsEventHandler
        Dim strProcessMessage As String
        Dim bConfigureEHForLoggingTaskProp As Boolean
        Dim strEHConfigFile As String
        Dim c As Configuration

        ' The stored package password is cleared unless CWBegin is set, so LoadPackage
        ' does not receive the value from a previous call.
        If Not Me.CWBegin Then strPkgPassword = ""
        ' Clears any earlier cancel request before the run; the matching reset with a SUCCESS
        ' status is made only on the success path.
        Me.ResetCancelFlag(False)
        Try
            iWarningCount = 0       'clear the warning count
            iTaskFailedCount = 0       'clear the error count
            iErrorCount = 0
            Me.LogMessage(oParentLogEntry, cFWKPackageManagerPrefix & cCustomerWordingStartAuditEH, enumIconType.ICON_INFO, "", Nothing, "", True)
            bSkipPackage = False
            strProcessMessage = ""
            ' Listeners receive the package count, the skip flag and a message string. If they set
            ' ProcessCancelled, the message is logged as an error and False is returned, because
            ' bResult still holds its default.
            RaiseEvent OnProcessStart(Me, Me.ProcessArgs.PackageCount, bSkipPackage, 0, strProcessMessage)     ''trigger Event
            If Me.ProcessCancelled Then      ''check if user requested to cancel
                oParentLogEntry.ChildLogEntries.Add(strProcessMessage, enumIconType.ICON_ERROR, "", Nothing, "")
                ' The Finally block still runs on this early return, so with no package open the
                ' log also gets a not-loaded entry.
                Return bResult
            End If

            If PkgConnInfo.IsFileConnection Then
                RaiseEvent OnBeforeLoadPackage(Me, cDTSBeforeLoadPackage & DeriveFullyQualifiedPackageName(PackagePath, PackageName) & "'")     ''trigger Event
            Else
                RaiseEvent OnBeforeLoadPackage(Me, cDTSBeforeLoadPackageOnServer & PkgConnInfo.DataSource & cServerPackageSeparator & DeriveFullyQualifiedPackageName(PackagePath, PackageName) & "'")       ''trigger Event
            End If

            ' bOpenPackages records whether this call loaded the package itself. Only then is it
            ' saved at the end; an already open package is left for its owner to save.
            If Me.DynamicPackage Is Nothing Then
                bOpenPackages = True
                Me.m_PackageInstance = Me.m_SSISToolsInstance.LoadSSISPackage(PkgConnInfo.ConnectionLocationType, DeriveFullyQualifiedPackageName(PackagePath, PackageName), PkgConnInfo.DataSource, PkgConnInfo.UserName, PkgConnInfo.Password, PkgConnInfo.UseWindowsAuthentication, strPkgPassword, bRememberPkgPassword)
            Else
                bOpenPackages = False
            End If

            'remove existing event handlers
            Me.RemoveAuditingEventHandlers(Me.DynamicPackage, enumProcessArgType.Audit, True, oParentLogEntry, RemoveDTSxCHangeEH)
            ' Handlers are stripped from the package, its child packages, its shared packages and
            ' xCHangeEH before new ones are built. The first three always use the Audit type,
            ' while xCHangeEH uses the current process argument type.
            Me.RemoveAuditingEventHandlers(Me.ChildPackages, enumProcessArgType.Audit, True, oParentLogEntry, RemoveDTSxCHangeEH)
            Me.RemoveAuditingEventHandlers(Me.SharedPackages, enumProcessArgType.Audit, True, oParentLogEntry, RemoveDTSxCHangeEH)
            Me.RemoveAuditingEventHandlers(Me.xCHangeEH, Me.ProcessArgs.ProcessArgType, True, oParentLogEntry, RemoveDTSxCHangeEH)

            ' One hashtable is shared by every handler call and the row-count call below.
            htLog = New Hashtable
            strEHConnName = EHConnName
            ' The filter list computed here is used only on a newly created connection manager; it
            ' is derived again with the same arguments before the handlers are built.
            sEventFilterList = DeriveEventFilterSettings("", enumProcessArgType.Audit)

            ' The lookup uses the EHConnectionName property, while the handlers below receive the
            ' EHConnName argument.
            If Me.DynamicPackage.Connections.Contains(Me.EHConnectionName) Then
                ConnMgr = Me.DynamicPackage.Connections(Me.EHConnectionName)
                ' An existing connection keeps its string unless that string is empty or fails
                ' ValidateConnInfo; in either case it is rebuilt from itself through
                ' ResetCFGAttributesForOpsDBConn. With Or both tests run, so ValidateConnInfo is
                ' also called on an empty or null string.
                If String.IsNullOrEmpty(ConnMgr.ConnectionString) Or Not Me.ValidateConnInfo(ConnMgr.ConnectionString, enumProcessArgType.Audit) Then
                    'Reset the connection attributes with cfg setting
                    ConnMgr.ConnectionString = ResetCFGAttributesForOpsDBConn(ConnMgr.ConnectionString, enumProcessArgType.Audit)
                End If
            Else
                ' A missing connection is added as OLEDB from the EhConnInfo data source,
                ' credentials and default catalog. Only this new connection gets the property
                ' expression and an info log line.
                ConnMgr = Me.AddConnectionManager(Me.DynamicPackage, enumConnectionType.OLEDB, Me.EHConnectionName, EhConnInfo.DataSource, EhConnInfo.UserName, EhConnInfo.Password, EhConnInfo.DefaultCatalog)
                SetPropertyExpression(ConnMgr, sEventFilterList)
                Me.LogMessage(oParentLogEntry, cFWKPackageManagerPrefix & AUDIT_ConnSetupToStoreCFG & Me.EHConnectionName & AUDIT_ConnSetupToStoreCFGSuffix, enumIconType.ICON_INFO, "", Nothing, "", True)
            End If

            'Event Handlers
            sEventFilterList = DeriveEventFilterSettings("", enumProcessArgType.Audit)
            'Update custom logging variables per arguments
            'Leave as True, if primary setting turned on
            If bCustLoggingSupport Then
                ' The custom-logging switch is replaced by the result of
                ' HasCustomLoggingValues. Each handler below ANDs it with its own event flag,
                ' so a False result turns custom logging off for all four handlers at once.
                bCustLoggingSupport = Me.HasCustomLoggingValues(varCustomValue_Num_1, varCustomValue_Num_2, varCustomValue_Num_3, _
                        varCustomValue_Dt_1, varCustomValue_Dt_2, varCustomValue_Dt_3, _
                        varCustomValue_Str_1, varCustomValue_Str_2, varCustomValue_Str_3)
            End If

            ' The OnError handler is always configured. Together with OnWarning, it is one of the
            ' only two handlers given the warning exclusion list; PreExecute and PostExecute
            ' receive Nothing in that position.
            ehEvent = ConfigureEventHandler_PackageLevel(Me.DynamicPackage, gc_OnError, EHConnName, EnableRowCountLogging, _
                         bLogTaskStartStop, arrExcludeWarnings, bLogTaskTypeAndParent, MaxIterationsToLog, _
                         htLog, _
                         bCustLoggingSupport And bCustLoggingOnError, bCustLoggingPackageScope, bCustLoggingTaskScope, _
                         varCustomValue_Num_1, varCustomValue_Num_2, varCustomValue_Num_3, _
                         varCustomValue_Dt_1, varCustomValue_Dt_2, varCustomValue_Dt_3, _
                         varCustomValue_Str_1, varCustomValue_Str_2, varCustomValue_Str_3)
            ' Each returned handler gets the same event filter list.
            Deploy_SetEventFilters(ehEvent, sEventFilterList)
            strLogInfo = cFWKPackageManagerPrefix & cCustomerWordingConfigDefaultEventHandlers
            Me.LogMessage(oParentLogEntry, strLogInfo, enumIconType.ICON_INFO, "", Nothing, ConcatString(4001), True)

            ' OnWarning is configured only when bLogWarnings is set.
            If bLogWarnings Then
                ehEvent = ConfigureEventHandler_PackageLevel(Me.DynamicPackage, gc_OnWarning, EHConnName, EnableRowCountLogging, _
                                        bLogTaskStartStop, arrExcludeWarnings, bLogTaskTypeAndParent, MaxIterationsToLog, _
                                        htLog, _
                                        bCustLoggingSupport And bCustLoggingOnWarning, bCustLoggingPackageScope, bCustLoggingTaskScope, _
                                        varCustomValue_Num_1, varCustomValue_Num_2, varCustomValue_Num_3, _
                                        varCustomValue_Dt_1, varCustomValue_Dt_2, varCustomValue_Dt_3, _
                                        varCustomValue_Str_1, varCustomValue_Str_2, varCustomValue_Str_3)
                Deploy_SetEventFilters(ehEvent, sEventFilterList)
                strLogInfo = cFWKPackageManagerPrefix & cCustomerWordingConfigDefaultWarningEventHandlers
                Me.LogMessage(oParentLogEntry, strLogInfo, enumIconType.ICON_INFO, "", Nothing, ConcatString(4001), True)
            End If

            ehEvent = ConfigureEventHandler_PackageLevel(Me.DynamicPackage, gc_OnPreExecute, EHConnName, EnableRowCountLogging, _
                          bLogTaskStartStop, Nothing, bLogTaskTypeAndParent, MaxIterationsToLog, _
                          htLog, _
                          bCustLoggingSupport And bCustLoggingOnPreExecute, bCustLoggingPackageScope, bCustLoggingTaskScope, _
                          varCustomValue_Num_1, varCustomValue_Num_2, varCustomValue_Num_3, _
                          varCustomValue_Dt_1, varCustomValue_Dt_2, varCustomValue_Dt_3, _
                          varCustomValue_Str_1, varCustomValue_Str_2, varCustomValue_Str_3)
            Deploy_SetEventFilters(ehEvent, sEventFilterList)
            strLogInfo = cFWKPackageManagerPrefix & cCustomerWordingConfigDefaultPreExecute
            Me.LogMessage(oParentLogEntry, strLogInfo, enumIconType.ICON_INFO, "", Nothing, ConcatString(4001), True)
            ' OnAuditingEventHandlerInAction is raised once per call, after the PreExecute
            ' handler, with that step's log text.
            RaiseEvent OnAuditingEventHandlerInAction(Me, strLogInfo)

            ehEvent = ConfigureEventHandler_PackageLevel(Me.DynamicPackage, gc_OnPostExecute, EHConnName, EnableRowCountLogging, _
                        bLogTaskStartStop, Nothing, bLogTaskTypeAndParent, MaxIterationsToLog, _
                         htLog, _
                         bCustLoggingSupport And bCustLoggingOnPostExecute, bCustLoggingPackageScope, bCustLoggingTaskScope, _
                          varCustomValue_Num_1, varCustomValue_Num_2, varCustomValue_Num_3, _
                          varCustomValue_Dt_1, varCustomValue_Dt_2, varCustomValue_Dt_3, _
                          varCustomValue_Str_1, varCustomValue_Str_2, varCustomValue_Str_3)
            Deploy_SetEventFilters(ehEvent, sEventFilterList)
            strLogInfo = cFWKPackageManagerPrefix & cCustomerWordingConfigDefaultPostExecute
            Me.LogMessage(oParentLogEntry, strLogInfo, enumIconType.ICON_INFO, "", Nothing, ConcatString(4001), True)

            'Rowcount Handlers
            If EnableRowCountLogging AndAlso (EnableRowCountLoggingForSource Or EnableRowCountLoggingForDestination) Then
                bConfigureEHForLoggingTaskProp = False       'leave to false so that fwk does not set the component property directly
                ' Receives the event-handler connection resolved above and the shared hashtable.
                Me.ConfigureRowCountEH(Me.DynamicPackage, Me.ProcessArgs.ProcessArgType, oParentLogEntry, LogSQLStmt, _
                           LogConnectionString, EnableRowCountLoggingForSource, EnableRowCountLoggingForDestination, ThrowExcepton, _
                           ConnMgr, htLog, Nothing, bConfigureEHForLoggingTaskProp)
                strLogInfo = cFWKPackageManagerPrefix & cCustomerWordingConfigDefaultRowCountEventHandlers
                Me.LogMessage(oParentLogEntry, strLogInfo, enumIconType.ICON_INFO, "", Nothing, ConcatString(4001), True)
            End If

            ' The file path joins EHConfigPath with the connection name plus the audit suffix. An
            ' existing file is rewritten only when bOverwriteConfigIfExists is set, yet a
            ' configuration entry pointing at the file is added either way.
            If bGenerateConfigFile Then
                strEHConfigFile = DeriveFQConfigPath(EHConfigPath, EHConnName & cAuditConfigFileSuffix)
                RaiseEvent OnBeforeCfgFileGeneration(Me, cFWKPackageManagerPrefix & cCustomerWordingCreatingNewConfigFile & strEHConfigFile & "'")      ''trigger Event
                Try
                    If File.Exists(strEHConfigFile) Then
                        If bOverwriteConfigIfExists Then Me.DeriveAndSaveConnectionInfoToConfigurationFile(ConnMgr, EhConnInfo, strEHConfigFile)
                    Else
                        'derive and store connection info to a new config file 
                        Me.CreateAndSaveConnectionInfoToConfigurationFile(ConnMgr, EhConnInfo, strEHConfigFile)
                    End If

                    ' A new configuration entry of type ConfigFile is added and configurations are
                    ' enabled, so the package reads the connection settings from that file when it
                    ' runs.
                    c = Me.DynamicPackage.Configurations.Add()
                    Me.DynamicPackage.EnableConfigurations = True
                    c.Name = DeriveEHConfigurationName(strEHConfigFile)
                    c.ConfigurationString = strEHConfigFile
                    c.ConfigurationType = DTSConfigurationType.ConfigFile
                Catch oex As Exception
                    'just log the error, let fwk continue
                    Me.LogMessage(oParentLogEntry, cFWKPackageManagerPrefix & cCustomerWordingGenericError & oex.Message, enumIconType.ICON_ERROR, "", Nothing, "", True)
                End Try
            End If

            If bOpenPackages Then
                'after setting aside the connection attribute, store the package
                Me.SavePackage(PkgConnInfo, PackagePath, PackageName, oParentLogEntry)
            End If
            bResult = True

            ' OnProcessCompleted reports True only here; the Catch reports False only when a
            ' package is open.
            RaiseEvent OnProcessCompleted(Me, Me.ProcessArgs.ConfigMgrFileFullPath, True)

            Me.ResetCancelFlag(False, enumProcessStatus.SUCCESS)
        Catch oEx As Exception
            ' With no package open, the error entry carries the exception source and stack trace,
            ' and no completion event is raised.
            If Me.DynamicPackage Is Nothing Then
                Me.LogMessage(oParentLogEntry, cFWKPackageManagerPrefix & cCustomerWordingGenericError2 & PackageName & cCustomerWordingError & oEx.Message, enumIconType.ICON_ERROR, oEx.Source, Nothing, oEx.StackTrace, True)
            Else
                RaiseEvent OnProcessCompleted(Me, Me.ProcessArgs.ConfigMgrFileFullPath, False)
                Me.LogMessage(oParentLogEntry, cFWKPackageManagerPrefix & cCustomerWordingGenericError & oEx.Message, enumIconType.ICON_ERROR, "", Nothing, "", True)
            End If
            bResult = False
        Finally
            ' Runs after success, failure and the cancel return alike.
            If Me.DynamicPackage Is Nothing Then
                oParentLogEntry.ChildLogEntries.Add(cFWKPackageManagerPrefix & cCustomerWordingPackageNotLoaded & PackageName, enumIconType.ICON_ERROR, "", Nothing, "")
            End If
        End Try
        Return bResult
    End Function

    ''' <summary>
    ''' Strips auditing handlers from one package, loading the package and later saving it only when
    ''' none is open. Unlike the add path, it raises no start event, does not check for
    ''' cancellation, and announces the load only when it actually loads.
    ''' </summary>
    Public Function RemoveAuditingEventHandler(ByVal PkgConnInfo As ConnectionInfo, ByVal PackageName As String, ByVal PackagePath As String, _
               ByVal oParentLogEntry As LogEntry, ByVal RemoveDTSxCHangeEH As Boolean) As Boolean Implements IPackageManagerFramework.RemoveAuditingEventHandler

        Dim bOpenPackages As Boolean
        Dim bResult As Boolean
        Dim bRememberPassword As Boolean

        If Not Me.CWBegin Then strPkgPassword = ""
        Me.ResetCancelFlag(False)
        Try
            iWarningCount = 0       'clear the warning count
            iTaskFailedCount = 0       'clear the error count
            iErrorCount = 0
            If Me.DynamicPackage Is Nothing Then        ''If the pkg object is not created in previous steps (e.g. validation, ... etc)
                ''Load package
                If PkgConnInfo.IsFileConnection Then
                    RaiseEvent OnBeforeLoadPackage(Me, cDTSBeforeLoadPackage & DeriveFullyQualifiedPackageName(PackagePath, PackageName) & "'")     ''trigger Event
                Else
                    RaiseEvent OnBeforeLoadPackage(Me, cDTSBeforeLoadPackageOnServer & PkgConnInfo.DataSource & cServerPackageSeparator & DeriveFullyQualifiedPackageName(PackagePath, PackageName) & "'")       ''trigger Event
                End If

                bOpenPackages = True
                ' The remove path passes a local flag set to True to LoadPackage, while the add
                ' path passes the bRememberPkgPassword field.
                bRememberPassword = True
                Me.m_PackageInstance = Me.m_SSISToolsInstance.LoadSSISPackage(PkgConnInfo.ConnectionLocationType, DeriveFullyQualifiedPackageName(PackagePath, PackageName), PkgConnInfo.DataSource, PkgConnInfo.UserName, PkgConnInfo.Password, PkgConnInfo.UseWindowsAuthentication, strPkgPassword, bRememberPassword)
            Else
                bOpenPackages = False
            End If

            'remove event handlers
            Me.RemoveAuditingEventHandlers(Me.DynamicPackage, enumProcessArgType.Audit, True, oParentLogEntry, True)
            Me.RemoveAuditingEventHandlers(Me.ChildPackages, enumProcessArgType.Audit, True, oParentLogEntry, True)
            Me.RemoveAuditingEventHandlers(Me.SharedPackages, enumProcessArgType.Audit, True, oParentLogEntry, True)
            Me.RemoveAuditingEventHandlers(Me.xCHangeEH, Me.ProcessArgs.ProcessArgType, True, oParentLogEntry, RemoveDTSxCHangeEH)

            If bOpenPackages Then
                'after executing necessary function calls, save all changes
                Me.SavePackage(PkgConnInfo, PackagePath, PackageName, oParentLogEntry)
            End If

            bResult = True
        Catch oEx As Exception
            ' RaiseException is called with the message before the log entry is written. Errors
            ' here go straight into ChildLogEntries rather than through LogMessage.
            Me.RaiseException(oEx.Message)
            If Me.DynamicPackage Is Nothing Then
                oParentLogEntry.ChildLogEntries.Add(cFWKPackageManagerPrefix & cCustomerWordingGenericError2 & PackageName & cCustomerWordingError & oEx.Message, enumIconType.ICON_ERROR, oEx.Source, Nothing, oEx.StackTrace)
            Else
                oParentLogEntry.ChildLogEntries.Add(cFWKPackageManagerPrefix & cCustomerWordingGenericError & oEx.Message, enumIconType.ICON_ERROR, "", Nothing, "")
            End If
            bResult = False
        Finally
            ' As in the add path, a package that is still not open at the end adds a not-loaded
            ' entry, including after a failed load.
            If Me.DynamicPackage Is Nothing Then
                oParentLogEntry.ChildLogEntries.Add(cFWKPackageManagerPrefix & cCustomerWordingPackageNotLoaded & PackageName, enumIconType.ICON_ERROR, "", Nothing, "")
            End If
        End Try
        Return bResult
    End Function

End Class
