Imports System.ComponentModel
Imports Microsoft.SqlServer.Dts.Runtime
Imports Microsoft.SqlServer.Dts.Pipeline.Wrapper
Imports ZENMEFEN.SSISCommon

Partial Public Module SSISHelper

#Region "Components Actions"

    ''' <summary>
    ''' Adds a new SSIS variable
    ''' </summary>
    ''' <param name="oVariables">ssis vars</param>
    ''' <param name="sName">var name</param>
    ''' <param name="sDataType">var datatype</param>
    ''' <param name="oVal">var value</param>
    ''' <param name="sDescription">var desc</param>
    ''' <param name="oSite">site</param>
    ''' <param name="oParentLogEntry">log</param>
    ''' <returns>added variable</returns>
    ''' <remarks></remarks>
    Public Function AddSSISVariable(ByVal oVariables As Variables, ByVal sName As String, ByVal sDataType As String, ByVal oVal As Object, Optional ByVal sDescription As String = "", Optional ByVal oSite As ISite = Nothing, Optional ByVal oParentLogEntry As ZENMEFEN.Common.LogEntry = Nothing) As Variable

        Dim sNameSpace As String = GetVariableNamespace(sName)
        ' Replace removes every occurrence of the namespace plus separator, not only the leading
        ' one.
        Dim sNameWithoutNamespace As String = sName.Replace(String.Concat(sNameSpace, SSISNamespaceSeparator), "")

        Try

            ' The upper-cased type name is compared with =, so this only matches if the constant
            ' is written in upper case.
            If sDataType.ToUpper() = SSISVariableDataTypes.String Then
                ' For the String type the passed value is converted to a string, with Nothing
                ' becoming an empty string, and the variable is added with that value.
                oVal = System.Convert.ToString(oVal)

                AddSSISVariable = oVariables.Add(sNameWithoutNamespace, False, sNameSpace, oVal)

                AddSSISVariable.Value = oVal

            Else
                ' For any type but Object, a value that ObjectSupportsBinaryOps accepts is
                ' dropped, and the variable gets what ConvertVariableValue makes from Nothing.
                If sDataType.ToUpper() <> SSISVariableDataTypes.Object AndAlso _
                        oVal IsNot Nothing AndAlso ObjectSupportsBinaryOps(oVal) Then

                    oVal = Nothing

                End If

                If oVal Is Nothing Then
                    AddSSISVariable = oVariables.Add(sNameWithoutNamespace, False, sNameSpace, ConvertVariableValue(oVal, sDataType))

                Else
                    ' The Try also covers Add, so a failure inside Add itself leads to a second
                    ' Add with the value from ConvertVariableValue.
                    Try
                        AddSSISVariable = oVariables.Add(sNameWithoutNamespace, False, sNameSpace, System.Convert.ChangeType(oVal, GetDtsTypeCodeFromString(sDataType)))

                    Catch ex As Exception
                        AddSSISVariable = oVariables.Add(sNameWithoutNamespace, False, sNameSpace, ConvertVariableValue(oVal, sDataType))

                    End Try

                End If

            End If

            ' Only when a site is given is the new variable also added to the site's container.
            If oSite IsNot Nothing Then
                oSite.Container.Add(AddSSISVariable, Nothing)
            End If

        Catch objException As Exception
            Throw objException

        End Try

    End Function

#End Region

