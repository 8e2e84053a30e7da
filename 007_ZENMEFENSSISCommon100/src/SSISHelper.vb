' Builds and edits SQL Server Integration Services packages from code. It adds and removes
' data-flow components and the paths between them, adds tasks and containers to a package, and
' binds parameters on Execute SQL tasks. It also reads and writes named properties on runtime
' objects, collects the IDs of package-executing tasks, splits file lists, checks whether two
' column types need a conversion, and unpacks fast-load flags into booleans. The helpers share no
' state, so they can be called in any order, but a component must be added before a path can join
' it.
Option Strict On
Option Explicit On

Imports ZENMEFEN.Common
Imports DtsRuntime = Microsoft.SqlServer.Dts.Runtime
Imports DTSPipelineWrap = Microsoft.SqlServer.Dts.Pipeline.Wrapper
Imports Microsoft.SqlServer.Dts.Tasks.ExecuteSQLTask
Imports System.Runtime.InteropServices
Imports System.Windows.Forms

Partial Public Module SSISHelper

#Region "Data Flow Functions"

#Region "FindPath"
    ''' <summary>
    ''' Searches every path in the data flow and returns the first one that starts at any output of
    ''' src and ends at any input of dest. Outputs and inputs are matched by object identity with
    ''' Is, not by name or ID. If no such path exists, it returns Nothing.
    ''' </summary>
    Public Function FindPath(ByVal oDataFlow As DTSPipelineWrap.MainPipe, ByVal src As DTSPipelineWrap.IDTSComponentMetaData100, ByVal dest As DTSPipelineWrap.IDTSComponentMetaData100) As DTSPipelineWrap.IDTSPath100
        ' Paths form the outer loop, so with several matching paths the one listed first in the
        ' collection wins.
        For Each path As DTSPipelineWrap.IDTSPath100 In oDataFlow.PathCollection
            For Each output As DTSPipelineWrap.IDTSOutput100 In src.OutputCollection
                If output Is path.StartPoint Then
                    For Each input As DTSPipelineWrap.IDTSInput100 In dest.InputCollection
                        If input Is path.EndPoint Then
                            Return path
                        End If
                    Next
                End If
            Next
        Next
        Return Nothing
    End Function
#End Region

#Region "RemovePath"
    ''' <summary>
    ''' Uses the same matching as FindPath and hands back the matched input and output through the
    ''' ByRef arguments. After the path is removed, the caller can reuse or reconnect them.
    ''' </summary>
    Public Sub RemovePath(ByVal oDataFlow As DTSPipelineWrap.MainPipe, ByVal src As DTSPipelineWrap.IDTSComponentMetaData100, _
     ByVal dest As DTSPipelineWrap.IDTSComponentMetaData100, _
     Optional ByRef oInputReturn As DTSPipelineWrap.IDTSInput100 = Nothing, _
     Optional ByRef oOutputReturn As DTSPipelineWrap.IDTSOutput100 = Nothing)
        ' Zero marks "no match found", so the removal below is skipped when nothing links src to
        ' dest.
        Dim lngPathID As Integer = 0
        For Each path As DTSPipelineWrap.IDTSPath100 In oDataFlow.PathCollection
            For Each output As DTSPipelineWrap.IDTSOutput100 In src.OutputCollection
                If output Is path.StartPoint Then
                    For Each input As DTSPipelineWrap.IDTSInput100 In dest.InputCollection
                        If input Is path.EndPoint Then
                            lngPathID = path.ID
                            oInputReturn = input
                            oOutputReturn = output
                            ' This leaves only the input loop. The scan then goes on over the
                            ' remaining outputs and paths, so if several paths match, the last one
                            ' found is the one removed and reported.
                            Exit For
                        End If
                    Next
                End If
            Next
        Next
        ' Removal happens after the scan ends, so the collection is not changed while it is being
        ' enumerated.
        If lngPathID > 0 Then oDataFlow.PathCollection.RemoveObjectByID(lngPathID)
    End Sub

#End Region
#Region "AddPath [overload 1]"
    '================================================================
    'PURPOSE: Adds a path between the specified objects in the (previously specified) task
    '================================================================
    Public Sub AddPath(dataFlow As DTSPipelineWrap.MainPipe, _
                       src As DTSPipelineWrap.IDTSComponentMetaData100, _
                       dest As DTSPipelineWrap.IDTSComponentMetaData100, _
                       ByRef nPathID As Integer)
        ' Always connects to the first input of dest (index 0), whether or not it is already
        ' attached. The output comes from GetOutputCollection, and the new path's ID is returned
        ' through nPathID.
        Dim path As DTSPipelineWrap.IDTSPath100 = dataFlow.PathCollection.New()
        path.AttachPathAndPropagateNotifications(GetOutputCollection(src, False), dest.InputCollection(0))
        nPathID = path.ID
    End Sub
#End Region
#Region "AddPath [overload 2]"
    '================================================================
    'PURPOSE: Adds a path between the specified objects in the (previously specified) task
    '================================================================
    Public Function AddPath(ByVal dataFlow As DTSPipelineWrap.MainPipe, _
        ByVal destInput As DTSPipelineWrap.IDTSInput100, _
        ByVal srcOutput As DTSPipelineWrap.IDTSOutput100) As DTSPipelineWrap.IDTSPath100

        ' The caller supplies both endpoints exactly, so no search is done and the new path is
        ' returned for further setup.
        Dim path As DTSPipelineWrap.IDTSPath100 = dataFlow.PathCollection.New()
        path.AttachPathAndPropagateNotifications(srcOutput, destInput)
        Return path
    End Function
#End Region
#Region "AddPath [overload 3]"
    '<PURPOSE> Adds a path from the src to the destination </PURPOSE>
    'usage: activeX: Set oPath = AddPath(r_objDataFlow, r_ComponentSource, r_ComponentDest)
    'Purpose: Adds a path by just specifying the source and desitination.  If no destination input is
    ' specified, then it is added to the first available Avaiable Input in the destination. If no source
    ' output ni specified adds it to the first available Output in the source
    'Created: 7/2004
    Public Function AddPath(ByVal dataFlow As DTSPipelineWrap.MainPipe, _
        ByVal src As DTSPipelineWrap.IDTSComponentMetaData100, _
        ByVal dest As DTSPipelineWrap.IDTSComponentMetaData100, _
        Optional ByVal oPreferredInput As DTSPipelineWrap.IDTSInput100 = Nothing, _
        Optional ByVal oPreferredOutput As DTSPipelineWrap.IDTSOutput100 = Nothing) As DTSPipelineWrap.IDTSPath100

        ' The path is created before any input is chosen, so one exists in the collection even in
        ' the cases where an exception is thrown below.
        Dim path As DTSPipelineWrap.IDTSPath100 = dataFlow.PathCollection.New()

        ' With no preferred input, the first input of dest that has no path attached is used. For
        ' example, if dest has two inputs and only the first is attached, the second one is
        ' connected.
        If oPreferredInput Is Nothing Then
            ' --------------------------------------
            ' Find First Available Intput
            ' ---------------------------------------
            For Each oInput As DTSPipelineWrap.IDTSInput100 In dest.InputCollection
                ' When no preferred output is given, GetOutputCollection(src, False) supplies the
                ' source side. The same rule applies in the preferred-input branch below.
                If Not oInput.IsAttached Then
                    If oPreferredOutput Is Nothing Then ' Just look for any ouput in the Source
                        path.AttachPathAndPropagateNotifications(GetOutputCollection(src, False), oInput)
                    Else ' Use the Preferred Output
                        path.AttachPathAndPropagateNotifications(oPreferredOutput, oInput)
                    End If
                    Return path
                End If
            Next

            ' Reaching this point means no free input was found. The message tells apart a
            ' component with no inputs at all from one whose inputs are all in use.
            If dest.InputCollection.Count <= 0 Then
                Throw New Exception("SQLTask has a no inputs assoicated with it." & vbNewLine & "Component Name: " & dest.Name & vbNewLine & "Component ID: " & CStr(dest.ID) & ".")
            Else
                Throw New Exception("SQLTask has a no available inputs left to use." & vbNewLine & "Component Name: " & dest.Name & vbNewLine & "Component ID: " & CStr(dest.ID) & ".")
            End If
        Else
            ' Create The Path and Connect the Two Items fro the Specified Preferred Input
            If oPreferredOutput Is Nothing Then
                ' A preferred input is used as given, even if it is already attached. IsAttached
                ' is not checked on this branch.
                path.AttachPathAndPropagateNotifications(GetOutputCollection(src, False), oPreferredInput)
            Else
                path.AttachPathAndPropagateNotifications(oPreferredOutput, oPreferredInput)
            End If
        End If
        Return path
    End Function
#End Region

#End Region

#Region "Add a ADO Parameter Definition"
    ''' <summary>
    ''' Adds one input parameter binding to the Execute SQL task, mapping ParameterName to a package
    ''' variable.
    ''' </summary>
    Public Function AddSQLTaskParameterBinding(ByVal oSqlTask As ExecuteSQLTask, _
                     ByVal ParameterName As String, _
                     ByVal VariableName As String, _
                     Optional ParameterDataType As WrapperGlobalDef.enumADODataType = WrapperGlobalDef.enumADODataType.DT_UNKNOWN, _
                     Optional ByVal bDotNetDataType As Boolean = False, _
                     Optional ByVal iTypeCode As TypeCode = TypeCode.String) As Object

        ' Each call appends a new binding, so calling twice with the same names makes two
        ' bindings.
        Dim oInputVariableReturn As IDTSParameterBinding = CType(oSqlTask.ParameterBindings.Add(), IDTSParameterBinding)
        With oInputVariableReturn
            Try
                ' Picks the data type. If ParameterDataType is DT_UNKNOWN and bDotNetDataType is
                ' False, DT_VARCHAR is used. If it is DT_UNKNOWN and bDotNetDataType is True, the
                ' ADO type equivalent to iTypeCode is looked up. Any other value is stored as its
                ' integer value. If an exception is thrown while doing this, the string equivalent
                ' is used instead.
                If ParameterDataType = WrapperGlobalDef.enumADODataType.DT_UNKNOWN Then
                    If bDotNetDataType = False Then
                        .DataType = WrapperGlobalDef.enumADODataType.DT_VARCHAR 'adChar 
                    Else
                        .DataType = NetDataTypeLookup.fnGetADOEquivDataType(iTypeCode)
                    End If
                Else
                    .DataType = CInt(ParameterDataType)
                End If
            Catch objError As Exception
                ' Fall back to the string data type
                .DataType = NetDataTypeLookup.fnGetADOEquivDataType(TypeCode.String)
            End Try
            ' The parameter name is stored as given. The variable name is changed below only by
            ' adding a prefix.
            .ParameterName = ParameterName

            ' The prefix is added to a name that does not already start with cs_Prefix.
            If Not VariableName.StartsWith(cs_Prefix) Then
                VariableName = cs_Prefix & VariableName
            End If

            .VariableName = VariableName
            ' Direction is always Input; no other direction can be set here.
            .ParameterDirection = ParameterDirections.Input
        End With
    End Function
#End Region

#Region "Package Structure Functions"

    ''' <summary>
    ''' Walks a tree of executables and collects, as strings, the ID property of each Execute
    ''' Package or Execute DTS 2000 Package task. Containers are found by comparing the runtime type
    ''' name with constants.
    ''' </summary>
    Public Function PopulateSSISDataFlowIDList(ByVal oExecutables As DtsRuntime.Executables, ByVal oIDList As ArrayList) As ArrayList
        Dim strExecutableDescription As String = cs_ID
        Dim sCreationName As String
        Dim oExecutable As DtsRuntime.Executable
        Dim oTaskHost As DtsRuntime.TaskHost

        ' A Nothing list is replaced by a new one. Recursive calls pass the same list down, so
        ' every level adds to one shared list, and the caller's list, if given, is filled in
        ' place.
        If oIDList Is Nothing Then oIDList = New ArrayList
        For Each oExecutable In oExecutables
            ' ForEachLoop, ForLoop and Sequence containers are searched recursively through their
            ' own Executables collections, so tasks nested at any depth are included.
            If oExecutable.GetType().Name.ToString().Equals(cs_dtsForEachLoop) Then
                PopulateSSISDataFlowIDList(CType(oExecutable, DtsRuntime.ForEachLoop).Executables, oIDList)
            ElseIf oExecutable.GetType().Name.ToString().Equals(cs_dtsForLoop) Then
                PopulateSSISDataFlowIDList(CType(oExecutable, DtsRuntime.ForLoop).Executables, oIDList)
            ElseIf oExecutable.GetType().Name.ToString().Equals(cs_dtsSequence) Then
                PopulateSSISDataFlowIDList(CType(oExecutable, DtsRuntime.Sequence).Executables, oIDList)
            Else
                ' Any executable that is not one of the three container types is cast to TaskHost
                ' so its CreationName can be compared with the two task-type constants.
                sCreationName = CType(oExecutable, DtsRuntime.TaskHost).CreationName.ToString()
                If sCreationName.Equals(cs_dtsExecutePackageTask) Or sCreationName.Equals(cs_dtsExecuteDTS2000PackageTask) Then
                    ' Cast the Executable back to a TaskHost Object
                    oTaskHost = CType(oExecutable, DtsRuntime.TaskHost)
                    ' Add an IDList Entry for this Task
                    oIDList.Add(oTaskHost.Properties(cs_ID).GetValue(oTaskHost).ToString())
                End If
            End If
        Next
        ' Returns the same list that was passed in or created at the top-level call.
        Return oIDList
    End Function

    ''' <summary>
    ''' Creates a new executable of the requested kind inside the given container, sets its name and
    ''' description, and returns it.
    ''' </summary>
    Public Function AddSSISTask(ByVal iTaskType As WrapperGlobalDef.enumSSISTaskType, _
                                ByVal oDtsContainer As DtsRuntime.DtsContainer, _
                                ByVal sName As String, _
                                Optional ByVal sDescription As String = "") As DtsRuntime.Executable

        ' The task type is turned into the creation moniker that Executables.Add expects.
        Dim sMoniker As String = GetSSISMonikerFromTaskType(iTaskType)
        Dim oExecutable As DtsRuntime.Executable
        Dim oTaskHost As DtsRuntime.TaskHost
        Dim oPackage As DtsRuntime.Package
        Dim oSequence As DtsRuntime.Sequence
        Dim oForEachLoop As DtsRuntime.ForEachLoop
        Dim oForLoop As DtsRuntime.ForLoop
        Dim oEventHandler As DtsRuntime.DtsEventHandler

        ' Each container type has its own Executables collection, so the runtime type is tested to
        ' choose which Add to call.
        If TypeOf oDtsContainer Is DtsRuntime.Package Then
            oPackage = CType(oDtsContainer, DtsRuntime.Package)
            oExecutable = oPackage.Executables.Add(sMoniker)
        ElseIf TypeOf oDtsContainer Is DtsRuntime.Sequence Then
            oSequence = CType(oDtsContainer, DtsRuntime.Sequence)
            oExecutable = oSequence.Executables.Add(sMoniker)
        ElseIf TypeOf oDtsContainer Is DtsRuntime.ForEachLoop Then
            oForEachLoop = CType(oDtsContainer, DtsRuntime.ForEachLoop)
            oExecutable = oForEachLoop.Executables.Add(sMoniker)
        ElseIf TypeOf oDtsContainer Is DtsRuntime.ForLoop Then
            oForLoop = CType(oDtsContainer, DtsRuntime.ForLoop)
            oExecutable = oForLoop.Executables.Add(sMoniker)
        ElseIf TypeOf oDtsContainer Is DtsRuntime.DtsEventHandler Then
            oEventHandler = CType(oDtsContainer, DtsRuntime.DtsEventHandler)
            oExecutable = oEventHandler.Executables.Add(sMoniker)
        Else
            ' Any container not matched above is cast to Package. A type that is not a Package
            ' will raise an invalid cast exception here.
            Dim oPackageInRecursion As DtsRuntime.Package = CType(oDtsContainer, DtsRuntime.Package)
            oExecutable = oPackageInRecursion.Executables.Add(sMoniker)
        End If

        ' Setting the name and description is wrapped so that a failure there is shown in a
        ' message box rather than thrown. The executable has already been added and is still
        ' returned.
        Try

            ' Some Tasks don't natively cast to execute Tasks, so we need a method of differentiating between
            ' ExecuteSQLTasks, ExecutePackageTasks ExecuteDTS2000PackageTasks, ForEachLoops & FILE Tasks
            Select Case iTaskType
                Case WrapperGlobalDef.enumSSISTaskType.SequenceContainer 'Sequence
                    oSequence = CType(oExecutable, DtsRuntime.Sequence)
                    oSequence.Name = (sName)
                    oSequence.Description = (sDescription)
                Case WrapperGlobalDef.enumSSISTaskType.SequenceContainer 'Event Handler
                    oSequence = CType(oExecutable, DtsRuntime.Sequence)
                    oSequence.Name = (sName)
                    oSequence.Description = (sDescription)
                Case WrapperGlobalDef.enumSSISTaskType.SequenceContainer 'Event Handler
                    oSequence = CType(oExecutable, DtsRuntime.Sequence)
                    oSequence.Name = (sName)
                    oSequence.Description = (sDescription)
                Case Else
                    ' Tasks are wrapped in a TaskHost, so their name and description are set
                    ' through its property collection rather than directly.
                    oTaskHost = CType(oExecutable, DtsRuntime.TaskHost)
                    oTaskHost.Properties(cs_Name).SetValue(oTaskHost, sName)
                    oTaskHost.Properties(cs_Description).SetValue(oTaskHost, sDescription)
            End Select

        Catch objError As Exception
            'Report This Error
            MessageBox.Show(objError.Message)
        End Try
        ' Return The MSDN Oject Should They Need It.
        Return oExecutable
    End Function
