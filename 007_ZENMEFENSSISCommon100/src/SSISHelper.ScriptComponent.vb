' Builds SSIS Script Component script projects and appends fixed blocks of generated script text.
' AddScriptToScriptComponent instantiates the component's design-time wrapper and assembles the
' main code. It fills an 18-slot array of alternating property names and contents for VB or C#,
' then writes that array to the component's script property. The ParseScriptTaskLanguage overloads
' turn a language enum or string into the language code or display name used when the component is
' set up. AddGenerationData and AddStandardScriptInfoEnd each append keys to a caller's
' StringBuilder in a fixed order. The first ends with the KEY_TRY group and the second starts with
' the KEY_CATCH_LOG group, so text appended between the two calls falls between those groups.
Imports Microsoft.SqlServer.Dts.Pipeline.Wrapper
Imports ZENMEFEN.Common.Utility
Imports ZENMEFEN.Common.WrapperGlobalDef
Imports System
Imports System.Text
Imports Microsoft.SqlServer.Dts.Runtime
Imports System.Windows.Forms

Imports System.Runtime.InteropServices

Imports System.Reflection

Partial Public Module SSISHelper


#Region "<Utility - SSIS>"

#Region "Script Task / Script Component"

    ''' <summary>
    ''' Returns True when bCompile is False; otherwise returns whether Validate reports VS_ISVALID.
    ''' With bAddOnlyMainCode it swaps only the code slot in the component's existing script array
    ''' and leaves project name, language and variable lists alone. Errors are rethrown rather than
    ''' turned into a False result.
    ''' </summary>
    Public Function AddScriptToScriptComponent(ByRef oScriptComponent As Microsoft.SqlServer.Dts.Pipeline.Wrapper.IDTSComponentMetaData100 _
           , ByVal sMainCode As String _
           , ByVal sExtraMainCode As String _
           , ByVal bAddReadWriteVariableCode As Boolean _
           , ByVal iLanguage As ZENMEFEN.Common.WrapperGlobalDef.enumLanguage _
           , ByVal bFullCode As Boolean _
           , Optional ByVal bAddOnlyMainCode As Boolean = False _
           , Optional ByVal sReadOnlyVariable As String = "" _
           , Optional ByVal sReadWriteVariable As String = "" _
           , Optional ByVal bCompile As Boolean = False) As Boolean


        Dim sbCode As New StringBuilder

        ' This GUID fills PLACEHOLDER_SCRIPT_PROJ_GUID in the templates and is separate from the
        ' GUID used for the class suffix below.
        Dim scriptGuid As String = MakeGuid(False)


        Dim instance As CManagedComponentWrapper
        Dim oSCustomProp As IDTSCustomProperty100

        Try
            ' The design-time wrapper is the only route used here to set component properties and
            ' to validate.
            instance = oScriptComponent.Instantiate()

            ' Indices 0 to 17 give 18 slots. In the full layouts each even index holds a property
            ' name and the following odd index holds its content.
            Dim properties(17) As String
            ' A second, fresh GUID passed through RemoveGuid makes the suffix unique per call. It
            ' becomes the script project name and replaces PLACEHOLDER_SCRIPT_PROJ in every
            ' template.
            Dim sClassSuffix As String = String.Concat(SCRIPT_MAIN_CLASS_NAME, SSISHelper.RemoveGuid(MakeGuid(True)))

            ' Unless bFullCode is set, sMainCode is wrapped by AppendScriptTask_ScriptMain
            ' together with the extra code and class suffix; otherwise it is used verbatim as the
            ' whole code.
            If Not bFullCode Then
                AppendScriptTask_ScriptMain(sbCode, iLanguage, sMainCode, False, False, bAddReadWriteVariableCode, True, sExtraMainCode, sClassSuffix, "", "")
            Else
                sbCode.Append(sMainCode)
            End If

            ' An enum value other than VBNET or CS fills no slot, so an array of 18 Nothing
            ' entries is written later.
            If iLanguage = enumLanguage.VBNET Then
                If bAddOnlyMainCode Then
                    ' The stored array replaces the freshly sized one, so its length is whatever
                    ' the component already holds. For VB the main code lives at index 17.
                    properties = CType(oScriptComponent.CustomPropertyCollection(PropertyNames.ScriptComponent.ScriptProperty).Value, String())
                    properties(17) = sbCode.ToString
                Else
                    ' Full VB layout: slots 0 to 15 are template names and contents, 16 names the
                    ' main file and 17 holds the generated code.
                    properties(0) = PROP_SCRIPT_TEMPLATE_PROJ_SCALAR_VB
                    properties(1) = SCRIPT_TEMPLATE_PROJ_SCALAR_VB
                    properties(2) = PROP_SCRIPT_TEMPLATE_PROJ_LINE_1_VB
                    ' Each template gets the class suffix and the script GUID substituted before
                    ' it is stored.
                    properties(3) = SCRIPT_TEMPLATE_PROJ_LINE_1_VB.Replace(PLACEHOLDER_SCRIPT_PROJ, sClassSuffix).Replace(PLACEHOLDER_SCRIPT_PROJ_GUID, scriptGuid)
                    properties(4) = String.Concat(PROP_MSGBOX_PREFIX, sClassSuffix, PROP_MSGBOX_SUFFIX_VB)
                    properties(5) = MSGBOX_VB.Replace(PLACEHOLDER_SCRIPT_PROJ, sClassSuffix).Replace(PLACEHOLDER_SCRIPT_PROJ_GUID, scriptGuid)
                    properties(6) = PROP_SCRIPT_TEMPLATE_MAIN_CLASS_NAME_VB
                    properties(7) = SCRIPT_MAIN_CLASS_NAME_VB
                    properties(8) = PROP_SCRIPT_TEMPLATE_PRIMARY_OUTPUT_CLASS_NAME_VB
                    properties(9) = SCRIPT_PRIMARY_OUTPUT_CLASS_NAME_VB
                    properties(10) = PROP_SCRIPT_TEMPLATE_BUFFER_WRAPPER_CLASS_NAME_VB
                    properties(11) = SCRIPT_BUFFER_WRAPPER_CLASS_NAME_VB
                    properties(12) = PROP_SCRIPT_TEMPLATE_INPUT_BUFFER_CLASS_NAME_VB
                    properties(13) = SCRIPT_INPUT_BUFFER_CLASS_NAME_VB
                    properties(14) = PROP_SCRIPT_TEMPLATE_OUTPUT_BUFFER_CLASS_NAME_VB
                    properties(15) = SCRIPT_OUTPUT_BUFFER_CLASS_NAME_VB
                    properties(16) = PROP_SCRIPT_TEMPLATE_MAIN_VB
                    properties(17) = sbCode.ToString
                End If

            ElseIf iLanguage = enumLanguage.CS Then
                If bAddOnlyMainCode Then
                    ' In the C# layout the main code sits at index 1, not 17, so only that slot
                    ' changes here.
                    properties = CType(oScriptComponent.CustomPropertyCollection(PropertyNames.ScriptComponent.ScriptProperty).Value, String())
                    properties(1) = sbCode.ToString
                Else
                    properties(0) = PROP_SCRIPT_TEMPLATE_PROJ_SCALAR_CS
                    ' C# puts the generated code right after the first property name. Slots 2 to
                    ' 17 carry the remaining template pairs.
                    properties(1) = sbCode.ToString
                    properties(2) = PROP_SCRIPT_TEMPLATE_PROJ_LINE_1_CS
                    properties(3) = SCRIPT_TEMPLATE_PROJ_LINE_1_CS.Replace(PLACEHOLDER_SCRIPT_PROJ, sClassSuffix)
                    properties(4) = PROP_TEMPLATE_PROJ_LINE_14_CS
                    properties(5) = SCRIPT_TEMPLATE_PROJ_LINE_14_CS.Replace(PLACEHOLDER_SCRIPT_PROJ, sClassSuffix)
                    properties(6) = PROP_TEMPLATE_PROJ_LINE_9_CS
                    properties(7) = SCRIPT_TEMPLATE_PROJ_LINE_9_CS.Replace(PLACEHOLDER_SCRIPT_PROJ, sClassSuffix)
                    properties(8) = String.Concat(PROP_MSGBOX_PREFIX, sClassSuffix, PROP_MSGBOX_SUFFIX_CS)
                    properties(9) = MSGBOX_CS.Replace(PLACEHOLDER_SCRIPT_PROJ, sClassSuffix).Replace(PLACEHOLDER_SCRIPT_PROJ_GUID, scriptGuid)
                    properties(10) = PROP_TEMPLATE_PROJ_LINE_15_CS
                    properties(11) = SCRIPT_TEMPLATE_PROJ_LINE_15_CS.Replace(PLACEHOLDER_SCRIPT_PROJ, sClassSuffix)
                    properties(12) = PROP_TEMPLATE_PROJ_LINE_95_CS
                    properties(13) = SCRIPT_TEMPLATE_PROJ_LINE_95_CS.Replace(PLACEHOLDER_SCRIPT_PROJ, sClassSuffix)
                    properties(14) = PROP_TEMPLATE_PROJ_LINE_134_CS
                    properties(15) = SCRIPT_TEMPLATE_PROJ_LINE_134_CS.Replace(PLACEHOLDER_SCRIPT_PROJ, sClassSuffix).Replace(PLACEHOLDER_SCRIPT_PROJ_GUID, scriptGuid)
                    properties(16) = PROP_TEMPLATE_PROJ_MAIN_CS
                    properties(17) = SCRIPT_TEMPLATE_PROJ_MAIN_CS.Replace(PLACEHOLDER_SCRIPT_PROJ, sClassSuffix)
                End If


            End If
            ' Project name, language and variable lists are set only when the whole project is
            ' rebuilt.
            If Not bAddOnlyMainCode Then
                oSCustomProp = instance.SetComponentProperty(PropertyNames.ScriptComponent.ScriptProjectName, sClassSuffix)

                ' bReturnCode True makes ParseScriptTaskLanguage return the language code rather
                ' than the display name.
                oSCustomProp = instance.SetComponentProperty(PropertyNames.ScriptComponent.ScriptLanguage, SSISHelper.ParseScriptTaskLanguage(iLanguage, True))

                ' Empty or Nothing variable lists skip the setter, so any value already on the
                ' component stays.
                If Not String.IsNullOrEmpty(sReadOnlyVariable) Then
                    oSCustomProp = instance.SetComponentProperty(PropertyNames.ScriptComponent.ReadOnlyVars, sReadOnlyVariable)
                End If

                If Not String.IsNullOrEmpty(sReadWriteVariable) Then
                    oSCustomProp = instance.SetComponentProperty(PropertyNames.ScriptComponent.ReadWriteVars, sReadWriteVariable)
                End If
            End If
            ' The array is written in both modes, which is what installs the new code.
            oSCustomProp = instance.SetComponentProperty(PropertyNames.ScriptComponent.ScriptProperty, properties)
            If bCompile Then
                Return instance.Validate() = DTSValidationStatus.VS_ISVALID
            Else
                Return True
            End If
        Catch ex As Exception
            ' Any failure reaches the caller as an exception; no False is returned from this
            ' method.
            Throw ex

        End Try

    End Function


    ''' <summary>
    ''' Returns True when disabling, waiting and re-enabling all run without error. A failed cast
    ''' makes the host Nothing, so the InnerObject access throws and the catch path runs. That path
    ''' waits again, attempts only the re-enable, and returns False whether or not that succeeds.
    ''' </summary>
    Public Function CompileScriptComponent(ByVal oInstance As Microsoft.SqlServer.Dts.Pipeline.Wrapper.CManagedComponentWrapper) As Boolean

        '********************************
        ' Tickle a component to compile 
        '********************************

        Dim oScriptHost As Microsoft.SqlServer.Dts.Pipeline.ScriptComponentHost
        Try
            ' Get the Script Host
            Dim oManagedComponentHost As Microsoft.SqlServer.Dts.Pipeline.Wrapper.IDTSManagedComponent100 = TryCast(oInstance, Microsoft.SqlServer.Dts.Pipeline.Wrapper.IDTSManagedComponent100)
            ' TryCast yields Nothing instead of throwing when the inner object is not a
            ' ScriptComponentHost.
            oScriptHost = TryCast(oManagedComponentHost.InnerObject, Microsoft.SqlServer.Dts.Pipeline.ScriptComponentHost)

            ' Desactivate the event handler and Call compile
            ZENMEFEN.Common.Utility.Delegate_BasicBtn_Click_Disable(oScriptHost)
            ' The delay sits between disable and enable, so the handler stays off for the whole
            ' wait.
            ZENMEFEN.Common.Utility.Delay(5000)
            ZENMEFEN.Common.Utility.Delegate_BasicBtn_Click_Enable(oScriptHost)
            Return True
        Catch ex As Exception
            Try
                ' The re-enable is retried here so a failure between disable and enable does not
                ' leave the handler switched off.
                ZENMEFEN.Common.Utility.Delay(5000)
                ZENMEFEN.Common.Utility.Delegate_BasicBtn_Click_Enable(oScriptHost)
                Return False
            Catch e As Exception
                Return False
            End Try


        End Try


    End Function


    ''' <summary>
    ''' Only CS maps to the C# constants; every other enum value, VBNET included, maps to the VB
    ''' ones. bReturnCode picks the code form over the display name.
    ''' </summary>
    Public Function ParseScriptTaskLanguage(ByVal iLanguage As ZENMEFEN.Common.WrapperGlobalDef.enumLanguage, Optional ByVal bReturnCode As Boolean = False) As String
        If iLanguage = ZENMEFEN.Common.WrapperGlobalDef.enumLanguage.CS Then
            If bReturnCode Then
                Return SCRIPT_LANG_CS
            Else
                Return SCRIPT_LANG_CS_NAME
            End If
        Else
            If bReturnCode Then
                Return SCRIPT_LANG_VB
            Else
                Return SCRIPT_LANG_VB_NAME
            End If
        End If
    End Function


    ''' <summary>
    ''' Input is trimmed, then matched against the VB display name or VB code. Anything else,
    ''' including an empty string or a C# code, maps to the C# display name. For example " VB "
    ''' becomes the VB name only if SCRIPT_LANG_VB_NAME or SCRIPT_LANG_VB equals "VB".
    ''' </summary>
    Public Function ParseScriptTaskLanguage(ByVal sLanguage As String) As String
        sLanguage = sLanguage.Trim

        If sLanguage = SCRIPT_LANG_VB_NAME Or sLanguage = SCRIPT_LANG_VB Then
            Return SCRIPT_LANG_VB_NAME
        Else
            Return SCRIPT_LANG_CS_NAME
        End If
    End Function

    ''' <summary>
    ''' Any language other than CS gets the VB utility code appended.
    ''' </summary>
    Public Sub AppendScript_TransformUtility(ByRef sbCode As StringBuilder, ByVal iLanguage As ZENMEFEN.Common.WrapperGlobalDef.enumLanguage)
        If iLanguage = enumLanguage.CS Then
            sbCode.Append(ScriptCode_TransformUtility_CS())
        Else
            sbCode.Append(ScriptCode_TransformUtility_VB())
        End If
    End Sub

#End Region






    ''' <summary>
    ''' Appends the opening part of a generated script in a fixed order: optional previous-script
    ''' message, environment and project keys, execution keys, log insert and parameter keys, then
    ''' connection string and try blocks. Optional arguments add their block only when non-empty or
    ''' True.
    ''' </summary>
    Private Sub AddGenerationData(ByRef sbCode As System.Text.StringBuilder _
                                , ByVal sJobName As String _
                                , ByVal bLog4Net As Boolean _
                                , ByVal bLogFile As Boolean _
                                , Optional ByVal bAddLogEvent As Boolean = False _
                                , Optional ByVal sPreviousScriptName As String = "" _
                                , Optional ByVal sScriptName As String = "" _
                                , Optional ByVal sScriptType As String = "" _
                               , Optional ByVal sSQLCode As String = "")
        ' The previous script name is prefixed with KEY_INFO_MSG only when one is given.
        If Not String.IsNullOrEmpty(sPreviousScriptName) Then sbCode.Append(String.Concat(KEY_INFO_MSG, sPreviousScriptName))
        sbCode.Append(KEY_ETL_ENVIRONMENT)
        sbCode.Append(KEY_ETL_PROJECT_ETL_NAME)
        sbCode.Append(KEY_ETL_PROJECT_LOGICAL_NAME)
        sbCode.Append(KEY_ETL_PROJECT_PHYSICAL_NAME)
        sbCode.Append(KEY_ETL_VERSION)
        sbCode.Append(KEY_ETL_PROCESS)
        ' The SQL block comes from GenerateInfo_Table only when SQL text is supplied, while the
        ' WHERE key is appended in every case.
        If Not String.IsNullOrEmpty(sSQLCode) Then sbCode.Append(GenerateInfo_Table(KEY_CONSIDERED_SQL_CODE, sSQLCode))
        sbCode.Append(KEY_CONSIDERED_SQL_CODE_WHERE)
        sbCode.Append(KEY_EXECUTE_ON)
        sbCode.Append(KEY_EXECUTION_ID)
        sbCode.Append(KEY_EXECUTION_USER)
        sbCode.Append(KEY_SERVER)
        sbCode.Append(KEY_COMPUTER)
        ' Log4Net fields appear in two places, here and after KEY_INFO_MSG_END, both controlled by
        ' the same flag.
        If bLog4Net Then
            sbCode.Append(KEY_LOG4NET_FIELDS)
            sbCode.Append(KEY_LOG4NET_APP)
            sbCode.Append(KEY_LOG4NET_USER)
        End If
        sbCode.Append(KEY_START_INFO)
        sbCode.Append(KEY_CURRENT_ETL_ID)
        sbCode.Append(KEY_CHECKPOINT_FILE_NAME)
        ' The log-insert code depends on the job name and the Log4Net flag, so it is generated
        ' rather than taken from a fixed key.
        sbCode.Append(GenerateCodeInsertDataExec2ETL_Log(sJobName, bLog4Net))
        sbCode.Append(KEY_INSERT_INTO_EXECUTION_PARAMETER_VALUES)
        sbCode.Append(KEY_CODE_EXECUTION_PARAMETER)
        sbCode.Append(KEY_PARAMETER_NAME_VALUE)
        sbCode.Append(KEY_INFO_MSG_END)
        If bLog4Net Then
            sbCode.Append(KEY_INFO_MSG_GEN_LOG4NET)
        End If
        If Not String.IsNullOrEmpty(sScriptName) Then sbCode.Append(String.Concat(KEY_INFO_MSG, sScriptName))

        If Not String.IsNullOrEmpty(sScriptType) Then sbCode.Append(String.Concat(KEY_DESC_BEGIN_SCRIPT, sScriptType))

        sbCode.Append(KEY_USE_CONNECTION_STRING)

        sbCode.Append(KEY_CONNECTION_STRING)
        ' KEY_TRY always precedes the optional Log4Net, log-file and event-log additions, so those
        ' follow it in the output.
        sbCode.Append(KEY_TRY)

        If bLog4Net Then sbCode.Append(KEY_TRY_LOG4NET)
        If bLogFile Then sbCode.Append(KEY_LOG_FILE_INFO)
        If bAddLogEvent Then sbCode.Append(KEY_INSERT_EVENT_LOG_BEGIN)

    End Sub

    ''' <summary>
    ''' Appends the closing sequence in order: catch logging, error insert into the log, finally and
    ''' its end, then the end-of-script description.
    ''' </summary>
    Private Sub AddStandardScriptInfoEnd(ByRef sbCode As System.Text.StringBuilder)
        sbCode.Append(KEY_CATCH_LOG)
        sbCode.Append(KEY_CATCH_LOG_ERROR2ETL_LOG)
        sbCode.Append(KEY_FINALLY)
        sbCode.Append(KEY_FINALLY_END)
        sbCode.Append(KEY_DESC_END_SCRIPT)


    End Sub
#End Region


End Module