#Region "SSIS Objects Properties Set/Get"

    ''' <summary>
    ''' This function gets the value of a property in an object from a property path.
    ''' </summary>
    ''' <param name="DtsObject">The object containing the property to get.</param>
    ''' <param name="propertyPath">The path of the property to get.</param>
    ''' <returns>the property value</returns>
    ''' <remarks></remarks>
    Public Function GetPropertyValueFromPath(ByVal dtsObject As DtsObject, ByVal propertyPath As String) As Object

        ' Turning the ADO prefix into the separator lets both path forms go through the same split
        ' below.
        propertyPath = propertyPath.Replace(SSISTools.ADOObjectToPathPrefix, DSL.ScriptComponent.SSISVarRefPrefixSeparator)

        Dim propertyValue As Object = Nothing
        Dim objectName As String = propertyPath : Dim restOfPropertyPath As String = String.Empty

        ' Paths that do not contain the separator are not split: objectName is the whole path
        ' and restOfPropertyPath stays empty.
        If propertyPath.Contains(DSL.ScriptComponent.SSISVarRefPrefixSeparator) Then

            ' This is the first separator. When the path starts with it and the bracket check
            ' below does not move it, objectName ends up empty and the rest of the path is
            ' read from dtsObject itself.
            Dim indexOfSSISVarRefPrefixSeparator As Integer = propertyPath.IndexOf(DSL.ScriptComponent.SSISVarRefPrefixSeparator)

            'When the separator stands inside the index brackets, the separator after the brackets is used.
            If (indexOfSSISVarRefPrefixSeparator > propertyPath.IndexOf(DSL.ScriptComponent.IndexPrefix) AndAlso indexOfSSISVarRefPrefixSeparator < propertyPath.IndexOf(DSL.ScriptComponent.IndexSuffix)) = True Then
                ' The search restarts at the suffix position. If no separator follows it, the
                ' index becomes -1, the path is not split, and objectName stays the whole path.
                indexOfSSISVarRefPrefixSeparator = propertyPath.IndexOf(DSL.ScriptComponent.SSISVarRefPrefixSeparator, propertyPath.IndexOf(DSL.ScriptComponent.IndexSuffix))
            End If

            If indexOfSSISVarRefPrefixSeparator > -1 Then

                objectName = propertyPath.Substring(0, indexOfSSISVarRefPrefixSeparator)
                ' The rest starts one character after the separator, so this parsing assumes a
                ' one-character separator.
                restOfPropertyPath = propertyPath.Substring(indexOfSSISVarRefPrefixSeparator + 1, propertyPath.Length - (indexOfSSISVarRefPrefixSeparator + 1))

                If objectName.Length = 0 Then
                    Return GetPropertyValue(dtsObject, restOfPropertyPath)
                End If

            End If

        End If


        ' Branches are tried in this order on the upper-cased name, and the first matching prefix
        ' wins. A constant that starts with another constant must be tested before it, and the
        ' constants must be upper case to match.
        If objectName.ToUpper().StartsWith(DTS_PROPERTY_PACKAGE) Then

            If Not TypeOf dtsObject Is Package Then
                Throw New ArgumentException("When the property path refers to a Package property with $Package, ie. $Package::MyStringProperty, the DtsObject argument must be a Package object.", "dtsObject")
            End If

            Return GetPropertyValue(dtsObject, restOfPropertyPath)

        ElseIf objectName.ToUpper().StartsWith(DTS_PROPERTY_TASKS) Then

            If Not TypeOf dtsObject Is DtsContainer Then
                Throw New ArgumentException("When the property path refers to a Task property with $Tasks.TaskName, ie. $Tasks.TaskName::MyStringProperty, the DtsObject argument must be a DtsContainer object.", "dtsObject")
            End If

            Dim lockedVariables As Variables = Nothing
            ' Only the text between the first IndexPrefix and the first IndexSuffix is used as the
            ' name.
            Dim objName As String = GetSubStringBetween(objectName, DSL.ScriptComponent.IndexPrefix, DSL.ScriptComponent.IndexSuffix)
            Dim container As DtsContainer = DirectCast(dtsObject, DtsContainer)

            ' The name is locked for reading through the container's VariableDispenser, and the
            ' lock is released after the value is read.
            container.VariableDispenser.LockOneForRead(objName, lockedVariables)

            Try
                propertyValue = GetPropertyValue(lockedVariables.Item(objName), restOfPropertyPath)
            Finally
                lockedVariables.Unlock()
            End Try

            Return propertyValue

        ElseIf objectName.ToUpper().StartsWith(DTS_PROPERTY_PROPERTY) Then

            If Not TypeOf dtsObject Is IDTSPropertiesProvider Then
                Throw New ArgumentException("When the property path refers to a property of an IDTSPropertiesProvider object, ie. Foo.Properties[Bar], the DtsObject argument must be a IDTSPropertiesProvider object.", "dtsObject")
            End If

            Dim propsProv As IDTSPropertiesProvider = DirectCast(dtsObject, IDTSPropertiesProvider)
            Dim dtsPropertyName As String = GetSubStringBetween(objectName, DSL.ScriptComponent.IndexPrefix, DSL.ScriptComponent.IndexSuffix)
            Dim dtsProperty As DtsProperty = propsProv.Properties(dtsPropertyName)

            ' This branch reads the DtsProperty directly, and restOfPropertyPath is ignored.
            Return dtsProperty.GetValue(dtsObject)

        ElseIf objectName.ToUpper().StartsWith(DTS_PROPERTY_CONNECTION) Then

            If Not TypeOf dtsObject Is Package Then
                Throw New ArgumentException("When the property path refers to an ADO.NET connection with [ConnectionName], ie. [MyConnection].[ADO.NET Property], the DtsObject argument must be a Package object.", "dtsObject")
            End If

            Dim sConnectionName As String = GetSubStringBetween(objectName, DSL.ScriptComponent.IndexPrefix, DSL.ScriptComponent.IndexSuffix)
            Dim ssisPackage As Package = DirectCast(dtsObject, Package)

            Return GetPropertyValue(ssisPackage.Connections.Item(sConnectionName), restOfPropertyPath)

        ElseIf objectName.ToUpper().StartsWith(DTS_PROPERTY_EVENT) Then

            If Not TypeOf dtsObject Is EventsProvider Then
                Throw New ArgumentException("When the property path refers to a property of an EventsProvider object, ie. Foo.Events[Bar], the DtsObject argument must be an EventsProvider object.", "dtsObject")
            End If

            Dim evProv As EventsProvider = DirectCast(dtsObject, EventsProvider)
            Dim eventName As String = GetSubStringBetween(objectName, DSL.ScriptComponent.IndexPrefix, DSL.ScriptComponent.IndexSuffix)

            Return GetPropertyValue(evProv.EventHandlers.Item(eventName), restOfPropertyPath)

        Else

            If Not TypeOf dtsObject Is IDTSSequence Then
                Throw New ArgumentException("The object type you are trying to use specified type is not supported or bugged.", "dtsObject")
            End If

            Dim dynContainer As IDTSSequence = DirectCast(dtsObject, IDTSSequence)

            ' Here objectName is matched as a whole executable name, with no bracket parsing.
            If dynContainer.Executables.Contains(objectName) Then

                Return GetPropertyValue(dynContainer.Executables(objectName), restOfPropertyPath)

            Else
                ' When no executable matches, objectName is ignored and the rest of the path is
                ' read from dtsObject. With an empty rest, Nothing is returned.
                If restOfPropertyPath.Length > 0 Then
                    propertyValue = GetPropertyValue(dtsObject, restOfPropertyPath)
                End If

                Return propertyValue

            End If

        End If

    End Function

#End Region

#Region "SSIS Objects Properties Set/Get"

    ''' <summary>
    ''' This function sets the value of a property in an object from a property path and returns its value.
    ''' </summary>
    ''' <param name="dtsObject">The object containing the property to set.</param>
    ''' <param name="propertyPath">The path of the property to set.</param>
    ''' <returns>the property value after assignment</returns>
    ''' <remarks></remarks>
    Public Function SetPropertyValueFromPath(ByVal dtsObject As DtsObject, ByVal propertyPath As String, ByVal value As Object) As Object

        ' Parsing and branch order match GetPropertyValueFromPath; only the final calls set
        ' instead of read.
        propertyPath = propertyPath.Replace(SSISTools.ADOObjectToPathPrefix, DSL.ScriptComponent.SSISVarRefPrefixSeparator)

        Dim propertyValue As Object = Nothing
        Dim objectName As String = propertyPath : Dim restOfPropertyPath As String = String.Empty

        If propertyPath.Contains(DSL.ScriptComponent.SSISVarRefPrefixSeparator) Then

            Dim indexOfSSISVarRefPrefixSeparator As Integer = propertyPath.IndexOf(DSL.ScriptComponent.SSISVarRefPrefixSeparator)

            'When the separator stands inside the index brackets, the separator after the brackets is used.
            If (indexOfSSISVarRefPrefixSeparator > propertyPath.IndexOf(DSL.ScriptComponent.IndexPrefix) AndAlso indexOfSSISVarRefPrefixSeparator < propertyPath.IndexOf(DSL.ScriptComponent.IndexSuffix)) = True Then
                indexOfSSISVarRefPrefixSeparator = propertyPath.IndexOf(DSL.ScriptComponent.SSISVarRefPrefixSeparator, propertyPath.IndexOf(DSL.ScriptComponent.IndexSuffix))
            End If

            If indexOfSSISVarRefPrefixSeparator > -1 Then

                objectName = propertyPath.Substring(0, indexOfSSISVarRefPrefixSeparator)
                restOfPropertyPath = propertyPath.Substring(indexOfSSISVarRefPrefixSeparator + 1, propertyPath.Length - (indexOfSSISVarRefPrefixSeparator + 1))

                If objectName.Length = 0 Then
                    Return SetPropertyValue(dtsObject, restOfPropertyPath, value)
                End If

            End If

        End If


        If objectName.ToUpper().StartsWith(DTS_PROPERTY_PACKAGE) Then

            If Not TypeOf dtsObject Is Package Then
                Throw New ArgumentException("When the property path refers to a Package property with $Package, ie. $Package::MyStringProperty, the DtsObject argument must be a Package object.", "dtsObject")
            End If

            Return SetPropertyValue(dtsObject, restOfPropertyPath, value)

        ElseIf objectName.ToUpper().StartsWith(DTS_PROPERTY_TASKS) Then

            If Not TypeOf dtsObject Is DtsContainer Then
                Throw New ArgumentException("When the property path refers to a Task property with $Tasks.TaskName, ie. $Tasks.TaskName::MyStringProperty, the DtsObject argument must be a DtsContainer object.", "dtsObject")
            End If

            Dim lockedVariables As Variables = Nothing
            Dim objName As String = GetSubStringBetween(objectName, DSL.ScriptComponent.IndexPrefix, DSL.ScriptComponent.IndexSuffix)
            Dim container As DtsContainer = DirectCast(dtsObject, DtsContainer)

            ' A write lock is taken here and released after SetPropertyValue returns.
            container.VariableDispenser.LockOneForWrite(objName, lockedVariables)

            Try
                propertyValue = SetPropertyValue(lockedVariables.Item(objName), restOfPropertyPath, value)
            Finally
                lockedVariables.Unlock()
            End Try

            Return propertyValue

        ElseIf objectName.ToUpper().StartsWith(DTS_PROPERTY_PROPERTY) Then

            If Not TypeOf dtsObject Is IDTSPropertiesProvider Then
                Throw New ArgumentException("When the property path refers to a property of an IDTSPropertiesProvider object, ie. Foo.Properties[Bar], the DtsObject argument must be a IDTSPropertiesProvider object.", "dtsObject")
            End If

            Dim propsProv As IDTSPropertiesProvider = DirectCast(dtsObject, IDTSPropertiesProvider)
            Dim dtsPropertyName As String = GetSubStringBetween(objectName, DSL.ScriptComponent.IndexPrefix, DSL.ScriptComponent.IndexSuffix)
            Dim dtsProperty As DtsProperty = propsProv.Properties(dtsPropertyName)

            ' For a Variable's Value property the value is converted to the variable's data type,
            ' otherwise to the property's TypeCode. ChangeType throws for values that cannot
            ' convert, and for Nothing with a value-type target.
            If TypeOf dtsObject Is Variable AndAlso String.Equals(dtsPropertyName, "Value", StringComparison.OrdinalIgnoreCase) Then
                Dim ssisVar As Variable = DirectCast(dtsObject, Variable)
                dtsProperty.SetValue(dtsObject, System.Convert.ChangeType(value, ssisVar.DataType))
            Else
                dtsProperty.SetValue(dtsObject, System.Convert.ChangeType(value, propsProv.Properties(dtsPropertyName).Type))
            End If

            ' The value is read back after the set, so the caller gets what the property actually
            ' holds.
            Return dtsProperty.GetValue(dtsObject)

        ElseIf objectName.ToUpper().StartsWith(DTS_PROPERTY_CONNECTION) Then

            If Not TypeOf dtsObject Is Package Then
                Throw New ArgumentException("When the property path refers to an ADO.NET connection with [ConnectionName], ie. [MyConnection].[ADO.NET Property], the DtsObject argument must be a Package object.", "dtsObject")
            End If

            Dim sConnectionName As String = GetSubStringBetween(objectName, DSL.ScriptComponent.IndexPrefix, DSL.ScriptComponent.IndexSuffix)
            Dim ssisPackage As Package = DirectCast(dtsObject, Package)

            Return SetPropertyValue(ssisPackage.Connections.Item(sConnectionName), restOfPropertyPath, value)

        ElseIf objectName.ToUpper().StartsWith(DTS_PROPERTY_EVENT) Then

            If Not TypeOf dtsObject Is EventsProvider Then
                Throw New ArgumentException("When the property path refers to a property of an EventsProvider object, ie. Foo.Events[Bar], the DtsObject argument must be an EventsProvider object.", "dtsObject")
            End If

            Dim evProv As EventsProvider = DirectCast(dtsObject, EventsProvider)
            Dim eventName As String = GetSubStringBetween(objectName, DSL.ScriptComponent.IndexPrefix, DSL.ScriptComponent.IndexSuffix)

            Return SetPropertyValue(evProv.EventHandlers.Item(eventName), restOfPropertyPath, value)

        Else

            If Not TypeOf dtsObject Is IDTSSequence Then
                Throw New ArgumentException("The object type you are trying to use specified type is not supported or bugged.", "dtsObject")
            End If

            Dim dynContainer As IDTSSequence = DirectCast(dtsObject, IDTSSequence)

            If dynContainer.Executables.Contains(objectName) Then
                Return SetPropertyValue(dynContainer.Executables(objectName), restOfPropertyPath, value)
            Else
                If restOfPropertyPath.Length > 0 Then
                    propertyValue = SetPropertyValue(dtsObject, restOfPropertyPath, value)
                End If

                ' With no matching executable and an empty rest, nothing is set and Nothing is
                ' returned.
                Return propertyValue
            End If

        End If

    End Function

