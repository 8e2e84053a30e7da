' Sets up the auditing side of PackageManager. It raises the framework's process events and
' validates the wrapped SSIS package, passing this object as the IDTSEvents sink. It also adds log
' providers and event handlers to packages. Row count logging walks the control flow recursively:
' it adds one script task and a sequence container to the OnPostValidate handler, builds script
' text in a shared StringBuilder, and writes that text into the script task at the end. Static
' helpers read and refresh the task-list variable held in the OnPreValidate handler, build
' task-info XML, and detect whether the auditing framework is already installed.
Imports Microsoft.SqlServer.Dts.Runtime
Imports Microsoft.SqlServer.Dts.Pipeline.Wrapper
Imports System.Text
Imports System.Xml
Imports ZENMEFEN.Common
Imports ZENMEFEN.SSISCommon
Imports ZENMEFEN.Common.SnippetManager
Imports ZENMEFEN.SSISCommon.SSISHelper
Imports ZENMEFEN.SSISCommon.SSISOPSTaskVarReplacer
Imports ZENMEFEN.Common.WrapperGlobalDef
Partial Public Class PackageManager
    Implements IPackageManagerFramework
    Implements Microsoft.SqlServer.Dts.Runtime.IDTSEvents 'for SSIS OnError event handler

#Region " private and public variables"

    ''' <summary>
    ''' Cancellation flag exposed through ProcessCancelled; in this file it is only stored and
    ''' returned, never set internally.
    ''' </summary>
    Private m_bProcessCancelled As Boolean
    ''' <summary>
    ''' Alert count that Validate reads after package validation; a value above zero adds a warning
    ''' entry to the progress log.
    ''' </summary>
    Private m_iTotalValidateAlerts As Integer

#End Region 'private and public variables

#Region " private functions"
    ''' <summary>
    ''' Writes one task element whose attributes mark it as a task property. The name attribute
    ''' joins the value-source prefix, the property name, the separator, the XML text and the
    ''' closing constant. If writing any attribute throws, the inner-text attribute is written as
    ''' empty and WriteEndElement still runs, so the start element opened above is always closed.
    ''' </summary>
    Private Function BuildTaskPropXML(ByVal XmlWriter As XmlTextWriter, ByVal sTaskPropertyName As String, ByVal sTaskPropertyXML As String, ByVal sTaskPropertyValue As String) As Object
        XmlWriter.WriteStartElement(X_TASK)
        Try
            XmlWriter.WriteAttributeString(X_ATTRIBUTE_TYPE, X_TASKPROPERTY)
            XmlWriter.WriteAttributeString(X_ATTRIBUTE_NAME, X_ATTRIBUTEVALUE_VALUESOURCETYPE & sTaskPropertyName & X_ATTRIBUTEVALUE_SEPARATOR & sTaskPropertyXML & X_NONE)
            XmlWriter.WriteAttributeString(X_ATTRIBUTE_VALUE_SRCTYPE, X_ATTRIBUTEVALUE_PROPERTY)
            XmlWriter.WriteAttributeString(X_ATTRIBUTE_VALUE_INNERTEXT, sTaskPropertyValue)
        Catch ex As Exception
            XmlWriter.WriteAttributeString(X_ATTRIBUTE_VALUE_INNERTEXT, "")
        End Try
        XmlWriter.WriteEndElement()
    End Function

#End Region 'private functions

#Region " I_PackageManger properties and methods"

