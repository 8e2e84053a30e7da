' Runs a list of wizard actions (audit, notification, snippet, validation, deployment) against one
' SSIS package and records the results as a log tree. ProcessPackageActions loads the package or
' takes one from the caller, may validate it first, then dispatches each action to the SSISTools
' instance. Before each action it makes that action's log entry the current parent. SSIS
' validation callbacks arrive through the IDTSEvents members: OnPreValidate starts a fresh
' validation entry, and OnError and OnWarning count each message, attach the entry under the
' current parent on the first message, add a child line and raise the matching validation event.
' Error, warning and message counters and the log collections are shared across these methods and
' reset per package.
Imports System
Imports System.IO
Imports System.Windows.Forms
Imports Microsoft.SqlServer.Dts
Imports Microsoft.SqlServer.Dts.Runtime
Imports ZENMEFEN.Common

Partial Public Class PackageManager
    Implements ZENMEFEN.Common.IPackageManagerFramework
    Implements IDTSEvents

#Region " Events "
    ''' <summary>
    ''' Events required by the framework interface; in this file only OnProcessInformation,
    ''' OnValidationError and OnValidationWarning are raised, the last two from the SSIS validation
    ''' callbacks.
    ''' </summary>
    Public Event OnProcessStart As ZENMEFEN.Common.IPackageManagerFramework.OnProcessStartEventHandler Implements ZENMEFEN.Common.IPackageManagerFramework.OnProcessStart
    Public Event OnProcessCompleted As ZENMEFEN.Common.IPackageManagerFramework.OnProcessCompletedEventHandler Implements ZENMEFEN.Common.IPackageManagerFramework.OnProcessCompleted
    Public Event OnProcessError As ZENMEFEN.Common.IPackageManagerFramework.OnProcessErrorEventHandler Implements ZENMEFEN.Common.IPackageManagerFramework.OnProcessError
    Public Event OnProcessInformation As ZENMEFEN.Common.IPackageManagerFramework.OnProcessInformationEventHandler Implements ZENMEFEN.Common.IPackageManagerFramework.OnProcessInformation
    Public Event OnProcessWarning As ZENMEFEN.Common.IPackageManagerFramework.OnProcessWarningEventHandler Implements ZENMEFEN.Common.IPackageManagerFramework.OnProcessWarning
    Public Event OnValidationError As ZENMEFEN.Common.IPackageManagerFramework.OnValidationErrorEventHandler Implements ZENMEFEN.Common.IPackageManagerFramework.OnValidationError
    Public Event OnValidationInformation As ZENMEFEN.Common.IPackageManagerFramework.OnValidationInformationEventHandler Implements ZENMEFEN.Common.IPackageManagerFramework.OnValidationInformation
    Public Event OnValidationWarning As ZENMEFEN.Common.IPackageManagerFramework.OnValidationWarningEventHandler Implements ZENMEFEN.Common.IPackageManagerFramework.OnValidationWarning
#End Region

#Region " Member Variables "
    ''' <summary>
    ''' Helper that performs the actual package actions; WithEvents lets this class handle events it
    ''' raises, and it is the object whose m_bPackageValidatedSuccesfully flag decides whether
    ''' up-front validation and unloading happen.
    ''' </summary>
    Private WithEvents m_SSISToolsInstance As SSISTools
    ''' <summary>
    ''' Package being processed; set by ProcessPackageActions either from the caller's object or by
    ''' loading it, and read by OnPreValidate for the package-level entry text.
    ''' </summary>
    Private m_PackageInstance As Package
    Private m_SSISToolsLoadedExternally As Boolean
    Private m_ProrgressStatusUpdateInProgress As Boolean
    Private m_ProcessStatus As WrapperGlobalDef.enumProcessStatus
    ''' <summary>
    ''' Per-package counters, zeroed at the start of ProcessPackageActions and incremented by the
    ''' OnError and OnWarning callbacks.
    ''' </summary>
    Private m_NumberOfErrors As Integer
    Private m_NumberOfWarnings As Integer
    Private m_NumberOfInformationMessages As Integer
    Private m_bSkipThisPackage As Boolean
    ''' <summary>
    ''' Two parallel top-level logs; ProcessPackageActions adds one entry named after the package to
    ''' each per call, so they grow by one entry for every processed package.
    ''' </summary>
    Private m_lePackageExecutionProgressLog As New ZENMEFEN.Common.LogEntryCollection
    Private m_lePackageProgressLog As New ZENMEFEN.Common.LogEntryCollection
    ''' <summary>
    ''' Entry under which every action's log entry for the current package is created.
    ''' </summary>
    Private m_lePackageProcessLog As ZENMEFEN.Common.LogEntry
    Private m_lePackageExecutionLog As ZENMEFEN.Common.LogEntry
    ''' <summary>
    ''' Validation entry built by OnPreValidate for the executable currently validating; it joins
    ''' the tree only when a first error or warning arrives.
    ''' </summary>
    Private m_lePackageValidationLog As ZENMEFEN.Common.LogEntry
    ''' <summary>
    ''' Attach point for validation entries; ProcessPackageActions reassigns it to each action's
    ''' entry so callback output nests under the action that triggered it.
    ''' </summary>
    Private m_leCurrentParentLogEntry As ZENMEFEN.Common.LogEntry
    ''' <summary>
    ''' False after each OnPreValidate, True once the validation entry has been attached; this keeps
    ''' the entry from being added twice when several messages arrive for the same executable.
    ''' </summary>
    Private m_OnValidationHappened As Boolean
    Private m_strBackupFolder As String
    Private m_strBackPackagesUpBeforeDeployment As String
    Private m_strBackupPassword As String
    Private m_strPackagePassword As String
    Private m_bRememberPackagePswd As Boolean
    Private m_ePackageProtectionLevel As WrapperGlobalDef.enumProtectionLevel
    Private m_LanguageUsedForScriptComponent As WrapperGlobalDef.enumLanguage
    Private m_64bitSupportState As enumSupportState

    ''' <summary>
    ''' Creation names of the standard SSIS text-file and SQL Server log providers.
    ''' </summary>
    Public Const LOG_PROV_TEXTFILE As String = "DTS.LogProviderTextFile"
    Public Const LOG_PROV_SQLSRV As String = "DTS.LogProviderSQLServer"