#End Region

#Region "SSIS Package/Tasks Recursive Search Functions"

    'This function is here to avoid throwing exceptions when a variable doesn't exist.

    ''' <summary>
    ''' Returns the value of the specified variable in the Variable collection if it exists,
    ''' or Nothing otherwise.
    ''' </summary>
    ''' <param name="oVariables">The collection to search into.</param>
    ''' <param name="sVarName">The name of the variable to search.</param>
    ''' <param name="bRetFound">Returns if the SSIS variable is found.</param>
    ''' <param name="iRetDataType">Returns the TypeCode for the SSIS variable.</param>
    ''' <param name="bRetIsSystemVar">Returns if the variable is a SSIS system variable.</param>
    ''' <param name="bRetIsReadOnly">Returns if the SSIS variable is read-only.</param>
    ''' <param name="bRetEvaluateAsExpression">Returns if the SSIS variable is an expression to evaluate before accessing its value.</param>
    ''' <param name="sRetExpression">Returns the expression for the SSIS variable.</param>
    ''' <returns>The variable value or Nothing if undefined/not found.</returns>
    ''' <remarks></remarks>
    Public Function GetVariableInfo(ByVal oVariables As Variables, ByVal sVarName As String, Optional ByRef bRetFound As Boolean = False, Optional ByRef iRetDataType As TypeCode = TypeCode.String, Optional ByRef bRetIsSystemVar As Boolean = False, Optional ByRef bRetIsReadOnly As Boolean = False, Optional ByRef bRetEvaluateAsExpression As Boolean = False, Optional ByRef sRetExpression As String = "") As Object

        ' Any exception is swallowed and Nothing is returned. The ByRef outputs keep whatever was
        ' assigned before the failure, and bRetFound keeps the caller's value.
        Try

            If oVariables.Contains(sVarName) Then

                With oVariables.Item(sVarName)

                    iRetDataType = .DataType
                    bRetIsReadOnly = .ReadOnly
                    bRetIsSystemVar = .SystemVariable
                    bRetEvaluateAsExpression = .EvaluateAsExpression
                    sRetExpression = .Expression

                    bRetFound = True

                    ' A found variable whose value is Nothing returns the same as a missing one,
                    ' so callers must check bRetFound to tell them apart.
                    Return .Value

                End With

            Else
                bRetFound = False
                Return Nothing

            End If

        Catch ex As Exception

        End Try

        Return Nothing

    End Function