#End Region

#Region "Add Component"
    '================================================================
    'PURPOSE: Adds a custom Component
    'OUTPUT: Oject pointer to the compnent itself
    'PARAMETERS:
    '----ComponentClassID = The Path to the guid of the clas (ie: "{BCE5AA90-D4B6-46B6-A56A-86E6C735A53F}")
    '----Name = The name that you want it to do into the Dataflow.  ie: "Source File"
    '================================================================
    Public Function AddComponent(ByVal oDataFlow As DTSPipelineWrap.MainPipe, ByVal ComponentClassID As String, ByVal Name As String, Optional ByVal Description As String = "", Optional ByRef oInstance As DTSPipelineWrap.CManagedComponentWrapper = Nothing) As DTSPipelineWrap.IDTSComponentMetaData100
        ' The component is created in the data flow's component collection before it is
        ' configured. ComponentClassID must be set before Instantiate so that the right
        ' design-time instance is created.
        Dim oComponent As DTSPipelineWrap.IDTSComponentMetaData100
        oComponent = oDataFlow.ComponentMetaDataCollection.New()

        'Set the general information.
        oComponent.ComponentClassID = ComponentClassID
        ' The design-time instance is handed back through oInstance, so the caller can go on
        ' configuring the component.
        oInstance = oComponent.Instantiate()
        oInstance.ProvideComponentProperties()
        ' Name and Description are set after ProvideComponentProperties, so the caller's values
        ' are the ones that remain.
        oComponent.Name = Name
        oComponent.Description = Description

        Return oComponent
    End Function
