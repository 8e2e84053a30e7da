' Helpers for building and inspecting SSIS packages. They read and set properties or expressions
' on tasks and containers, classify pipeline data types and map connection kinds to connection
' type strings. They also clean up variable names and generate, build and save Script task code.
' Property access goes through GetTaskProperty and AddLogEntry. Both pick the runtime type to cast
' to by matching the executable's Description against the known text for each container kind, so
' the two must stay in step when a new kind is added.
Imports System.Text
Imports Microsoft.SqlServer.Dts.Runtime
Imports Microsoft.SqlServer.Dts.Pipeline.Wrapper
Imports ZENMEFEN.Common.WrapperGlobalDef
Imports DtsWrapper = Microsoft.SqlServer.Dts.Runtime.Wrapper

Partial Public Module SSISHelper

    ''' <summary>
    ''' Walks only the direct children of the collection, not nested containers, and returns each
    ''' child's SSISIDS property value in enumeration order; an empty collection gives an empty
    ''' list.
    ''' </summary>
    Public Function GetIDListOfContainerTasks(ByVal oExecutables As Executables) As ArrayList
        Dim oReturn As New ArrayList
        Dim exeChildTask As Executable
        Dim oExe As ExecutableEnumerator
        oExe = oExecutables.GetEnumerator
        Do While (oExe.MoveNext())
            exeChildTask = oExe.Current
            ' GetTaskProperty is called with only two arguments, so the task type and type name it
            ' can hand back are discarded here.
            oReturn.Add(GetTaskProperty(exeChildTask, SSISIDS))
        Loop
        Return oReturn
    End Function

    ''' <summary>
    ''' Strips a name down to letters, digits and the allowed character from resources, and prefixes
    ''' that character when the first kept character is numeric; for example "9x" becomes the
    ''' allowed character followed by "9x".
    ''' </summary>
    Public Function GetSSISVariableName(ByVal sVarName As String) As String
        Dim c As Char, sRet As String
        Dim cs() As Char
        Dim iCharCnt As Integer = 0
        Dim iConvertedCharCnt As Integer = 0
        sRet = ""
        ' Nothing is passed straight back, so callers get Nothing rather than the default name for
        ' a null input.
        If sVarName Is Nothing Then Return sVarName
        cs = sVarName.ToCharArray
        For Each c In cs
            iCharCnt += 1
            ' The counter below counts only kept characters, so a dropped leading character does
            ' not stop the numeric-prefix check from applying to the first character that
            ' survives.
            If Char.IsLetterOrDigit(c) Or c = My.Resources.strSSISVariableDefaultAllowedChars Then
                iConvertedCharCnt += 1
                ' Only the first kept character is tested; a digit later in the name is copied
                ' unchanged.
                If (iConvertedCharCnt <= 1) AndAlso (Char.IsNumber(c)) Then
                    sRet = sRet & My.Resources.strSSISVariableDefaultAllowedChars & c
                Else
                    sRet = sRet & c
                End If
            Else
                sRet = sRet & ""
            End If
        Next
        ' An empty input, or one where every character was dropped, falls back to the default
        ' variable name from resources.
        If sRet = vbNullString Then sRet = My.Resources.strSSISVariableDefaultName
        Return sRet
    End Function

    ''' <summary>
    ''' The four Is…DTSType checks below are disjoint groupings of the pipeline data types; any type
    ''' not listed, such as DT_BYTES, gives False in all four.
    ''' </summary>
    Public Function IsNumericDTSType(ByVal dt As DtsWrapper.DataType) As Boolean
        Select Case dt
            Case DtsWrapper.DataType.DT_I1, DtsWrapper.DataType.DT_UI1, _
                    DtsWrapper.DataType.DT_I2, DtsWrapper.DataType.DT_UI2, _
                    DtsWrapper.DataType.DT_I4, DtsWrapper.DataType.DT_UI4, _
                   DtsWrapper.DataType.DT_I8, DtsWrapper.DataType.DT_UI8, _
                    DtsWrapper.DataType.DT_R4, DtsWrapper.DataType.DT_R8, _
                    DtsWrapper.DataType.DT_NUMERIC, DtsWrapper.DataType.DT_DECIMAL, _
                    DtsWrapper.DataType.DT_CY
                Return True
        End Select
        Return False
    End Function
    Public Function IsStringDTSType(ByVal dt As DtsWrapper.DataType) As Boolean
        Select Case dt
            Case DtsWrapper.DataType.DT_WSTR, DtsWrapper.DataType.DT_STR, _
                    DtsWrapper.DataType.DT_TEXT, DtsWrapper.DataType.DT_NTEXT
                Return True
        End Select
        Return False
    End Function
    Public Function IsDateDTSType(ByVal dt As DtsWrapper.DataType) As Boolean
        Select Case dt
            Case DtsWrapper.DataType.DT_DBDATE, DtsWrapper.DataType.DT_DBTIME, _
                DtsWrapper.DataType.DT_DBTIMESTAMP, DtsWrapper.DataType.DT_DATE
                Return True
        End Select
        Return False
    End Function
    Public Function IsBoolDTSType(ByVal dt As DtsWrapper.DataType) As Boolean
        Select Case dt
            Case DtsWrapper.DataType.DT_BOOL
                Return True
        End Select
        Return False
    End Function


    ''' <summary>
    ''' Adds the designated script to the specified Script task.
    ''' </summary>
    ''' <param name="sMainCode">Code inserted into the main function of the script.</param>
    ''' <param name="sReadOnlyVariable">Comma separated list of read-only variables.</param>
    ''' <param name="sReadWriteVariable">Comma separated list of read-write variables.</param>
    Public Function AddScriptToScriptTask(ByRef oSSISTask As Executable, ByVal sMainCode As String, ByVal bAddReadWriteVariableCode As Boolean, Optional ByVal iLanguage As enumLanguage = enumLanguage.VBNET, Optional ByVal bFullCode As Boolean = False, Optional ByVal sReadOnlyVariable As String = "", Optional ByVal sReadWriteVariable As String = "", Optional ByVal sExtraMainCode As String = "", Optional ByVal sProjName As String = "", Optional ByVal sAssemblyRef1 As String = "", Optional ByVal sAssemblyRef2 As String = "", Optional ByVal sAssemblyRef3 As String = "", Optional ByVal sNameSpaceimport As String = "", Optional ByVal sCopyRights As String = "", Optional ByVal oAssemblyRefList As ArrayList = Nothing) As Integer
        Dim oTaskHost As TaskHost = CType(oSSISTask, TaskHost)
        ' TryCast yields Nothing when the host holds some other task, and the With block below
        ' then fails, so the executable must host a Script task.
        Dim oScriptTask As Microsoft.SqlServer.Dts.Tasks.ScriptTask.ScriptTask = TryCast(oTaskHost.InnerObject, Microsoft.SqlServer.Dts.Tasks.ScriptTask.ScriptTask)
        Dim iRetErrCode As Integer
        Dim sFullCode As New System.Text.StringBuilder

        Try

            ' When no project name is given, one is made from the base class name and a random
            ' number; it also becomes the entry point and the template's project name.
            If StringIsNullOrEmpty(sProjName) Then sProjName = cStrSSISScriptClassName_Base & CStr(GetRandomNumber(True))
            ' Assign the values
            With oScriptTask
                .ReadOnlyVariables = sReadOnlyVariable
                .ReadWriteVariables = sReadWriteVariable
                ' Language conversion is delegated to ParseScriptTaskLanguage; only VBNET and CS
                ' are handled explicitly in the rest of this method, and any other value takes the
                ' C# path when the engine is initialised.
                .ScriptLanguage = ParseScriptTaskLanguage(iLanguage, False)

                If iLanguage = enumLanguage.VBNET Then
                    .EntryPoint = sProjName
                ElseIf iLanguage = enumLanguage.CS Then
                    .EntryPoint = sProjName
                End If

                ' With bFullCode False the main code is wrapped in the generated template; with
                ' True, sMainCode must already be a complete code file.
                If Not bFullCode Then
                    ' Add the template functions
                    AppendScriptTask_ScriptMain(sFullCode, iLanguage, sMainCode, False, False, bAddReadWriteVariableCode, , sExtraMainCode, sProjName, sNameSpaceimport, sCopyRights)
                Else
                    sFullCode.Append(sMainCode)
                End If

                ' The engine is initialised with the task's own ScriptProjectName, not sProjName,
                ' before the code file is added; references, the build and the save all depend on
                ' this initialised project.
                If iLanguage = enumLanguage.VBNET Then
                    .ScriptingEngine.InitNewScript(ZENMEFEN.Common.WrapperGlobalDef.SCRIPT_LANG_VB, .ScriptProjectName, My.Resources.strSSISVB)
                    .ScriptingEngine.ShowDesigner(False)
                    .ScriptingEngine.AddCodeFile(cStrCodefile_VB, sFullCode.ToString)
                Else
                    .ScriptingEngine.InitNewScript(ZENMEFEN.Common.WrapperGlobalDef.SCRIPT_LANG_CS, .ScriptProjectName, My.Resources.strSSISCSharp)
                    .ScriptingEngine.ShowDesigner(False)
                    .ScriptingEngine.AddCodeFile(cStrCodefile_CS, sFullCode.ToString)
                End If

                ' Empty reference slots are skipped, so callers may fill any of the three in any
                ' combination.
                If Not StringIsNullOrEmpty(sAssemblyRef1) Then _
                   .ScriptingEngine.AddReference(sAssemblyRef1)
                If Not StringIsNullOrEmpty(sAssemblyRef2) Then _
                   .ScriptingEngine.AddReference(sAssemblyRef2)
                If Not StringIsNullOrEmpty(sAssemblyRef3) Then _
                   .ScriptingEngine.AddReference(sAssemblyRef3)
                ' Each list entry is read as a String, so the list must hold only assembly
                ' reference strings.
                If Not oAssemblyRefList Is Nothing Then
                    Dim s As String
                    For Each s In oAssemblyRefList
                        .ScriptingEngine.AddReference(s)
                    Next
                End If

                iRetErrCode = 0
                ' Build runs after every reference is added, since the generated code may depend
                ' on them.
                If Not .ScriptingEngine.Build() Then
                    iRetErrCode = ERR_SCRIPT_BUILD_FAILED
                End If
                ' The script is saved and the IDE closed even when the build fails; the caller
                ' sees the failure only through the returned ERR_SCRIPT_BUILD_FAILED, and 0 means the build
                ' succeeded.
                .ScriptingEngine.SaveScriptToStorage()

                .ScriptingEngine.CloseIDE(True)

            End With

            Return iRetErrCode
        Catch ex As System.Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Maps a connection kind to its connection type string; several driver variants share one
    ''' string, for example OLEDB_SQLNCLI10 and OLEDB_SQL both give msConnTypeOledbSql.
    ''' </summary>
    Public Function GetConnectionType(ByVal ConnType As enumConnectionType) As String
        Select Case ConnType
            Case enumConnectionType.AS_MULTIDIMENSIONAL : Return msConnTypeOlapMultiDim
            Case enumConnectionType.AS_DATAMINING : Return msConnTypeOlapDataminer
            Case enumConnectionType.ADONET_SQLNCLIENT : Return msConnTypeAdoNetSqlNcli

            Case enumConnectionType.OLEDB_MSOLAP, enumConnectionType.OLEDB_MSOLAP10 : Return msConnTypeOlapAS
            Case enumConnectionType.OLEDB_MSDAORA, enumConnectionType.OLEDB_ORAOLEDB : Return msConnTypeOlapOra

            Case enumConnectionType.OLEDB_SQLNCLI, enumConnectionType.OLEDB_SQL, enumConnectionType.OLEDB_SQLNCLI10 : Return msConnTypeOledbSql

            Case enumConnectionType.OLEDB_JET : Return msConnTypeOledbJet
            Case enumConnectionType.ODBC_SQLNCLI, enumConnectionType.ODBC_SQL : Return msConnTypeOdbc
            Case enumConnectionType.FLATFILE : Return msConnTypeFileFlat
            Case enumConnectionType.FTP : Return msConnTypeFileFtp
            Case enumConnectionType.EXCEL : Return msConnTypeFileExcel
            ' Any kind not listed, including values added to the enumeration later, falls through
            ' to the OLE DB SQL type.
            Case enumConnectionType.SMOSERVER : Return msConnTypeSmoServer
        End Select
        ' Default
        Return msConnTypeOledbSql
    End Function

    ''' <summary>
    ''' Returns the data flow pipeline inside a task host, or Nothing when the host holds another
    ''' kind of task.
    ''' </summary>
    Public Function GetDataFlowFromExec(ByVal oTaskExe As Executable) As MainPipe
        Dim oTaskHost As TaskHost = CType(oTaskExe, TaskHost)
        ' The CType above still requires the executable to be a TaskHost; passing a container such
        ' as a Sequence raises a cast error instead of returning Nothing.
        GetDataFlowFromExec = TryCast(oTaskHost.InnerObject, MainPipe)
    End Function

    Public Function IsTaskFoundInEventHandler(ByVal oSSISPackage As Package, ByVal EventHandlerName As String, ByVal TaskName As String) As Boolean
        Try
            ' Any exception from the handler lookup or the search is reported as False, so a
            ' caller cannot tell a failed lookup from a task that is simply absent.
            Return (TaskAlreadyExecuted(oSSISPackage.EventHandlers(EventHandlerName).Executables, TaskName))
        Catch ex As System.Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Reads one named property from a task or container and also returns its task type id and
    ''' display name through the ByRef arguments. Dispatch relies on the executable's Description
    ''' matching the text for its kind, and anything unmatched is treated as a TaskHost. Each branch
    ''' casts to the matching runtime type so that Properties.Item and GetValue receive the right
    ''' object.
    ''' </summary>
    Public Function GetTaskProperty(ByVal oExe As Executable, ByVal sProperty As String, _
                           Optional ByRef bRetTaskType As enumSSISTaskType = Nothing, _
                           Optional ByRef bRetTaskTypeName As String = "") As Object
        Dim oDTSTask As TaskHost, ofel As ForEachLoop, offl As ForLoop, oSeq As Sequence
        ' Containers are checked first because they are not TaskHost objects and would fail the
        ' TaskHost cast used by the later branches.
        If StringEquals(oExe.Description, GetSSISDescription(enumSSISTaskType.ForEachLoopContainer)) Then
            bRetTaskType = GetTaskObjectId(CType(oExe, ForEachLoop))
            bRetTaskTypeName = ZENMEFEN.SSISCommon.TaskHelper.GetTaskNameFromTaskType(bRetTaskType, True)
            ofel = CType(oExe, ForEachLoop)
            Return ofel.Properties.Item(sProperty).GetValue(ofel)

        ElseIf StringEquals(oExe.Description, GetSSISDescription(enumSSISTaskType.ForLoop)) Then
            bRetTaskType = GetTaskObjectId(CType(oExe, ForLoop))
            bRetTaskTypeName = ZENMEFEN.SSISCommon.TaskHelper.GetTaskNameFromTaskType(bRetTaskType, True)
            offl = CType(oExe, ForLoop)
            Return offl.Properties.Item(sProperty).GetValue(offl)

        ElseIf StringEquals(oExe.Description, GetSSISDescription(enumSSISTaskType.SequenceContainer)) Then
            bRetTaskType = GetTaskObjectId(CType(oExe, Sequence))
            bRetTaskTypeName = ZENMEFEN.SSISCommon.TaskHelper.GetTaskNameFromTaskType(bRetTaskType, True)
            oSeq = CType(oExe, Sequence)
            Return oSeq.Properties.Item(sProperty).GetValue(oSeq)

        ElseIf StringEquals(oExe.Description, ZENMEFEN.SSISCommon.TaskHelper.GetTaskNameFromTaskType(enumSSISTaskType.SQLTask)) OrElse StringEquals(oExe.Description, My.Resources.strExecuteTSqlTask) OrElse StringEquals(oExe.Description, My.Resources.strDescScriptTask_97) Then
            bRetTaskType = GetTaskObjectId(CType(oExe, TaskHost))
            bRetTaskTypeName = ZENMEFEN.SSISCommon.TaskHelper.GetTaskNameFromTaskType(bRetTaskType, True)
            oDTSTask = CType(oExe, TaskHost)
            Return oDTSTask.Properties.Item(sProperty).GetValue(oDTSTask)
        Else
            bRetTaskType = GetTaskObjectId(CType(oExe, TaskHost))
            bRetTaskTypeName = ZENMEFEN.SSISCommon.TaskHelper.GetTaskNameFromTaskType(bRetTaskType, True)
            oDTSTask = CType(oExe, TaskHost)
            Return oDTSTask.Properties.Item(sProperty).GetValue(oDTSTask)
        End If
    End Function
    ''' <summary>
    ''' Sets a property by name; the value is turned into a string by GetValueToString before it is
    ''' assigned.
    ''' </summary>
    Public Sub SetTaskProperty(ByVal oExe As Executable, ByVal sName As String, ByVal oValue As Object)
        AddLogEntry(oExe, sName, oValue, My.Resources.str_PropertyAdded)
    End Sub
    ''' <summary>
    ''' Sets a property expression by name; the resource string passed along is what makes
    ''' AddLogEntry call SetExpression instead of assigning the property.
    ''' </summary>
    Public Sub SetTaskExpression(ByVal oExe As Executable, ByVal sName As String, ByVal oValue As Object)
        AddLogEntry(oExe, sName, oValue, My.Resources.str_ExpressionAdded)
    End Sub
    ''' <summary>
    ''' Shared worker for the two setters above: it dispatches on Description exactly as
    ''' GetTaskProperty does, then either sets an expression or assigns a property value. Any sType
    ''' other than the expression-added resource string assigns the property.
    ''' </summary>
    Private Sub AddLogEntry(ByVal oExe As Executable, ByVal sName As String, ByVal oValue As Object, ByVal sType As String)
        Dim oDTSTask As TaskHost, ofel As ForEachLoop, offl As ForLoop, oSeq As Sequence
        If StringEquals(oExe.Description, GetSSISDescription(enumSSISTaskType.ForEachLoopContainer)) Then
            ofel = CType(oExe, ForEachLoop)
            ' SetExpression stores the string as an expression to be evaluated later, while the
            ' other branch writes the converted string directly as the property value.
            If sType = My.Resources.str_ExpressionAdded Then
                ofel.SetExpression(sName, GetValueToString(oValue))
            Else
                ofel.Properties.Item(sName).SetValue(ofel, GetValueToString(oValue))
            End If
        ElseIf StringEquals(oExe.Description, GetSSISDescription(enumSSISTaskType.ForLoop)) Then
            offl = CType(oExe, ForLoop)
            If sType = My.Resources.str_ExpressionAdded Then
                offl.SetExpression(sName, GetValueToString(oValue))
            Else
                offl.Properties.Item(sName).SetValue(offl, GetValueToString(oValue))
            End If
        ElseIf StringEquals(oExe.Description, GetSSISDescription(enumSSISTaskType.SequenceContainer)) Then
            oSeq = CType(oExe, Sequence)
            If sType = My.Resources.str_ExpressionAdded Then
                oSeq.SetExpression(sName, GetValueToString(oValue))
            Else
                oSeq.Properties.Item(sName).SetValue(oSeq, GetValueToString(oValue))
            End If
        ElseIf StringEquals(oExe.Description, ZENMEFEN.SSISCommon.TaskHelper.GetTaskNameFromTaskType(enumSSISTaskType.SQLTask)) OrElse StringEquals(oExe.Description, My.Resources.strExecuteTSqlTask) OrElse StringEquals(oExe.Description, My.Resources.strDescScriptTask_97) Then
            oDTSTask = CType(oExe, TaskHost)
            If sType = My.Resources.str_ExpressionAdded Then
                oDTSTask.SetExpression(sName, GetValueToString(oValue))
            Else
                oDTSTask.Properties.Item(sName).SetValue(oDTSTask, GetValueToString(oValue))
            End If
        Else
            oDTSTask = CType(oExe, TaskHost)
            If sType = My.Resources.str_ExpressionAdded Then
                oDTSTask.SetExpression(sName, GetValueToString(oValue))
            Else
                oDTSTask.Properties.Item(sName).SetValue(oDTSTask, GetValueToString(oValue))
            End If
        End If
    End Sub


    ''' <summary>
    ''' Append some common Script Task code after the provided main code.  Comments marking
    ''' the location of the appended code will be added.
    ''' </summary>
    ''' <remarks>This sub expects that the original empty SSIS Script_Main function
    ''' is in the sCodeBehind StringBuilder.</remarks>
    Public Sub AppendScriptTask_ScriptMain(ByRef sbCode As System.Text.StringBuilder, _
            ByVal iLanguage As enumLanguage, _
            ByVal sInsertCode As String, _
            ByVal bDynamicPropSupport As Boolean, _
            ByVal bExecPackageSupport As Boolean, _
            Optional ByVal bAddReadWriteVariableFunctions As Boolean = False, Optional ByVal bForScriptComponent As Boolean = False, _
            Optional ByVal sExtraMainCode As String = "", Optional ByVal sProjectName As String = "", Optional ByVal sNameSpaceimport As String = "", Optional ByVal sCopyRights As String = "")

        ' For Script tasks the work goes to the language-specific builders, and a language other
        ' than VBNET or CS appends nothing to sbCode.
        If Not bForScriptComponent Then
            If iLanguage = enumLanguage.VBNET Then
                AppendScriptTask_ScriptMainVB(sbCode, sInsertCode, bDynamicPropSupport, bExecPackageSupport, bAddReadWriteVariableFunctions, sProjectName, sExtraMainCode, sNameSpaceimport, sCopyRights)

            ElseIf iLanguage = enumLanguage.CS Then
                AppendScriptTask_ScriptMainCSharp(sbCode, sInsertCode, bDynamicPropSupport, bExecPackageSupport, bAddReadWriteVariableFunctions, sProjectName, sExtraMainCode, sNameSpaceimport, sCopyRights)

            End If
        Else
            If iLanguage = enumLanguage.VBNET Then
                sbCode.Append(My.Resources.cstrTemplateScriptTaskVB.Replace(PLACEHOLDER_SCRIPT_CODE, sInsertCode).Replace(PLACEHOLDER_EXTRASCRIPT_CODE, sExtraMainCode))

            Else
                ' Every language other than VBNET gets the C# template on this path.
                sbCode.Append(My.Resources.cstrTemplateScriptTaskCSharp.Replace(PLACEHOLDER_SCRIPT_CODE, sInsertCode).Replace(PLACEHOLDER_EXTRASCRIPT_CODE, sExtraMainCode))
            End If
        End If
    End Sub

End Module
