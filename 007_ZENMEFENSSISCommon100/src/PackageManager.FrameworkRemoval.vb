' Strips objects previously added to an SSIS package, choosing them by name rules that depend on
' the process type (Audit, Notification or Unknown). The four Remove routines cover event-handler
' contents, configurations, package variables and connection managers, and
' RemoveAllDataFlowCustomActions covers data-flow components. Each routine walks its collection
' from the last index to the first, so a removal never shifts an entry not yet visited. When
' iSpecificRelated is set and a LogEntry is given, each match is reported to the log and through
' GProcessInformation. The four package-level routines log failures rather than propagate them,
' while the data-flow routine reports and rethrows; the remaining helpers build or test the
' prefixed names these routines rely on.
Imports ZENMEFEN.Common
Imports SSIS = Microsoft.SqlServer.Dts.Runtime
Imports PipeW = Microsoft.SqlServer.Dts.Pipeline.Wrapper
Partial Public Class PackageManager
    Implements ZENMEFEN.Common.IPackageManagerFramework
    Implements SSIS.IDTSEvents

    ''' <summary>
    ''' Remove all event handlers
    ''' </summary>
    ''' <param name="iSpecificRelated">When set restrict to a single package</param>
    ''' <param name="oLogEntry">Optional HTML log entry</param>
    ''' <returns>Not implemented</returns>
    Private Function RemoveAllEventHandlers(ByVal iPkg As SSIS.Package, _
                                            ByVal iProcessType As WrapperGlobalDef.enumProcessArgType, _
                                            Optional ByVal iSpecificRelated As Boolean = False, _
                                            Optional ByVal oLogEntry As LogEntry = Nothing, _
                                            Optional ByVal bProcessRelatedSSISOpsObjectsInText As Boolean = True) As Boolean

        ' et and var are declared outside the loops so the Catch blocks below can still name the
        ' executable or variable that was being handled when the failure happened.
        Dim et As SSIS.Executable = Nothing
        Dim var As SSIS.Variable = Nothing

        Try

            ' Only handlers carrying one of the nine event names tested below are examined;
            ' handlers for any other event are left as they are.
            For i2 As Integer = iPkg.EventHandlers.Count - 1 To 0 Step -1

                Dim ehAny As SSIS.DtsEventHandler = iPkg.EventHandlers(i2)
                If ehAny.Name = "OnLogEvent" Or _
                    ehAny.Name = "OnProgress" Or _
                    ehAny.Name = "OnInformation" Or _
                    ehAny.Name = "OnError" Or _
                    ehAny.Name = "OnWarning" Or _
                    ehAny.Name = "OnPreExecute" Or _
                    ehAny.Name = "OnPostExecute" Or _
                    ehAny.Name = "OnPreValidate" Or _
                    ehAny.Name = "OnPostValidate" Then
                    ' Found SSISOPS object

                    If iSpecificRelated Then
                        ' Just process required object
                        If Not oLogEntry Is Nothing Then

                            Dim bSkip As Boolean
                            ' bSkip only suppresses the message: in Notification mode an OnError
                            ' handler is not announced, but its executables and variables are
                            ' still cleaned below.
                            bSkip = (iProcessType = WrapperGlobalDef.enumProcessArgType.Notification And ehAny.Name = "OnError")
                            If Not bSkip Then

                                Dim sTextToDisplay As String

                                ' The same formatted text goes to the log and to
                                ' GProcessInformation listeners, so both see an identical message.
                                sTextToDisplay = GetFormattedText(_Text, ehAny.Name)

                                oLogEntry.DescriptionInfo(sTextToDisplay)

                                RaiseEvent GProcessInformation(Me, sTextToDisplay)

                            End If

                        End If
                    End If

                    ' Remove executables
                    For i1 As Integer = ehAny.Executables.Count - 1 To 0 Step -1

                        ' A Try per executable means one failing executable is logged and the
                        ' remaining ones are still processed.
                        Try
                            Dim SSISOpsStuff As String
                            Dim SSISOpsStuffBegin As String

                            et = ehAny.Executables(i1)

                            ' Two name forms come from GetWorkTaskName with different _Text
                            ' arguments. The first is tested with IsSSISOpsName; the second is
                            ' tested against the EH prefix for Audit or the NF prefix for
                            ' Notification, each followed by _SEPARATOR. For example, in Audit
                            ' mode an executable whose second form begins with
                            ' SSISOPS_EH_OBJECT_PREFIX & _SEPARATOR is removed even when
                            ' IsSSISOpsName returns False.
                            SSISOpsStuff = GetWorkTaskName(et, _Text(24))
                            SSISOpsStuffBegin = GetWorkTaskName(et, _Text(25))

                            If IsSSISOpsName(SSISOpsStuff, iProcessType) Or _
                               (iProcessType = WrapperGlobalDef.enumProcessArgType.Audit AndAlso _
                                SSISOpsStuffBegin.StartsWith(WrapperGlobalDef.SSISOPS_EH_OBJECT_PREFIX & _SEPARATOR)) Or _
                               (iProcessType = WrapperGlobalDef.enumProcessArgType.Notification AndAlso _
                                SSISOpsStuffBegin.StartsWith(WrapperGlobalDef.SSISOPS_NF_OBJECT_PREFIX & _SEPARATOR)) Then
                                ehAny.Executables.Remove(et)
                            End If

                        Catch ex As Exception

                            ' Without a log entry a failed removal is silently skipped and the
                            ' loop moves on.
                            If Not oLogEntry Is Nothing Then

                                oLogEntry.DescriptionError(_Text(2) & _
                                                           GetWorkTaskName(et, _Text(25)) & _
                                                           _Text(3) & ex.ToString)

                            End If
                        End Try
                    Next

                    ' Remove variables
                    For i1 As Integer = ehAny.Variables.Count - 1 To 0 Step -1
                        Try

                            var = ehAny.Variables(i1)

                            ' Handler variables are removed only on an IsSSISOpsName match for the
                            ' current process type; the EH/NF prefix test used for executables
                            ' does not apply here.
                            If IsSSISOpsName(var.Name, iProcessType) Then
                                ehAny.Variables.Remove(var)
                            End If

                        Catch ex As Exception

                            If Not oLogEntry Is Nothing Then
                                oLogEntry.DescriptionError("RemoveObjects:Variables:Delete:" & _
                                                            var.Name & _
                                                            _Text(3) & ex.ToString)
                            End If
                        End Try

                    Next

                    ' A handler is deleted from the package only when no executables remain in it.
                    ' A handler that still holds foreign executables stays, whatever is left in
                    ' its variables.
                    If ehAny.Executables.Count <= 0 Then
                        iPkg.EventHandlers.Remove(ehAny.ID)
                    End If

                End If

            Next

        Catch ex As Exception

            ' This outer Catch ends the whole scan, so handlers after the failing one are not
            ' visited; removals already done remain.
            If Not oLogEntry Is Nothing Then
                Call oLogEntry.DescriptionError(_Text(1) & ex.ToString)
            End If
        End Try
    End Function

    ''' <summary>
    ''' Remove all configurations
    ''' </summary>
    ''' <param name="iSpecificRelated">When set restrict to a single package</param>
    ''' <param name="oLogEntry">Optional HTML log entry</param>
    ''' <returns>Not implemented</returns>
    Private Function RemoveAllConfigurations(ByVal iPkg As SSIS.Package, _
                                             ByVal iProcessType As WrapperGlobalDef.enumProcessArgType, _
                                             Optional ByVal iSpecificRelated As Boolean = False, _
                                             Optional ByVal oLogEntry As LogEntry = Nothing) As Boolean

        Try

            ' The backward loop matters because each matching configuration is removed from the
            ' collection while it is being iterated.
            For i2 As Integer = iPkg.Configurations.Count - 1 To 0 Step -1

                Dim config As SSIS.Configuration = iPkg.Configurations(i2)
                ' With process type Unknown every configuration matches, so all of them are
                ' removed.
                If IsSSISOpsConfigurationName(config.Name, iProcessType) Then
                    If iSpecificRelated Then
                        If Not oLogEntry Is Nothing Then
                            Dim sTextToDisplay As String
                            ' sType is filled only for Audit; for any other process type that part
                            ' of the message stays empty.
                            Dim sType As String = ""
                            If iProcessType = WrapperGlobalDef.enumProcessArgType.Audit Then
                                sType = _Text(16)
                            End If
                            If iProcessType = WrapperGlobalDef.enumProcessArgType.Audit Then
                                sType = _Text(17)
                            End If

                            ' The message is _Text(4), the type text, _Text(10), the configuration
                            ' name from GetSSISOpsConfigurationname and _Text(11), joined in that
                            ' order.
                            sTextToDisplay = _
                             _Text(4) & _
                             sType & _
                             _Text(10) & _
                              GetSSISOpsConfigurationname(config) & _
                              _Text(11)

                            PriWriteToLogAndGlobalProcessInformation(Me, oLogEntry, sTextToDisplay)
                        End If
                    End If
                    ' Removal happens whether or not a message was written; iSpecificRelated and
                    ' oLogEntry only control reporting.
                    iPkg.Configurations.Remove(config.ID)
                End If
            Next
        Catch ex As Exception
            ' oLogEntry is passed through as given, which may be Nothing when the caller supplied
            ' no log.
            PriWriteToLogAndGlobalProcessInformation(Me, oLogEntry, GetFormattedText(_Text, 1, ex.ToString))

        End Try
    End Function

    ''' <summary>
    ''' Remove all variables
    ''' </summary>
    ''' <param name="iSpecificRelated">When set restrict to a single package</param>
    ''' <param name="oLogEntry">Optional HTML log entry</param>
    ''' <returns>Not implemented</returns>
    Private Function RemoveAllVariables(ByVal iPkg As SSIS.Package, _
                                        ByVal iProcessType As WrapperGlobalDef.enumProcessArgType, _
                                        Optional ByVal iSpecificRelated As Boolean = False, _
                                        Optional ByVal oLogEntry As LogEntry = Nothing, _
                                        Optional ByVal bProcessRelatedSSISOpsObjectsInText As Boolean = True) As Boolean

        Try

            ' The loop runs backwards for the same reason as the configuration loop: matches are
            ' removed while iterating.
            For i2 As Integer = iPkg.Variables.Count - 1 To 0 Step -1
                Dim var As SSIS.Variable
                var = iPkg.Variables(i2)
                ' Variables of the package itself are selected with IsSSISOpsName; handler-level
                ' variables are handled in RemoveAllEventHandlers.
                If IsSSISOpsName(var.Name, iProcessType) Then

                    If iSpecificRelated Then
                        If Not oLogEntry Is Nothing Then

                            Dim sTextToDisplay As String
                            Dim sType As String = ""
                            If iProcessType = WrapperGlobalDef.enumProcessArgType.Audit Then
                                sType = _Text(16)
                            End If
                            If iProcessType = WrapperGlobalDef.enumProcessArgType.Audit Then
                                sType = _Text(17)
                            End If

                            ' The layout matches the configuration message, with _Text(12) in
                            ' place of _Text(10) and a friendly text from
                            ' GetSSISOpsFriendlyStringFromVariable as the subject.
                            sTextToDisplay = _
                             _Text(4) & _
                             sType & _
                             _Text(12) & _
                              GetSSISOpsFriendlyStringFromVariable(var) & _
                              _Text(11)

                            PriWriteToLogAndGlobalProcessInformation(Me, oLogEntry, sTextToDisplay)
                        End If
                    End If
                    iPkg.Variables.Remove(var.ID)
                End If
            Next
        Catch ex As Exception
            ' Failures use template 13, so a variable failure can be told apart from a
            ' configuration failure, which uses template 1.
            PriWriteToLogAndGlobalProcessInformation(Me, oLogEntry, GetFormattedText(_Text, 13, ex.ToString))
        End Try
    End Function

    ''' <summary>
    ''' Remove connection managers
    ''' </summary>
    ''' <param name="iSpecificRelated">When set restrict to a single package</param>
    ''' <param name="oLogEntry">Optional HTML log entry</param>
    ''' <param name="bProcessRelatedSSISOpsObjectsInText">Also remove the event handler connection</param>
    ''' <returns>Not implemented</returns>
    Private Function RemoveAllConnectionManagers(ByVal iPkg As SSIS.Package, _
                                        ByVal iProcessType As WrapperGlobalDef.enumProcessArgType, _
                                        Optional ByVal iSpecificRelated As Boolean = False, _
                                        Optional ByVal oLogEntry As LogEntry = Nothing, _
                                        Optional ByVal bProcessRelatedSSISOpsObjectsInText As Boolean = True) As Boolean

        Try

            For i2 As Integer = iPkg.Connections.Count - 1 To 0 Step -1
                Dim connm As SSIS.ConnectionManager

                connm = iPkg.Connections(i2)
                ' A connection matches on an SSISOps name for the process type, or, only in Audit
                ' mode with bProcessRelatedSSISOpsObjectsInText True, when it is named
                ' EH_CONN_NAME. In Notification mode a connection named EH_CONN_NAME is therefore
                ' kept unless IsSSISOpsName also accepts it.
                If IsSSISOpsName(connm.Name, iProcessType) _
                    OrElse _
                   (iProcessType = WrapperGlobalDef.enumProcessArgType.Audit _
                    AndAlso bProcessRelatedSSISOpsObjectsInText _
                    AndAlso connm.Name = WrapperGlobalDef.EH_CONN_NAME) Then
                    If iSpecificRelated Then
                        If Not oLogEntry Is Nothing Then

                            Dim sTextToDisplay As String
                            Dim sType As String = ""
                            If iProcessType = WrapperGlobalDef.enumProcessArgType.Audit Then
                                sType = _Text(16)
                            End If
                            If iProcessType = WrapperGlobalDef.enumProcessArgType.Audit Then
                                sType = _Text(17)
                            End If
                            sTextToDisplay = _
                            _Text(4) & _
                            sType & _
                             _Text(20) & _
                              GetSSISOpsFriendlyStringFromConnectionString(connm) & _
                              _Text(11)

                            ' Unlike the configuration and variable routines, this one writes to
                            ' the log and raises the event directly instead of using
                            ' PriWriteToLogAndGlobalProcessInformation.
                            oLogEntry.DescriptionInfo(sTextToDisplay)

                            RaiseEvent GProcessInformation(Me, sTextToDisplay)
                        End If
                    End If
                    ' The connection is first removed by its ID; the block below then handles the
                    ' name.
                    iPkg.Connections.Remove(connm.ID)

                    Try

                        ' If a connection is still found under the same name after the removal by
                        ' ID, it is removed as well. Any failure in this step, including the
                        ' second message, is swallowed so the loop continues.
                        If iPkg.Connections.Contains(connm.Name) Then
                            iPkg.Connections.Remove(connm.Name)
                        End If

                        If iSpecificRelated Then
                            If Not oLogEntry Is Nothing Then
                                ' Output messages
                                Dim sTextToDisplay As String

                                ' This second message uses template 14 with the work connection
                                ' name, separate from the message built before the removal.
                                sTextToDisplay = GetFormattedText(_Text, 14, GetWorkConnectionName(connm))

                                oLogEntry.DescriptionInfo(sTextToDisplay)

                                RaiseEvent GProcessInformation(Me, sTextToDisplay)

                            End If
                        End If
                    Catch ex As Exception
                        ' Swallow exception
                    End Try

                End If
            Next
        Catch ex As Exception
            If Not oLogEntry Is Nothing Then
                ' Failures are logged with template 15 only when a log entry exists; without one
                ' they are dropped.
                oLogEntry.DescriptionError(GetFormattedText(_Text, 15, ex.ToString))
            End If
        End Try
    End Function

    ''' <summary>
    ''' Remove all data flow custom actions
    ''' </summary>
    ''' <param name="iExes">Executables to search</param>
    ''' <param name="iSpecificRelated">When set restrict to a single package</param>
    ''' <param name="oLogEntry">Optional HTML log entry</param>
    ''' <returns>Not implemented</returns>
    ''' <remarks>
    ''' Recursive function that removes all custom data flow actions
    ''' and reconnects the components on both sides
    '''</remarks>
    Private Function RemoveAllDataFlowCustomActions(ByVal iPkg As SSIS.Package, _
                                                    ByVal iExes As SSIS.Executables, _
                                                    Optional ByVal iSpecificRelated As Boolean = False, _
                                                    Optional ByVal oLogEntry As LogEntry = Nothing, _
                                                    Optional ByVal bProcessRelatedSSISOpsObjectsInText As Boolean = True) As Boolean

        Dim sTextToDisplay As String

        Dim Path As PipeW.IDTSPath100
        Dim InputColumn As PipeW.IDTSInput100
        Dim OutputColumn1 As PipeW.IDTSOutput100
        Dim ResultOutput As PipeW.IDTSComponentMetaData100
        Dim ResultInput As PipeW.IDTSComponentMetaData100
        Dim Pipe As PipeW.MainPipe

        Dim bIsErrorOutput As Boolean

        Try

            ' Containers are recognised by their runtime type name compared with _Text(29),
            ' _Text(30) and _Text(31). They are recursed into with the same arguments, so data
            ' flows nested at any depth are reached.
            For Each exe As SSIS.Executable In iExes

                If exe.GetType().Name.ToString() = _Text(29) Then
                    RemoveAllDataFlowCustomActions(iPkg, CType(exe, SSIS.ForEachLoop).Executables, iSpecificRelated, oLogEntry, bProcessRelatedSSISOpsObjectsInText)
                ElseIf exe.GetType().Name.ToString() = _Text(30) Then
                    RemoveAllDataFlowCustomActions(iPkg, CType(exe, SSIS.ForLoop).Executables, iSpecificRelated, oLogEntry, bProcessRelatedSSISOpsObjectsInText)
                ElseIf exe.GetType().Name.ToString() = _Text(31) Then
                    RemoveAllDataFlowCustomActions(iPkg, CType(exe, SSIS.Sequence).Executables, iSpecificRelated, oLogEntry, bProcessRelatedSSISOpsObjectsInText)
                Else

                    ' Any other executable must cast to TaskHost; if the cast fails the executable
                    ' is skipped.
                    Dim oc As SSIS.TaskHost
                    Try
                        oc = CType(exe, SSIS.TaskHost)
                    Catch ex As Exception
                        Continue For
                    End Try

                    ' A task counts as a data flow when its creation name or the text of its inner
                    ' object starts with the given _Text prefix; the pipeline is then taken from
                    ' the inner object.
                    If oc.CreationName.ToString().StartsWith(_Text(32)) OrElse _
                       oc.InnerObject.ToString().StartsWith(_Text(33)) Then

                        Pipe = TryCast(oc.InnerObject, PipeW.MainPipe)

                        ' The components are walked backwards because each matching component is
                        ' removed in the Finally block while this loop runs.
                        For i1 As Integer = Pipe.ComponentMetaDataCollection.Count - 1 To 0 Step -1

                            Dim Component As PipeW.IDTSComponentMetaData100 = Pipe.ComponentMetaDataCollection(i1)

                            ' Only components with an Audit-type SSISOps name and the SSISOps
                            ' component class ID are removed. This routine takes no process type,
                            ' so Notification components are never matched here.
                            If IsSSISOpsComponentName(Component.Name, WrapperGlobalDef.enumProcessArgType.Audit) AndAlso _
                               Component.ComponentClassID = GetSSISOpsComponentClassID() Then
                                Try

                                    If iSpecificRelated Then
                                        If Not oLogEntry Is Nothing Then

                                            sTextToDisplay = _
                                              _Text(22) & _
                                              GetSSISOpsName(Component) & _
                                              _Text(11)

                                            PriWriteToLogAndGlobalProcessInformation(Me, oLogEntry, sTextToDisplay)
                                        End If
                                    End If

                                    ' Get the path upstream of the component
                                    Path = Nothing
                                    ' With iInput True the helper finds the path that feeds this
                                    ' component's input and returns the upstream component,
                                    ' filling Path with that path.
                                    ResultOutput = GetComponentMetaDataFromPipeLineComponent(Pipe, Component, True, Path)
                                    If ResultOutput Is Nothing Then
                                        ' Continue For inside this Try still runs the Finally
                                        ' block, so a component with no upstream link is removed
                                        ' without any relinking.
                                        Continue For
                                    End If

                                    ' The upstream path's start point records whether the
                                    ' component was fed from an error output, so the replacement
                                    ' path can use the same kind of output.
                                    OutputColumn1 = CType(Path.StartPoint, PipeW.IDTSOutput100)
                                    bIsErrorOutput = OutputColumn1.IsErrorOut

                                    If Not Path Is Nothing Then
                                        Pipe.PathCollection.RemoveObjectByID(Path.ID)
                                    End If

                                    ' A replacement output is then chosen on the upstream
                                    ' component: its default output for a normal link, or its
                                    ' error output when the old link came from an error output.
                                    If Not bIsErrorOutput Then
                                        OutputColumn1 = CType(GetOutputCollection(ResultOutput, True), PipeW.IDTSOutput100)
                                    Else
                                        OutputColumn1 = CType(GetErrorCollection(ResultOutput), PipeW.IDTSOutput100)
                                    End If

                                    ' Get the path downstream of the component
                                    Path = Nothing
                                    ' With iInput False the helper scans this component's outputs
                                    ' for a path that starts there and returns the component at
                                    ' its end.
                                    ResultInput = GetComponentMetaDataFromPipeLineComponent(Pipe, Component, False, Path)
                                    If ResultInput Is Nothing Then
                                        ' If nothing is downstream, the upstream path is already
                                        ' gone, so the upstream output is left unconnected and the
                                        ' component is still removed by Finally.
                                        Continue For
                                    End If

                                    If Not Path Is Nothing Then
                                        Pipe.PathCollection.RemoveObjectByID(Path.ID)
                                    End If

                                    ' The downstream component's input becomes the target of the
                                    ' new path.
                                    InputColumn = CType(GetInputCollection(ResultInput, True), PipeW.IDTSInput100)

                                    ' Need a working input and output
                                    If Not (ResultInput Is Nothing Or ResultOutput Is Nothing) Then

                                        ' Relinking is tried three ways in turn: the chosen output
                                        ' to the input, then the upstream default output, then the
                                        ' AddPath overload that takes the two components. An error
                                        ' in the last attempt reaches the Catch below.
                                        Try
                                            AddPath(Pipe, InputColumn, OutputColumn1)
                                        Catch ex As Exception

                                            ' Try the default output
                                            Try
                                                AddPath(Pipe, InputColumn, GetOutputCollection(ResultOutput, True))
                                            Catch ex1 As Exception
                                                ' Try repair link
                                                AddPath(Pipe, ResultOutput, ResultInput, Nothing, Nothing)
                                            End Try

                                        End Try
                                    End If

                                Catch ex As Exception

                                    ' The failure is reported before being rethrown; the Finally
                                    ' block still removes the component before the exception
                                    ' leaves.
                                    WriteToGlobalProcessInformation(GetFormattedText(_Text, 23, ex.ToString))
                                    Throw ex

                                Finally
                                    ' The component is removed whether relinking succeeded, was
                                    ' skipped or failed, so a matching component never survives
                                    ' this loop.
                                    Pipe.ComponentMetaDataCollection.RemoveObjectByID(Component.ID)
                                End Try
                            End If

                        Next

                    End If

                End If

            Next

        Catch ex As Exception
            ' Unlike the other Remove routines, a failure here is reported and then passed to the
            ' caller.
            WriteToGlobalProcessInformation(GetFormattedText(_Text, 34, ex.ToString))
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Get the component connected to the specified component
    ''' </summary>
    ''' <param name="iComponent">Component to use to track input for</param>
    ''' <param name="iInput">Determine whether we search inputs or outputs</param>
    ''' <param name="oPath">Return path when specified</param>
    Private Function GetComponentMetaDataFromPipeLineComponent(ByVal iPipe As PipeW.MainPipe, _
                                                              ByVal iComponent As PipeW.IDTSComponentMetaData100, _
                                                              ByVal iInput As Boolean, _
                                                              ByRef oPath As PipeW.IDTSPath100) As PipeW.IDTSComponentMetaData100

        Try

            ' In output mode every output is checked in order; the first path whose start point is
            ' that output decides the result, even if other outputs are also linked.
            If iInput = False Then

                ' Search by output
                For Each Output As PipeW.IDTSOutput100 In iComponent.OutputCollection

                    If Not Output Is Nothing Then

                        ' Find component to relate by reference
                        For Each fPath As PipeW.IDTSPath100 In iPipe.PathCollection
                            Try
                                ' Paths are matched by comparing IDs, so the path's endpoint
                                ' object and the component's output object do not need to be the
                                ' same reference.
                                If fPath.StartPoint.ID = Output.ID Then
                                    ' Found it
                                    oPath = fPath
                                    Return fPath.EndPoint.Component
                                End If
                            Catch ex As Exception
                                Throw ex
                            End Try

                        Next

                    End If

                Next

            Else

                ' In input mode only the input returned by GetInputCollection(iComponent, False)
                ' is searched; any other input on the component is ignored.
                Dim InputColumn As PipeW.IDTSInput100 = CType(GetInputCollection(iComponent, False), PipeW.IDTSInput100)

                If Not InputColumn Is Nothing Then
                    For Each fPath As PipeW.IDTSPath100 In iPipe.PathCollection
                        Try
                            If fPath.EndPoint.ID = InputColumn.ID Then
                                ' Found it
                                oPath = fPath
                                Return fPath.StartPoint.Component
                            End If
                        Catch ex As Exception
                            Throw ex
                        End Try
                    Next
                End If
            End If

        Catch ex As Exception
            Throw ex
        End Try

        ' Reached when no path is found; in that case oPath is not assigned.
        Return Nothing

    End Function

    ''' <summary>
    ''' Return recreated name based on OpsPart an code sample
    ''' </summary>
    Private Function GetSSISOTypeMagic(ByVal OpsPart As String, ByVal CodeSample As String) As String
        ' For example, OpsPart "A" and CodeSample "B" give "A" & _SEPARATOR & "B".
        Return OpsPart & _SEPARATOR & CodeSample
    End Function

    ''' <summary>
    ''' Return codesample name based on the type name
    ''' </summary>
    ''' <param name="TypeName">Typename</param>
    ''' <param name="CodeSample">CodeSample.</param>
    ''' <returns>Code sample</returns>
    Private Function GetCustomOpsCodeExe(ByVal TypeName As String, ByVal CodeSample As Integer) As String
        ' The name is laid out as _SOURCE, SSISOPS_IDENTIFIER, the separator, TypeName with _FROM,
        ' _TO and _FORMAT removed, the separator, then CodeSample as text. For example, CodeSample
        ' 3 makes the name end in _SEPARATOR & "3".
        Return _SOURCE & _
            WrapperGlobalDef.SSISOPS_IDENTIFIER & _
            _SEPARATOR & _
            TypeName.Replace(_FROM, "").Replace(_TO, "").Replace(_FORMAT, "") & _
            _SEPARATOR & _
            CStr(CodeSample)
    End Function

    ''' <summary>
    ''' Return SSISOps object description for the specified object type
    ''' </summary>
    ''' <param name="Description">Description</param>
    ''' <param name="iSSISOpsObjectType">Object type</param>
    ''' <returns>Description with SSISOps identifier</returns>
    Public Shared Function GetSSISOpsObjectDescription(ByVal Description As String, _
                                                       ByVal iSSISOpsObjectType As WrapperGlobalDef.enumProcessArgType) As String
        ' Audit descriptions start with SSISOPS_IDENTIFIER and Notification descriptions with
        ' SSISOPS_NOTIFY_IDENTIFIER, each joined to the description by _Text(27). Any other
        ' process type, including Unknown, throws. The function is Shared, so it can be called
        ' without a PackageManager instance.
        If iSSISOpsObjectType = WrapperGlobalDef.enumProcessArgType.Audit Then
            Return WrapperGlobalDef.SSISOPS_IDENTIFIER & _Text(27) & Description
        ElseIf iSSISOpsObjectType = WrapperGlobalDef.enumProcessArgType.Notification Then
            Return WrapperGlobalDef.SSISOPS_NOTIFY_IDENTIFIER & _Text(27) & Description
        Else
            Throw New Exception(_Text(28))
        End If
    End Function

    ''' <summary>
    ''' Return name formatted as a codesample
    ''' </summary>
    ''' <param name="CodeName">Codename</param>
    ''' <param name="TypeName">Typename</param>
    ''' <returns>Code sample name.</returns>
    Private Function GetCustomOpsNameEventHandler(ByVal CodeName As String, ByVal TypeName As Integer) As String
        ' The layout matches GetCustomOpsCodeExe but starts with SSISOPS_EH_OBJECT_PREFIX and the
        ' separator. These are the prefix and separator that RemoveAllEventHandlers tests for on
        ' executables in Audit mode.
        Return WrapperGlobalDef.SSISOPS_EH_OBJECT_PREFIX & _
            _SEPARATOR & _
            CodeName.Replace(_FROM, "").Replace(_TO, "").Replace(_FORMAT, "") & _
            _SEPARATOR & _
            CStr(TypeName)
    End Function

    ''' <summary>
    ''' Check whether the specified name is an SSISOps name of the given type
    ''' </summary>
    ''' <param name="iName">Name</param>
    ''' <param name="iType">Type</param>
    ''' <returns>True for a match</returns>
    Private Function IsSSISOpsConfigurationName(ByVal iName As String, _
                                                        ByVal iType As WrapperGlobalDef.enumProcessArgType) As Boolean

        ' Audit and Notification need a non-empty name starting with their identifier followed by
        ' _Text(26). Unknown accepts every name, including empty or null ones.
        Select Case iType
            Case WrapperGlobalDef.enumProcessArgType.Audit
                If Not String.IsNullOrEmpty(iName) AndAlso _
                   iName.StartsWith(WrapperGlobalDef.SSISOPS_IDENTIFIER & _Text(26)) Then
                    Return True
                End If

            Case WrapperGlobalDef.enumProcessArgType.Notification
                If Not String.IsNullOrEmpty(iName) AndAlso _
                   iName.StartsWith(WrapperGlobalDef.SSISOPS_NOTIFY_IDENTIFIER & _Text(26)) Then
                    Return True
                End If

            Case WrapperGlobalDef.enumProcessArgType.Unknown
                ' Return always true here
                Return True

        End Select

        ' Any enum value not handled above, or a name that failed its prefix test, ends here as no
        ' match.
        Return False

    End Function

End Class
