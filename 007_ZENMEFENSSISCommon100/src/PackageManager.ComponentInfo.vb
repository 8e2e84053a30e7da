' Builds descriptive text and metadata for SQL Server Integration Services packages. It walks a
' package's executables into one StringBuilder listing, composes prefixed object names, classifies
' data-flow components into a ComponentDataObjectInfo record, and flattens a component's custom
' properties into text. The executable walker hands loop and sequence containers to per-container
' append helpers, passing the same buffer, level and containerTasks table so that all output
' accumulates in one StringBuilder. The component classifier branches on ComponentClassID, then on
' the access-mode custom property, and finally resolves the connection manager name through the
' package's Connections collection. Except for the name builder, the methods swallow exceptions
' and return an empty string or the partly filled record instead of throwing.
Imports System
Imports System.IO
Imports System.Text
Imports System.Windows.Forms
Imports System.Runtime.InteropServices
Imports ZENMEFEN.Common

Imports Microsoft.SqlServer.Dts.Runtime
Imports Microsoft.SqlServer.Dts.Tasks
Imports Microsoft.SqlServer.Dts.Tasks.ExecuteSQLTask
Imports Microsoft.SqlServer.Dts.Tasks.FileSystemTask
Imports Microsoft.SqlServer.Dts.Tasks.ExecuteProcessTask
Imports Microsoft.SqlServer.Dts.Pipeline.Wrapper

Partial Public Class PackageManager
    Implements IPackageManagerFramework, IDTSEvents

#Region "000 - Variables - Private variables"

#End Region

#Region "010 - Schema Classes - Set of classes to store Metadata and support GUI Binding (tree and grid)"
#Region "011 - SSISTreeNodeTags"
#End Region
#End Region