#End Region

#Region "Strings Misc Functions"

    ''' <summary>
    ''' Returns, in the StringToParse string between the indexes of startString and endString strings if they exist.
    ''' </summary>
    ''' <param name="stringToParse">The string to parse value from.</param>
    ''' <param name="startString">The beggining index of the string to return. It is excluded from the result.</param>
    ''' <param name="endString">The end index of the string to return. It is excluded from the result.</param>
    ''' <returns>a string</returns>
    ''' <remarks></remarks>
    Public Function GetSubStringBetween(ByVal stringToParse As String, ByVal startString As String, ByVal endString As String) As String

        ' Adding 1 skips a one-character startString. If startString is absent, IndexOf gives -1
        ' and the result starts at index 0. For example, "[abc]" with "[" and "]" gives start 1
        ' and end 4, and Substring(1, 3) returns "abc".
        Dim iStartStringIdx As Integer = stringToParse.IndexOf(startString) + 1
        ' If endString is absent or comes before the start, the length is negative and Substring
        ' throws ArgumentOutOfRangeException.
        Dim iEndStringIdx As Integer = stringToParse.IndexOf(endString)
        GetSubStringBetween = stringToParse.Substring(iStartStringIdx, iEndStringIdx - iStartStringIdx)

    End Function

#End Region