#Region "List some common properties and methods"

    ''' <summary>
    ''' Returns the progress log that Validate writes its status lines into; Initialize clears it.
    ''' </summary>
    Public ReadOnly Property LogEntries() As ZENMEFEN.Common.LogEntryCollection Implements ZENMEFEN.Common.IPackageManagerFramework.LogEntries
        Get
            Return m_lePackageProgressLog
        End Get
    End Property

    ''' <summary>
    ''' Fire an OnProcessError event for subscribers to capture and handle
    ''' </summary>
    ''' <param name="Message">Error message to display to the user</param>
    Public Sub FireEvent_OnProcessError(ByVal Message As String) Implements ZENMEFEN.Common.IPackageManagerFramework.FireEvent_OnProcessError
        'change package execution status to failed
        SetPackageExecutionStatus(Me, False, ZENMEFEN.Common.WrapperGlobalDef.enumProcessStatus.[ERROR])
        ' The status is set to ERROR before the event is raised, so subscribers already see the
        ' package as failed when they handle the message.
        RaiseEvent OnProcessError(Me, Message)
    End Sub
    ''' <summary>
    ''' Forwards the start event with the sender replaced by GetParent(sender). bSkipThisPackage and
    ''' sMsg are ByRef, so a subscriber can set them and the caller sees the changes after
    ''' RaiseEvent returns.
    ''' </summary>
    Public Sub FireEvent_OnProcessStart(ByVal sender As Object, ByVal PkgGUID As String, ByRef bSkipThisPackage As Boolean, ByVal MaxCounter As Integer, ByRef sMsg As String) Implements ZENMEFEN.Common.IPackageManagerFramework.FireEvent_OnProcessStart
        RaiseEvent OnProcessStart(GetParent(sender), PkgGUID, bSkipThisPackage, MaxCounter, sMsg)
    End Sub

    ''' <summary>
    ''' Like the start event, this reports GetParent(sender) as the source rather than this object,
    ''' together with the package GUID and the success flag.
    ''' </summary>
    Public Sub FireEvent_OnProcessCompleted(ByVal sender As Object, ByVal PkgGUID As String, ByVal bSuccess As Boolean) Implements ZENMEFEN.Common.IPackageManagerFramework.FireEvent_OnProcessCompleted
        RaiseEvent OnProcessCompleted(GetParent(sender), PkgGUID, bSuccess)
    End Sub
    ''' <summary>
    ''' Unlike the error and warning events, an information message leaves the execution status
    ''' unchanged.
    ''' </summary>
    Public Sub FireEvent_OnProcessInformation(ByVal Message As String) Implements ZENMEFEN.Common.IPackageManagerFramework.FireEvent_OnProcessInformation
        RaiseEvent OnProcessInformation(Me, Message)
    End Sub

    ''' <summary>
    ''' The status becomes WARNING before subscribers are notified, matching the order used for
    ''' errors.
    ''' </summary>
    Public Sub FireEvent_OnProcessWarning(ByVal Message As String) Implements ZENMEFEN.Common.IPackageManagerFramework.FireEvent_OnProcessWarning
        'change package execution status to completed with alerts
        SetPackageExecutionStatus(Me, False, ZENMEFEN.Common.WrapperGlobalDef.enumProcessStatus.WARNING)
        RaiseEvent OnProcessWarning(Me, Message)
    End Sub

    ''' <summary>
    ''' Plain flag with no side effects; setting it does not stop anything by itself, so code that
    ''' runs the package must read it.
    ''' </summary>
    Public Property ProcessCancelled() As Boolean Implements ZENMEFEN.Common.IPackageManagerFramework.ProcessCancelled
        Get
            Return m_bProcessCancelled
        End Get
        Set(ByVal value As Boolean)
            m_bProcessCancelled = value
        End Set
    End Property

    ''' <summary>
    ''' Public setter so callers can reset or add to the count; Validate only reads it.
    ''' </summary>
    Public Property TotalValidateAlerts() As Integer Implements ZENMEFEN.Common.IPackageManagerFramework.TotalValidateAlerts
        Get
            Return m_iTotalValidateAlerts
        End Get
        Set(ByVal value As Integer)
            m_iTotalValidateAlerts = value
        End Set
    End Property

    ''' <summary>
    ''' Validation runs against the package's own connections and variables. Because Me is passed as
    ''' the IDTSEvents argument, alerts raised during validation reach this object's event
    ''' callbacks.
    ''' </summary>
    Public Sub Validate() Implements ZENMEFEN.Common.IPackageManagerFramework.Validate
        Dim oPkg As Package

        ' Validates the instance this manager already holds, so a package must be loaded before
        ' this call.
        oPkg = Me.m_PackageInstance

        'Alert user since validation could take long time
        AddLogEntry(Me, m_lePackageProgressLog, STR_CONS_STATUS_VALIDATINGPKG, enumIconType.ICON_INFO, "", Nothing, "", True)

        'now validate the package. It would raise events for alerts
        oPkg.Validate(oPkg.Connections, oPkg.Variables, Me, Nothing)

        ' Checked only after oPkg.Validate returns, so the count covers the whole validation.
        ' Example: three alerts produce one warning line made of the start text, "3" and the end
        ' text.
        If Me.TotalValidateAlerts > 0 Then
            AddLogEntry(Me, m_lePackageProgressLog, STR_CONS_STATUS_VALIDATIONALERTS_START & CStr(Me.TotalValidateAlerts) & STR_CONS_STATUS_VALIDATIONALERTS_END, enumIconType.ICON_WARNING, "", Nothing, "", True)
        End If

    End Sub

    ''' <summary>
    ''' Returns the execution progress collection, which is a separate collection from the one
    ''' behind LogEntries.
    ''' </summary>
    Public ReadOnly Property ValidationEntries() As ZENMEFEN.Common.LogEntryCollection Implements ZENMEFEN.Common.IPackageManagerFramework.ValidationEntries
        Get
            Return m_lePackageExecutionProgressLog
        End Get
    End Property

    ''' <summary>
    ''' Resets error state, both log collections and the execution and validation status flags, so
    ''' each run starts with empty logs.
    ''' </summary>
    Public Sub Initialize() Implements ZENMEFEN.Common.IPackageManagerFramework.Initialize
        'reset error stat
        SetError(0)

        'reset log and validation entries
        m_lePackageProgressLog.Clear()
        ' Clears the collection exposed as ValidationEntries; the line above clears the one
        ' exposed as LogEntries.
        m_lePackageExecutionProgressLog.Clear()

        'reset package variables
        SetPackageExecutionStatus(Me, False)
        ' The validation status is reset separately from the execution status because Validate and
        ' execution report on separate status flags.
        SetPackageValidationStatus(Me, False)

        ' Error state is cleared again after the resets above.
        SetError(0)
    End Sub

    ''' <summary>
    ''' Nothing needs releasing here; the empty body satisfies the interface.
    ''' </summary>
    Public Sub UnInitialize() Implements ZENMEFEN.Common.IPackageManagerFramework.UnInitialize
    End Sub


#End Region

#End Region


#Region " public functions "
    ''' <summary>
    ''' Add an event log provider
    ''' </summary>
    ''' <param name="p">package</param>
    ''' <param name="oLoggingConnection">Connection manager if needed</param>
    ''' <param name="iLogProvider">type of log provider (SQLserver or Flat file)</param>
    ''' <param name="EventFilter">See SSIS Help for default list; provide string separted by semicolon (;)</param>
    ''' <returns></returns>
    Public Shared Function AddLogProvider(ByVal p As Package, ByVal oLoggingConnection As ConnectionManager, ByVal iLogProvider As enumLogProvider, ByVal EventFilter As String) As LogProvider
        ' The filter text is split on semicolons. For example, "OnError;OnWarning" gives two
        ' entries, and because the filter kind below is Exclusion, those events are left out of
        ' logging.
        Dim arrEventFilter() As String = Split(EventFilter, ";")
        Dim oLogProvider As LogProvider

        If iLogProvider = enumLogProvider.SQLServer Then
            ' SQL Server provider: its configuration string and name both start as the logging
            ' connection constant.
            oLogProvider = p.LogProviders.Add("DTS.LogProviderSQLServer.1")
            oLogProvider.ConfigurationString = WrapperGlobalDef.LOGGING_CONNECTION
            oLogProvider.Name = WrapperGlobalDef.LOGGING_CONNECTION

        ElseIf iLogProvider = enumLogProvider.TEXTFILE Then
            ' Text file provider: it uses the logging connection name constant for both name and
            ' configuration string.
            oLogProvider = p.LogProviders.Add("DTS.LogProviderTextFile.1")
            oLogProvider.Name = WrapperGlobalDef.LOGGING_CONNECTION_NAME
            oLogProvider.ConfigurationString = WrapperGlobalDef.LOGGING_CONNECTION_NAME
        End If

        ' A supplied connection manager takes priority and replaces the configuration string set
        ' in either branch above.
        If oLoggingConnection IsNot Nothing Then
            oLogProvider.ConfigurationString = oLoggingConnection.Name
        End If

        'select the log provider and set the event filter
        p.LoggingOptions.SelectedLogProviders.Add(oLogProvider)
        ' Exclusion means the listed events are dropped and every other event is logged.
        p.LoggingOptions.EventFilterKind = Microsoft.SqlServer.Dts.Runtime.DTSEventFilterKind.Exclusion
        p.LoggingOptions.EventFilter = arrEventFilter

        ' Logging stays off at package level until LoggingMode is set to Enabled, even with a
        ' provider selected.
        p.LoggingMode = Microsoft.SqlServer.Dts.Runtime.DTSLoggingMode.Enabled

        ' The provider is returned so callers can adjust it further.
        Return oLogProvider
    End Function

    ''' <summary>
    ''' Package-scope entry point: passes the package's own EventHandlers collection to
    ''' ConfigureEventHandlerInCollection, so the handler is attached at package level, and returns
    ''' whatever handler that method returns.
    ''' </summary>
    Public Function ConfigureEventHandler_PackageLevel(ByVal oSSISPackage As Package, _
                                                       ByVal sEventName As String, _
                                                       ByVal sConnMgrName As String, _
                                                       ByVal bEnableRowCountLogging As Boolean, _
                                                       ByVal bLogTaskStartStopTime As Boolean, _
                                                       ByVal arrExcludeAlerts As System.Collections.ObjectModel.Collection(Of ZENMEFEN.Common.AuditWarning), _
                                                       ByVal bLogTaskTypeAndParent As Boolean, _
                                                       ByVal MaxIterationsToLog As Integer, _
                                                       ByVal oContainerVarList As System.Collections.Hashtable, _
                                                       ByVal bCustLoggingSupport As Boolean, _
                                                       ByVal bCustLoggingPackageScope As Boolean, _
                                                       ByVal bCustLoggingTaskScope As Boolean, _
                                                       ByVal varCustomValue_Num_1 As String, _
                                                       ByVal varCustomValue_Num_2 As String, _
                                                       ByVal varCustomValue_Num_3 As String, _
                                                       ByVal varCustomValue_Dt_1 As String, _
                                                       ByVal varCustomValue_Dt_2 As String, _
                                                       ByVal varCustomValue_Dt_3 As String, _
                                                       ByVal varCustomValue_Str_1 As String, _
                                                       ByVal varCustomValue_Str_2 As String, _
                                                       ByVal varCustomValue_Str_3 As String) As Microsoft.SqlServer.Dts.Runtime.DtsEventHandler

        ' Every argument is forwarded unchanged; only the target collection is fixed here.
        Return ConfigureEventHandlerInCollection(oSSISPackage, _
                                                      oSSISPackage.EventHandlers, _
                                                      sEventName, _
                                                      sConnMgrName, _
                                                      bEnableRowCountLogging, _
                                                      bLogTaskStartStopTime, _
                                                      arrExcludeAlerts, _
                                                      bLogTaskTypeAndParent, _
                                                      MaxIterationsToLog, _
                                                      oContainerVarList, _
                                                      bCustLoggingSupport, _
                                                      bCustLoggingPackageScope, _
                                                      bCustLoggingTaskScope, _
                                                      varCustomValue_Num_1, _
                                                      varCustomValue_Num_2, _
                                                      varCustomValue_Num_3, _
                                                      varCustomValue_Dt_1, _
                                                      varCustomValue_Dt_2, _
                                                      varCustomValue_Dt_3, _
                                                      varCustomValue_Str_1, _
                                                      varCustomValue_Str_2, _
                                                      varCustomValue_Str_3)
    End Function ' ConfigureEventHandler_PackageLevel


    ''' <summary>
    ''' Handles one looping or sequence container. Description and child executables are read
    ''' through CallByName, so any container type with those properties works. When iIterationCount
    ''' is above zero, the container's first child becomes the key for its iteration record. Its
    ''' children are then handed to ConfigureEventHandler_ContainerTask with that key.
    ''' </summary>
    Private Sub ConfigureEventHandler_ContainerTaskIteration(ByVal oSSISPackage As Package, _
                                                         ByVal oSBScript As StringBuilder, _
                                                         ByVal iIterationCount As Integer, _
                                                         ByVal oContainerVarList As Hashtable, _
                                                         ByRef sFirstContainerTaskID As String, _
                                                         ByVal oExecutable As Microsoft.SqlServer.Dts.Runtime.Executable, _
                                                         ByVal oContainer As Object)

        Dim oChildExecutables As Microsoft.SqlServer.Dts.Runtime.Executables
        ' Container description read late-bound; GetIterationVariableName uses it to derive the
        ' iteration variable name.
        Dim sContainerDesc As String = CStr(CallByName(oContainer, X_PROP_DESCRIPTION, CallType.Get))

        oChildExecutables = CType(CallByName(oContainer, X_PROP_EXECS, CallType.Get), Microsoft.SqlServer.Dts.Runtime.Executables)

        ' An empty container is skipped entirely: no script text, no iteration record and no
        ' recursion.
        If oChildExecutables.Count > 0 Then
            Dim oContainerTaskInfo As ContainerTaskInfo
            Dim sIterationVarName As String
            ' The iteration record and end-time call are added only when an iteration count is
            ' requested. Otherwise sFirstContainerTaskID keeps the caller's value and is passed
            ' unchanged to the recursion below.
            If iIterationCount > 0 Then
                ' The first child's description becomes the key. Because the parameter is ByRef,
                ' the caller sees the new ID too.
                sFirstContainerTaskID = CStr(GetProperty(oChildExecutables.Item(0), X_PROP_DESCRIPTION, enumSSISTaskType.UNKNOWN, Nothing))
                sIterationVarName = GetIterationVariableName(sContainerDesc, VARNAME_ITERATION_CONTAINERNAME)
                oContainerTaskInfo = New ContainerTaskInfo

                ' The same end-time capture call is written in the active script language: VB form
                ' without a semicolon, C# form with one.
                If Me.ScriptLanguage = enumLanguage.VBNET Then
                    oSBScript.Append(vbNewLine + vbNewLine + "    CaptureEndTimeForContainerTaskIteration("" """ + sFirstContainerTaskID + """"")")
                Else
                    oSBScript.Append(vbNewLine + vbNewLine + "      CaptureEndTimeForContainerTaskIteration("" """ + sFirstContainerTaskID + """);")
                End If


                oContainerTaskInfo.FirstContainerTaskID = sFirstContainerTaskID
                oContainerTaskInfo.ContainerIterationVar_Name = sIterationVarName
                oContainerTaskInfo.IDListOfContainerTasks = CType(GetIDListOfContainerTasks(oChildExecutables), ArrayList)
                ' Hashtable.Add throws if the key is already present, so two containers whose
                ' first children share a description cannot both be recorded.
                oContainerVarList.Add(sFirstContainerTaskID, oContainerTaskInfo)
            End If
            'now add logging script to iteration
            Me.ConfigureEventHandler_ContainerTask(oSSISPackage, oChildExecutables, oSBScript, CStr(CallByName(oContainer, X_PROP_DESCRIPTION, CallType.Get)), iIterationCount, oContainerVarList, sFirstContainerTaskID)

        End If

    End Sub

    ''' <summary>
    ''' Walks the executables recursively. ForEach, For and Sequence containers recurse with the
    ''' same script builder and the ByRef bScriptAdded flag. Every other executable is treated as a
    ''' TaskHost. Qualifying data flows get row count handlers for OLE DB sources, OLE DB
    ''' destinations and fast load destinations. Returns whether the row count script task exists
    ''' and has been filled.
    ''' </summary>
    Public Function ConfigureEventHandler_RowCount(ByVal oSSISPackage As Package, _
                                                   ByVal oExecutables As Executables, _
                                                   ByVal oLogEntry As LogEntry, _
                                                   ByVal bLogSQLStmt As Boolean, _
                                                   ByVal bLogConnectionString As Boolean, _
                                                   ByVal bAddSourceRowCount As Boolean, _
                                                   ByVal bAddDestRowCount As Boolean, _
                                                   ByVal bThrowExcepton As Boolean, _
                                                   ByVal oConnMgr As ConnectionManager, _
                                                   ByVal oContainerVarList As System.Collections.Hashtable, _
                                                   ByVal oSBScript As StringBuilder, _
                                                   ByRef bScriptAdded As Boolean) As Boolean

        Dim oExecutable As Executable
        Dim iTaskCount As Integer

        ' A Nothing builder is replaced locally so appends below always have a target.
        If oSBScript Is Nothing Then oSBScript = New StringBuilder

        Try
            For Each oExecutable In oExecutables
                ' GetExecutableType is called for each branch test; container types recurse into
                ' their Executables, sharing bScriptAdded so the script task is created at most
                ' once across the whole tree.
                If GetExecutableType(oExecutable).Value = CONS_CONTAINERTYPE_FOREACH Then
                    Me.ConfigureEventHandler_RowCount(oSSISPackage, CType(oExecutable, ForEachLoop).Executables, oLogEntry, bLogSQLStmt, bLogConnectionString, bAddSourceRowCount, bAddDestRowCount, bThrowExcepton, oConnMgr, oContainerVarList, oSBScript, bScriptAdded)

                ElseIf GetExecutableType(oExecutable).Value = CONS_CONTAINERTYPE_FOR Then
                    Me.ConfigureEventHandler_RowCount(oSSISPackage, CType(oExecutable, ForLoop).Executables, oLogEntry, bLogSQLStmt, bLogConnectionString, bAddSourceRowCount, bAddDestRowCount, bThrowExcepton, oConnMgr, oContainerVarList, oSBScript, bScriptAdded)

                ElseIf GetExecutableType(oExecutable).Value = CONS_CONTAINERTYPE_SEQUENCE Then
                    Me.ConfigureEventHandler_RowCount(oSSISPackage, CType(oExecutable, Sequence).Executables, oLogEntry, bLogSQLStmt, bLogConnectionString, bAddSourceRowCount, bAddDestRowCount, bThrowExcepton, oConnMgr, oContainerVarList, oSBScript, bScriptAdded)

                Else
                    ' Anything that is not one of the three container types is cast to TaskHost.
                    Dim oTask As TaskHost = CType(oExecutable, TaskHost)

                    ' Row count handlers are added for data flow tasks and for tasks whose type is
                    ' SQLPROCtask, when the task holds a pipeline.
                    Dim bAddRowCount As Boolean = (GetTaskType(oTask) = TaskTypes.DataFlowTask.ToString OrElse GetTaskType(oTask) = TaskTypes.SQLPROCtask) AndAlso TypeOf oTask.InnerObject Is MainPipe

                    'Handle only data flow task
                    If bAddRowCount Then
                        ' iRowCount numbers the handlers added for this task only and restarts at
                        ' zero for each data flow.
                        Dim oMainPipe As MainPipe
                        Dim iRowCount As Integer = 0

                        ' TryCast cannot yield Nothing here because bAddRowCount already required
                        ' InnerObject to be a MainPipe.
                        oMainPipe = TryCast(oTask.InnerObject, MainPipe)


                        ' The script task is built once per package. The shared flag covers this
                        ' walk, and IsTaskFoundInEventHandler covers a script task already present
                        ' in OnPostValidate.
                        If (Not bScriptAdded) AndAlso Not IsTaskFoundInEventHandler(oSSISPackage, CONS_SSIS_EVENTHANDLER_ONPOSTVALIDATE, ROW_COUNT_SCRIPT_TASK_NAME) Then
                            Dim oEventHandler As DtsEventHandler

                            'get the event handler and add the Script Task
                            oEventHandler = oSSISPackage.EventHandlers(CONS_SSIS_EVENTHANDLER_ONPOSTVALIDATE)
                            ' Adds the row count script task and a sequence container named with
                            ' the SSISOPS prefix, then links container to script task so the
                            ' script runs after the container.
                            Dim oScriptTaskToAdd As Executable = AddSSISTask(enumSSISTaskType.ScriptTask, oEventHandler, ROW_COUNT_SCRIPT_TASK_NAME)
                            Dim oContainer As Executable = AddSSISTask(enumSSISTaskType.SequenceContainer, oEventHandler, SSISOPS_EH_OBJECT_PREFIX & _SEPARATOR & CONS_CONTAINERTYPE_SEQUENCE)
                            Dim oPrecedenceConstraint As PrecedenceConstraint = oEventHandler.PrecedenceConstraints.Add(oContainer, oScriptTaskToAdd)

                            'configure the precedence constraint
                            oPrecedenceConstraint.Value = Microsoft.SqlServer.Dts.Runtime.DTSExecResult.Completion  'Success; also give chance to capture rowcount even if package fails
                            ' EvalOp Constraint means the outcome alone decides the path; with
                            ' Completion as the value, the script task runs whether the container
                            ' succeeds or fails.
                            oPrecedenceConstraint.EvalOp = Microsoft.SqlServer.Dts.Runtime.DTSPrecedenceEvalOp.Constraint

                            'add read only variables for the tasks that can be added to the script.
                            Dim arrReadOnlyVars As New ArrayList
                            Dim sReadOnlyVars As String = ""
                            Dim iCounter As Integer

                            'sort by task Execution order
                            PopulateSSISDataFlowIDList(oSSISPackage.Executables, arrReadOnlyVars)

                            ' Example with IDs A and B: the result is X_ATTRIBUTEVALUE_USER, A and
                            ' X_NONE, followed by X_ATTRIBUTEVALUE_SEPARATOR, B and X_NONE. Only
                            ' the first ID gets the user prefix.
                            For Each sID As String In arrReadOnlyVars
                                If iCounter = 0 Then
                                    sReadOnlyVars = X_ATTRIBUTEVALUE_USER & sID & X_NONE
                                Else
                                    sReadOnlyVars = sReadOnlyVars & X_ATTRIBUTEVALUE_SEPARATOR & sID & X_NONE
                                End If

                                iCounter += 1
                            Next

                            'set value for readonly variables
                            oPrecedenceConstraint.Expression = sReadOnlyVars

                            ' Set before the component loop so later data flows, including those
                            ' reached through recursion, skip the creation block.
                            bScriptAdded = True
                        End If

                        ' Each qualifying component increments iRowCount first. Example: with both
                        ' flags on, a source, a destination and a fast load destination get
                        ' numbers 1, 2 and 3. With only destinations enabled, the two destinations
                        ' get 1 and 2.
                        For Each oCompMetadata As IDTSComponentMetaData100 In oMainPipe.ComponentMetaDataCollection
                            Select Case GetComponentObjectType(oCompMetadata)
                                Case enumDataFlowComponent.OledbSource
                                    If bAddSourceRowCount Then
                                        iRowCount = iRowCount + 1
                                        ' True marks a source handler; the destination cases below
                                        ' pass False.
                                        AddEventHandler_ExecuteSQL(oSSISPackage, oCompMetadata, oTask, True, iRowCount, oLogEntry, bLogSQLStmt, bLogConnectionString, oSBScript, bThrowExcepton, oConnMgr)

                                    End If

                                Case enumDataFlowComponent.OledbDest
                                    If bAddDestRowCount Then
                                        iRowCount = iRowCount + 1
                                        AddEventHandler_ExecuteSQL(oSSISPackage, oCompMetadata, oTask, False, iRowCount, oLogEntry, bLogSQLStmt, bLogConnectionString, oSBScript, bThrowExcepton, oConnMgr)
                                    End If

                                ' Components whose type is not recognised fall into UNKNOWN, and
                                ' only those that pass the fast load check get a handler; others
                                ' are ignored.
                                Case enumDataFlowComponent.UNKNOWN  'FastLoad
                                    'the object type alone does not identify a fastload destination, so check the component
                                    If isFastLoadDestination(oCompMetadata) Then
                                        If bAddDestRowCount Then
                                            iRowCount = iRowCount + 1
                                            AddEventHandler_ExecuteSQL(oSSISPackage, oCompMetadata, oTask, False, iRowCount, oLogEntry, bLogSQLStmt, bLogConnectionString, oSBScript, bThrowExcepton, oConnMgr)

                                        End If

                                    End If

                            End Select

                        Next
                    End If
                End If

            Next

            'add event handler script tasks (if any) here
            If bScriptAdded Then
                ' Because bScriptAdded is ByRef and the builder is shared, nested calls also reach
                ' this block. The outermost call runs it last, after all text has been appended,
                ' so its write holds the full script.
                Dim oEventHandler As DtsEventHandler
                oEventHandler = oSSISPackage.EventHandlers(CONS_SSIS_EVENTHANDLER_ONPOSTVALIDATE)
                ' The C# branch passes ScriptAssemblies_Default and False as the third argument.
                ' The other branch passes True and an empty assembly string. Both write the
                ' accumulated builder text into the task found by name.
                If Me.ScriptLanguage = enumLanguage.CS Then
                    Dim oScriptTaskToAdd As Executable
                    oScriptTaskToAdd = oEventHandler.Executables(ROW_COUNT_SCRIPT_TASK_NAME)

                    iTaskCount = AddScriptToScriptTask(oScriptTaskToAdd, oSBScript.ToString, False, Me.ScriptLanguage, False, "", "", ScriptAssemblies_Default, "", "", "", "", "", "", Nothing)
                Else
                    Dim oScriptTaskToAdd As Executable
                    oScriptTaskToAdd = oEventHandler.Executables(ROW_COUNT_SCRIPT_TASK_NAME)

                    iTaskCount = AddScriptToScriptTask(oScriptTaskToAdd, oSBScript.ToString, True, Me.ScriptLanguage, False, "", "", "", "", "", "", "", "", "", Nothing)
                End If
            End If

            ' Returns the shared flag rather than whether this call added anything, so a caller
            ' sees True if any level created the script task.
            Return bScriptAdded
        Catch ex As Exception
            ' Any failure in the walk is rethrown to the caller; nothing is logged here.
            Throw ex
        End Try

    End Function

#End Region 'public functions

#Region "private static functions"

    '' Refreshes the task list variable. Returns true if row count logging is enabled and
    '' the package has containers or new data flow tasks that are not in the old task list.
    Public Shared Function UpdateAuditingFramework(ByVal sTaskList_New As String, ByVal sTaskList_Old As String, ByVal oVarTaskList As Variable, ByVal oSSISPackage As Package, ByVal oArg As ArgAudit) As Boolean
        'refresh the AuditFramework TaskList
        SetVariableValue(oVarTaskList, sTaskList_New)

        ' oLI walks the package's top-level list items; oChildListItemColl holds the sub-items of
        ' the current one.
        Dim oLI As ListItem
        Dim oChildListItemColl As ListItemCollection

        'nothing to update if row count logging is disabled
        If Not oArg.EnableRowCountLogging Then
            ' Row count logging off means no handler changes are needed, whatever changed in the
            ' task list.
            Return False
        End If

        'get all the tasks from package
        Dim arrListItems As New ListItemCollection
        ' Collects task information for the whole package as a ListItemCollection, with the
        ' pipeline task type passed as the filter argument.
        GetSSISObjectInfo(oSSISPackage, oSSISPackage.Executables, SSISHelper.enumSSISObjectInfoCollectOption.TaskInfo, SSISHelper.enumSSISObjectInfoReturnOption.ReturnAsListItemCollection, arrListItems, "", enumSSISTaskType.PipelineTask)

        ' Example: container C is in the old list and gets a new data flow D with source logging
        ' on, which returns True. A new task with no sub-items falls through to the next item.
        For Each oLI In arrListItems
            'is this task in the old list
            If TaskExistsInList(sTaskList_Old, oLI.Text) Then
                'Check if this task is a container
                oChildListItemColl = oLI.SubItems
                ' Only containers with at least one sub-item are inspected; a Nothing or empty
                ' collection counts as a plain task.
                If Not (oChildListItemColl Is Nothing OrElse oChildListItemColl.Count <= 0) Then
                    'For Each container, look for tasks. By default it's "All children"
                    For Each oChildLI As ListItem In oChildListItemColl
                        ' A child already in the old list needs nothing; only new data flow
                        ' children matter, and only if source or destination logging is on.
                        If Not TaskExistsInList(sTaskList_Old, oChildLI.Text) Then
                            If oChildLI.Value = TaskTypes.DataFlowTask.ToString AndAlso oArg.EnableRowCountLoggingForSource Then
                                Return True
                            End If
                            If oChildLI.Value = TaskTypes.DataFlowTask.ToString AndAlso oArg.EnableRowCountLoggingForDestination Then
                                Return True
                            End If
                        End If
                    Next
                End If
            Else
                'Task was not in the old task list. If it's a container with tasks, the list needs an update
                oChildListItemColl = oLI.SubItems
                ' A container not in the old list that has children returns True at once, without
                ' checking child types or the source and destination flags.
                If Not (oChildListItemColl Is Nothing OrElse oChildListItemColl.Count <= 0) Then
                    Return True
                End If
            End If
        Next

        'no updates happened in the AuditFramework task list variable
        Return False
    End Function

    ''' <summary>
    ''' Reads the task-list variable from the OnPreValidate handler and returns Nothing when the
    ''' handler lacks it, so callers must check for Nothing.
    ''' </summary>
    Public Shared Function GetAuditingTaskInfoVariable(ByVal oSSISPackage As Package) As Variable
        Dim ehArg As DtsEventHandler

        ehArg = oSSISPackage.EventHandlers(CONS_SSIS_EVENTHANDLER_ONPREVALIDATE)
        If Not ehArg.Variables.Contains(SSISOPS_VAR_TASKLIST) Then Return Nothing
        Return ehArg.Variables(SSISOPS_VAR_TASKLIST)

    End Function

    ''' <summary>
    ''' Unpacks the ArgAudit flags and iteration limit into the overload below.
    ''' </summary>
    Public Shared Function GetAuditAttributesString(ByVal oArg As ArgAudit) As String
        Return GetAuditAttributesString(oArg.EnableRowCountLogging, oArg.EnableRowCountLoggingForSource, oArg.EnableRowCountLoggingForDestination, oArg.MaxIterationsToLog)
    End Function

    ''' <summary>
    ''' Fills the format constant's placeholders in order: audit control flow version, row count
    ''' flag, source flag, destination flag. String.Format writes the Booleans as "True" or "False".
    ''' </summary>
    Public Shared Function GetAuditAttributesString(ByVal bEnableRowCount As Boolean, ByVal bEnableSrcRowCount As Boolean, ByVal bEnableDestRowCount As Boolean, ByVal iMaxIterationCount As Integer) As String
        Return String.Format(X_AUDIT_ATTRIBUTES_FORMAT, SSISOPS_AUDIT_CONTROLFLOW_VERSION, bEnableRowCount, bEnableSrcRowCount, bEnableDestRowCount)
    End Function

    ''---------------------------------------------------------------------------------
    ''   Function: GetSSISTaskListInfo
    ''
    ''    Modified: 2/27/2010
    ''
    ''      Inputs: Package, bAddSummaryAttributes, sAttributeString
    ''     Returns: String
    ''
    ''     Summary: Takes the List of items of either package or list of tasks of the selected container
    ''              Generates string XML and return it
    ''              if summary attributes are true then, audit summary is used otherwise list of TaskInfo is used
    ''              sAttributeString has audit summary or TaskInfo attributes based on option to add audit summary attributes
    ''---------------------------------------------------------------------------------
    Public Shared Function GetSSISTaskListInfo(ByVal oSSISPackage As Package, ByVal bAddSummaryAttributes As Boolean, ByVal sAttributeString As String) As String
        ' The XML is built by GetSSISObjectInfo, which fills this ByRef string with task info for
        ' all executables of every task type.
        Dim sLLItemsXmlString As String = ""

        GetSSISObjectInfo(oSSISPackage, oSSISPackage.Executables, SSISHelper.enumSSISObjectInfoCollectOption.TaskInfo, SSISHelper.enumSSISObjectInfoReturnOption.ReturnAsXML, sLLItemsXmlString, "", enumSSISTaskType.UNKNOWN)

        ' With summary attributes, the result is the summary XML constant, then the attribute
        ' string, then the task-info block. Without them, only the task-info start tag, the items
        ' and the end tag are returned.
        If bAddSummaryAttributes Then

            sLLItemsXmlString = X_AUDIT_AUDITSUMMARY_XML & sAttributeString & X_AUDIT_TASKINFO_START & sLLItemsXmlString & X_AUDIT_TASKINFO_END
        Else
            sLLItemsXmlString = X_AUDIT_TASKINFO_START & sLLItemsXmlString & X_AUDIT_TASKINFO_END
        End If

        Return sLLItemsXmlString

    End Function

    ''' <summary>
    ''' The framework counts as installed only when OnPreValidate exists and holds the source-type
    ''' variable; the handler alone is not enough.
    ''' </summary>
    Public Shared Function IsAuditingFrameworkFound(ByVal oSSISPackage As Package) As Boolean
        Dim oEHOnPreValidate As DtsEventHandler

        ' Contains is checked first because indexing EventHandlers with a missing name throws
        ' instead of returning Nothing.
        If oSSISPackage.EventHandlers.Contains(CONS_SSIS_EVENTHANDLER_ONPREVALIDATE) Then

            oEHOnPreValidate = oSSISPackage.EventHandlers(CONS_SSIS_EVENTHANDLER_ONPREVALIDATE)

            If oEHOnPreValidate.Variables.Contains(SSISOPS_VAR_SOURCETYPE) Then
                Return True
            End If
        End If

        Return False
    End Function
#End Region 'private static functions

End Class 'PackageManager