#Region "020 - Initialize Helper classes, Logging, Common GUI actions, Common PackageManager methods"
#Region "021 - Initialize Helper classes - Initialize instances of ImportExportHelper, MigrationHelper, LoggingHelper"
#Region "024 - Common Task methods"

    ''' <summary>
    ''' Appends a listing of the given executables to sb and returns the entire contents of sb, so
    ''' the result also includes anything already in the buffer from earlier calls. An empty
    ''' parentName marks the top-level call, and only that call appends the header and the closing
    ''' text. A level of zero or below appends nothing beyond the header. An exception outside the
    ''' per-item handling returns an empty string, but sb keeps whatever was appended before the
    ''' failure.
    ''' </summary>
    Private Function GetExecutablesText(ByVal package As Package, ByVal executables As Executables, ByVal sb As StringBuilder, ByVal parentName As String, ByVal level As Integer, ByVal containerTasks As Hashtable, ByVal selectedTaskName As String) As String
        Dim executable As Executable
        Dim taskName As String
        Dim loopContainer As ForEachLoop
        Dim forLoopContainer As ForLoop
        Dim sequenceContainer As Sequence
        Try
            ' The header follows Me.Language: English gets ListHeaderText, and every other
            ' language gets ListHeaderTextLocal.
            If String.IsNullOrEmpty(parentName) Then
                If Me.Language = WrapperGlobalDef.enumLanguage.English Then
                    sb.Append(ListHeaderText)
                Else
                    sb.Append(ListHeaderTextLocal)
                End If
            End If
            If level > 0 Then
                If String.IsNullOrEmpty(parentName) Then
                    ' Turns a Nothing parentName into an empty string; the closing check after the
                    ' loop still treats the call as top level.
                    parentName = ""
                    If Me.Language = WrapperGlobalDef.enumLanguage.English Then
                        sb.Append("")
                    Else
                        sb.Append("")
                    End If
                End If
                ' Each executable has its own Try, so a failing executable is skipped silently and
                ' the rest of the collection is still listed.
                For Each executable In executables
                    Try
                        ' The container kind comes from comparing the upper-cased runtime type
                        ' name rather than from TypeOf, so only exact class names match. An
                        ' executable that matches no branch gets no container text, but it is
                        ' still checked against the selected task below.
                        If executable.GetType().Name.ToUpper().Equals("") Then
                            loopContainer = CType(executable, ForEachLoop)
                            ' The helper receives the generic executable and its typed cast,
                            ' together with the shared buffer and level, so container content
                            ' lands in the same StringBuilder.
                            AppendForEachLoopText(package, sb, level, containerTasks, selectedTaskName, executable, loopContainer)
                        ElseIf executable.GetType().Name.ToUpper().Equals("") Then
                            forLoopContainer = CType(executable, ForLoop)
                            AppendForLoopText(package, sb, level, containerTasks, selectedTaskName, executable, forLoopContainer)
                        ElseIf executable.GetType().Name.ToUpper().Equals("") Then
                            sequenceContainer = CType(executable, Sequence)
                            AppendSequenceText(package, sb, level, containerTasks, selectedTaskName, executable, sequenceContainer)
                        End If
                        ' Reads the executable's name through GetProperty with the Unknown task
                        ' type, and CStr turns the returned Object into text for the comparison
                        ' below.
                        taskName = CStr(GetProperty(executable, "", WrapperGlobalDef.enumSSISTaskType.Unknown, ""))
                        ' Both sides are upper-cased, so the match ignores case; for example, a
                        ' task named "Load Data" matches a selectedTaskName of "LOAD DATA".
                        If level > 0 AndAlso Not String.IsNullOrEmpty(selectedTaskName) AndAlso taskName.ToUpper() = selectedTaskName.ToUpper() Then
                            If Me.Language = WrapperGlobalDef.enumLanguage.English Then
                                ' Looks up the selected task in containerTasks and casts the entry
                                ' to ContainerTaskInfo. A missing key makes the Hashtable return
                                ' Nothing, reading Name then throws, and the per-item Catch drops
                                ' that executable's output.
                                sb.Append("" & CType(containerTasks(selectedTaskName), ContainerTaskInfo).Name & "" & CType(containerTasks(selectedTaskName), ContainerTaskInfo).Name & "")
                            Else
                                ' The non-English branch appends the same name twice and then an
                                ' extra trailing segment.
                                sb.Append("" & CType(containerTasks(selectedTaskName), ContainerTaskInfo).Name & "" & CType(containerTasks(selectedTaskName), ContainerTaskInfo).Name & "")
                                sb.Append("")
                            End If
                        End If
                    Catch ex As Exception
                    End Try
                Next
                ' Closing text is written under the same condition as the header, so only the
                ' top-level call closes the listing.
                If String.IsNullOrEmpty(parentName) Then
                    If Me.Language = WrapperGlobalDef.enumLanguage.English Then
                        sb.Append("")
                    Else
                        sb.Append("")
                    End If
                End If
            End If
            ' Returns the whole buffer, not just the text this call added.
            Return sb.ToString()
        Catch ex As Exception
            Return ""
        End Try
    End Function

#End Region
#End Region

#Region "026 - Common Annotation methods"
#End Region

#End Region