#End Region

#Region " IPackage Handlers "

    ''' <summary>
    ''' IDTSEvents callbacks left empty in this class still have to exist so the class satisfies the
    ''' interface.
    ''' </summary>
    Public Sub OnBreakpointHit(ByVal breakpointSite As Microsoft.SqlServer.Dts.Runtime.IDTSBreakpointSite, ByVal breakpointTarget As Microsoft.SqlServer.Dts.Runtime.BreakpointTarget) Implements Microsoft.SqlServer.Dts.Runtime.IDTSEvents.OnBreakpointHit
        'Not used for now
    End Sub

    Public Sub OnCustomEvent(ByVal taskHost As Microsoft.SqlServer.Dts.Runtime.TaskHost, ByVal eventName As String, ByVal eventText As String, ByRef arguments() As Object, ByVal subComponent As String, ByRef fireAgain As Boolean) Implements Microsoft.SqlServer.Dts.Runtime.IDTSEvents.OnCustomEvent
        'Not used for now
    End Sub

    ''' <summary>
    ''' Handles an SSIS error during validation: counts it, lazily attaches the current validation
    ''' entry under the current parent, adds an error line and raises OnValidationError with the
    ''' same arguments plus a trailing ellipsis.
    ''' </summary>
    Public Function OnError(ByVal source As Microsoft.SqlServer.Dts.Runtime.DtsObject, ByVal errorCode As Integer, ByVal subComponent As String, ByVal description As String, ByVal helpFile As String, ByVal helpContext As Integer, ByVal idofInterfaceWithError As String) As Boolean Implements Microsoft.SqlServer.Dts.Runtime.IDTSEvents.OnError

        Me.m_NumberOfErrors += 1
        Me.m_NumberOfInformationMessages += 1
        ' Never assigned, so the function returns False and the error does not ask SSIS to cancel.
        Dim bCancel As Boolean

        ' The first message after OnPreValidate adds the validation entry to the tree;
        ' m_leCurrentParentLogEntry must already be set here, since it is dereferenced.
        If Not Me.m_OnValidationHappened Then
            Me.m_leCurrentParentLogEntry.ChildLogEntries.Add(Me.m_lePackageValidationLog)

            Me.m_OnValidationHappened = True
        End If

        ' Messages with a subcomponent are indented three spaces and prefixed with its name, e.g.
        ' "   OLE DB Source: text...", so they read as nested under the task line.
        If subComponent = "" Then
            Me.m_lePackageValidationLog.ChildLogEntries.Add(New ZENMEFEN.Common.LogEntry(description & "...", enumIconType.ICON_ERROR, ""))
        Else
            Me.m_lePackageValidationLog.ChildLogEntries.Add(New ZENMEFEN.Common.LogEntry("   " & subComponent & ": " & description & "...", enumIconType.ICON_ERROR, ""))
        End If

        RaiseEvent OnValidationError(source, errorCode, subComponent, description & "...", helpFile, helpContext, idofInterfaceWithError)

        Return bCancel

    End Function

    ''' <summary>
    ''' Same flow as OnError but with warning icon and event; the validation entry is attached on
    ''' whichever of an error or warning comes first.
    ''' </summary>
    Public Sub OnWarning(ByVal source As Microsoft.SqlServer.Dts.Runtime.DtsObject, ByVal warningCode As Integer, ByVal subComponent As String, ByVal description As String, ByVal helpFile As String, ByVal helpContext As Integer, ByVal idofInterfaceWithError As String) Implements Microsoft.SqlServer.Dts.Runtime.IDTSEvents.OnWarning

        Me.m_NumberOfErrors += 1
        Me.m_NumberOfWarnings += 1

        If Not Me.m_OnValidationHappened Then
            Me.m_leCurrentParentLogEntry.ChildLogEntries.Add(Me.m_lePackageValidationLog)
            Me.m_OnValidationHappened = True
        End If

        If subComponent = "" Then
            Me.m_lePackageValidationLog.ChildLogEntries.Add(New ZENMEFEN.Common.LogEntry(description & "...", enumIconType.ICON_WARNING, ""))
        Else
            Me.m_lePackageValidationLog.ChildLogEntries.Add(New ZENMEFEN.Common.LogEntry("   " & subComponent & ": " & description & "...", enumIconType.ICON_WARNING, ""))
        End If

        RaiseEvent OnValidationWarning(source, warningCode, subComponent, description & "...", helpFile, helpContext, idofInterfaceWithError)

    End Sub

    ''' <summary>
    ''' Builds the validation entry for the executable about to validate; the text depends on the
    ''' executable's kind.
    ''' </summary>
    Public Sub OnPreValidate(ByVal exec As Microsoft.SqlServer.Dts.Runtime.Executable, ByRef fireAgain As Boolean) Implements Microsoft.SqlServer.Dts.Runtime.IDTSEvents.OnPreValidate

        Try
            ' The package itself is named from m_PackageInstance, so that field must be set before
            ' validation starts.
            If TypeName(exec) = "Package" Then
                Me.m_lePackageValidationLog = New ZENMEFEN.Common.LogEntry(Me.m_PackageInstance.Name & " started to validate...", enumIconType.ICON_RUNNING, "")
            Else
                ' Any non-package executable is cast to TaskHost; if that cast or member access
                ' throws, the Catch block names it through SSISTools instead and labels it ActiveX
                ' Script.
                With CType(exec, TaskHost)
                    Me.m_lePackageValidationLog = New ZENMEFEN.Common.LogEntry(.Name & " (" & .CreationName & ") started to validate...", enumIconType.ICON_RUNNING, "")
                End With
            End If
        Catch ex As Exception
            Me.m_lePackageValidationLog = New ZENMEFEN.Common.LogEntry(Me.m_SSISToolsInstance.GetTaskOrComponentName(exec) & " (ActiveX Script) started to validate...", enumIconType.ICON_RUNNING, "")
        End Try

        ' Reset so that the next error or warning attaches this new entry; an executable that
        ' validates without messages never appears in the log.
        Me.m_OnValidationHappened = False

    End Sub

    Public Sub OnExecutionStatusChanged(ByVal exec As Microsoft.SqlServer.Dts.Runtime.Executable, ByVal newStatus As Microsoft.SqlServer.Dts.Runtime.DTSExecStatus, ByRef fireAgain As Boolean) Implements Microsoft.SqlServer.Dts.Runtime.IDTSEvents.OnExecutionStatusChanged
        'Not used for now
    End Sub

    Public Sub OnInformation(ByVal source As Microsoft.SqlServer.Dts.Runtime.DtsObject, ByVal informationCode As Integer, ByVal subComponent As String, ByVal description As String, ByVal helpFile As String, ByVal helpContext As Integer, ByVal idofInterfaceWithError As String, ByRef fireAgain As Boolean) Implements Microsoft.SqlServer.Dts.Runtime.IDTSEvents.OnInformation
        'Not used for now
    End Sub

    Public Sub OnPostValidate(ByVal exec As Microsoft.SqlServer.Dts.Runtime.Executable, ByRef fireAgain As Boolean) Implements Microsoft.SqlServer.Dts.Runtime.IDTSEvents.OnPostValidate
        'Do nothing for now
    End Sub

    Public Sub OnPostExecute(ByVal exec As Microsoft.SqlServer.Dts.Runtime.Executable, ByRef fireAgain As Boolean) Implements Microsoft.SqlServer.Dts.Runtime.IDTSEvents.OnPostExecute
        'Do nothing for now
    End Sub

    Public Sub OnPreExecute(ByVal exec As Microsoft.SqlServer.Dts.Runtime.Executable, ByRef fireAgain As Boolean) Implements Microsoft.SqlServer.Dts.Runtime.IDTSEvents.OnPreExecute
        'Do nothing for now
    End Sub

    Public Sub OnProgress(ByVal taskHost As Microsoft.SqlServer.Dts.Runtime.TaskHost, ByVal progressDescription As String, ByVal percentComplete As Integer, ByVal progressCountLow As Integer, ByVal progressCountHigh As Integer, ByVal subComponent As String, ByRef fireAgain As Boolean) Implements Microsoft.SqlServer.Dts.Runtime.IDTSEvents.OnProgress
        'Not used for now
    End Sub

    ''' <summary>
    ''' Has no Return, so it yields False, meaning SSIS is never asked to cancel.
    ''' </summary>
    Public Function OnQueryCancel() As Boolean Implements Microsoft.SqlServer.Dts.Runtime.IDTSEvents.OnQueryCancel
        'Not used for now
    End Function

    Public Sub OnTaskFailed(ByVal taskHost As Microsoft.SqlServer.Dts.Runtime.TaskHost) Implements Microsoft.SqlServer.Dts.Runtime.IDTSEvents.OnTaskFailed
        'Not used for now
    End Sub

    Public Sub OnVariableValueChanged(ByVal DtsContainer As Microsoft.SqlServer.Dts.Runtime.DtsContainer, ByVal variable As Microsoft.SqlServer.Dts.Runtime.Variable, ByRef fireAgain As Boolean) Implements Microsoft.SqlServer.Dts.Runtime.IDTSEvents.OnVariableValueChanged
        'Not used for now
    End Sub

