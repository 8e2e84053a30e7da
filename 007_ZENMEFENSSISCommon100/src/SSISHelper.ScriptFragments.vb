Imports System.Text
Imports ZENMEFEN.Common
Imports ZENMEFEN.Common.WrapperGlobalDef

''' <summary>
''' Code fragments and templates the script task and script component generators put together.
''' </summary>
Partial Public Module SSISHelper

#Region "Script code fragments"
    ''' <summary>
    ''' Holds fixed text pieces that generator code joins into script task and script component
    ''' source: C# helper-method headers and bodies, small keyword and punctuation fragments,
    ''' template file paths paired with replacement text, and Visual Basic marker lines. The
    ''' functions at the end build on these pieces. AppendScriptTask_ScriptMainVB writes a complete
    ''' Visual Basic ScriptMain class around the caller's code. The C# variant writes the usings and
    ''' opens a partial class, then calls AppendScriptTask_MainCode for the body. The fields of the
    ''' first region are Public variables rather than constants, so assigning one at run time
    ''' changes the text of every script generated afterwards.
    ''' </summary>
    Public strScriptTaskCode_Part1 As String = "    public void Main()" & vbNewLine & "    {" & vbNewLine
    Public strScriptTaskCode_Part2 As String = "    }" & vbNewLine
    ''' <summary>
    ''' strIf and strThen bracket a condition; strThen adds only ")" and a line break, so any
    ''' opening brace has to come from another fragment, while strEndIf supplies a closing brace at
    ''' body indentation.
    ''' </summary>
    Public strIf As String = "        if ("
    Public strThen As String = ")" & vbNewLine
    Public strEndIf As String = "        }" & vbNewLine
    ''' <summary>
    ''' Joined in order, strIf, strAttempt, strDts, strScriptResults and strThen give "        if
    ''' (true == Dts.TaskResult == (int)ScriptResults.Success)" followed by a line break.
    ''' </summary>
    Public strAttempt As String = "true == "
    Public strDts As String = "Dts"
    Public strScriptResults As String = ".TaskResult == (int)ScriptResults.Success"
    ''' <summary>
    ''' strComment is only a prefix without a line break; followed by strComment_Failure it yields "
    ''' // the task failed" and a newline.
    ''' </summary>
    Public strComment As String = "        // "
    Public strComment_Failure As String = "the task failed" & vbNewLine
    Public strComment_Success_Dyn As String = "        // dynamic properties were read" & vbNewLine
    Public strComment_Catch_Dyn As String = "        // dynamic properties could not be read" & vbNewLine
    ''' <summary>
    ''' These three lines are emitted as comments in the generated C#, so the logging call and the
    ''' FireError call appear in the script but do not run until someone removes the slashes there.
    ''' </summary>
    Public strComment_UncommentForLog As String = "        // uncomment the next line to log" & vbNewLine
    Public strComment_InsertTempLog As String = "        // WriteToLog(""Main"");" & vbNewLine
    Public strComment_FireError As String = "        // Dts.Events.FireError(0, ""Script"", e.Message, """", 0);" & vbNewLine
    Public strComment_EndIf As String = "        }" & vbNewLine
    Public strProps As String = "    // helper functions" & vbNewLine
    Public strCopyRightHeader As String = "    // generated code" & vbNewLine
    Public strFooter As String = "}" & vbNewLine
    ''' <summary>
    ''' Most helpers are split into a header string and a body string; the header must be appended
    ''' directly before its body to form one complete method, and the four-space indent places both
    ''' at class-member level.
    ''' </summary>
    Public strReadVariableFunction As String = "    public object ReadVariable(string varName)" & vbNewLine
    Public strReadVariableFunctionBody As String = "    { return Dts.Variables[varName].Value; }" & vbNewLine
    Public strWriteVariableFunction As String = "    public void WriteVariable(string varName, object varValue)" & vbNewLine
    Public strWriteVariableFunctionBody As String = "    { Dts.Variables[varName].Value = varValue; }" & vbNewLine
    Public strGetConnection As String = "    public object GetConnection(string connName)" & vbNewLine
    ''' <summary>
    ''' The generated GetConnection and ClearConnection pass null to AcquireConnection and
    ''' ReleaseConnection on the same Dts.Connections entry, so scripts calling them should pair an
    ''' acquire with a release.
    ''' </summary>
    Public strGetConnectionFunctionBody As String = "    { return Dts.Connections[connName].AcquireConnection(null); }" & vbNewLine
    Public strGetConnectionProperties As String = "    public string GetConnectionProperties(string connName)" & vbNewLine
    Public strGetConnectionPropertiesBody As String = "    { return Dts.Connections[connName].ConnectionString; }" & vbNewLine
    Public strClearConnection As String = "    public void ClearConnection(string connName)" & vbNewLine
    Public strClearConnectionBody As String = "    { Dts.Connections[connName].ReleaseConnection(null); }" & vbNewLine
    Public strSetExecutionValue As String = "    public void SetExecutionValue(object value)" & vbNewLine
    Public strSetExecutionValueFunctionBody As String = "    { Dts.ExecutionValue = value; }" & vbNewLine
    Public strGetExecutionValue As String = "    public object GetExecutionValue()" & vbNewLine
    Public strGetExecutionValueFunctionBody As String = "    { return Dts.ExecutionValue; }" & vbNewLine
    ''' <summary>
    ''' The bodies of AddToExecutionList and IsTaskInStack both use m_ExecutionList, so the
    ''' generated class has to declare a field of that name whenever either helper is emitted.
    ''' </summary>
    Public strAddToExecutionList As String = "    public void AddToExecutionList(string name)" & vbNewLine
    Public strAddToExecutionListFunctionBody As String = "    { m_ExecutionList.Add(name); }" & vbNewLine
    Public strGetConnectionManagerProperties As String = "    public string GetConnectionManagerProperties(string connName, string propName)" & vbNewLine
    Public strGetConnectionManagerPropertiesBody As String = "    { return Dts.Connections[connName].Properties[propName].GetValue(Dts.Connections[connName]).ToString(); }" & vbNewLine
    Public strGetUNCPath As String = "    public string GetUNCPath(string path)" & vbNewLine
    Public strGetUNCPathFunctionBody As String = "    { return path; }" & vbNewLine
    Public strGetVariableValueAsString As String = "    public string GetVariableValueAsString(string varName)" & vbNewLine
    ''' <summary>
    ''' Helpers call one another: GetVariableValueAsString calls ReadVariable, SetSQLStmtProperty
    ''' calls WriteVariable, and GetSQLStmtProperty calls GetVariableValueAsString, so emitting one
    ''' of them means emitting the helpers it calls as well.
    ''' </summary>
    Public strGetVariableValueAsStringFunctionBody As String = "    { return Convert.ToString(ReadVariable(varName)); }" & vbNewLine
    Public strIsTaskInStack As String = "    public bool IsTaskInStack(string taskName)" & vbNewLine
    Public strIsTaskInStackBody As String = "    { return m_ExecutionList.Contains(taskName); }" & vbNewLine
    Public strCheckStringEmpty As String = "    public bool CheckStringEmpty(string text)" & vbNewLine
    Public strCheckStringEmptyBody As String = "    { return string.IsNullOrEmpty(text); }" & vbNewLine
    Public strSetSQLStmtProperty As String = "    public void SetSQLStmtProperty(string taskName, string sql)" & vbNewLine
    Public strSetSQLStmtPropertyFunctionBody As String = "    { WriteVariable(taskName, sql); }" & vbNewLine
    Public strGetSQLStmtProperty As String = "    public string GetSQLStmtProperty(string taskName)" & vbNewLine
    Public strGetSQLStmtPropertyFunctionBody As String = "    { return GetVariableValueAsString(taskName); }" & vbNewLine
    ''' <summary>
    ''' Truncate and WriteToLog are complete single-line methods with no separate body string;
    ''' Truncate("abcdef", 3) returns "abc", while Truncate("abc", 10) returns "abc" unchanged.
    ''' </summary>
    Public strTruncate As String = "    public string Truncate(string text, int length) { return text.Length > length ? text.Substring(0, length) : text; }" & vbNewLine
    Public strWriteToLogFunctionBody As String = "    public void WriteToLog(string text) { Dts.Log(text, 0, null); }" & vbNewLine
    Public strCheckForNull As String = "    public object CheckForNull(object value)" & vbNewLine
    ''' <summary>
    ''' In the generated code a null value comes back as string.Empty and any other value is
    ''' returned as is, so the result is never null.
    ''' </summary>
    Public strCheckForNullFunctionBody As String = "    { return value == null ? string.Empty : value; }" & vbNewLine
    Public strChangeToPackageVariable As String = "    public string ChangeToPackageVariable(string varName)" & vbNewLine
    ''' <summary>
    ''' Prefixes a bare name with the User namespace: "Counter" becomes "User::Counter", while
    ''' "System::StartTime" already contains "::" and is returned unchanged.
    ''' </summary>
    Public strChangeToPackageVariableBody As String = "    { return varName.Contains(""::"") ? varName : ""User::"" + varName; }" & vbNewLine
    Public strIsPackageOrContainerInList As String = "    public bool IsPackageOrContainerInList(string list, string name)" & vbNewLine
    Public strIsPackageOrContainerInListBody As String = "    { return list.Contains(name); }" & vbNewLine
    Public strGetReportSourceSettingType As String = "    public string GetReportSourceSettingType(string setting)" & vbNewLine
    Public strGetReportSourceSettingTypeBody As String = "    { return setting; }" & vbNewLine
    ''' <summary>
    ''' These script variants end with the opening brace, so the caller appends the body lines
    ''' itself and then closes the method with strEndFunction.
    ''' </summary>
    Public strReadVariableFunctionScript As String = "    public object ReadVariable(string varName)" & vbNewLine & "    {" & vbNewLine
    Public strWriteVariableFunctionScript As String = "    public void WriteVariable(string varName, object varValue)" & vbNewLine & "    {" & vbNewLine
    ''' <summary>
    ''' strTry opens the block, and strCatch closes it and opens a catch that binds the exception to
    ''' e; the FireError comment line and strVarE both refer to that name.
    ''' </summary>
    Public strTry As String = "        try {" & vbNewLine
    Public strCatch As String = "        } catch (Exception e) {" & vbNewLine
    ''' <summary>
    ''' Access fragments: strDts, strVariables, strItem, strVarName, strRightParanthesis,
    ''' strLooseDot, strValue and strSemiColon in order give "Dts.Variables[varName].Value;" plus a
    ''' newline, and strDts, strVariables, strContains and strReadOnlyVariables give
    ''' "Dts.Variables.Contains(varName)".
    ''' </summary>
    Public strVariables As String = ".Variables"
    Public strContains As String = ".Contains("
    Public strReadOnlyVariables As String = "varName)"
    Public strReturn As String = "            return "
    Public strItem As String = "["
    Public strLeftParanthesis As String = ""
    Public strRightParanthesis As String = "]"
    Public strVarName As String = "varName"
    Public strLooseDot As String = "."
    Public strValue As String = "Value"
    Public strSemiColon As String = ";" & vbNewLine
    ''' <summary>
    ''' A literal tab character, unlike the space indentation used by the other fragments.
    ''' </summary>
    Public strSingleTab As String = vbTab
    ''' <summary>
    ''' Despite its name, strAt holds "User::"; joined with the two quote fields and strPlusSign it
    ''' produces "\"User::\" + ", the prefix of an expression that builds a qualified variable name
    ''' in the generated code.
    ''' </summary>
    Public strNamespaceOpeningQuotes As String = """"
    Public strAt As String = "User::"
    Public strNamespaceClosingQuotes As String = """"
    Public strPlusSign As String = " + "
    ''' <summary>
    ''' strVarE, strExclamationEq and strNull combine into "if (e != null", which leaves the closing
    ''' parenthesis to strThen.
    ''' </summary>
    Public strVarE As String = "if (e"
    Public strExclamationEq As String = " != "
    Public strNull As String = "null"
    ''' <summary>
    ''' strEquals followed by strInputstring gives " = varValue", which is the assignment side of a
    ''' generated WriteVariable body.
    ''' </summary>
    Public strEquals As String = " = "
    Public strInputstring As String = "varValue"
    Public strEndFunction As String = "    }" & vbNewLine
    ''' <summary>
    ''' Values in this group come in pairs: a PROP_ string that starts with a backslash, and a
    ''' same-named string without the prefix that holds the text tied to it. Several of the text
    ''' values embed the placeholder constants from WrapperGlobalDef.
    ''' </summary>
    Public PROP_SCRIPT_TEMPLATE_PROJ_SCALAR_VB As String = "\dts-project-file"
    Public SCRIPT_TEMPLATE_PROJ_SCALAR_VB As String = "VisualBasic"
    Public PROP_SCRIPT_TEMPLATE_PROJ_SCALAR_CS As String = "\dts-project-file"
    Public PROP_SCRIPT_TEMPLATE_PROJ_LINE_1_VB As String = "\dts-project-name"
    Public SCRIPT_TEMPLATE_PROJ_LINE_1_VB As String = WrapperGlobalDef.PLACEHOLDER_SCRIPT_PROJ
    Public PROP_SCRIPT_TEMPLATE_PROJ_LINE_1_CS As String = "\dts-project-name"
    Public SCRIPT_TEMPLATE_PROJ_LINE_1_CS As String = WrapperGlobalDef.PLACEHOLDER_SCRIPT_PROJ
    Public PROP_MSGBOX_PREFIX As String = "\"
    Public PROP_MSGBOX_SUFFIX_VB As String = ".vbproj"
    Public PROP_MSGBOX_SUFFIX_CS As String = ".csproj"
    ''' <summary>
    ''' The two project elements are identical apart from the Language attribute, and each embeds
    ''' both the project-name placeholder and the GUID placeholder.
    ''' </summary>
    Public MSGBOX_VB As String = "<Project Name=""" & WrapperGlobalDef.PLACEHOLDER_SCRIPT_PROJ & """ Guid=""" & WrapperGlobalDef.PLACEHOLDER_SCRIPT_PROJ_GUID & """ Language=""VisualBasic"" />"
    Public MSGBOX_CS As String = "<Project Name=""" & WrapperGlobalDef.PLACEHOLDER_SCRIPT_PROJ & """ Guid=""" & WrapperGlobalDef.PLACEHOLDER_SCRIPT_PROJ_GUID & """ Language=""CSharp"" />"
    Public PROP_SCRIPT_TEMPLATE_MAIN_CLASS_NAME_VB As String = "\MainClassName"
    ''' <summary>
    ''' SCRIPT_MAIN_CLASS_NAME_VB supplies the class name written by AppendScriptTask_ScriptMainVB,
    ''' while SCRIPT_MAIN_CLASS_NAME has a trailing underscore and is a separate value.
    ''' </summary>
    Public SCRIPT_MAIN_CLASS_NAME_VB As String = "ScriptMain"
    Public SCRIPT_MAIN_CLASS_NAME As String = "ScriptMain_"
    Public PROP_SCRIPT_TEMPLATE_PRIMARY_OUTPUT_CLASS_NAME_VB As String = "\PrimaryOutputClassName"
    ''' <summary>
    ''' The primary output class name and the output buffer class name below hold the same text,
    ''' "Output0Buffer".
    ''' </summary>
    Public SCRIPT_PRIMARY_OUTPUT_CLASS_NAME_VB As String = "Output0Buffer"
    Public PROP_SCRIPT_TEMPLATE_BUFFER_WRAPPER_CLASS_NAME_VB As String = "\BufferWrapperClassName"
    Public SCRIPT_BUFFER_WRAPPER_CLASS_NAME_VB As String = "BufferWrapper"
    Public PROP_SCRIPT_TEMPLATE_INPUT_BUFFER_CLASS_NAME_VB As String = "\InputBufferClassName"
    Public SCRIPT_INPUT_BUFFER_CLASS_NAME_VB As String = "Input0Buffer"
    Public PROP_SCRIPT_TEMPLATE_OUTPUT_BUFFER_CLASS_NAME_VB As String = "\OutputBufferClassName"
    Public SCRIPT_OUTPUT_BUFFER_CLASS_NAME_VB As String = "Output0Buffer"
    Public PROP_SCRIPT_TEMPLATE_MAIN_VB As String = "\main.vb"
    Public PROP_TEMPLATE_PROJ_LINE_14_CS As String = "\Properties\AssemblyInfo.cs"
    Public SCRIPT_TEMPLATE_PROJ_LINE_14_CS As String = "[assembly: AssemblyTitle(""" & WrapperGlobalDef.PLACEHOLDER_SCRIPT_PROJ & """)]"
    Public PROP_TEMPLATE_PROJ_LINE_9_CS As String = "\Properties\Settings.cs"
    Public SCRIPT_TEMPLATE_PROJ_LINE_9_CS As String = "namespace " & WrapperGlobalDef.PLACEHOLDER_SCRIPT_PROJ & ".Properties { }"
    Public PROP_TEMPLATE_PROJ_LINE_15_CS As String = "\Properties\Resources.cs"
    Public SCRIPT_TEMPLATE_PROJ_LINE_15_CS As String = "namespace " & WrapperGlobalDef.PLACEHOLDER_SCRIPT_PROJ & ".Properties { }"
    Public PROP_TEMPLATE_PROJ_LINE_95_CS As String = "\BufferWrapper.cs"
    Public SCRIPT_TEMPLATE_PROJ_LINE_95_CS As String = "namespace " & WrapperGlobalDef.PLACEHOLDER_SCRIPT_PROJ & " { }"
    Public PROP_TEMPLATE_PROJ_LINE_134_CS As String = "\ComponentWrapper.cs"
    ''' <summary>
    ''' The GUID placeholder sits after "//" inside the namespace, and the newline before the
    ''' closing brace keeps that brace outside the comment.
    ''' </summary>
    Public SCRIPT_TEMPLATE_PROJ_LINE_134_CS As String = "namespace " & WrapperGlobalDef.PLACEHOLDER_SCRIPT_PROJ & " { // " & WrapperGlobalDef.PLACEHOLDER_SCRIPT_PROJ_GUID & vbNewLine & "}"
    Public PROP_TEMPLATE_PROJ_MAIN_CS As String = "\main.cs"
    Public SCRIPT_TEMPLATE_PROJ_MAIN_CS As String = "namespace " & WrapperGlobalDef.PLACEHOLDER_SCRIPT_PROJ & " { }"
    ''' <summary>
    ''' The KEY_ strings are Visual Basic lines at eight-space indentation: apostrophe comment
    ''' markers plus Try, Catch, Finally and End Try statements.
    ''' </summary>
    Public KEY_ETL_ENVIRONMENT As String = "        ' ETL environment" & vbNewLine
    Public KEY_CATCH_LOG As String = "        Catch ex As Exception" & vbNewLine
    Public KEY_CATCH_LOG_ERROR2ETL_LOG As String = "        ' catch log error2etl log" & vbNewLine
    Public KEY_CHECKPOINT_FILE_NAME As String = "        ' checkpoint file name" & vbNewLine
    Public KEY_CODE_EXECUTION_PARAMETER As String = "        ' code execution parameter" & vbNewLine
    Public KEY_COMPUTER As String = "        ' computer" & vbNewLine
    Public KEY_CONNECTION_STRING As String = "        ' connection string" & vbNewLine
    ''' <summary>
    ''' Keys such as this one end in ": " and then a newline, so GenerateInfo_Table places the
    ''' flattened SQL on the line after the marker rather than beside it.
    ''' </summary>
    Public KEY_CONSIDERED_SQL_CODE As String = "        ' considered sql code: " & vbNewLine
    Public KEY_CONSIDERED_SQL_CODE_WHERE As String = "        ' considered sql code where" & vbNewLine
    Public KEY_CURRENT_ETL_ID As String = "        ' current etl id" & vbNewLine
    Public KEY_DESC_BEGIN_SCRIPT As String = "        ' desc begin script: " & vbNewLine
    Public KEY_DESC_END_SCRIPT As String = "        ' desc end script" & vbNewLine
    Public KEY_ETL_PROCESS As String = "        ' etl process" & vbNewLine
    Public KEY_ETL_PROJECT_ETL_NAME As String = "        ' etl project etl name" & vbNewLine
    Public KEY_ETL_PROJECT_LOGICAL_NAME As String = "        ' etl project logical name" & vbNewLine
    Public KEY_ETL_PROJECT_PHYSICAL_NAME As String = "        ' etl project physical name" & vbNewLine
    Public KEY_ETL_VERSION As String = "        ' etl version" & vbNewLine
    Public KEY_EXECUTE_ON As String = "        ' execute on" & vbNewLine
    Public KEY_EXECUTION_ID As String = "        ' execution id" & vbNewLine
    Public KEY_EXECUTION_USER As String = "        ' execution user" & vbNewLine
    ''' <summary>
    ''' KEY_TRY, KEY_CATCH_LOG, KEY_FINALLY and KEY_FINALLY_END, appended in that order with code
    ''' between them, form one Try/Catch ex/Finally/End Try block, and the catch variable is named
    ''' ex.
    ''' </summary>
    Public KEY_FINALLY As String = "        Finally" & vbNewLine
    Public KEY_FINALLY_END As String = "        End Try" & vbNewLine
    Public KEY_INFO_MSG As String = "        ' info msg: " & vbNewLine
    Public KEY_INFO_MSG_END As String = "        ' info msg end" & vbNewLine
    Public KEY_INFO_MSG_GEN_LOG4NET As String = "        ' info msg gen log4net" & vbNewLine
    Public KEY_INSERT_EVENT_LOG_BEGIN As String = "        ' insert event log begin" & vbNewLine
    Public KEY_INSERT_INTO_EXECUTION_PARAMETER_VALUES As String = "        ' insert into execution parameter values" & vbNewLine
    Public KEY_LOG4NET_APP As String = "        ' log4net app" & vbNewLine
    Public KEY_LOG4NET_FIELDS As String = "        ' log4net fields" & vbNewLine
    Public KEY_LOG4NET_USER As String = "        ' log4net user" & vbNewLine
    Public KEY_LOG_FILE_INFO As String = "        ' log file info" & vbNewLine
    Public KEY_PARAMETER_NAME_VALUE As String = "        ' parameter name value" & vbNewLine
    Public KEY_SERVER As String = "        ' server" & vbNewLine
    Public KEY_START_INFO As String = "        ' start info" & vbNewLine
    Public KEY_TRY As String = "        Try" & vbNewLine
    Public KEY_TRY_LOG4NET As String = "        ' try log4net" & vbNewLine
    Public KEY_USE_CONNECTION_STRING As String = "        ' use connection string" & vbNewLine
#End Region

#Region "Script templates"
    ''' <summary>
    ''' The custom property names of a script component.
    ''' </summary>
    Public NotInheritable Class PropertyNames
        ''' <summary>
        ''' Constant names of the custom properties a script component carries, which hold the
        ''' source code, the project name, the language, and the read-only and read-write variable
        ''' lists.
        ''' </summary>
        Public NotInheritable Class ScriptComponent
            Public Const ScriptProperty As String = "SourceCode"
            Public Const ScriptProjectName As String = "VSTAProjectName"
            Public Const ScriptLanguage As String = "ScriptLanguage"
            Public Const ReadOnlyVars As String = "ReadOnlyVariables"
            Public Const ReadWriteVars As String = "ReadWriteVariables"
        End Class
    End Class

    ''' <summary>
    ''' Returns the ResourceHelper text as is, and each call reads the property again, so a caller
    ''' that edits the template must work on its own string.
    ''' </summary>
    Public Function GetScriptTaskProjectTemplate() As String
        Return ZENMEFEN.SSISCommon.ResourceHelper.ScriptTaskProject
    End Function

    Public Function GetScriptComponentProjectTemplate() As String
        Return ZENMEFEN.SSISCommon.ResourceHelper.ScriptComponentProject
    End Function

    ''' <summary>
    ''' The Visual Basic and C# transform utilities come from separate resources, so a change to one
    ''' language's code does not carry over to the other.
    ''' </summary>
    Public Function ScriptCode_TransformUtility_VB() As String
        Return ZENMEFEN.SSISCommon.ResourceHelper.Code_Transform_VB
    End Function

    Public Function ScriptCode_TransformUtility_CS() As String
        Return ZENMEFEN.SSISCommon.ResourceHelper.Code_Transform_CS
    End Function

    ''' <summary>
    ''' Project references, one Reference element per assembly of the semicolon list.
    ''' </summary>
    Public Function FormatAssemblyReferences(ByVal sAssemblyRefs As String) As String
        ' Each non-blank entry of the semicolon list becomes one trimmed Reference element;
        ' "System.Data; System.Xml;;" yields two lines, an empty string yields "", and a null
        ' argument raises NullReferenceException at Split.
        Dim sbRefs As New StringBuilder
        For Each sRef As String In sAssemblyRefs.Split(";"c)
            ' Trimming before both the test and the output skips entries made only of spaces and
            ' drops the spaces around names.
            If sRef.Trim() <> "" Then sbRefs.Append("<Reference Include=""" & sRef.Trim() & """ />" & vbNewLine)
        Next
        Return sbRefs.ToString()
    End Function

    Public Function GenerateInfo_Table(ByVal sKey As String, ByVal sSQLCode As String) As String
        ' Flattens the SQL onto one line: "SELECT 1" & vbCrLf & "FROM t" becomes "SELECT 1 FROM
        ' t". A lone line feed is not vbNewLine and stays in place. The result always ends with a
        ' newline.
        Return sKey & sSQLCode.Replace(vbNewLine, " ") & vbNewLine
    End Function

    Public Function GenerateCodeInsertDataExec2ETL_Log(ByVal sJobName As String, ByVal bLog4Net As Boolean) As String
        ' The result is a single Visual Basic comment line holding the job name, and bLog4Net does
        ' not change it.
        Return "        ' log the execution of " & sJobName & vbNewLine
    End Function

    ''' <summary>
    ''' The ScriptMain of a Visual Basic script task around sInsertCode.
    ''' </summary>
    Public Sub AppendScriptTask_ScriptMainVB(ByRef sbCode As StringBuilder, ByVal sInsertCode As String, ByVal bDynamicPropSupport As Boolean, ByVal bExecPackageSupport As Boolean, ByVal bAddReadWriteVariableFunctions As Boolean, ByVal sProjectName As String, ByVal sExtraMainCode As String, ByVal sNameSpaceimport As String, ByVal sCopyRights As String)
        sbCode.Append(sCopyRights)
        ' sNameSpaceimport must hold complete Imports statements; it is followed by a newline even
        ' when empty, which then leaves a blank line.
        sbCode.Append("Imports System" & vbNewLine & "Imports Microsoft.SqlServer.Dts.Runtime" & vbNewLine & sNameSpaceimport & vbNewLine)
        sbCode.Append("Public Class " & SCRIPT_MAIN_CLASS_NAME_VB & vbNewLine)
        ' The caller's code becomes the whole body of Main, and sExtraMainCode follows Main inside
        ' the class, so extra members land after Main and before End Class.
        sbCode.Append("    Public Sub Main()" & vbNewLine & sInsertCode & vbNewLine & "    End Sub" & vbNewLine)
        sbCode.Append(sExtraMainCode & vbNewLine)
        sbCode.Append("End Class" & vbNewLine)
    End Sub

    ''' <summary>
    ''' The ScriptMain of a C# script task around sInsertCode.
    ''' </summary>
    Public Sub AppendScriptTask_ScriptMainCSharp(ByRef sbCode As StringBuilder, ByVal sInsertCode As String, ByVal bDynamicPropSupport As Boolean, ByVal bExecPackageSupport As Boolean, ByVal bAddReadWriteVariableFunctions As Boolean, ByVal sProjectName As String, ByVal sExtraMainCode As String, ByVal sNameSpaceimport As String, ByVal sCopyRights As String)
        sbCode.Append(sCopyRights)
        ' sNameSpaceimport must hold complete using directives ending in semicolons, because only
        ' a line break is added after it.
        sbCode.Append("using System;" & vbNewLine & "using Microsoft.SqlServer.Dts.Runtime;" & vbNewLine & sNameSpaceimport & vbNewLine)
        sbCode.Append("public partial class ScriptMain" & vbNewLine & "{" & vbNewLine)
        ' AppendScriptTask_MainCode receives the three flags and writes its text right after the
        ' class's opening brace, before sExtraMainCode.
        AppendScriptTask_MainCode(sbCode, sInsertCode, bDynamicPropSupport, bExecPackageSupport, bAddReadWriteVariableFunctions)
        sbCode.Append(sExtraMainCode & vbNewLine)
    End Sub

    ''' <summary>
    ''' Visual Basic declarations of the strongly typed variables of a script task or component.
    ''' </summary>
    Public Sub AddScriptTaskStrongTypedVarsCodeVB(ByRef sb As StringBuilder, ByVal sNameSpace As String, ByVal isScriptTask As Boolean, ByVal isForEachLoop As Boolean, ByVal isForLoop As Boolean, ByVal tt2005_Variable_Code As String, ByVal tt2008_NamespaceImport As String, ByVal tt2008_NamespaceAlias As String, ByVal tt2008_AssemblyRef As String)
        ' The import lines come before the variable code because Visual Basic requires Imports
        ' statements at the top of a file. An empty string skips its line. With alias "V" and
        ' namespace "Proj.Vars", the alias line reads "Imports V = Proj.Vars".
        If tt2008_NamespaceImport <> "" Then sb.AppendLine("Imports " & tt2008_NamespaceImport)
        If tt2008_NamespaceAlias <> "" Then sb.AppendLine("Imports " & tt2008_NamespaceAlias & " = " & sNameSpace)
        ' The variable code is always appended last with a trailing newline, even when it is
        ' empty.
        sb.AppendLine(tt2005_Variable_Code)
    End Sub

    ''' <summary>
    ''' C# declarations of the strongly typed variables of a script task or component.
    ''' </summary>
    Public Sub AddScriptTaskStrongTypedVarsCodeCS(ByRef sb As StringBuilder, ByVal sNameSpace As String, ByVal isScriptTask As Boolean, ByVal isForEachLoop As Boolean, ByVal isForLoop As Boolean, ByVal tt2005_Variable_Code As String, ByVal tt2008_NamespaceImport As String, ByVal tt2008_NamespaceAlias As String, ByVal tt2008_AssemblyRef As String)
        ' Same order as the Visual Basic version, with using directives and terminating
        ' semicolons; with alias "V" and namespace "Proj.Vars", the alias line reads "using V =
        ' Proj.Vars;".
        If tt2008_NamespaceImport <> "" Then sb.AppendLine("using " & tt2008_NamespaceImport & ";")
        If tt2008_NamespaceAlias <> "" Then sb.AppendLine("using " & tt2008_NamespaceAlias & " = " & sNameSpace & ";")
        sb.AppendLine(tt2005_Variable_Code)
    End Sub
#End Region

End Module
