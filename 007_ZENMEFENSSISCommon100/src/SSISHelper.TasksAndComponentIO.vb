' Helpers for building and inspecting SSIS packages: they find component inputs and outputs in
' data flow metadata, add Script Tasks and Execute SQL Tasks to an Executables collection,
' assemble Script Task source text from module-level string fragments, and check whether a legacy
' DTS package needs a password. Most functions stand alone and share only module constants such as
' the PROGID values and the code fragments. AppendScriptTask_MainCode calls GetScript_ReadVariable
' and GetScript_WriteVariable to add helper functions to the generated code. AddScriptTask names
' the new task and sets its variable lists before handing the task to AddScriptToScriptTask.
#Region "Imports"

Imports System
Imports System.Collections.Generic
Imports System.Text
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic

Imports Microsoft.SqlServer.Dts.Runtime
Imports Microsoft.SqlServer.Dts.Tasks.ScriptTask
Imports Microsoft.SqlServer.Dts.Tasks.ExecuteSQLTask
Imports Microsoft.SqlServer.Dts.Pipeline.Wrapper
Imports Microsoft.SqlServer.Dts.Runtime.Design
Imports System.Windows.Forms
Imports ZENMEFEN.Common
Imports ZENMEFEN.Common.WrapperGlobalDef
Imports System.ComponentModel
Imports System.Drawing
#End Region

