' Builds the notification part of an SSIS package: package-level variables for the sender,
' recipients, SMTP server and other settings, plus OnError, OnWarning and OnComplete event
' handlers that each run a generated script task. Event handlers are fetched or created by name
' through GetDtsEventHandler. That method stamps each handler with the framework marker, which is
' how later passes tell framework objects from user objects. AppendEventHandlerTask relies on the
' same marker: it scans a handler's executables to decide whether the framework object must be a
' sequence container beside user tasks or can be a bare script task. AppendTask_RaiseError only
' narrows an executable to its TaskHost and forwards that host's event handler collection to
' another overload of the same name, so its target must be a task host.
Imports System
Imports System.Collections
Imports System.Collections.ObjectModel

Imports Microsoft.SqlServer.Dts.Runtime
Imports Microsoft.SqlServer.Dts.Tasks.ExecuteSQLTask
Imports Microsoft.SqlServer.Dts.Pipeline.Wrapper

Imports ZENMEFEN.Common
Imports ZENMEFEN.SSISCommon

Partial Public Class PackageManager
    Implements IPackageManagerFramework, IDTSEvents


#Region "Functions/Subroutines"

    '''================================================================================================================
    ''' <summary>
    '''     This function appends the task for raising the error directly.
    ''' </summary>
    '''================================================================================================================
    Private Function AppendTask_RaiseError( _
            ByVal __tPackage As Package, _
            ByVal __tTargetExecutable As Executable, _
            ByVal __sFromAddress As String, _
            ByVal __sToAddress As String, _
            ByVal __bEnableFromAddressOverride As Boolean, _
            ByVal __bEnableToAddressOverride As Boolean, _
            ByVal __tAlertEventList As Collection(Of AuditWarning), _
            ByVal __bBypassFrameworkSettings As Boolean, _
            ByVal __nAlertSequenceIndex As Integer, _
            ByVal __hsRunTimeSettings As Hashtable, _
            ByVal __bUseSampleSubject As Boolean, _
            ByVal __bEnableAggregatingSubjectLines As Boolean, _
            ByVal __bEnableAggregatingInstance As Boolean, _
            ByVal __sNotifyCompleteDescription As String, _
            ByVal __sErrorMessageInstruction As String, _
            ByVal __sSSISServer As String, _
            ByVal __sSSISFolder As String, _
            ByVal __sSSISPackageService As String, _
            ByVal __sSSISPackageName As String, _
            ByVal __sSSISPackageVersionMajor As String, _
            ByVal __sSSISPackageVersionMinor As String, _
            ByVal __sSSISPackageVersionBuild As String) As DtsEventHandler

        ' DirectCast narrows without converting, so passing a sequence container or the package
        ' itself instead of a task host fails here with an InvalidCastException before anything is
        ' appended. Only the host's EventHandlers collection travels on; the executable itself is
        ' not passed further.
        Dim tTargetTaskHost As TaskHost = DirectCast(__tTargetExecutable, TaskHost)

        ' Every other argument goes unchanged, in the same order, to the overload that takes an
        ' event handler collection, and that overload's DtsEventHandler is returned as is.
        Return Me.AppendTask_RaiseError( _
            __tPackage, _
            tTargetTaskHost.EventHandlers, _
            __sFromAddress, _
            __sToAddress, _
            __bEnableFromAddressOverride, _
            __bEnableToAddressOverride, _
            __tAlertEventList, _
            __bBypassFrameworkSettings, _
            __nAlertSequenceIndex, _
            __hsRunTimeSettings, _
            __bUseSampleSubject, _
            __bEnableAggregatingSubjectLines, _
            __bEnableAggregatingInstance, _
            __sNotifyCompleteDescription, _
            __sErrorMessageInstruction, _
            __sSSISServer, _
            __sSSISFolder, _
            __sSSISPackageService, _
            __sSSISPackageName, _
            __sSSISPackageVersionMajor, _
            __sSSISPackageVersionMinor, _
            __sSSISPackageVersionBuild)
    End Function

    '''================================================================================================================
    ''' <summary>
    ''' Adds notification framework variables needed as overrides for runtime and for configuration defaults.
    ''' </summary>
    '''================================================================================================================
    Private Sub AddOverriddenConfigVariables( _
            ByVal __tPackage As Package, _
            ByVal __tArg As ArgNotification, _
            ByVal __tLogEntry As LogEntry)

        ' Writes the framework's configuration variables onto the package first, then prepares
        ' three handlers in a fixed order: OnError, OnWarning, OnComplete. Each handler gets a
        ' check variable and one generated script task. Handlers are reached through
        ' GetDtsEventHandler, so running this on a package that already has these handlers reuses
        ' the existing handler objects instead of adding second ones.
        Dim bDisableNotificationTasks As Boolean

        Dim tEventHandlers As DtsEventHandlers

        ' One variable per handler so each can be configured in turn. None is returned, so
        ' afterwards the handlers are reachable only through the package's EventHandlers
        ' collection.
        Dim tOnError As DtsEventHandler
        Dim tOnComplete As DtsEventHandler
        Dim tOnWarning As DtsEventHandler

        ' tExec and tVar are reused for every task and variable created below. Each SetProperty
        ' call therefore acts on the task created most recently.
        Dim tExec As Executable
        Dim tVar As Variable

        ' Holds the marker text built once and applied as the Description of every variable this
        ' method creates, so all of them read as framework-owned.
        Dim sDescription As String

        ' initialize component objects.
        tEventHandlers = __tPackage.EventHandlers
        ' AddFrameworkMarker on an empty string gives a description made of the marker alone. The
        ' tasks get their own marker later through fresh AddFrameworkMarker calls rather than this
        ' value.
        sDescription = AddFrameworkMarker(String.Empty, WrapperGlobalDef.enumProcessArgType.Notification)

        ' Log processing of the notification framework variables.
        Call SnippetManager.AuditHelper.AuditFrameworkSettingsProcessing( _
            Me, _
            __tLogEntry, _
            ScriptTaskLogEntryNames.ConfigAdjustment, _
            enumIconType.ICON_INFO, _
            String.Empty, _
            Nothing, _
            String.Empty, _
            True)

        ' The sender address seeds the first package variable, taken straight from the argument's
        ' FromAddrress property. Package scope makes it visible inside the package's event
        ' handlers, where the generated scripts run.
        tVar = AddReadWriteVariable(__tPackage.Variables, GlobalDeclare.SSISOPS_NF_VAR_SMTP_FROM, False, String.Empty, __tArg.FromAddrress)
        tVar.Description = sDescription

        ' The recipient address comes from ToAddrress and is stored the same way, read-write at
        ' package scope.
        tVar = AddReadWriteVariable(__tPackage.Variables, GlobalDeclare.SSISOPS_NF_VAR_SMTP_TO, False, String.Empty, __tArg.ToAddrress)
        tVar.Description = sDescription

        ' The SMTP server name is stored alongside the addresses, so all mail settings sit
        ' together as package variables.
        tVar = AddReadWriteVariable(__tPackage.Variables, GlobalDeclare.SSISOPS_NF_VAR_SMTP_SERVERNAME, False, String.Empty, __tArg.SMTPServer)
        tVar.Description = sDescription

        ' The runtime-settings variable starts out holding an empty New Object() instance rather
        ' than a value from the argument object.
        tVar = AddReadWriteVariable(__tPackage.Variables, GlobalDeclare.SSISOPS_NF_VAR_SMTP_RUNTIMESETTINGS, False, String.Empty, New Object())
        tVar.Description = sDescription

        ' GetOtherSettings on the argument object supplies all remaining settings as one value,
        ' held in a single variable.
        tVar = AddReadWriteVariable(__tPackage.Variables, GlobalDeclare.SSISOPS_NF_VAR_SMTP_OTHERCONFIGSETTINGS, False, String.Empty, __tArg.GetOtherSettings())
        tVar.Description = sDescription


        ' disable the event handlers when no notification is requested.
        bDisableNotificationTasks = False
        ' The flag is True only when all four notify options are off, and it is
        ' then used as the Disabled value. With NotifyOnError alone set, the flag is False and the
        ' OnError and OnComplete tasks stay enabled. With all four off, both are disabled.
        If Not (__tArg.NotifyOnError OrElse __tArg.NotifyOnSuccess OrElse __tArg.NotifyOnComplete OrElse __tArg.NotifyOnWarning) Then
            ' OnWarning does not use this flag; its task follows NotifyOnWarning alone. With only
            ' NotifyOnWarning set, the flag stays False and the tasks in all three handlers are
            ' enabled.
            bDisableNotificationTasks = True
        End If

        ' These three are reused by all three handler blocks below. Each block assigns all three
        ' before use, so nothing leaks from one handler into the next.
        Dim sScriptCode As String
        Dim sVariableDeclaration As String
        Dim sObjectName As String

        ' generate OnError event handler script
        Call SnippetManager.AuditHelper.AuditFrameworkSettingsProcessing( _
            Me, _
            __tLogEntry, _
            "Creating the " & GlobalDeclare.NOTIFICATION_FRAMEWORK_EVENT_ONERROR_NAME & " event handler if needed for the package (comprised of " & _
                GlobalDeclare.NOTIFICATION_FRAMEWORK_TASK_CHECK_NAME & _
                " -> ""Send Notification"" only -OR- " & _
                GlobalDeclare.NOTIFICATION_FRAMEWORK_TASK_CHECK_NAME & " -> (" & GlobalDeclare.NOTIFICATION_FRAMEWORK_TASK_CHECK_NAME & _
                " -> ""Send Notification"").", _
            enumIconType.ICON_INFO, _
            String.Empty, _
            Nothing, _
            String.Empty, _
            True)

        ' get the onError event handler if it exists
        tOnError = Me.GetDtsEventHandler(tEventHandlers, GlobalDeclare.NOTIFICATION_FRAMEWORK_EVENT_ONERROR_NAME, WrapperGlobalDef.enumProcessArgType.Notification)

        ' add check to script event handler
        tVar = AddReadWriteVariable(tOnError.Variables, GlobalDeclare.SSISOPS_NF_VAR_CHECK, False, String.Empty, __tPackage.ID)
        ' The check variable is scoped to this handler and starts with the package ID, giving the
        ' handler's script a value tied to this package. It is marked like the package-level
        ' variables.
        tVar.Description = sDescription

        ' configure notification framework variables. 
        If (__tArg.ScriptLanguage = WrapperGlobalDef.enumLanguage.VBNET) Then
            ' Any language value other than VBNET falls through to the Else and receives the C#
            ' template and C# declarations.
            sScriptCode = SSISREGISTRY_MODELS_CODE_VB
            ' The declaration text is the language's default variable list followed directly by
            ' its class-enclosing code. The String.Empty between them adds nothing.
            sVariableDeclaration = GetVBDefaultVariableList() & String.Empty & GetVBCodeEncloseClass()
        Else
            sScriptCode = SSISREGISTRY_MODELS_CODE_CSHARP
            sVariableDeclaration = GetCSharpDefaultVariableList() & String.Empty & GetCSharpCodeEncloseClass()
        End If
        ' OnError uses the update-alert object name, the same one OnWarning uses; only OnComplete
        ' uses the send-alert name.
        sObjectName = NotificationHelper.NF_OBJ_UPDATEALERT
        ' Progress is announced through the OnProcessInformation event before the task is built,
        ' with the object name as the reported item.
        RaiseEvent OnProcessInformation(Me, CompileProcessArgsInformation(String.Empty, sObjectName))
        ' Creates the script task inside this handler's Executables. The literal arguments are
        ' identical in all three handlers; only the executables collection, script code,
        ' declaration text and object name vary.
        tExec = CreateExecFromTask_ExecProc( _
                    tOnError.Executables, _
                    __tArg.ScriptLanguage, False, String.Empty, String.Empty, sObjectName, sScriptCode, 0, sVariableDeclaration, True, String.Empty, String.Empty, _
                    COLLECTION_CATEGORY_SCRIPT_EVENTHANDLERS, GetScriptProjectName(), String.Empty, String.Empty, Nothing)
        ' The task's own description carries the marker, so the scan in AppendEventHandlerTask
        ' counts this task as framework-owned and not as a user task.
        Call SetProperty(tExec, WrapperGlobalDef.SSISOPS_EXEC_PROP_DESCRIPTION, AddFrameworkMarker(String.Empty, WrapperGlobalDef.enumProcessArgType.Notification))
        Call SetProperty(tExec, WrapperGlobalDef.SSISOPS_EXEC_PROP_USEPROJECTDEPLOYMENTMODEL, True)
        ' When no notification is requested, the task is disabled rather than removed, so it stays
        ' in the package and its enabled state follows the shared flag.
        Call SetProperty(tExec, WrapperGlobalDef.SSISOPS_EXEC_PROP_DTS_DISABLED, bDisableNotificationTasks)

        ' generate OnWarning event handler
        Call SnippetManager.AuditHelper.AuditFrameworkSettingsProcessing( _
            Me, _
            __tLogEntry, _
            "Creating the " & GlobalDeclare.NOTIFICATION_FRAMEWORK_EVENT_ONWARNING_NAME & " event handler if needed for the package (comprised of " & _
                GlobalDeclare.NOTIFICATION_FRAMEWORK_TASK_CHECK_NAME & _
                " -> ""Send Notification"" only -OR- " & _
                GlobalDeclare.NOTIFICATION_FRAMEWORK_TASK_CHECK_NAME & " -> (" & GlobalDeclare.NOTIFICATION_FRAMEWORK_TASK_CHECK_NAME & _
                " -> ""Send Notification"").", _
            enumIconType.ICON_INFO, _
            String.Empty, _
            Nothing, _
            String.Empty, _
            True)

        ' get the OnWarning event handler if it exists
        tOnWarning = Me.GetDtsEventHandler(tEventHandlers, GlobalDeclare.NOTIFICATION_FRAMEWORK_EVENT_ONWARNING_NAME, WrapperGlobalDef.enumProcessArgType.Notification)

        ' add check to script event handler
        tVar = AddReadWriteVariable(tOnWarning.Variables, GlobalDeclare.SSISOPS_NF_VAR_CHECK, False, String.Empty, __tPackage.ID)
        ' This is the same package-ID check variable the OnError handler got, here scoped to
        ' OnWarning.
        tVar.Description = sDescription

        ' configure notification framework variables. 
        If (__tArg.ScriptLanguage = WrapperGlobalDef.enumLanguage.VBNET) Then
            sScriptCode = SSISREGISTRY_MODELS_CODE_VB
            sVariableDeclaration = GetVBDefaultVariableList() & String.Empty & GetVBCodeEncloseClass()
        Else
            sScriptCode = SSISREGISTRY_MODELS_CODE_CSHARP
            sVariableDeclaration = GetCSharpDefaultVariableList() & String.Empty & GetCSharpCodeEncloseClass()
        End If
        ' Same update-alert object as OnError. The declaration text gets no version substitution
        ' here, unlike OnComplete's.
        sObjectName = NotificationHelper.NF_OBJ_UPDATEALERT
        RaiseEvent OnProcessInformation(Me, CompileProcessArgsInformation(String.Empty, sObjectName))
        ' Built with exactly the arguments of the OnError task, but placed into the OnWarning
        ' handler's executables.
        tExec = CreateExecFromTask_ExecProc( _
                    tOnWarning.Executables, _
                    __tArg.ScriptLanguage, False, String.Empty, String.Empty, sObjectName, sScriptCode, 0, sVariableDeclaration, True, String.Empty, String.Empty, _
                    COLLECTION_CATEGORY_SCRIPT_EVENTHANDLERS, GetScriptProjectName(), String.Empty, String.Empty, Nothing)
        Call SetProperty(tExec, WrapperGlobalDef.SSISOPS_EXEC_PROP_DESCRIPTION, AddFrameworkMarker(String.Empty, WrapperGlobalDef.enumProcessArgType.Notification))
        Call SetProperty(tExec, WrapperGlobalDef.SSISOPS_EXEC_PROP_USEPROJECTDEPLOYMENTMODEL, True)
        ' OnWarning's task is enabled solely by NotifyOnWarning. With NotifyOnError on and
        ' NotifyOnWarning off, this task is disabled while the OnError task stays enabled.
        If (__tArg.NotifyOnWarning) Then
            Call SetProperty(tExec, WrapperGlobalDef.SSISOPS_EXEC_PROP_DTS_DISABLED, False)
        Else
            Call SetProperty(tExec, WrapperGlobalDef.SSISOPS_EXEC_PROP_DTS_DISABLED, True)
        End If

        ' generate OnComplete event handler
        ' NOTE: there is no OnSuccess since the event does not fire for the package, only for containers and tasks.
        Call SnippetManager.AuditHelper.AuditFrameworkSettingsProcessing( _
            Me, _
            __tLogEntry, _
            "Creating the " & GlobalDeclare.NOTIFICATION_FRAMEWORK_EVENT_ONCOMPLETE_NAME & " event handler if needed for the package (comprised of " & _
                GlobalDeclare.NOTIFICATION_FRAMEWORK_TASK_CHECK_NAME & _
                " -> " & GlobalDeclare.NOTIFICATION_FRAMEWORK_TASK_SENDALERT_NAME & " only -OR- " & _
                GlobalDeclare.NOTIFICATION_FRAMEWORK_TASK_CHECK_NAME & " -> (" & GlobalDeclare.NOTIFICATION_FRAMEWORK_TASK_CHECK_NAME & _
                " -> " & GlobalDeclare.NOTIFICATION_FRAMEWORK_TASK_SENDALERT_NAME & ").", _
            enumIconType.ICON_INFO, _
            String.Empty, _
            Nothing, _
            String.Empty, _
            True)

        ' add a "check" to the event handler
        tOnComplete = Me.GetDtsEventHandler(tEventHandlers, GlobalDeclare.NOTIFICATION_FRAMEWORK_EVENT_ONCOMPLETE_NAME, WrapperGlobalDef.enumProcessArgType.Notification)

        ' configure checks to check to see if variable change is originating from here.
        tVar = AddReadWriteVariable(tOnComplete.Variables, GlobalDeclare.SSISOPS_NF_VAR_CHECK, False, String.Empty, __tPackage.ID)
        ' OnComplete receives the same package-ID check variable as the other two handlers, so all
        ' three scripts see the same value.
        tVar.Description = sDescription

        ' configure notification framework variables. 
        If (__tArg.ScriptLanguage = WrapperGlobalDef.enumLanguage.VBNET) Then
            sScriptCode = SSISREGISTRY_MODELS_CODE_VB
            sVariableDeclaration = GetVBDefaultVariableList() & String.Empty & GetVBCodeEncloseClass()
        Else
            sScriptCode = SSISREGISTRY_MODELS_CODE_CSHARP
            sVariableDeclaration = GetCSharpDefaultVariableList() & String.Empty & GetCSharpCodeEncloseClass()
        End If
        ' Only OnComplete's declaration has its version placeholder replaced with the framework
        ' version label. The OnError and OnWarning declarations are passed on without this
        ' replacement.
        sVariableDeclaration = sVariableDeclaration.Replace(WrapperGlobalDef.PLACEHOLDER_VERSION, GlobalDeclare.NOTIFICATION_FRAMEWORK_VERSION_LABEL)
        ' The send-alert object name sets this script apart from the update-alert scripts placed
        ' in OnError and OnWarning.
        sObjectName = NotificationHelper.NF_OBJ_SENDALERT
        RaiseEvent OnProcessInformation(Me, CompileProcessArgsInformation(String.Empty, sObjectName))
        ' Same creation call as before, into OnComplete's executables, with the send-alert object
        ' and the version-substituted declaration.
        tExec = CreateExecFromTask_ExecProc( _
                    tOnComplete.Executables, _
                    __tArg.ScriptLanguage, False, String.Empty, String.Empty, sObjectName, sScriptCode, 0, sVariableDeclaration, True, String.Empty, String.Empty, _
                    COLLECTION_CATEGORY_SCRIPT_EVENTHANDLERS, GetScriptProjectName(), String.Empty, String.Empty, Nothing)
        ' Marked like the other two tasks, so the executables scan in AppendEventHandlerTask
        ' treats it as framework-owned.
        Call SetProperty(tExec, WrapperGlobalDef.SSISOPS_EXEC_PROP_DESCRIPTION, AddFrameworkMarker(String.Empty, WrapperGlobalDef.enumProcessArgType.Notification))
        Call SetProperty(tExec, WrapperGlobalDef.SSISOPS_EXEC_PROP_USEPROJECTDEPLOYMENTMODEL, True)
        ' Uses the same flag as OnError, so within this method OnComplete and OnError are always
        ' enabled or disabled together.
        Call SetProperty(tExec, WrapperGlobalDef.SSISOPS_EXEC_PROP_DTS_DISABLED, bDisableNotificationTasks)

    End Sub

    '''================================================================================================================
    ''' <summary>
    ''' Adds or returns a reference to the specified event handler.
    ''' </summary>
    '''================================================================================================================
    Private Function GetDtsEventHandler( _
            ByVal __tEventHandlers As DtsEventHandlers, _
            ByVal __sName As String, _
            ByVal __nBypassDefaultEnum As WrapperGlobalDef.enumProcessArgType) As DtsEventHandler

        ' does the event handler already exist
        If (__tEventHandlers.Contains(__sName)) Then
            ' Returns the handler registered under the given name and creates one only when none
            ' exists, so repeated calls for one name yield the same handler. Either way the
            ' handler comes back with a description carrying the framework marker for the given
            ' process type.
            GetDtsEventHandler = __tEventHandlers(__sName)
            ' Or does not short-circuit, so HasFrameworkMarker is called even when the
            ' description is empty.
            If ((String.IsNullOrEmpty(GetDtsEventHandler.Description)) Or (Not Me.HasFrameworkMarker(GetDtsEventHandler.Description, __nBypassDefaultEnum))) Then
                ' AddFrameworkMarker receives the current description, so text a user wrote is
                ' kept and the marker is combined with it. A description that already holds the
                ' marker is left as is, so repeated runs do not stack markers.
                GetDtsEventHandler.Description = AddFrameworkMarker(GetDtsEventHandler.Description, __nBypassDefaultEnum)
            End If
        Else
            ' A missing handler is added under the given event name and gets a description that is
            ' the marker alone.
            GetDtsEventHandler = __tEventHandlers.Add(__sName)
            GetDtsEventHandler.Description = AddFrameworkMarker(String.Empty, __nBypassDefaultEnum)
        End If

        Return GetDtsEventHandler

    End Function

    '''================================================================================================================
    ''' <summary>
    ''' Appends the notification task of the framework to the specified event handler.
    ''' </summary>
    '''================================================================================================================
    Private Function AppendEventHandlerTask( _
            ByVal __tEventHandler As DtsEventHandler, _
            ByVal __sEventName As String, _
            ByVal __sAlertName As String, _
            ByVal __sTaskType As String, _
            ByVal __sConnectionName As String, _
            ByVal __bBypassFrameworkSettings As Boolean, _
            ByVal __bUseSampleSubject As Boolean, _
            ByVal __bEnableAggregatingSubjectLines As Boolean, _
            ByVal __bEnableAggregatingInstance As Boolean, _
            ByVal __sNotifyCompleteDescription As String, _
            ByVal __sErrorMessageInstruction As String, _
            ByVal __sSSISServer As String, _
            ByVal __sSSISFolder As String, _
            ByVal __sSSISPackageService As String, _
            ByVal __sSSISPackageName As String, _
            ByVal __sSSISPackageVersionMajor As String, _
            ByVal __sSSISPackageVersionMinor As String, _
            ByVal __sSSISPackageVersionBuild As String) As Executable

        ' Adds one framework object to the given handler and returns it, or Nothing when the event
        ' name or task type is not handled. The event name picks one of three branches: OnError
        ' and OnWarning together, an empty name, or OnComplete. Within each branch, the scan below
        ' decides between a sequence container and a bare script task.
        Dim bUserTaskFound As Boolean = False

        Dim tExec As Executable
        ' tResult is assigned on every path through the branches before the single Return at the
        ' end.
        Dim tResult As Executable
        Dim tSQLTask As ExecuteSQLTask
        Dim tTaskHost As TaskHost

        Dim sSQLStatement As String
        Dim sTaskName As String

        Dim nErrorParamIndex As Integer
        Dim nCustomParamIndex As Integer
        Dim nCompleteParamIndex As Integer

        ' look for a task in the event handler that does not belong to the framework.
        For Each tExec In __tEventHandler.Executables
            ' A task counts as user-owned when its description lacks the notification marker.
            ' GetProperty is given String.Empty as its fallback, so CStr always receives a string
            ' to test.
            If (Not Me.HasFrameworkMarker(CStr(GetProperty(tExec, WrapperGlobalDef.SSISOPS_EXEC_PROP_DESCRIPTION, WrapperGlobalDef.enumSSISTaskType.Unknown, String.Empty)), WrapperGlobalDef.enumProcessArgType.Notification)) Then
                bUserTaskFound = True
                ' One user task is enough, so the loop stops at the first one. An empty handler,
                ' or one holding only framework-marked tasks, leaves the flag False.
                Exit For
            End If
        Next

        ' Or evaluates both comparisons. OnError and OnWarning share this branch and build the
        ' same kind of object, differing only in the event name inside the object name.
        If ((__sEventName = GlobalDeclare.NOTIFICATION_FRAMEWORK_EVENT_ONERROR_NAME) Or (__sEventName = GlobalDeclare.NOTIFICATION_FRAMEWORK_EVENT_ONWARNING_NAME)) Then

            ' ToUpper needs a task type that is not Nothing; Nothing raises a
            ' NullReferenceException here. Only an empty task type reaches the creation path, and
            ' any other value ends in the final Else of this branch.
            If (__sTaskType.ToUpper() = String.Empty) Then
                If (bUserTaskFound) Then
                    ' When a user task is present, the framework object is a sequence container
                    ' placed beside the user's tasks. Its name is the prefix, then the event name,
                    ' then the empty task type; for example, the prefix followed by OnError.
                    tResult = AddSSISTask( _
                                WrapperGlobalDef.enumSSISTaskType.SequenceContainer, _
                                __tEventHandler, _
                                WrapperGlobalDef.SSISOPS_EH_OBJECT_PREFIX & String.Empty & __sEventName & String.Empty & __sTaskType, _
                                AddFrameworkMarker(String.Empty, WrapperGlobalDef.enumProcessArgType.Notification))
                Else
                    ' When no user task is found, a script task is added directly to the handler.
                    ' Its name is built exactly as in the container case, so the object type
                    ' depends only on the scan result.
                    tResult = AddSSISTask( _
                                WrapperGlobalDef.enumSSISTaskType.ScriptTask, _
                                __tEventHandler, _
                                WrapperGlobalDef.SSISOPS_EH_OBJECT_PREFIX & String.Empty & __sEventName & String.Empty & __sTaskType, _
                                AddFrameworkMarker(String.Empty, WrapperGlobalDef.enumProcessArgType.Notification))
                End If
            ElseIf (__sTaskType.ToUpper() = String.Empty) Then
                sTaskName = WrapperGlobalDef.SSISOPS_EH_OBJECT_PREFIX & String.Empty & __sAlertName & String.Empty & __sEventName
                sSQLStatement = GetSQLStatement( _
                                    __sAlertName, __sEventName, _
                                    __bUseSampleSubject, __bEnableAggregatingSubjectLines, __bEnableAggregatingInstance, _
                                    __sNotifyCompleteDescription, __sErrorMessageInstruction, __sSSISServer, __sSSISFolder, __sSSISPackageService, _
                                    __sSSISPackageName, __sSSISPackageVersionMajor, __sSSISPackageVersionMinor, __sSSISPackageVersionBuild)
                tResult = Me.AddExecSQLTaskToPackage( _
                            __tEventHandler.Executables, __sConnectionName, False, sSQLStatement, _
                            SqlStatementSourceType.DirectInput, ResultSetType.ResultSetType_None, sTaskName, _
                            AddFrameworkMarker(String.Empty, WrapperGlobalDef.enumProcessArgType.Notification))
                tTaskHost = DirectCast(tResult, TaskHost)
                tSQLTask = DirectCast(tTaskHost.InnerObject, ExecuteSQLTask)

                ' bind the statement parameters.
                nErrorParamIndex = 0
                Call AddSQLTaskParameterBinding(tSQLTask, CStr(nErrorParamIndex), String.Empty, WrapperGlobalDef.enumADODataType.DT_VARCHAR, False, TypeCode.String)
                nErrorParamIndex += 1
                Call AddSQLTaskParameterBinding(tSQLTask, CStr(nErrorParamIndex), String.Empty, WrapperGlobalDef.enumADODataType.DT_VARCHAR, False, TypeCode.String)
                nErrorParamIndex += 1
                Call AddSQLTaskParameterBinding(tSQLTask, CStr(nErrorParamIndex), String.Empty, WrapperGlobalDef.enumADODataType.DT_VARCHAR, False, TypeCode.String)
                nErrorParamIndex += 1
                Call AddSQLTaskParameterBinding(tSQLTask, CStr(nErrorParamIndex), String.Empty, WrapperGlobalDef.enumADODataType.DT_LONG, False, TypeCode.String)
                nErrorParamIndex += 1
                Call AddSQLTaskParameterBinding(tSQLTask, CStr(nErrorParamIndex), String.Empty, WrapperGlobalDef.enumADODataType.DT_VARCHAR, False, TypeCode.String)
                Call Me.AssignParameterValues( _
                        tSQLTask, __sAlertName, nErrorParamIndex, _
                        __bUseSampleSubject, __bEnableAggregatingSubjectLines, __bEnableAggregatingInstance, _
                        __sNotifyCompleteDescription, __sErrorMessageInstruction, __sSSISServer, __sSSISFolder, __sSSISPackageService, _
                        __sSSISPackageName, __sSSISPackageVersionMajor, __sSSISPackageVersionMinor, __sSSISPackageVersionBuild)
            Else
                ' Reached for any non-empty task type: no object is added, and the caller receives
                ' Nothing.
                tResult = Nothing
            End If

        ElseIf (__sEventName = String.Empty) Then

            ' An empty event name gets the same container-or-script choice. Because the event name
            ' and the task type are both empty, the object name collapses to the bare prefix.
            If (__sTaskType.ToUpper() = String.Empty) Then
                If (bUserTaskFound) Then
                    tResult = AddSSISTask( _
                                WrapperGlobalDef.enumSSISTaskType.SequenceContainer, _
                                __tEventHandler, _
                                WrapperGlobalDef.SSISOPS_EH_OBJECT_PREFIX & String.Empty & __sEventName & String.Empty & __sTaskType, _
                                AddFrameworkMarker(String.Empty, WrapperGlobalDef.enumProcessArgType.Notification))
                Else
                    tResult = AddSSISTask( _
                                WrapperGlobalDef.enumSSISTaskType.ScriptTask, _
                                __tEventHandler, _
                                WrapperGlobalDef.SSISOPS_EH_OBJECT_PREFIX & String.Empty & __sEventName & String.Empty & __sTaskType, _
                                AddFrameworkMarker(String.Empty, WrapperGlobalDef.enumProcessArgType.Notification))
                End If
            ElseIf (__sTaskType.ToUpper() = String.Empty) Then
                sTaskName = WrapperGlobalDef.SSISOPS_EH_OBJECT_PREFIX & String.Empty & __sAlertName & String.Empty & __sEventName
                sSQLStatement = GetSQLStatement( _
                                    __sAlertName, __sEventName, _
                                    __bBypassFrameworkSettings, __bUseSampleSubject, __bEnableAggregatingSubjectLines, __bEnableAggregatingInstance, _
                                    __sNotifyCompleteDescription, __sErrorMessageInstruction, __sSSISServer, __sSSISFolder, __sSSISPackageService, _
                                    __sSSISPackageName, __sSSISPackageVersionMajor, __sSSISPackageVersionMinor, __sSSISPackageVersionBuild)
                tResult = Me.AddExecSQLTaskToPackage( _
                            __tEventHandler.Executables, __sConnectionName, False, sSQLStatement, _
                            SqlStatementSourceType.DirectInput, ResultSetType.ResultSetType_None, sTaskName, _
                            AddFrameworkMarker(String.Empty, WrapperGlobalDef.enumProcessArgType.Notification))
                tTaskHost = DirectCast(tResult, TaskHost)
                tSQLTask = DirectCast(tTaskHost.InnerObject, ExecuteSQLTask)

                ' bind the statement parameters.
                nCustomParamIndex = 0
                If (__sAlertName = String.Empty) Then
                    Call AddSQLTaskParameterBinding(tSQLTask, CStr(nCustomParamIndex), String.Empty, WrapperGlobalDef.enumADODataType.DT_VARCHAR, False, TypeCode.String)
                    nCustomParamIndex += 1
                    Call AddSQLTaskParameterBinding(tSQLTask, CStr(nCustomParamIndex), String.Empty, WrapperGlobalDef.enumADODataType.DT_VARCHAR, False, TypeCode.String)
                    nCustomParamIndex += 1
                    Call AddSQLTaskParameterBinding(tSQLTask, CStr(nCustomParamIndex), String.Empty, WrapperGlobalDef.enumADODataType.DT_VARCHAR, False, TypeCode.String)
                    nCustomParamIndex += 1
                    Call AddSQLTaskParameterBinding(tSQLTask, CStr(nCustomParamIndex), String.Empty, WrapperGlobalDef.enumADODataType.DT_LONG, False, TypeCode.String)
                    nCustomParamIndex += 1
                    Call AddSQLTaskParameterBinding(tSQLTask, CStr(nCustomParamIndex), String.Empty, WrapperGlobalDef.enumADODataType.DT_VARCHAR, False, TypeCode.String)
                    nCustomParamIndex += 1
                    Call AddSQLTaskParameterBinding(tSQLTask, CStr(nCustomParamIndex), String.Empty, WrapperGlobalDef.enumADODataType.DT_VARCHAR, False, TypeCode.String)
                Else
                    Call AddSQLTaskParameterBinding(tSQLTask, CStr(nCustomParamIndex), String.Empty, WrapperGlobalDef.enumADODataType.DT_VARCHAR, False, TypeCode.String)
                    nCustomParamIndex += 1
                    Call AddSQLTaskParameterBinding(tSQLTask, CStr(nCustomParamIndex), String.Empty, WrapperGlobalDef.enumADODataType.DT_VARCHAR, False, TypeCode.String)
                    nCustomParamIndex += 1
                    Call AddSQLTaskParameterBinding(tSQLTask, CStr(nCustomParamIndex), String.Empty & WrapperGlobalDef.SSISOPS_IDENTIFIER & String.Empty, WrapperGlobalDef.enumADODataType.DT_VARCHAR, False, TypeCode.String)
                    nCustomParamIndex += 1
                    Call AddSQLTaskParameterBinding(tSQLTask, CStr(nCustomParamIndex), String.Empty, WrapperGlobalDef.enumADODataType.DT_VARCHAR, False, TypeCode.String)
                    nCustomParamIndex += 1
                    Call AddSQLTaskParameterBinding(tSQLTask, CStr(nCustomParamIndex), String.Empty & WrapperGlobalDef.SSISOPS_IDENTIFIER & String.Empty, WrapperGlobalDef.enumADODataType.DT_VARCHAR, False, TypeCode.String)
                End If
                Call Me.AssignParameterValues( _
                        tSQLTask, __sAlertName, nCustomParamIndex, _
                        __bUseSampleSubject, __bEnableAggregatingSubjectLines, __bEnableAggregatingInstance, _
                        __sNotifyCompleteDescription, __sErrorMessageInstruction, __sSSISServer, __sSSISFolder, __sSSISPackageService, _
                        __sSSISPackageName, __sSSISPackageVersionMajor, __sSSISPackageVersionMinor, __sSSISPackageVersionBuild)
            Else
                ' As in the OnError/OnWarning branch, a non-empty task type adds nothing and
                ' returns Nothing.
                tResult = Nothing
            End If

        ElseIf (__sEventName = GlobalDeclare.NOTIFICATION_FRAMEWORK_EVENT_ONCOMPLETE_NAME) Then

            ' OnComplete follows the same pattern. With an empty task type, the object name is the
            ' prefix followed by the OnComplete event name.
            If (__sTaskType.ToUpper() = String.Empty) Then
                If (bUserTaskFound) Then
                    tResult = AddSSISTask( _
                                WrapperGlobalDef.enumSSISTaskType.SequenceContainer, _
                                __tEventHandler, _
                                WrapperGlobalDef.SSISOPS_EH_OBJECT_PREFIX & String.Empty & __sEventName & String.Empty & __sTaskType, _
                                AddFrameworkMarker(String.Empty, WrapperGlobalDef.enumProcessArgType.Notification))
                Else
                    tResult = AddSSISTask( _
                                WrapperGlobalDef.enumSSISTaskType.ScriptTask, _
                                __tEventHandler, _
                                WrapperGlobalDef.SSISOPS_EH_OBJECT_PREFIX & String.Empty & __sEventName & String.Empty & __sTaskType, _
                                AddFrameworkMarker(String.Empty, WrapperGlobalDef.enumProcessArgType.Notification))
                End If
            ElseIf (__sTaskType.ToUpper() = String.Empty) Then
                sTaskName = WrapperGlobalDef.SSISOPS_EH_OBJECT_PREFIX & String.Empty & __sAlertName & String.Empty & __sEventName
                sSQLStatement = GetSQLStatement( _
                                    __sAlertName, __sEventName, _
                                    __bBypassFrameworkSettings, __bUseSampleSubject, __bEnableAggregatingSubjectLines, __bEnableAggregatingInstance, _
                                    __sNotifyCompleteDescription, __sErrorMessageInstruction, __sSSISServer, __sSSISFolder, __sSSISPackageService, _
                                    __sSSISPackageName, __sSSISPackageVersionMajor, __sSSISPackageVersionMinor, __sSSISPackageVersionBuild)
                tResult = Me.AddExecSQLTaskToPackage( _
                            __tEventHandler.Executables, __sConnectionName, False, sSQLStatement, _
                            SqlStatementSourceType.DirectInput, ResultSetType.ResultSetType_None, sTaskName, _
                            AddFrameworkMarker(String.Empty, WrapperGlobalDef.enumProcessArgType.Notification))
                tTaskHost = DirectCast(tResult, TaskHost)
                tSQLTask = DirectCast(tTaskHost.InnerObject, ExecuteSQLTask)

                ' bind the statement parameters.
                nCompleteParamIndex = 0
                If (__sAlertName = String.Empty) Then
                    Call AddSQLTaskParameterBinding(tSQLTask, CStr(nCompleteParamIndex), String.Empty, WrapperGlobalDef.enumADODataType.DT_VARCHAR, False, TypeCode.String)
                    nCompleteParamIndex += 1
                    Call AddSQLTaskParameterBinding(tSQLTask, CStr(nCompleteParamIndex), String.Empty, WrapperGlobalDef.enumADODataType.DT_VARCHAR, False, TypeCode.String)
                Else
                    Call AddSQLTaskParameterBinding(tSQLTask, CStr(nCompleteParamIndex), String.Empty, WrapperGlobalDef.enumADODataType.DT_VARCHAR, False, TypeCode.String)
                    nCompleteParamIndex += 1
                    Call AddSQLTaskParameterBinding(tSQLTask, CStr(nCompleteParamIndex), String.Empty, WrapperGlobalDef.enumADODataType.DT_VARCHAR, False, TypeCode.String)
                End If
                Call Me.AssignParameterValues( _
                        tSQLTask, __sAlertName, nCompleteParamIndex, _
                        __bUseSampleSubject, __bEnableAggregatingSubjectLines, __bEnableAggregatingInstance, _
                        __sNotifyCompleteDescription, __sErrorMessageInstruction, __sSSISServer, __sSSISFolder, __sSSISPackageService, _
                        __sSSISPackageName, __sSSISPackageVersionMajor, __sSSISPackageVersionMinor, __sSSISPackageVersionBuild)
            Else
                ' A non-empty task type again leaves the OnComplete handler unchanged and yields
                ' Nothing.
                tResult = Nothing
            End If

        Else

            ' Any event name outside the three handled cases, OnPostExecute for example, adds
            ' nothing to the handler and returns Nothing. The executables scan above has still
            ' run.
            tResult = Nothing

        End If

        ' The result can be Nothing on four separate paths, none of which raises an error, so a
        ' caller has to check for Nothing before using the returned executable.
        Return tResult

    End Function


#End Region


End Class