#Region "Misc Functions"

    ''' <summary>
    ''' Determines if a SSIS object name is unique and returns the name if it is unique
    ''' or a name suffixed with the next ID available.(ie. Data Flow Task becomes Data Flow Task1, Data Flow Task exists)
    ''' </summary>
    ''' <param name="iObjType">the snippet object type which has soon to be added to the collection: only Task is supported</param>
    ''' <param name="oCollection">the ssis collection to add it to</param>
    ''' <param name="sName">the suggested name</param>
    ''' <returns>the name when it does not exist or a name that does not exist in the collection</returns>
    ''' <remarks></remarks>
    Public Function GetUniqueName(ByVal iObjType As enumSnippetObjectType, ByVal oCollection As Object, ByVal sName As String) As Object

        ' Only the Task type is handled; any other type throws below.
        If iObjType = enumSnippetObjectType.SnippetTask Then
            Dim oTasksVars As Executables = DirectCast(oCollection, Executables)

            Dim sFinalName As String
            Dim alTasksVars As New ArrayList
            Dim bNameTaken As Boolean

            Dim [to] As Executable
            Dim enumtts As ExecutableEnumerator = oTasksVars.GetEnumerator()
            Do While enumtts.MoveNext()
                [to] = enumtts.Current()
                ' Names are collected so that each numbered candidate below is checked against the
                ' full list.
                sFinalName = CStr(PackageManager.GetObjectProperty([to], ObjectProperties.TaskNameProperty))
                alTasksVars.Add(sFinalName)

                ' The flag is True when the name is already taken, and names are compared
                ' case-insensitively.
                If sFinalName.ToUpper() = sName.ToUpper() Then
                    bNameTaken = True
                End If
            Loop

            'Looks like the task doesn't exist.
            If Not bNameTaken Then
                ' The name is returned unchanged when no existing task has it.
                Return sName
            End If

            Dim sCurTestNewObjName As String = sName

            ' Tries sName1 to sName100 in order and returns the first free one. For example, with
            ' "Task" and "Task1" taken, "Task2" is returned.
            For iDefNextNo As Integer = 1 To 100   'It's very unlikely that anyone will create more than 100 snippets/variable of the same type.

                sCurTestNewObjName = sName & CStr(iDefNextNo)  'Append the next ID available.

                For Each sFinalName In alTasksVars

                    ' The flag is reset for each stored name and the loop exits on a match, so
                    ' after the loop it is True only if the candidate is taken.
                    bNameTaken = False

                    If sFinalName.ToUpper() = sCurTestNewObjName.ToUpper() Then
                        bNameTaken = True
                        Exit For
                    End If

                Next

                If Not bNameTaken Then
                    Return sCurTestNewObjName
                End If

            Next

            ' When all 100 numbered names are taken, a GUID-based suffix is appended instead.
            Return sName & GetGUIDUnderscored(True)

        Else
            Throw New Exception("The Snippet object type is not yet supported in GetUniqueName() with this type of collection.")
        End If

    End Function

#End Region


End Module