#End Region

#Region "Get Files For FTP"
    ''' <summary>
    ''' Turns a semicolon-separated list into full file names. The list is read in groups of three:
    ''' a quoted file name, a quoted destination path or cs_NoPath, and a third item that is
    ''' skipped.
    ''' </summary>
    Public Function GetFilesForFTPTask(ByVal sFiles As String, ByVal IsFtpTask As Boolean) As ArrayList
        '    // Get the multiple source filenames for the local and remote files
        'Fulll Path Example: "Machine1\Documents\testfile.xls";"Machine1\Testfile"
        '\\Machine1\Documents\testfile" 
        Dim str As String = sFiles
        Dim oArrayList As ArrayList
        ' Example: the text "a.txt";"\dir\";x splits into three items. The first is "a.txt" with
        ' its quotes, the second is "\dir\" with its quotes, and the third is x.
        Dim arr As String() = str.Split(New Char() {";"c})
        Dim s As Integer
        Dim strFileName As String
        Dim strDestPath As String

        '   //enum FTP COMMAND: EXECCMDDETAIL->FilePath, DestFilepath=
        oArrayList = New ArrayList
        s = 0
        ' The loop runs only while an item at s+1 exists, so a trailing group with a file name but
        ' no path item is ignored.
        While s < arr.Length - 1
            'strFIleName="FileName1"
            strFileName = arr(s)
            ' Drops the first and last character, which strips the surrounding quotes. Each file
            ' item must therefore be at least two characters long, or Substring throws.
            strFileName = strFileName.Substring(1, strFileName.Length - 2)

            'DestFilepath = "\\Machine\Files\"
            If Not arr(s + 1).Equals(cs_NoPath) Then
                strDestPath = arr(s + 1)
                ' For FTP tasks, backslashes become forward slashes before the quotes are
                ' stripped. In the example this gives "/dir/", then /dir/, and the result is
                ' /dir/a.txt.
                If IsFtpTask Then strDestPath = strDestPath.Replace("\"c, "/"c)
                ' The path is joined directly in front of the file name with no separator added,
                ' so any separator must already be part of the path.
                strFileName = strDestPath.Substring(1, strDestPath.Length - 2) & strFileName
            End If

            oArrayList.Add(strFileName)

            ' Steps over the third item in each group.
            s += 3
        End While

        Return oArrayList
    End Function
#End Region

#Region "SetConnectionProperty"
    '//5/6/2005
    Public Sub SetConectionProperty(ByVal oConnMgr As DtsRuntime.ConnectionManager, _
                ByVal oPropName As String, ByVal oValue As Object, Optional ByVal bCaseSensitive As Boolean = False)
        ' The connection manager is both the object whose values are set and the source of its
        ' property collection.
        SetDtsProperty(oConnMgr, oConnMgr.Properties, oPropName, oValue, bCaseSensitive)
    End Sub
#End Region

#Region "GetConnectionProperty"
    '//5/6/2005
    Public Function GetConnectionProperty(ByVal oConnMgr As DtsRuntime.ConnectionManager, ByVal oPropName As String, Optional ByVal bCaseSensitive As Boolean = False) As Object
        ' Delegates to GetDtsProperty, passing the connection manager as both the provider and the
        ' source of the property collection.
        Return GetDtsProperty(oConnMgr, oConnMgr.Properties, oPropName, bCaseSensitive)
    End Function
#End Region
#Region "GetDtsProperty"
    '//////////////////////////////////////////////////////////////////
    '// Method for getting DTS Task Property
    '//////////////////////////////////////////////////////////////////
    Public Function GetDtsProperty(ByVal oDtsObject As DtsRuntime.IDTSPropertiesProvider, ByVal oDtsProperties As DtsRuntime.DtsProperties, _
                ByVal oPropName As String, Optional ByVal bCaseSensitive As Boolean = False) As Object
        ' A case-sensitive lookup goes straight to the collection by name. Reading the value is
        ' not wrapped in a Try here, so any error reaches the caller.
        If bCaseSensitive Then
            Return oDtsProperties.Item(oPropName).GetValue(oDtsObject)
        Else
            Dim oProp As DtsRuntime.DtsProperty
            Dim oEntryEnum As DtsRuntime.PropertyEnumerator = oDtsProperties.GetEnumerator
            While oEntryEnum.MoveNext
                oProp = oEntryEnum.Current
                ' Names are compared after upper-casing both sides. For example, "servername"
                ' matches a property named "ServerName".
                If String.Compare(oProp.Name.ToUpper(), oPropName.ToUpper(), False) = 0 Then
                    ' A matching property that cannot be read is skipped and the scan goes on. The
                    ' method returns Nothing if no readable match is found.
                    If oProp.CanRead Then
                        'Try and Get the Propertyv Value
                        Try
                            Return oProp.GetValue(oDtsObject)
                        Catch ex As System.Exception
                            ' A read that throws is reported as Nothing, so the caller cannot tell
                            ' a failed read from a missing property.
                            Return Nothing
                        End Try
                    End If
                End If
            End While
        End If
        ' Reached when the case-insensitive scan finds no readable matching property.
        Return Nothing
    End Function
#End Region

#Region "SetDtsProperty"
    '//////////////////////////////////////////////////////////////////
    '// Method for seting DTS Task Property
    '//////////////////////////////////////////////////////////////////
    Public Sub SetDtsProperty(ByVal oDtsObject As DtsRuntime.IDTSPropertiesProvider, ByVal oDtsProperties As DtsRuntime.DtsProperties, _
        ByVal oPropName As String, ByVal oValue As Object, Optional ByVal bCaseSensitive As Boolean = False)
        '//Converted 12/7/2004

        If bCaseSensitive Then
            ' The value is converted to String before it is stored, on both the case-sensitive and
            ' the case-insensitive path.
            oDtsProperties.Item(oPropName).SetValue(oDtsObject, CType(oValue, String))
        Else
            Dim oProp As DtsRuntime.DtsProperty
            Dim oEntryEnum As DtsRuntime.PropertyEnumerator = oDtsProperties.GetEnumerator
            While oEntryEnum.MoveNext
                oProp = oEntryEnum.Current
                ' Uses the same upper-cased name comparison as GetDtsProperty.
                If String.Compare(oProp.Name.ToUpper(), oPropName.ToUpper(), False) = 0 Then
                    If oProp.CanWrite Then
                        oProp.SetValue(oDtsObject, CType(oValue, String))
                    End If
                    ' Stops at the first name match even if the property is read-only. In that
                    ' case nothing is written and no error is raised.
                    Return
                End If
            End While
        End If
    End Sub
#End Region

#Region "Do Data Flows Need Data Conversion?"
    'PURPOSE: FUnction to take in the datatypes of both the source columne type and the desitination column types
    ' and return true if the source and dest are either convertable automatically or if a manual datatype conversion
    ' is going to be needed
    Public Function DataConversionNeeded(ByVal dt1 As DtsRuntime.Wrapper.DataType, ByVal dt2 As DtsRuntime.Wrapper.DataType, Optional ByRef sConversionWarning As String = "") As Boolean
        ' In VB, And binds more tightly than Or, so each line is one pair of types. A string or
        ' wide string going to DT_BOOL only sets the warning text; it does not make the result
        ' True.
        If dt1 = DtsRuntime.Wrapper.DataType.DT_STR And dt2 = DtsRuntime.Wrapper.DataType.DT_BOOL Or _
           dt1 = DtsRuntime.Wrapper.DataType.DT_WSTR And dt2 = DtsRuntime.Wrapper.DataType.DT_BOOL Then
            sConversionWarning = cs_BoolConversionWarning
        End If

        'DT_STR VS All unicode values
        If dt1 = DtsRuntime.Wrapper.DataType.DT_STR And dt2 = DtsRuntime.Wrapper.DataType.DT_WSTR Or _
           dt1 = DtsRuntime.Wrapper.DataType.DT_STR And dt2 = DtsRuntime.Wrapper.DataType.DT_TEXT Or _
           dt1 = DtsRuntime.Wrapper.DataType.DT_STR And dt2 = DtsRuntime.Wrapper.DataType.DT_NTEXT Or _
           dt1 = DtsRuntime.Wrapper.DataType.DT_WSTR And dt2 = DtsRuntime.Wrapper.DataType.DT_STR Or _
           dt1 = DtsRuntime.Wrapper.DataType.DT_WSTR And dt2 = DtsRuntime.Wrapper.DataType.DT_TEXT Or _
           dt1 = DtsRuntime.Wrapper.DataType.DT_WSTR And dt2 = DtsRuntime.Wrapper.DataType.DT_NTEXT Or _
           dt1 = DtsRuntime.Wrapper.DataType.DT_TEXT And dt2 = DtsRuntime.Wrapper.DataType.DT_STR Or _
           dt1 = DtsRuntime.Wrapper.DataType.DT_TEXT And dt2 = DtsRuntime.Wrapper.DataType.DT_WSTR Or _
           dt1 = DtsRuntime.Wrapper.DataType.DT_TEXT And dt2 = DtsRuntime.Wrapper.DataType.DT_NTEXT Or _
           dt1 = DtsRuntime.Wrapper.DataType.DT_NTEXT And dt2 = DtsRuntime.Wrapper.DataType.DT_TEXT Or _
           dt1 = DtsRuntime.Wrapper.DataType.DT_NTEXT And dt2 = DtsRuntime.Wrapper.DataType.DT_STR Or _
           dt1 = DtsRuntime.Wrapper.DataType.DT_NTEXT And dt2 = DtsRuntime.Wrapper.DataType.DT_WSTR Then
            ' True only for the twelve listed ordered pairs among DT_STR, DT_WSTR, DT_TEXT and
            ' DT_NTEXT. For example, DT_STR to DT_WSTR gives True, DT_WSTR to DT_WSTR gives False,
            ' and DT_STR to DT_BOOL gives False with the warning set.
            Return True
        Else
            Return False
        End If
    End Function
#End Region

#Region "Data Transformations"
    ''' <summary>
    ''' Turns a fast-load flag value into three booleans by comparing it with each exact combination
    ''' of KeepNulls, CheckConstraints and TableLock. A value that also carries any other flag
    ''' matches none of these combinations.
    ''' </summary>
    Public Sub fnGetFastLoadOptions(ByVal p_objFastLoadOptions As DTS.DTSFastLoadOptions, _
                ByRef p_blnCheckConstraints As Boolean, _
                ByRef p_blnKeepNulls As Boolean, _
                ByRef p_blnTableLock As Boolean)
        ' Purpose: This section Calculates the FastLoadOptions Selected in the DTS.
        ' if fast load is turned off there will be no fast load options set, so make
        ' sure you check the DTS WizOptions.DataPumpFastLoad = True before checking
        ' for which additional options there are selected.

        'Fast Load was ON, so we'll turn these options ON as Determiend by the FastLoadOptions
        ' Rehash the options selected into a True/False boolean data type

        If p_objFastLoadOptions = DTS.DTSFastLoadOptions.DTSFastLoad_KeepNulls Then
            p_blnCheckConstraints = False
            p_blnKeepNulls = True
            p_blnTableLock = False
        ElseIf p_objFastLoadOptions = DTS.DTSFastLoadOptions.DTSFastLoad_CheckConstraints Then
            p_blnCheckConstraints = True
            p_blnKeepNulls = False
            p_blnTableLock = False
        ElseIf p_objFastLoadOptions = (DTS.DTSFastLoadOptions.DTSFastLoad_KeepNulls Or _
                    DTS.DTSFastLoadOptions.DTSFastLoad_CheckConstraints) Then
            p_blnCheckConstraints = True
            p_blnKeepNulls = True
            p_blnTableLock = False
        ElseIf p_objFastLoadOptions = DTS.DTSFastLoadOptions.DTSFastLoad_TableLock Then
            p_blnCheckConstraints = False
            p_blnKeepNulls = False
            p_blnTableLock = True
        ElseIf p_objFastLoadOptions = (DTS.DTSFastLoadOptions.DTSFastLoad_KeepNulls Or _
                    DTS.DTSFastLoadOptions.DTSFastLoad_TableLock) Then
            p_blnCheckConstraints = False
            p_blnKeepNulls = True
            p_blnTableLock = True
        ElseIf p_objFastLoadOptions = (DTS.DTSFastLoadOptions.DTSFastLoad_CheckConstraints Or _
                    DTS.DTSFastLoadOptions.DTSFastLoad_TableLock) Then
            p_blnCheckConstraints = True
            p_blnKeepNulls = False
            p_blnTableLock = True
        ElseIf p_objFastLoadOptions = (DTS.DTSFastLoadOptions.DTSFastLoad_KeepNulls Or _
                    DTS.DTSFastLoadOptions.DTSFastLoad_CheckConstraints Or _
                    DTS.DTSFastLoadOptions.DTSFastLoad_TableLock) Then
            p_blnCheckConstraints = True
            p_blnKeepNulls = True
            p_blnTableLock = True
        Else
            'NOTHING SELECTED.
            p_blnCheckConstraints = False
            ' Any value not equal to one of the seven combinations, including one with other flags
            ' set, leaves all three outputs False.
            p_blnKeepNulls = False
            p_blnTableLock = False
        End If

    End Sub
#End Region

End Module