Partial Public Module SSISHelper
#Region "Public Functions/Subs"

    ''' <summary>
    ''' Keeps only the last two dot-separated parts of the input. For example "srv.db.dbo.Tbl" gives
    ''' "dbo.Tbl", "db.dbo.Tbl" gives "dbo.Tbl", "dbo.Tbl" stays "dbo.Tbl", and text without a dot
    ''' comes back unchanged. Every dot counts, including dots inside brackets or query text.
    ''' </summary>
    Public Function fnRemoveDBNameFromDBNameOwnerNameTableNameFormat(ByVal l_strTablenameOrSQLQuery As String) As String
        Dim iPos As Integer
        Dim strTable As String
        Dim strOwnerDbName As String
        Dim strDBname As String

        If (InStr(l_strTablenameOrSQLQuery, ".") > 0) Then
            ' Find out last occurence of "."
            iPos = InStrRev(l_strTablenameOrSQLQuery, ".")
            ' Everything after the last dot is taken as the table part.
            strTable = Mid$(l_strTablenameOrSQLQuery, iPos + 1)
            ' Everything before the last dot; for "db.dbo.Tbl" this is "db.dbo".
            strOwnerDbName = Left$(l_strTablenameOrSQLQuery, InStrRev(l_strTablenameOrSQLQuery, ".") - 1)
            If (InStr(strOwnerDbName, ".") > 0) Then
                ' When the prefix holds more dots, only its final segment is kept, so "db.dbo"
                ' becomes "dbo".
                strDBname = Mid$(strOwnerDbName, InStrRev(strOwnerDbName, ".") + 1)
            Else
                ' A prefix with no dot is used whole, so a two-part name is rebuilt unchanged.
                strDBname = strOwnerDbName
            End If
            l_strTablenameOrSQLQuery = strDBname & "." & strTable
        End If
        Return (l_strTablenameOrSQLQuery)
    End Function

    ''' <summary>
    ''' Walks the component's outputs in collection order and returns the first one flagged as an
    ''' error output. Returns Nothing when the component is Nothing or has no error output.
    ''' </summary>
    Public Function GetErrorCollection(ByVal oComponent As IDTSComponentMetaData100) As Microsoft.SqlServer.Dts.Pipeline.Wrapper.IDTSOutput100
        ' get the "Error Output"
        Dim oOutput As Microsoft.SqlServer.Dts.Pipeline.Wrapper.IDTSOutput100
        If Not oComponent Is Nothing Then
            Dim oColl As IEnumerator
            Try
                oColl = oComponent.OutputCollection.GetEnumerator()
                While oColl.MoveNext
                    oOutput = CType(oColl.Current(), IDTSOutput100)
                    'Find the output with "Is Error Output = true"
                    If oOutput.IsErrorOut = True Then
                        Return oOutput
                    End If
                End While
            Finally
                ' TypeOf on Nothing is False, so a null enumerator falls into the empty branch.
                ' Only an enumerator that implements IDisposable is disposed.
                If Not TypeOf oColl Is IDisposable OrElse oColl Is Nothing Then
                Else
                    CType(oColl, IDisposable).Dispose()
                End If
            End Try
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Returns the first output that is not an error output. When bDontReturnAttachedOutput is
    ''' True, attached outputs are also skipped, so the result is the first free non-error output.
    ''' Returns Nothing if no output passes the filter.
    ''' </summary>
    Public Function GetOutputCollection(ByVal oComponent As IDTSComponentMetaData100, Optional ByVal bDontReturnAttachedOutput As Boolean = False) As Microsoft.SqlServer.Dts.Pipeline.Wrapper.IDTSOutput100
        ' return first output collection item not pointing to an input
        Dim oOutput As Microsoft.SqlServer.Dts.Pipeline.Wrapper.IDTSOutput100
        If Not oComponent Is Nothing Then
            Dim oColl As IEnumerator
            Try
                oColl = oComponent.OutputCollection.GetEnumerator()
                While oColl.MoveNext
                    oOutput = CType(oColl.Current(), IDTSOutput100)
                    If Not oOutput.IsErrorOut Then
                        ' With the default False, the first non-error output is returned whether
                        ' or not it is attached.
                        If Not bDontReturnAttachedOutput Then
                            Return oOutput
                        Else
                            If Not oOutput.IsAttached Then
                                Return oOutput
                            End If
                        End If

                    End If
                End While
            Finally
                If Not TypeOf oColl Is IDisposable OrElse oColl Is Nothing Then
                Else
                    CType(oColl, IDisposable).Dispose()
                End If
            End Try
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Returns an input of the component, or Nothing if there is none. By default this is simply
    ''' the first input; with bDontReturnAttachedInput it is the first input that is not attached.
    ''' </summary>
    Public Function GetInputCollection(ByVal oComponent As IDTSComponentMetaData100, Optional ByVal bDontReturnAttachedInput As Boolean = False) As Microsoft.SqlServer.Dts.Pipeline.Wrapper.IDTSInput100
        ' get first input item not pointing to a source
        Dim oInput As Microsoft.SqlServer.Dts.Pipeline.Wrapper.IDTSInput100
        ' The Count check keeps the direct index below from running on an empty collection.
        If Not oComponent Is Nothing AndAlso oComponent.InputCollection.Count > 0 Then

            If Not bDontReturnAttachedInput Then
                ' The default path indexes the collection directly and never enumerates it.
                Return oComponent.InputCollection(0)
            End If

            Dim oColl As IEnumerator
            Try
                oColl = oComponent.InputCollection.GetEnumerator()
                While oColl.MoveNext
                    oInput = CType(oColl.Current(), IDTSInput100)
                    If Not oInput.IsAttached Then
                        Return oInput
                    End If
                End While
            Finally
                If Not TypeOf oColl Is IDisposable OrElse oColl Is Nothing Then
                Else
                    CType(oColl, IDisposable).Dispose()
                End If
            End Try
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Returns the first input of the component whatever its attachment state, or Nothing when the
    ''' component is Nothing or has no inputs.
    ''' </summary>
    Public Function GetInputErrorCollection(ByVal oComponent As IDTSComponentMetaData100) As Microsoft.SqlServer.Dts.Pipeline.Wrapper.IDTSInput100
        ' check first item
        Dim oInput As Microsoft.SqlServer.Dts.Pipeline.Wrapper.IDTSInput100
        If Not oComponent Is Nothing AndAlso oComponent.InputCollection.Count > 0 Then

            ' Don't bother checking anything else because we need the first one...

            Dim oColl As IEnumerator
            Try
                oColl = oComponent.InputCollection.GetEnumerator()
                While oColl.MoveNext
                    oInput = CType(oColl.Current(), IDTSInput100)
                    ' Returns on the first pass, so at most one element is examined.
                    Return oInput
                End While
            Finally
                If Not TypeOf oColl Is IDisposable OrElse oColl Is Nothing Then
                Else
                    CType(oColl, IDisposable).Dispose()
                End If
            End Try
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Looks up the column's zero-based position in a mask of '1'/'0' characters. For example, with
    ''' mask "010", index 1 gives True and index 0 gives False.
    ''' </summary>
    Public Function IsColumnTextQualified(ByVal strTextQualMask As String, ByVal nIdxColumn As Integer, ByVal IsColumnDelimited As Boolean) As Boolean
        Dim bProtected As Boolean = False

        ' An empty or missing mask gives no per-column information, so the caller's delimited flag
        ' decides the result.
        If IsNothingOrEmptyString(strTextQualMask) Then
            Return IsColumnDelimited
        End If

        ' An index outside the mask, such as 5 for "010" or a negative value, throws inside Chars;
        ' the catch leaves bProtected False, so such columns count as not qualified.
        Try
            ' In strTextQualMask, values have following meanings:
            ' 1 - Text qualified
            ' 0 - Non text qualified column
            '
            If strTextQualMask.Chars(nIdxColumn) = "1"c Then
                bProtected = True
            End If
        Catch expError As Exception
        End Try
        Return bProtected
    End Function

    ''' <summary>
    ''' Maps the variable's DataType TypeCode to a name through GetTypeNameOfTypeCode. A Nothing
    ''' variable raises an exception when DataType is read.
    ''' </summary>
    Public Function GetVarTypeName(ByVal oVar As Variable) As String
        Return GetTypeNameOfTypeCode(oVar.DataType)
    End Function

    ''' <summary>
    ''' Appends to the caller's StringBuilder, which is passed ByRef, rather than building a new
    ''' one. With bFullCode the supplied code is used verbatim and every other flag is ignored.
    ''' Otherwise sInsertCode is placed between strScriptTaskCode_Part1 and strScriptTaskCode_Part2,
    ''' and the flags then decide which helper blocks follow before strFooter closes the text.
    ''' </summary>
    Public Function AppendScriptTask_MainCode(ByRef sbCode As StringBuilder, _
                             ByVal sInsertCode As String, _
                             ByVal bDynamicPropSupport As Boolean, _
                             ByVal bExecPackageSupport As Boolean, _
                             Optional ByVal bAddReadWriteVariableFunctions As Boolean = False, _
                             Optional ByVal bFullCode As Boolean = False)
        If bFullCode Then
            sbCode.Append(sInsertCode)
        Else
            sbCode.Append(strScriptTaskCode_Part1)

            ' These fragments are emitted in a fixed order ahead of the caller's code. Reordering
            ' the appends changes the generated source.
            sbCode.Append(strIf)
            sbCode.Append(strAttempt)
            sbCode.Append(strDts)
            sbCode.Append(strScriptResults)
            sbCode.Append(strThen)
            sbCode.Append(strComment)
            sbCode.Append(strComment_Failure)
            ' The two extra comment fragments are emitted only when dynamic property support is
            ' on.
            If bDynamicPropSupport Then
                sbCode.Append(strComment_Success_Dyn)
                sbCode.Append(strComment_Catch_Dyn)
            End If
            sbCode.Append(strComment_UncommentForLog)
            sbCode.Append(strComment_InsertTempLog)
            sbCode.Append(sInsertCode)

            sbCode.Append(strScriptTaskCode_Part2)
            ' The whole block of helper function headers and bodies is tied to dynamic property
            ' support alone. Each header constant is paired with its body constant, in order.
            If bDynamicPropSupport Then
                sbCode.Append(strProps)
                sbCode.Append(strCopyRightHeader)
                sbCode.Append(strReadVariableFunction)
                sbCode.Append(strReadVariableFunctionBody)
                sbCode.Append(strWriteVariableFunction)
                sbCode.Append(strWriteVariableFunctionBody)
                sbCode.Append(strGetConnection)
                sbCode.Append(strGetConnectionFunctionBody)
                sbCode.Append(strGetConnectionProperties)
                sbCode.Append(strGetConnectionPropertiesBody)
                sbCode.Append(strClearConnection)
                sbCode.Append(strClearConnectionBody)
                sbCode.Append(strSetExecutionValue)
                sbCode.Append(strSetExecutionValueFunctionBody)
                sbCode.Append(strGetExecutionValue)
                sbCode.Append(strGetExecutionValueFunctionBody)
                sbCode.Append(strAddToExecutionList)
                sbCode.Append(strAddToExecutionListFunctionBody)
                sbCode.Append(strGetConnectionManagerProperties)
                sbCode.Append(strGetConnectionManagerPropertiesBody)
                sbCode.Append(strGetUNCPath)
                sbCode.Append(strGetUNCPathFunctionBody)
                sbCode.Append(strGetVariableValueAsString)
                sbCode.Append(strGetVariableValueAsStringFunctionBody)
                sbCode.Append(strIsTaskInStack)
                sbCode.Append(strIsTaskInStackBody)
                sbCode.Append(strCheckStringEmpty)
                sbCode.Append(strCheckStringEmptyBody)
                sbCode.Append(strSetSQLStmtProperty)
                sbCode.Append(strSetSQLStmtPropertyFunctionBody)
                sbCode.Append(strGetSQLStmtProperty)
                sbCode.Append(strGetSQLStmtPropertyFunctionBody)
                sbCode.Append(strTruncate)
                sbCode.Append(strWriteToLogFunctionBody)
                sbCode.Append(strCheckForNull)
                sbCode.Append(strCheckForNullFunctionBody)
                sbCode.Append(strChangeToPackageVariable)
                sbCode.Append(strChangeToPackageVariableBody)
                sbCode.Append(strIsPackageOrContainerInList)
                sbCode.Append(strIsPackageOrContainerInListBody)
                sbCode.Append(strGetReportSourceSettingType)
                sbCode.Append(strGetReportSourceSettingTypeBody)
            End If

            ' The read helper is added for dynamic property support or for an explicit request, so
            ' either flag adds it once.
            If bDynamicPropSupport Or bAddReadWriteVariableFunctions Then
                sbCode.Append(GetScript_ReadVariable)
            End If

            ' The write helper is also needed for execute-package support, so it has one more
            ' trigger than the read helper. With only bExecPackageSupport set, the write helper is
            ' emitted without the read helper.
            If bDynamicPropSupport Or bExecPackageSupport Or bAddReadWriteVariableFunctions Then
                sbCode.Append(GetScript_WriteVariable)
            End If

            sbCode.Append(strFooter)
        End If
    End Function
    ''' <summary>
    ''' Builds the generated read-variable function by concatenating constants in sequence. The
    ''' order of appends is the structure of the output: a guarded return that uses strVarName
    ''' directly, a second return whose lookup key is formed from the strNamespace… and strAt
    ''' fragments plus strVarName, then a catch section and a final return of strNull.
    ''' </summary>
    Public Function GetScript_ReadVariable() As String
        Dim sb As New StringBuilder()
        sb.Append(strReadVariableFunctionScript)
        sb.Append(strTry)
        ' This condition reuses the strReadOnlyVariables fragment after strContains. The first
        ' return uses only its branch.
        sb.Append(strIf)
        sb.Append(strDts)
        sb.Append(strVariables)
        sb.Append(strContains)
        sb.Append(strReadOnlyVariables)
        sb.Append(strThen)
        sb.Append(strReturn)
        sb.Append(strDts)
        sb.Append(strVariables)
        sb.Append(strItem)
        sb.Append(strLeftParanthesis)
        sb.Append(strVarName)
        sb.Append(strRightParanthesis)
        sb.Append(strLooseDot)
        sb.Append(strValue)
        sb.Append(strSemiColon)
        sb.Append(strEndIf)
        sb.Append(strSingleTab)
        sb.Append(strReturn)
        sb.Append(strDts)
        sb.Append(strVariables)
        sb.Append(strItem)
        sb.Append(strLeftParanthesis)
        ' The second lookup builds its key as a concatenation, joined by strPlusSign, in front of
        ' strVarName.
        sb.Append(strNamespaceOpeningQuotes)
        sb.Append(strAt)
        sb.Append(strNamespaceClosingQuotes)
        sb.Append(strPlusSign)
        sb.Append(strVarName)
        sb.Append(strRightParanthesis)
        sb.Append(strLooseDot)
        sb.Append(strValue)
        sb.Append(strSemiColon)
        sb.Append(strSingleTab)
        ' The catch section tests strVarE against strNull and emits comment fragments, then falls
        ' through to the trailing return.
        sb.Append(strCatch)
        sb.Append(strVarE)
        sb.Append(strExclamationEq)
        sb.Append(strNull)
        sb.Append(strThen)
        sb.Append(strComment)
        sb.Append(strComment_Failure)
        sb.Append(strComment_FireError)
        sb.Append(strComment_EndIf)
        sb.Append(strSingleTab)
        sb.Append(strReturn)
        sb.Append(strNull)
        sb.Append(strSemiColon)
        sb.Append(strEndFunction)
        Return sb.ToString()
    End Function
    ''' <summary>
    ''' Builds the generated write-variable function in the same fragment-by-fragment way. It has
    ''' one assignment of strInputstring to the variable's value under an strAttempt/strThen guard,
    ''' then a catch section. Unlike the read helper, it ends without a return fragment.
    ''' </summary>
    Public Function GetScript_WriteVariable() As String
        Dim sb As New StringBuilder()
        sb.Append(strWriteVariableFunctionScript)
        sb.Append(strAttempt)
        sb.Append(strDts)
        sb.Append(strVariables)
        sb.Append(strContains)
        sb.Append(strReadOnlyVariables)
        sb.Append(strThen)
        sb.Append(strDts)
        sb.Append(strVariables)
        sb.Append(strItem)
        sb.Append(strLeftParanthesis)
        sb.Append(strVarName)
        sb.Append(strRightParanthesis)
        sb.Append(strLooseDot)
        sb.Append(strValue)
        sb.Append(strEquals)
        sb.Append(strInputstring)
        sb.Append(strSemiColon)
        sb.Append(strCatch)
        sb.Append(strVarE)
        sb.Append(strExclamationEq)
        sb.Append(strNull)
        sb.Append(strThen)
        sb.Append(strComment)
        sb.Append(strComment_Failure)
        sb.Append(strComment_FireError)
        ' The catch section here closes with strEndIf directly, where the read helper uses
        ' strComment_EndIf and then returns.
        sb.Append(strEndIf)
        sb.Append(strEndFunction)
        Return sb.ToString()
    End Function
    ''' <summary>
    ''' Creates an empty Script Task with only a name, a description and a scripting language. When
    ''' oExecutables is Nothing, the task is added at the top level of oSSISPackage; otherwise it
    ''' goes into the given collection, such as a container's executables.
    ''' </summary>
    Public Function AddScriptTaskNoScript(ByVal oSSISPackage As Package, _
                                  ByVal oExecutables As Executables, _
                                  ByVal Name As String, _
                                  ByVal Description As String) As Executable
        Dim oNewTask As Executable

        If oExecutables Is Nothing Then
            oNewTask = oSSISPackage.Executables.Add(PROGID_SCRTASK)
        Else
            oNewTask = oExecutables.Add(PROGID_SCRTASK)
        End If
        ' Every executable added through PROGID_SCRTASK is handled as a TaskHost. Name and
        ' Description belong to the host; scripting settings belong to its inner ScriptTask.
        Dim pScriptTaskHost As TaskHost = CType(oNewTask, TaskHost)
        pScriptTaskHost.Name = Name
        pScriptTaskHost.Description = Description

        Dim oScriptTask As ScriptTask = TryCast(pScriptTaskHost.InnerObject, ScriptTask)
        ' A failure while setting the language is swallowed, so the task is still returned with
        ' whatever language it already had.
        Try
            oScriptTask.ScriptingEngineLanguage = ScriptingEngineLanguages.ManagedDTS
        Catch
        End Try
        oScriptTask.Unlock()
        Return oNewTask
    End Function

    ''' <summary>
    ''' Adds a Script Task to TaskCollection, names it, sets its variable lists, and passes the
    ''' script content to AddScriptToScriptTask. The error code from that call comes back through
    ''' retErrCode, while the return value is always the new executable. FullScript, sBinaryCodeDLL
    ''' and sBinaryCodePDB are not passed on.
    ''' </summary>
    Public Function AddScriptTask(ByVal TaskCollection As Executables, _
                                   ByVal iLanguage As enumLanguage, _
                                   Optional ByVal bFullCode As Boolean = False, _
                                   Optional ByVal ReadWriteVariables As String = "", _
                                   Optional ByVal ReadOnlyVariables As String = "", _
                                   Optional ByVal TaskName As String = "", _
                                   Optional ByVal MainScript As String = "", _
                                   Optional ByRef retErrCode As Integer = Nothing, _
                                   Optional ByVal sExtraMainCode As String = "", _
                                   Optional ByVal bAddReadWriteVariableCode As Boolean = False, _
                                   Optional ByVal sProjName As String = "", _
                                   Optional ByVal FullScript As String = "", _
                                   Optional ByVal sNameSpaceimport As String = "", _
                                   Optional ByVal sCopyRights As String = "", _
                                   Optional ByVal sBinaryCodeDLL As String = "", _
                                   Optional ByVal sBinaryCodePDB As String = "", _
                                   Optional ByVal oAssemblyRefList As ArrayList = Nothing) As Executable

        Dim oNewTask As Executable = TaskCollection.Add(PROGID_SCRTASK)

        ' Create a script task from the SSIS task
        Dim pScriptTaskHost As TaskHost = CType(oNewTask, TaskHost)

        If TaskName <> "" Then
            pScriptTaskHost.Name = TaskName
        Else
            ' With no name given, GetNextTaskName derives one from the STR_SCRIPTTASK base and the
            ' new host.
            pScriptTaskHost.Name = GetNextTaskName(STR_SCRIPTTASK, pScriptTaskHost)
        End If

        Dim sCode As StringBuilder
        Dim oScriptTask As ScriptTask = TryCast(pScriptTaskHost.InnerObject, ScriptTask)
        Dim sbCode As New StringBuilder
        Dim sbVariableList As New StringBuilder
        ' Init variables
        sCode = New StringBuilder
        ' The variable lists are set before AddScriptToScriptTask runs, and the same two strings
        ' are also passed to it.
        oScriptTask.ReadWriteVariables = ReadWriteVariables
        oScriptTask.ReadOnlyVariables = ReadOnlyVariables

        retErrCode = AddScriptToScriptTask(oNewTask, MainScript, bAddReadWriteVariableCode, iLanguage, bFullCode, ReadOnlyVariables, ReadWriteVariables, sExtraMainCode, sProjName, "", "", "", sNameSpaceimport, sCopyRights, oAssemblyRefList)

        Return oNewTask
    End Function

    ''' <summary>
    ''' Adds an Execute SQL Task to the package. If ResultSetType is set to 'rowset',
    ''' the variable 'oResults' would be holding the result set.
    ''' </summary>
    ''' <param name="TaskCollection"></param>
    ''' <param name="ConnectionName"></param>
    ''' <param name="IsStoredProcedure"></param>
    ''' <param name="SqlStatementSource"></param>
    ''' <param name="SqlStatementSourceType"></param>
    ''' <param name="ResultSetType"></param>
    ''' <param name="TaskName"></param>
    ''' <param name="TaskDescription"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function AddExecuteSQLTask(ByVal TaskCollection As Executables, _
                                   ByVal ConnectionName As String, _
                                   Optional ByVal IsStoredProcedure As Boolean = False, _
                                   Optional ByVal SqlStatementSource As String = "", _
                                   Optional ByVal SqlStatementSourceType As Microsoft.SqlServer.Dts.Tasks.ExecuteSQLTask.SqlStatementSourceType = Microsoft.SqlServer.Dts.Tasks.ExecuteSQLTask.SqlStatementSourceType.DirectInput, _
                                   Optional ByVal ResultSetType As ResultSetType = Microsoft.SqlServer.Dts.Tasks.ExecuteSQLTask.ResultSetType.ResultSetType_None, _
                                   Optional ByVal TaskName As String = "", _
                                   Optional ByVal TaskDescription As String = "") As Microsoft.SqlServer.Dts.Runtime.Executable

        ' The PROGID_SQLTASK host wraps an ExecuteSQLTask. Name and description go on the host;
        ' the SQL settings go on the inner task.
        Dim oNewataskHost As Executable = TaskCollection.Add(PROGID_SQLTASK)

        ' Create an Execute SQL task from the SSIS task
        Dim taskHost As TaskHost = CType(oNewataskHost, TaskHost)
        Dim ExecSqlTask As ExecuteSQLTask = TryCast(taskHost.InnerObject, ExecuteSQLTask)

        If TaskName <> "" Then
            taskHost.Name = TaskName
        Else
            taskHost.Name = GetNextTaskName(STR_EXECSQLTASK, taskHost)
        End If
        taskHost.Description = TaskDescription

        ' ConnectionName is stored as given; nothing here checks that a connection with that name
        ' exists.
        ExecSqlTask.Connection = ConnectionName
        ExecSqlTask.IsStoredProcedure = IsStoredProcedure
        ExecSqlTask.SqlStatementSource = SqlStatementSource
        ExecSqlTask.SqlStatementSourceType = SqlStatementSourceType
        ExecSqlTask.ResultSetType = ResultSetType
        Return oNewataskHost
    End Function

    ''' <summary>
    ''' Flattens every transformation of a DTS data pump task into one ordered map from each output
    ''' column to the input column at the same position. For example, if a transformation has output
    ''' columns A, B and input columns X, Y, the map gets A→X and B→Y, and later transformations add
    ''' their pairs after these.
    ''' </summary>
    Private Function ds(ByVal oDataPumpTask As DTS.DataPumpTask2) As OrderedDictionary
        Dim Dictionary As New OrderedDictionary()
        Dim input As DTS.Transformation
        Dim outputCol As DTS.Columns
        Dim inputCol As DTS.Columns
        For Each input In oDataPumpTask.Transformations
            outputCol = input.OutputColumns
            inputCol = input.InputColumns
            ' The loop runs from 1 to Count because these column collections are indexed from one
            ' here. Each transformation needs at least as many input columns as output columns.
            For i As Integer = 1 To outputCol.Count
                ' OrderedDictionary.Add throws on a duplicate key, so the same output column
                ' object cannot be added twice.
                Dictionary.Add(outputCol(i), inputCol(i))
            Next
        Next
        Return Dictionary
    End Function
    ''' <summary>
    ''' Tries to load the DTS package from a file or from SQL Server. A load that succeeds, or one
    ''' that fails for any other reason, returns False. Only a failure whose full message matches
    ''' ERROR_ENCRYPETED_PACKAGE returns True, and in that case the user is asked for a password,
    ''' which is written back through sDTSPackagePassword.
    ''' </summary>
    Public Function IsPasswordProtectedDTSPackage(ByVal iPackageLocation As enumConnectionLocationType, _
                                                  ByVal sDTSFilePath As String, _
                                                  ByVal sDTSServer As String, _
                                                  ByVal sDTSUserName As String, _
                                                  ByVal sDTSPassword As String, _
                                                  ByVal bUseWindowsAuthentication As Boolean, _
                                                  ByRef sDTSPackagePassword As String, _
                                                  ByVal sDTSPackageVersion As String, _
                                                  ByVal sDTSPackageName As String) As Boolean
        Dim oDtsPackage As New DTS.Package2Class
        Try
            ' Any location other than FILESYSTEM is treated as SQL Server storage.
            If iPackageLocation = enumConnectionLocationType.FILESYSTEM Then
                oDtsPackage.LoadFromStorageFile(sDTSFilePath, sDTSPackagePassword, "", sDTSPackageVersion, sDTSPackageName, "")
            Else
                ' The trusted-connection flag is the only difference between the two server loads;
                ' the user name and password are passed in both cases.
                If bUseWindowsAuthentication Then
                    oDtsPackage.LoadFromSqlServer(sDTSServer, sDTSUserName, sDTSPassword, DTS.DTSSQLServerStorageFlags.DTSSQLStgFlag_UseTrustedConnection, sDTSPackagePassword, "", sDTSPackageVersion, sDTSPackageName, "")
                Else
                    oDtsPackage.LoadFromSqlServer(sDTSServer, sDTSUserName, sDTSPassword, DTS.DTSSQLServerStorageFlags.DTSSQLStgFlag_Default, sDTSPackagePassword, "", sDTSPackageVersion, sDTSPackageName, "")
                End If
            End If
        Catch ex As Exception
            ' The match is made against the combined message text from EF.GetExceptionAllMessage,
            ' and a Compare result of 0 selects the password prompt.
            If CommonCollectionClass.Compare(EF.GetExceptionAllMessage(ex), ERROR_ENCRYPETED_PACKAGE) = 0 Then
                Dim strTitle As String = String.Format(GetCurrentCulture(), RESDTS(INF_ENTER_PACKAGE_PASSWORD), sDTSPackageName, STR_PROJ_NAME)
                ' The prompt's default response is the package name. Whatever the user enters or
                ' leaves in the box, including an empty string on cancel, replaces the password
                ' argument.
                sDTSPackagePassword = InputBox(strTitle, sDTSPackageName, sDTSPackageName)

                Return True
            Else
                Return False
            End If
        Finally
            ' Runs on every path, including the early returns from the catch, so the COM package
            ' is uninitialized and released once per call.
            oDtsPackage.UnInitialize()
            If Marshal.IsComObject(oDtsPackage) Then Marshal.ReleaseComObject(oDtsPackage)
            oDtsPackage = Nothing
        End Try
        ' Reached only after a load that raised no exception.
        Return False
    End Function

#End Region


End Module
