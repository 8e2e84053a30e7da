Imports System.Text
Imports Microsoft.SqlServer.Dts.Runtime
Imports Microsoft.SqlServer.Dts.Pipeline.Wrapper
Imports Microsoft.SqlServer.Dts.Tasks.ExecuteSQLTask
Imports Microsoft.SqlServer.Dts.Tasks.ScriptTask
Imports ZENMEFEN.Common
Imports ZENMEFEN.Common.WrapperGlobalDef

''' <summary>
''' Lookups and small helpers the other SSISHelper pieces call: task monikers and types, variable
''' values, property paths, names and script template fragments.
''' </summary>
Partial Public Module SSISHelper

#Region "Property path keywords"
    Public Const DTS_PROPERTY_PACKAGE As String = "$PACKAGE"
    Public Const DTS_PROPERTY_TASKS As String = "$TASKS"
    Public Const DTS_PROPERTY_PROPERTY As String = "PROPERTIES["
    Public Const DTS_PROPERTY_CONNECTION As String = "["
    Public Const DTS_PROPERTY_EVENT As String = "EVENTS["
#End Region

#Region "Connection creation names"
    Public Const msConnTypeOledbSql As String = "OLEDB"
    Public Const msConnTypeOledbJet As String = "OLEDB"
    Public Const msConnTypeOlapAS As String = "MSOLAP100"
    Public Const msConnTypeOlapMultiDim As String = "MSOLAP100"
    Public Const msConnTypeOlapDataminer As String = "MSOLAP100"
    Public Const msConnTypeOlapOra As String = "OLEDB"
    Public Const msConnTypeAdoNetSqlNcli As String = "ADO.NET:System.Data.SqlClient.SqlConnection"
    Public Const msConnTypeOdbc As String = "ODBC"
    Public Const msConnTypeFileFlat As String = "FLATFILE"
    Public Const msConnTypeFileFtp As String = "FTP"
    Public Const msConnTypeFileExcel As String = "EXCEL"
    Public Const msConnTypeSmoServer As String = "SMOServer"
#End Region

#Region "Script names"
    Public Const cStrSSISScriptClassName_Base As String = "ScriptMain_"
    Public Const cStrCodefile_VB As String = "ScriptMain.vb"
    Public Const cStrCodefile_CS As String = "ScriptMain.cs"
    Public Const SCRIPT_LANG_VB_NAME As String = "VisualBasic"
    Public Const SCRIPT_LANG_CS_NAME As String = "CSharp"
    Public Const INF_ENTER_PACKAGE_PASSWORD As String = "Enter the password of package '{0}' ({1}):"
#End Region