#End Region

#Region " Package Manager's Public properties "
    ''' <summary>
    ''' Parent entry for callback output; ProcessPackageActions overwrites it per action and in its
    ''' exception handler.
    ''' </summary>
    Public Property CurrentParentLogEntry() As ZENMEFEN.Common.LogEntry Implements ZENMEFEN.Common.IPackageManagerFramework.CurrentParentLogEntry
        Get
            Return Me.m_leCurrentParentLogEntry
        End Get
        Set(ByVal Value As ZENMEFEN.Common.LogEntry)
            Me.m_leCurrentParentLogEntry = Value
        End Set
    End Property

    ''' <summary>
    ''' Always reports the SQL_V_90 value, whatever package is loaded.
    ''' </summary>
    ReadOnly Property FrameworkVersion() As WrapperGlobalDef.enumSqlVersion Implements ZENMEFEN.Common.IPackageManagerFramework.FrameworkVersion
        Get
            Return Common.WrapperGlobalDef.enumSqlVersion.SQL_V_90
        End Get
    End Property

    Public Property SSISToolsInstance() As ZENMEFEN.Common.ISSISTools Implements ZENMEFEN.Common.IPackageManagerFramework.SSISToolsInstance
        Get
            Return Me.m_SSISToolsInstance
        End Get
        Set(ByVal Value As ZENMEFEN.Common.ISSISTools)
            If Me.m_SSISToolsInstance Is Nothing Then
                Me.m_SSISToolsInstance = New ZENMEFEN.SSISCommon100.SSISTools
            End If
            ' The value is cast to the concrete SSISTools type, so passing any other ISSISTools
            ' implementation throws InvalidCastException.
            Me.m_SSISToolsInstance = CType(Value, SSISTools)
        End Set
    End Property

    Public Property CheckFor64BitSupport() As enumSupportState Implements ZENMEFEN.Common.IPackageManagerFramework.CheckFor64BitSupport
        Get
            Return Me.m_64bitSupportState
        End Get
        Set(ByVal Value As enumSupportState)
            Me.m_64bitSupportState = Value
        End Set
    End Property

    Public Property RememberPackagePassword() As Boolean Implements ZENMEFEN.Common.IPackageManagerFramework.RememberPackagePassword
        Get
            Return Me.m_bRememberPackagePswd
        End Get
        Set(ByVal Value As Boolean)
            Me.m_bRememberPackagePswd = Value
        End Set
    End Property

    Public Property PackagePassword() As String Implements ZENMEFEN.Common.IPackageManagerFramework.PackagePassword
        Get
            Return Me.m_strPackagePassword
        End Get
        Set(ByVal Value As String)
            Me.m_strPackagePassword = Value
        End Set
    End Property

    Public Property PackageProtectionLevel() As ZENMEFEN.Common.WrapperGlobalDef.enumProtectionLevel Implements ZENMEFEN.Common.IPackageManagerFramework.PackageProtectionLevel
        Get
            Return Me.m_ePackageProtectionLevel
        End Get
        Set(ByVal Value As ZENMEFEN.Common.WrapperGlobalDef.enumProtectionLevel)
            Me.m_ePackageProtectionLevel = Value
        End Set
    End Property

    Public Property ScriptLanguage() As ZENMEFEN.Common.WrapperGlobalDef.enumLanguage Implements ZENMEFEN.Common.IPackageManagerFramework.ScriptLanguage
        Get
            Return Me.m_LanguageUsedForScriptComponent
        End Get
        Set(ByVal Value As ZENMEFEN.Common.WrapperGlobalDef.enumLanguage)
            Me.m_LanguageUsedForScriptComponent = Value
        End Set
    End Property

    Public Property BackupPassword() As String Implements ZENMEFEN.Common.IPackageManagerFramework.BackupPassword
        Get
            Return Me.m_strBackupPassword
        End Get
        Set(ByVal Value As String)
            Me.m_strBackupPassword = Value
        End Set
    End Property

    Public Property BackupFolder() As String Implements ZENMEFEN.Common.IPackageManagerFramework.BackupFolder
        Get
            Return Me.m_strBackupFolder
        End Get
        Set(ByVal Value As String)
            Me.m_strBackupFolder = Value
        End Set
    End Property

    ''' <summary>
    ''' bReset=True assigns unconditionally; the default False path goes through the sticky ERROR
    ''' check below.
    ''' </summary>
    Public Property ProcessStatus(Optional ByVal bReset As Boolean = False) As WrapperGlobalDef.enumProcessStatus Implements ZENMEFEN.Common.IPackageManagerFramework.ProcessStatus
        Get
            Return Me.m_ProcessStatus
        End Get
        Set(ByVal Value As WrapperGlobalDef.enumProcessStatus)
            If bReset Then
                Me.m_ProcessStatus = Value
            Else
                ' Once the status is ERROR (a failed action) it stays there. Later sets are ignored
                ' unless the caller passes bReset = True.
                If Not (Me.ProcessStatus(False) = WrapperGlobalDef.enumProcessStatus.[ERROR] OrElse Me.ProcessStatus(False) = WrapperGlobalDef.enumProcessStatus.[ERROR]) Then
                    Me.m_ProcessStatus = Value
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Checked before every action in ProcessPackageActions; setting it True mid-run ends
    ''' processing of the current package.
    ''' </summary>
    Public Property SkipThisPackage() As Boolean
        Get
            Return Me.m_bSkipThisPackage
        End Get
        Set(ByVal Value As Boolean)
            Me.m_bSkipThisPackage = Value
        End Set
    End Property

    Public Property SSISPackage() As Microsoft.SqlServer.Dts.Runtime.Package
        Get
            Return Me.m_PackageInstance
        End Get
        Set(ByVal Value As Microsoft.SqlServer.Dts.Runtime.Package)
            Me.m_PackageInstance = Value
        End Set
    End Property

#End Region

#Region " Package Manager's Public functions "
    ''' <summary>
    ''' Processes one package: logs and loads it, optionally validates it, runs each action in list
    ''' order, unloads a package it loaded itself, deploys last and reports SUCCESS. The function
    ''' never assigns a return value, so it returns Nothing.
    ''' </summary>
    Public Function ProcessPackageActions(ByVal PkgConnInfo As ZENMEFEN.Common.ConnectionInfo, ByVal PackageName As String, ByVal PackagePath As String, ByVal oActionList As System.Collections.ObjectModel.Collection(Of ZENMEFEN.Common.IWizardAction), Optional ByVal PkgObject As Object = Nothing) As Object Implements ZENMEFEN.Common.IPackageManagerFramework.ProcessPackageActions

        Dim ArgAudit As ArgAudit, ArgNotification As ArgNotification, ArgValidate As ArgValidate
        Dim objDeploy As ZENMEFEN.Common.ArgDeploy
        Dim wl As ZENMEFEN.Common.IWizardAction
        Dim bAuditFlagSet As Boolean, bNotificationSet As Boolean, bDeployFlag As Boolean, bValidateFlagSet As Boolean, bValidateActionSet As Boolean
        Dim leActionLog As ZENMEFEN.Common.LogEntry
        Dim bRes As Boolean
        Dim ex As System.Exception
        ' Passed to every CreateLogEntry call in this method.
        Const bOpenEditor As Boolean = True

        ' Cleared at entry so a skip requested for the previous package does not carry over.
        Me.m_bSkipThisPackage = False

        Try
            Me.m_NumberOfErrors = 0
            Me.m_NumberOfWarnings = 0
            Me.m_NumberOfInformationMessages = 0
            Me.m_lePackageProcessLog = Me.m_lePackageProgressLog.Add(PackageName, enumIconType.ICON_SSIS_PACKAGE, "", Nothing, "")
            Me.m_lePackageExecutionLog = Me.m_lePackageExecutionProgressLog.Add(PackageName, enumIconType.ICON_SSIS_PACKAGE, "", Nothing, "")

            ' Only the progress message differs between file and server connections; loading goes
            ' through the same call either way.
            If PkgConnInfo.IsFileConnection Then
                RaiseEvent OnProcessInformation(Me, "Loading package file '" & System.IO.Path.Combine(PackagePath, PackageName) & "'...")
            Else
                RaiseEvent OnProcessInformation(Me, "Loading package from server '" & PkgConnInfo.DataSource & "', package '" & System.IO.Path.Combine(PackagePath, PackageName) & "'...")
            End If

            ' A caller-supplied object is used as is and is not unloaded later; otherwise the
            ' package is loaded with the connection's credentials and the stored package password
            ' and remember flag.
            If PkgObject Is Nothing Then
                Me.m_PackageInstance = CType(SnippetManager.LoadPackageFromSQLServer(Me, PkgConnInfo, System.IO.Path.Combine(PackagePath, PackageName), PkgConnInfo.DataSource, PkgConnInfo.UserName, PkgConnInfo.Password, PkgConnInfo.UseWindowsAuthentication, m_strPackagePassword, m_bRememberPackagePswd), Package)
            Else
                Me.m_PackageInstance = CType(PkgObject, Microsoft.SqlServer.Dts.Runtime.Package)
            End If

            ' Pre-scan: only Notification, Audit and Snippet actions need the package validated
            ' first. For a list of [Validate, Deploy] the flag stays False, so neither up-front
            ' validation nor the unload step runs.
            bValidateFlagSet = False
            For Each wl In oActionList
                Select Case wl.ProcessArgType
                    Case enumProcessArgType.Notification, enumProcessArgType.Audit, enumProcessArgType.Snippet
                        bValidateFlagSet = True
                End Select
            Next

            ' Skipped when SSISTools already reports a successful validation, so a validated
            ' package is not validated again.
            If bValidateFlagSet AndAlso Not Me.m_SSISToolsInstance.m_bPackageValidatedSuccesfully Then
                leActionLog = SnippetManager.CreateLogEntry(Me, Me.m_lePackageProcessLog, "Package validation", ZENMEFEN.Common.enumIconType.ICON_TASK, "", Nothing, "", bOpenEditor)
                ' Runs validation under its own "Package validation" entry beneath the package's
                ' process entry.
                Me.m_SSISToolsInstance.ValidatePackageInstance(Me, Me.m_PackageInstance, leActionLog, Me.m_lePackageProcessLog, "Validating package")
            End If

            For Each wl In oActionList

                ' Actions, or calls made on Me, can set the skip flag while the loop runs.
                ' Exiting here also skips the unload, the deployment and the final SUCCESS
                ' status.
                If Me.m_bSkipThisPackage Then
                    Exit Function
                End If

                ' Each action gets a log entry under the package's process entry and is made the
                ' current parent before SSISTools runs it, so validation callbacks raised during
                ' the action land under it.
                Select Case wl.ProcessArgType
                    Case enumProcessArgType.Audit
                        ArgAudit = DirectCast(wl, ArgAudit)
                        bAuditFlagSet = True
                        If ArgAudit.RemoveFlag Then
                            leActionLog = SnippetManager.CreateLogEntry(Me, Me.m_lePackageProcessLog, "Audit task", ZENMEFEN.Common.enumIconType.ICON_TASK, "", Nothing, "", bOpenEditor)
                        Else
                            leActionLog = SnippetManager.CreateLogEntry(Me, Me.m_lePackageProcessLog, "Audit task", ZENMEFEN.Common.enumIconType.ICON_TASK, "", Nothing, "", bOpenEditor)
                        End If
                        Me.m_leCurrentParentLogEntry = leActionLog
                        bRes = Me.m_SSISToolsInstance.AuditPackage(Me, PkgConnInfo, PackagePath, PackageName, leActionLog, ArgAudit)
                    Case enumProcessArgType.Notification
                        bNotificationSet = True
                        ArgNotification = DirectCast(wl, ArgNotification)
                        If ArgNotification.RemoveFlag Then
                            leActionLog = SnippetManager.CreateLogEntry(Me, Me.m_lePackageProcessLog, "Notification task", ZENMEFEN.Common.enumIconType.ICON_TASK, "", Nothing, "", bOpenEditor)
                        Else
                            leActionLog = SnippetManager.CreateLogEntry(Me, Me.m_lePackageProcessLog, "Notification task", ZENMEFEN.Common.enumIconType.ICON_TASK, "", Nothing, "", bOpenEditor)
                        End If
                        Me.m_leCurrentParentLogEntry = leActionLog
                        bRes = Me.m_SSISToolsInstance.ManageFailJobOnNotifications(Me, PkgConnInfo, PackagePath, PackageName, leActionLog, ArgNotification)
                    Case enumProcessArgType.Snippet
                        leActionLog = SnippetManager.CreateLogEntry(Me, Me.m_lePackageProcessLog, "Package upgrade/convert snippet", ZENMEFEN.Common.enumIconType.ICON_TASK, "", Nothing, "", bOpenEditor)
                        Me.m_leCurrentParentLogEntry = leActionLog
                        bRes = Me.m_SSISToolsInstance.UpgradeConvertSnippet(Me, PkgConnInfo, PackagePath, PackageName, leActionLog, CType(wl, ArgSnippet))
                    Case enumProcessArgType.Validate
                        ArgValidate = DirectCast(wl, ArgValidate)
                        bValidateActionSet = True
                        leActionLog = SnippetManager.CreateLogEntry(Me, Me.m_lePackageProcessLog, "Package validation", ZENMEFEN.Common.enumIconType.ICON_TASK, "", Nothing, "", bOpenEditor)
                        Me.m_leCurrentParentLogEntry = leActionLog
                        bRes = Me.m_SSISToolsInstance.Validate(Me, PkgConnInfo, PackagePath, PackageName, leActionLog, ArgValidate)
                    ' Deploy is only recorded here and runs after the loop and the unload; if the
                    ' list holds several Deploy actions, the last one wins.
                    Case enumProcessArgType.Deploy
                        objDeploy = DirectCast(wl, ZENMEFEN.Common.ArgDeploy)
                        bDeployFlag = True
                End Select

                ' bRes is not reset per iteration, so a Deploy action re-checks the previous
                ' action's result. A failure reports ERROR through OpenPackage but does not stop
                ' the loop; later actions still run.
                If Not bRes Then
                    SnippetManager.OpenPackage(Me, False, WrapperGlobalDef.enumProcessStatus.[ERROR])
                End If

            Next

            ' The condition is re-read after the actions, so it may differ from the check made
            ' before them; only a package this method loaded itself is unloaded.
            If bValidateFlagSet AndAlso Not Me.m_SSISToolsInstance.m_bPackageValidatedSuccesfully Then
                If PkgObject Is Nothing Then
                    SnippetManager.UnloadPackage(Me, PkgConnInfo, PackagePath, PackageName, Me.m_PackageInstance)
                End If
            End If

            ' Deployment comes after all other actions so it ships the package as they left it.
            If bDeployFlag Then
                leActionLog = SnippetManager.CreateLogEntry(Me, Me.m_lePackageProcessLog, "Package deployment", ZENMEFEN.Common.enumIconType.ICON_TASK, "", Nothing, "", bOpenEditor)
                bRes = Me.m_SSISToolsInstance.DeployPackage(Me, PkgConnInfo, PackagePath, PackageName, leActionLog, objDeploy)
            End If

            ' Reached only when no skip and no exception occurred; an earlier ERROR status is kept
            ' by ProcessStatus's sticky rule unless reset.
            SnippetManager.OpenPackage(Me, False, WrapperGlobalDef.enumProcessStatus.SUCCESS)

        Catch ExActionList As Exception
            ex = ExActionList
            Me.CurrentParentLogEntry = New ZENMEFEN.Common.LogEntry(ex.Message, enumIconType.ICON_ERROR, ex.StackTrace)
            ' With no SSISTools instance, the report carries the package name, message and stack
            ' trace; otherwise only a shorter message is logged.
            If Me.m_SSISToolsInstance Is Nothing Then
                SnippetManager.LogEntryError(Me, Me.m_SSISToolsInstance, "An exception occured while processing package '" & PackageName & "': " & ex.Message, Common.enumIconType.ICON_ERROR, ex.Message, Nothing, ex.StackTrace, True)
            Else
                SnippetManager.LogEntryError(Me, Me.m_SSISToolsInstance, "An exception occured: " & ex.Message, Common.enumIconType.ICON_ERROR, "", Nothing, "", True)
            End If
        End Try

    End Function
#End Region

End Class