#Region "030 - Functions for operation"
#Region "033 - Handle Variable"
#Region "0334 - common functions for handle Variable"

    ''' <summary>
    ''' Joins WrapperGlobalDef.SSISOPS_IDENTIFIER, the supplied name with three literal
    ''' substitutions applied in order, and suffix. There is no Try block, so a Nothing name throws
    ''' NullReferenceException to the caller.
    ''' </summary>
    Private Function GetSSISOpsObjectName(ByVal name As String, ByVal suffix As String) As String
        Return "" & WrapperGlobalDef.SSISOPS_IDENTIFIER & "" & name.Replace("", "").Replace("", "").Replace("", "") & "" & suffix
    End Function

#End Region
#End Region

#Region "035 - Handle Profile"
#End Region

#End Region

#Region "040 - Package Manager functions to Copy, Paste or Delete Tasks or objects and Variables"
#End Region

#Region "080 - DTSComponents Metadata, DataAdapterInfo methods"

    ''' <summary>
    ''' Fills info in place from the component's class ID and custom properties and returns the same
    ''' instance. The caller must set info.ComponentTypeCode and info.ComponentClassID beforehand,
    ''' because the file and database branch reads them from info rather than from the component. On
    ''' any exception the partly filled info is returned: fields set before the failure stay set,
    ''' and later ones, including the connection name, are left as they were.
    ''' </summary>
    Private Function FillComponentDataObjectInfo(ByVal package As Package, ByVal component As IDTSComponentMetaData100, ByVal info As ComponentDataObjectInfo) As ComponentDataObjectInfo
        Dim destinationAccessMode As WrapperGlobalDef.enumDestinationDataAccessMode
        Dim sourceAccessMode As WrapperGlobalDef.enumSourceDataAccessMode
        Dim userComponentTypeName As String
        Try
            Dim classID As String = component.ComponentClassID
            If classID = ManagedComponentClassID Then
                Try
                    ' An unreadable type-name property falls back to an empty string instead of
                    ' ending the whole method.
                    userComponentTypeName = CStr(component.CustomPropertyCollection("").Value)
                Catch ex As Exception
                    userComponentTypeName = ""
                End Try
                ' Managed components are classified by a substring search in the upper-cased type
                ' name. The tests run in order, so the first match wins.
                If userComponentTypeName.ToUpper().IndexOf("") >= 0 Then
                    info.DataObjectType = WrapperGlobalDef.DATAOBJECT_SCRIPT
                    info.ComponentTypeName = ScriptComponentTypeName
                ElseIf userComponentTypeName.ToUpper().IndexOf("") >= 0 Then
                    info.DataObjectType = WrapperGlobalDef.DATAOBJECT_SQLCOMMAND
                    info.ComponentTypeName = SqlCommandComponentTypeName
                    Try
                        ' The query is optional. A failed read leaves DataObjectQuery unchanged
                        ' and keeps the classification already made.
                        info.DataObjectQuery = CStr(component.CustomPropertyCollection("").Value)
                    Catch ex As Exception
                    End Try
                ElseIf userComponentTypeName.ToUpper().IndexOf("") >= 0 Then
                    info.ComponentTypeName = WrapperGlobalDef.DATAOBJECT_XMLFILE
                    ' The access mode chooses between a file path read directly (OpenRowset) and a
                    ' variable name (OpenRowsetVariable). Any other mode leaves DataObjectType and
                    ' DataObjectName as the caller supplied them.
                    sourceAccessMode = CType(component.CustomPropertyCollection("").Value, WrapperGlobalDef.enumSourceDataAccessMode)
                    If sourceAccessMode = WrapperGlobalDef.enumSourceDataAccessMode.OpenRowset Then
                        info.DataObjectType = WrapperGlobalDef.DATAOBJECT_XMLFILE
                        ' Path.GetFileName strips the directory, so a property value of
                        ' C:\in\orders.xml gives orders.xml.
                        info.DataObjectName = Path.GetFileName(CStr(component.CustomPropertyCollection("").Value))
                        info.DataObjectDataSource = CStr(component.CustomPropertyCollection("").Value)
                    ElseIf sourceAccessMode = WrapperGlobalDef.enumSourceDataAccessMode.OpenRowsetVariable Then
                        info.DataObjectType = WrapperGlobalDef.DATAOBJECT_VARIABLE
                        info.DataObjectName = CStr(component.CustomPropertyCollection("").Value)
                        info.IsDataSourceFromDataObjectName = True
                    End If
                Else
                    info.DataObjectType = WrapperGlobalDef.DATAOBJECT_UNKNOWN
                    info.ComponentTypeName = UnknownComponentTypeName
                End If
            ElseIf classID = FlatFileSourceClassID OrElse classID = FlatFileDestinationClassID Then
                info.ComponentTypeName = FlatFileComponentTypeName
                info.DataObjectType = WrapperGlobalDef.DATAOBJECT_FLATFILE
                ' DataObjectName is set only when a runtime connection exists, while
                ' IsDynamicDataObjectName is set in every case.
                If component.RuntimeConnectionCollection.Count > 0 Then info.DataObjectName = ""
                info.IsDynamicDataObjectName = True
            ElseIf classID = OleDbSourceClassID OrElse classID = OleDbDestinationClassID OrElse classID = RawFileSourceClassID OrElse classID = RawFileDestinationClassID OrElse classID = ExcelSourceClassID OrElse classID = ExcelDestinationClassID OrElse classID = FileComponentClassID OrElse classID = DbDestinationClassID Then
                If component.ComponentClassID = OleDbSourceClassID Or component.ComponentClassID = OleDbDestinationClassID Or component.ComponentClassID = DbDestinationClassID Then
                    info.ComponentTypeName = OleDbComponentTypeName
                ElseIf component.ComponentClassID = RawFileSourceClassID Or component.ComponentClassID = RawFileDestinationClassID Then
                    info.ComponentTypeName = RawFileComponentTypeName
                ElseIf component.ComponentClassID = ExcelSourceClassID Or component.ComponentClassID = ExcelDestinationClassID Then
                    info.ComponentTypeName = ExcelComponentTypeName
                ElseIf component.ComponentClassID = FileComponentClassID Then
                    info.ComponentTypeName = FileComponentTypeName
                End If
                ' Sources and destinations are told apart by info.ComponentTypeCode, which this
                ' method never sets. If the code is neither, this branch sets only
                ' ComponentTypeName.
                If info.ComponentTypeCode = WrapperGlobalDef.COMPONENT_TYPE_SRC Then
                    ' The cast keeps the stored integer and compares it with the
                    ' enumSourceDataAccessMode members; an unmatched value leaves the data-object
                    ' fields untouched.
                    sourceAccessMode = CType(component.CustomPropertyCollection("").Value, WrapperGlobalDef.enumSourceDataAccessMode)
                    If sourceAccessMode = WrapperGlobalDef.enumSourceDataAccessMode.OpenRowset Then
                        ' For sources, raw files are reported as a file name plus a data source,
                        ' and every other type in this branch is reported as a table or view name.
                        If component.ComponentClassID = RawFileSourceClassID Or component.ComponentClassID = RawFileDestinationClassID Then
                            info.DataObjectType = WrapperGlobalDef.DATAOBJECT_RAWFILE
                            info.DataObjectName = Path.GetFileName(CStr(component.CustomPropertyCollection("").Value))
                            info.DataObjectDataSource = CStr(component.CustomPropertyCollection("").Value)
                        Else
                            info.DataObjectType = WrapperGlobalDef.DATAOBJECT_TABLEORVIEW
                            info.DataObjectName = CStr(component.CustomPropertyCollection("").Value)
                        End If
                    ElseIf sourceAccessMode = WrapperGlobalDef.enumSourceDataAccessMode.SqlCommand Then
                        info.DataObjectType = WrapperGlobalDef.DATAOBJECT_SQLCOMMAND
                        ' A SQL command has no object name, so DataObjectName is reset and the
                        ' command text goes to DataObjectQuery.
                        info.DataObjectName = ""
                        Try
                            info.DataObjectQuery = CStr(component.CustomPropertyCollection("").Value)
                        Catch ex As Exception
                        End Try
                    ElseIf sourceAccessMode = WrapperGlobalDef.enumSourceDataAccessMode.SqlCommandVariable Then
                        ' For raw-file and file types the result is DATAOBJECT_VARIABLE_FILENAME
                        ' with the query cleared. For the other types it is
                        ' DATAOBJECT_VARIABLE_SQLCOMMAND with IsDynamicDataObjectQuery set.
                        If info.ComponentTypeName = RawFileComponentTypeName Or info.ComponentTypeName = FileComponentTypeName Then
                            info.DataObjectName = CStr(component.CustomPropertyCollection("").Value)
                            info.IsDynamicDataObjectQuery = False
                            info.IsDataSourceFromDataObjectName = True
                            info.DataObjectQuery = ""
                            info.DataObjectType = WrapperGlobalDef.DATAOBJECT_VARIABLE_FILENAME
                        Else
                            info.DataObjectName = CStr(component.CustomPropertyCollection("").Value)
                            info.IsDataSourceFromDataObjectName = False
                            info.IsDynamicDataObjectQuery = True
                            info.DataObjectType = WrapperGlobalDef.DATAOBJECT_VARIABLE_SQLCOMMAND
                        End If
                    ElseIf sourceAccessMode = WrapperGlobalDef.enumSourceDataAccessMode.OpenRowsetVariable Then
                        ' Same split as the command-variable case, except that the non-file
                        ' outcome is DATAOBJECT_VARIABLE_TABLEORVIEW.
                        If info.ComponentTypeName = RawFileComponentTypeName Or info.ComponentTypeName = FileComponentTypeName Then
                            info.DataObjectName = CStr(component.CustomPropertyCollection("").Value)
                            info.IsDynamicDataObjectQuery = False
                            info.IsDataSourceFromDataObjectName = True
                            info.DataObjectQuery = ""
                            info.DataObjectType = WrapperGlobalDef.DATAOBJECT_VARIABLE_FILENAME
                        Else
                            info.DataObjectName = CStr(component.CustomPropertyCollection("").Value)
                            info.IsDataSourceFromDataObjectName = False
                            info.IsDynamicDataObjectQuery = True
                            info.DataObjectType = WrapperGlobalDef.DATAOBJECT_VARIABLE_TABLEORVIEW
                        End If
                    End If
                ElseIf info.ComponentTypeCode = WrapperGlobalDef.COMPONENT_TYPE_DEST Then
                    ' Only DbDestinationClassID reads its access mode from a property, and this
                    ' test uses info.ComponentClassID. Every other destination is treated as
                    ' SqlCommand, so an Excel destination, for example, always lands in the SQL
                    ' command branch.
                    If info.ComponentClassID = DbDestinationClassID Then
                        destinationAccessMode = CType(component.CustomPropertyCollection("").Value, WrapperGlobalDef.enumDestinationDataAccessMode)
                    Else
                        destinationAccessMode = WrapperGlobalDef.enumDestinationDataAccessMode.SqlCommand
                    End If
                    ' The plain table mode and the fast-load table mode produce the same output.
                    If destinationAccessMode = WrapperGlobalDef.enumDestinationDataAccessMode.TableOrView Or destinationAccessMode = WrapperGlobalDef.enumDestinationDataAccessMode.TableOrViewFastLoadName Then
                        If component.ComponentClassID = RawFileSourceClassID Or component.ComponentClassID = RawFileDestinationClassID Then
                            info.DataObjectType = WrapperGlobalDef.DATAOBJECT_RAWFILE
                            info.DataObjectName = Path.GetFileName(CStr(component.CustomPropertyCollection("").Value))
                            info.DataObjectDataSource = CStr(component.CustomPropertyCollection("").Value)
                        Else
                            info.DataObjectType = WrapperGlobalDef.DATAOBJECT_TABLEORVIEW
                            info.DataObjectName = CStr(component.CustomPropertyCollection("").Value)
                        End If
                    ElseIf destinationAccessMode = WrapperGlobalDef.enumDestinationDataAccessMode.SqlCommand Then
                        info.DataObjectType = WrapperGlobalDef.DATAOBJECT_SQLCOMMAND
                        info.DataObjectName = ""
                        Try
                            info.DataObjectQuery = CStr(component.CustomPropertyCollection("").Value)
                        Catch ex As Exception
                        End Try
                    ElseIf destinationAccessMode = WrapperGlobalDef.enumDestinationDataAccessMode.TableVariableOrViewVariable Or destinationAccessMode = WrapperGlobalDef.enumDestinationDataAccessMode.TableVariableOrViewVariableFastLoad Then
                        ' Destination variables split the same way as source variables: file types
                        ' become DATAOBJECT_VARIABLE_FILENAME, and the other types become
                        ' DATAOBJECT_VARIABLE_TABLEORVIEW.
                        If info.ComponentTypeName = RawFileComponentTypeName Or info.ComponentTypeName = FileComponentTypeName Then
                            info.DataObjectName = CStr(component.CustomPropertyCollection("").Value)
                            info.IsDynamicDataObjectQuery = False
                            info.IsDataSourceFromDataObjectName = True
                            info.DataObjectQuery = ""
                            info.DataObjectType = WrapperGlobalDef.DATAOBJECT_VARIABLE_FILENAME
                        Else
                            info.DataObjectType = WrapperGlobalDef.DATAOBJECT_VARIABLE_TABLEORVIEW
                            info.DataObjectName = CStr(component.CustomPropertyCollection("").Value)
                            info.IsDataSourceFromDataObjectName = False
                            info.IsDynamicDataObjectQuery = True
                        End If
                    End If
                End If
            ElseIf classID = LookupClassID Then
                ' Lookups, fuzzy lookups and recordset destinations read DataObjectName from one
                ' custom property each, with no access-mode check.
                info.DataObjectType = WrapperGlobalDef.DATAOBJECT_TABLEORVIEW
                info.ComponentTypeName = LookupComponentTypeName
                info.DataObjectName = CStr(component.CustomPropertyCollection("").Value)
            ElseIf classID = RecordsetDestinationClassID Then
                info.DataObjectType = WrapperGlobalDef.DATAOBJECT_VARIABLE
                info.ComponentTypeName = RecordsetDestinationTypeName
                info.DataObjectName = CStr(component.CustomPropertyCollection("").Value)
            ElseIf classID = DataReaderDestinationClassID Then
                ' Some components keep a specific ComponentTypeName but get DATAOBJECT_UNKNOWN,
                ' because no data object is read for them.
                info.DataObjectType = WrapperGlobalDef.DATAOBJECT_UNKNOWN
                info.ComponentTypeName = DataReaderDestinationTypeName
            ElseIf classID = RowCountClassID Then
                info.DataObjectType = WrapperGlobalDef.DATAOBJECT_UNKNOWN
                info.ComponentTypeName = RowCountTypeName
            ElseIf classID = FuzzyLookupClassID Then
                info.DataObjectType = WrapperGlobalDef.DATAOBJECT_TABLEORVIEW
                info.ComponentTypeName = FuzzyLookupTypeName
                info.DataObjectName = CStr(component.CustomPropertyCollection("").Value)
            ElseIf classID = CacheTransformClassID Then
                info.DataObjectType = WrapperGlobalDef.DATAOBJECT_UNKNOWN
                info.ComponentTypeName = CacheTransformTypeName
            Else
                ' Any unrecognised class ID falls through to the unknown type name and data-object
                ' type.
                info.DataObjectType = WrapperGlobalDef.DATAOBJECT_UNKNOWN
                info.ComponentTypeName = UnknownComponentTypeName
            End If
            ' Only the first runtime connection is used. Its ConnectionManagerID indexes the
            ' package's Connections collection to find the display name.
            If component.RuntimeConnectionCollection.Count > 0 Then
                info.IsDynamicDataObjectConnectionString = True
                info.DataObjectConnectionName = package.Connections(component.RuntimeConnectionCollection(0).ConnectionManagerID).Name
            Else
                ' Without a runtime connection, the flag is cleared and the connection name is
                ' emptied, overwriting anything the caller set.
                info.IsDynamicDataObjectConnectionString = False
                info.DataObjectConnectionName = ""
            End If
            ' Runs after every branch, so the two literal substitutions apply to DataObjectName
            ' whichever branch set it.
            info.DataObjectName = info.DataObjectName.Replace("", "").Replace("", "")
            Return info
        Catch ex As Exception
            Return info
        End Try
    End Function

    ''' <summary>
    ''' Concatenates each custom property's name and value with literal separators, in collection
    ''' order. Any failure, such as a value CStr cannot convert, discards all the text built so far
    ''' and returns an empty string.
    ''' </summary>
    Private Function GetCustomPropertiesText(ByVal component As IDTSComponentMetaData100) As String
        Dim customProperty As IDTSCustomProperty100
        Dim text As String
        Try
            text = ""
            For Each customProperty In component.CustomPropertyCollection
                text = text & customProperty.Name & "" & CStr(customProperty.Value) & ""
            Next
            Return text
        Catch ex As Exception
            Return ""
        End Try
    End Function

#End Region

#Region "090 - Platform Helper functions"
#End Region

End Class