#Region "Tasks"
    ''' <summary>
    ''' The creation name Executables.Add takes for a task type.
    ''' </summary>
    Public Function GetSSISMonikerFromTaskType(ByVal iTaskType As WrapperGlobalDef.enumSSISTaskType) As String
        ' Each listed case returns a fixed moniker, and their letter case differs from one another
        ' ("STOCK:SEQUENCE" against "STOCK:SQLTask"), so each has to match the SSIS creation name
        ' exactly rather than being derived from the enum name.
        Select Case iTaskType
            Case WrapperGlobalDef.enumSSISTaskType.SQLTask
                Return "STOCK:SQLTask"
            Case WrapperGlobalDef.enumSSISTaskType.ScriptTask
                Return "STOCK:ScriptTask"
            Case WrapperGlobalDef.enumSSISTaskType.SequenceContainer
                Return "STOCK:SEQUENCE"
            Case WrapperGlobalDef.enumSSISTaskType.ForLoop
                Return "STOCK:FORLOOP"
            Case WrapperGlobalDef.enumSSISTaskType.ForEachLoopContainer
                Return "STOCK:FOREACHLOOP"
            Case WrapperGlobalDef.enumSSISTaskType.PipelineTask
                Return "STOCK:PipelineTask"
            Case Else
                ' Any other member falls back to "STOCK:" plus its enum name; a value with no
                ' named member gives its number instead, e.g. "STOCK:42".
                Return "STOCK:" & iTaskType.ToString()
        End Select
    End Function

    ''' <summary>
    ''' The task type of a container or task host, from its class or its inner task.
    ''' </summary>
    Public Function GetTaskObjectId(ByVal oExecutable As Object) As WrapperGlobalDef.enumSSISTaskType
        ' Containers are matched by their own class; only a TaskHost is looked into, through its
        ' InnerObject.
        If TypeOf oExecutable Is ForEachLoop Then Return WrapperGlobalDef.enumSSISTaskType.ForEachLoopContainer
        If TypeOf oExecutable Is ForLoop Then Return WrapperGlobalDef.enumSSISTaskType.ForLoop
        If TypeOf oExecutable Is Sequence Then Return WrapperGlobalDef.enumSSISTaskType.SequenceContainer
        ' A task host whose inner task is not one of the three checked below falls through to
        ' UNKNOWN, as does any other executable or Nothing.
        If TypeOf oExecutable Is TaskHost Then
            Dim oInner As Object = CType(oExecutable, TaskHost).InnerObject
            If TypeOf oInner Is ExecuteSQLTask Then Return WrapperGlobalDef.enumSSISTaskType.SQLTask
            If TypeOf oInner Is ScriptTask Then Return WrapperGlobalDef.enumSSISTaskType.ScriptTask
            If TypeOf oInner Is MainPipe Then Return WrapperGlobalDef.enumSSISTaskType.PipelineTask
        End If
        Return WrapperGlobalDef.enumSSISTaskType.UNKNOWN
    End Function

    ''' <summary>
    ''' With bAsText the enum member name is returned; otherwise its underlying integer as decimal
    ''' text.
    ''' </summary>
    Public Function GetTaskTypeID(ByVal iTaskType As WrapperGlobalDef.enumSSISTaskType, ByVal bAsText As Boolean) As String
        If bAsText Then Return iTaskType.ToString()
        Return CStr(CInt(iTaskType))
    End Function

    ''' <summary>
    ''' The description SSIS gives a new container of that type.
    ''' </summary>
    Public Function GetSSISDescription(ByVal iTaskType As WrapperGlobalDef.enumSSISTaskType) As String
        ' Only the three container types get fixed text here; every task type is named by
        ' TaskHelper.GetTaskNameFromTaskType.
        Select Case iTaskType
            Case WrapperGlobalDef.enumSSISTaskType.ForEachLoopContainer
                Return "Foreach Loop Container"
            Case WrapperGlobalDef.enumSSISTaskType.ForLoop
                Return "For Loop Container"
            Case WrapperGlobalDef.enumSSISTaskType.SequenceContainer
                Return "Sequence Container"
            Case Else
                Return ZENMEFEN.SSISCommon.TaskHelper.GetTaskNameFromTaskType(iTaskType, False)
        End Select
    End Function

    ''' <summary>
    ''' The name is passed as the lookup key to Executables.Contains, so only that one collection is
    ''' searched, not the containers inside it.
    ''' </summary>
    Public Function TaskAlreadyExecuted(ByVal oExecutables As Executables, ByVal sTaskName As String) As Boolean
        Return oExecutables.Contains(sTaskName)
    End Function

    ''' <summary>
    ''' The base name and the host's ID are joined by one space, so two hosts with the same base
    ''' name still get different names.
    ''' </summary>
    Public Function GetNextTaskName(ByVal sBaseName As String, ByVal oTaskHost As TaskHost) As String
        Return sBaseName & " " & oTaskHost.ID
    End Function

    Public Function GetSSISVersionText(ByVal sSSISVersion As String, ByVal iLanguage As WrapperGlobalDef.enumLanguage) As String
        ' Gives "SSIS " followed by the version text exactly as passed, e.g. "X" gives "SSIS X".
        Return "SSIS " & sSSISVersion
    End Function
#End Region

#Region "Variables and values"
    ''' <summary>
    ''' The data type names AddSSISVariable compares against (upper case).
    ''' </summary>
    Public NotInheritable Class SSISVariableDataTypes
        ''' <summary>
        ''' The values are upper case, so the other side of any comparison must be upper-cased or
        ''' compared without case.
        ''' </summary>
        Public Const [String] As String = "STRING"
        Public Const [Object] As String = "OBJECT"
    End Class

    Public NotInheritable Class ObjectProperties
        Public Const TaskNameProperty As String = "Name"
    End Class

    ''' <summary>
    ''' "Namespace::Name" gives Namespace; a plain name lives in User.
    ''' </summary>
    Public Function GetVariableNamespace(ByVal sName As String) As String
        ' A separator at index 0 would give an empty namespace, so only a position above 0 counts
        ' and every other name falls back to User.
        Dim iPos As Integer = sName.IndexOf(SSISNamespaceSeparator)
        If iPos > 0 Then Return sName.Substring(0, iPos)
        Return "User"
    End Function

    Public Sub SetVariableValue(ByVal oVariable As Variable, ByVal oValue As Object)
        ' The value is assigned as given, with no conversion to the variable's data type here.
        oVariable.Value = oValue
    End Sub

    ''' <summary>
    ''' Binary values (byte arrays) cannot be held by a typed variable.
    ''' </summary>
    Public Function ObjectSupportsBinaryOps(ByVal oValue As Object) As Boolean
        ' TypeOf is False for Nothing, so a missing value never counts as binary.
        Return TypeOf oValue Is Byte()
    End Function

    Public Function GetDtsTypeCodeFromString(ByVal sDataType As String) As TypeCode
        Dim iTypeCode As TypeCode
        ' The match ignores case, so "STRING" and "int32" both parse. Numeric text also parses,
        ' e.g. "9" gives Int32. Nothing or an unknown name gives String.
        If [Enum].TryParse(sDataType, True, iTypeCode) Then Return iTypeCode
        Return TypeCode.String
    End Function

    ''' <summary>
    ''' oValue converted to the named type; Nothing gives the type's empty value.
    ''' </summary>
    Public Function ConvertVariableValue(ByVal oValue As Object, ByVal sDataType As String) As Object
        Dim iTypeCode As TypeCode = GetDtsTypeCodeFromString(sDataType)
        If oValue Is Nothing Then
            Select Case iTypeCode
                Case TypeCode.String
                    Return ""
                Case TypeCode.Object, TypeCode.Empty, TypeCode.DBNull
                    Return New Object()
                Case TypeCode.DateTime
                    Return Now
                Case TypeCode.Boolean
                    Return False
                Case TypeCode.Char
                    Return " "c
                Case Else
                    ' The remaining numeric codes get zero of that type, e.g. Decimal gives 0D and
                    ' Int16 gives 0S.
                    Return Convert.ChangeType(0, iTypeCode)
            End Select
        End If
        ' Only Object passes a value through unchanged. Other values go through
        ' Convert.ChangeType, so "12" as Int32 gives 12, while "abc" throws.
        If iTypeCode = TypeCode.Object Then Return oValue
        Return Convert.ChangeType(oValue, iTypeCode)
    End Function

    Public Function GetValueToString(ByVal oValue As Object) As String
        ' Nothing gives "" instead of a NullReferenceException.
        If oValue Is Nothing Then Return ""
        Return oValue.ToString()
    End Function

    Public Function GetTypeNameOfTypeCode(ByVal iTypeCode As TypeCode) As String
        ' The enum name, e.g. "Int32", which GetDtsTypeCodeFromString parses back to the same
        ' code.
        Return iTypeCode.ToString()
    End Function
#End Region

#Region "Property paths"
    ''' <summary>
    ''' The separators of the property path language ("$Package.Name", "[Conn].ServerName",
    ''' "Task.Properties[Name]").
    ''' </summary>
    Public NotInheritable Class DSL
        Public NotInheritable Class ScriptComponent
            ''' <summary>
            ''' These are the same characters that DTS_PROPERTY_CONNECTION and DTS_PROPERTY_PROPERTY
            ''' begin or end with, so any path using those keywords takes the path route below.
            ''' </summary>
            Public Const SSISVarRefPrefixSeparator As String = "."
            Public Const IndexPrefix As String = "["
            Public Const IndexSuffix As String = "]"
        End Class
    End Class

    ''' <summary>
    ''' A property of the object; a path with separators is walked by GetPropertyValueFromPath.
    ''' </summary>
    Public Function GetPropertyValue(ByVal oObject As Object, ByVal sPropertyPath As String) As Object
        ' Any "." or "[" sends the call to the path walker, and the object must then be a
        ' DtsObject or CType throws. A bare name such as "Name" is read directly.
        If sPropertyPath.Contains(DSL.ScriptComponent.SSISVarRefPrefixSeparator) OrElse sPropertyPath.Contains(DSL.ScriptComponent.IndexPrefix) Then
            Return GetPropertyValueFromPath(CType(oObject, DtsObject), sPropertyPath)
        End If
        ' On the direct route the object must implement IDTSPropertiesProvider, and the same
        ' object is passed to GetValue as the owner.
        Return CType(oObject, IDTSPropertiesProvider).Properties(sPropertyPath).GetValue(oObject)
    End Function

    Public Function SetPropertyValue(ByVal oObject As Object, ByVal sPropertyPath As String, ByVal oValue As Object) As Object
        ' Routing uses the same test as GetPropertyValue, so a get and a set of one path take the
        ' same route.
        If sPropertyPath.Contains(DSL.ScriptComponent.SSISVarRefPrefixSeparator) OrElse sPropertyPath.Contains(DSL.ScriptComponent.IndexPrefix) Then
            Return SetPropertyValueFromPath(CType(oObject, DtsObject), sPropertyPath, oValue)
        End If
        CType(oObject, IDTSPropertiesProvider).Properties(sPropertyPath).SetValue(oObject, oValue)
        ' On the direct route the input value itself is returned, not a value read back from the
        ' object.
        Return oValue
    End Function
#End Region

#Region "Strings and names"
    Public Function StringEquals(ByVal sText1 As String, ByVal sText2 As String) As Boolean
        ' Two Nothing values are equal, but Nothing and "" are not.
        Return String.Equals(sText1, sText2, StringComparison.OrdinalIgnoreCase)
    End Function

    Public Function StringIsNullOrEmpty(ByVal sText As String) As Boolean
        ' Unlike IsNothingOrEmptyString, text made only of spaces counts as filled here.
        Return String.IsNullOrEmpty(sText)
    End Function

    Public Function IsNothingOrEmptyString(ByVal sText As String) As Boolean
        ' Trim makes whitespace-only text count as empty, e.g. "  " gives True.
        Return sText Is Nothing OrElse sText.Trim() = ""
    End Function

    Public Function GetRandomNumber(ByVal bPositive As Boolean) As Integer
        ' The upper bound of Next is exclusive, so results run from 1 to 99999.
        Return New Random().Next(1, 100000)
    End Function

    Public Function GetGUIDUnderscored(ByVal bUpperCase As Boolean) As String
        ' Guid.ToString gives 36 lower-case characters with four dashes; the dashes become
        ' underscores and the length stays 36.
        Dim sGuid As String = Guid.NewGuid().ToString().Replace("-", "_")
        If bUpperCase Then Return sGuid.ToUpper()
        Return sGuid
    End Function

    ''' <summary>
    ''' A new GUID, plain (32 hex digits) or in braces.
    ''' </summary>
    Public Function MakeGuid(ByVal bPlain As Boolean) As String
        ' "N" gives 32 hex digits with no dashes, while "B" gives 38 characters: braces around the
        ' dashed form.
        If bPlain Then Return Guid.NewGuid().ToString("N").ToUpper()
        Return Guid.NewGuid().ToString("B").ToUpper()
    End Function

    Public Function RemoveGuid(ByVal sGuid As String) As String
        ' Removing braces and dashes turns the braced form into the 32-digit plain form; text
        ' already in plain form comes back unchanged.
        Return sGuid.Replace("{", "").Replace("}", "").Replace("-", "")
    End Function

    Public Function GetCurrentCulture() As System.Globalization.CultureInfo
        Return System.Globalization.CultureInfo.CurrentCulture
    End Function

    ''' <summary>
    ''' The message text for a message key of this module (the keys are the texts).
    ''' </summary>
    Public Function RESDTS(ByVal sKey As String) As String
        ' The key is returned unchanged, so a format key such as INF_ENTER_PACKAGE_PASSWORD comes
        ' back with its placeholders still to be filled by the caller.
        Return sKey
    End Function

    Public NotInheritable Class CommonCollectionClass
        Public Shared Function Compare(ByVal sText1 As String, ByVal sText2 As String) As Integer
            ' The comparison ignores case and is ordinal, and Nothing sorts before any string.
            Return String.Compare(sText1, sText2, StringComparison.OrdinalIgnoreCase)
        End Function
    End Class

    ''' <summary>
    ''' Exception text helpers.
    ''' </summary>
    Public NotInheritable Class EF
        ''' <summary>
        ''' The messages of the exception and its inner exceptions, joined.
        ''' </summary>
        Public Shared Function GetExceptionAllMessage(ByVal oEx As Exception) As String
            ' Messages run from the outermost exception inward, joined by one space, e.g. outer
            ' "A" with inner "B" gives "A B". A Nothing argument throws here.
            Dim sMessage As String = oEx.Message
            Dim oInner As Exception = oEx.InnerException
            While oInner IsNot Nothing
                sMessage &= " " & oInner.Message
                oInner = oInner.InnerException
            End While
            Return sMessage
        End Function
    End Class

    ''' <summary>
    ''' ADO data type of a .NET type code, for parameter bindings.
    ''' </summary>
    Public NotInheritable Class NetDataTypeLookup
        Public Shared Function fnGetADOEquivDataType(ByVal iTypeCode As TypeCode) As Integer
            ' Only the eight listed codes get their own ADO type. String, Char, Byte, the unsigned
            ' integers, Object and every other code fall to DT_NVARCHAR.
            Select Case iTypeCode
                Case TypeCode.Boolean
                    Return WrapperGlobalDef.enumADODataType.DT_VARIANT_BOOL
                Case TypeCode.Int16
                    Return WrapperGlobalDef.enumADODataType.DT_SHORT
                Case TypeCode.Int32
                    Return WrapperGlobalDef.enumADODataType.DT_LONG
                Case TypeCode.Int64
                    Return WrapperGlobalDef.enumADODataType.DT_LARGE_INTEGER
                Case TypeCode.Single
                    Return WrapperGlobalDef.enumADODataType.DT_FLOAT
                Case TypeCode.Double
                    Return WrapperGlobalDef.enumADODataType.DT_DOUBLE
                Case TypeCode.Decimal
                    Return WrapperGlobalDef.enumADODataType.DT_DECIMAL
                Case TypeCode.DateTime
                    Return WrapperGlobalDef.enumADODataType.DT_DATE
                Case Else
                    Return WrapperGlobalDef.enumADODataType.DT_NVARCHAR
            End Select
        End Function
    End Class
#End Region

End Module
