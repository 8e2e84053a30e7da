' Reads several files with forward-only XmlTextReader passes and turns them into data the
' application uses. Configuration files whose Configuration elements carry a path-like Name and a
' Property child give a Hashtable of property values. A task estimate file gives a five-column
' DataTable, plus cost figures through ByRef arguments. Solution and project files give a list of
' package files. The three path functions split and build the same
' "/Configuration/conn/Properties/prop/" layout that the config reader matches against. Solution
' parsing hands each project path it finds to the project reader with clearing off, so one list
' collects the packages of all projects.
Option Strict Off

Imports System.Xml
Imports System.IO
Imports System.Data
Public Module XMLHelper
    ''' <summary>
    ''' Names read from the configuration files (element VAL_NODE_CONFIG_APP whose Name attribute is a
    ''' path "/VAL_NODE_CONFIG_APP/object/VAL_NODE_CONFIG/property/"), the task estimate file and the
    ''' solution and project files.
    ''' </summary>
    Public Const VAL_NODE_CONFIG_APP As String = "Configuration"
    Public Const VAL_NODE_CONFIG As String = "Properties"
    ''' <summary>
    ''' Element names in the task estimate file: OtherCosts carries the cost attributes below, and
    ''' each Row element is one task.
    ''' </summary>
    Public Const VAL_NODE_OTHER_COSTS As String = "OtherCosts"
    Public Const VAL_NODE_ROW As String = "Row"
    ''' <summary>
    ''' Column names of the DataTable built by LoadTaskDataFromFile, in column order 0 to 4; the
    ''' ATTR_EST_ constants below are the Row attributes copied into the same positions.
    ''' </summary>
    Public Const VAL_COL_EST_TASK As String = "Task"
    Public Const VAL_COL_EST_DEVELOP As String = "Develop"
    Public Const VAL_COL_EST_TEST As String = "Test"
    Public Const VAL_COL_EST_UNIT_TEST As String = "UnitTest"
    Public Const VAL_COL_EST_CODE_REVIEW As String = "CodeReview"
    Public Const ATTR_EST_TASK As String = "task"
    Public Const ATTR_EST_DEVELOP As String = "develop"
    Public Const ATTR_EST_TEST As String = "test"
    Public Const ATTR_EST_UNIT_TEST As String = "unit_test"
    Public Const ATTR_EST_CODE_REVIEW As String = "code_review"
    ''' <summary>
    ''' Not read from any file here; LoadTaskDataFromFile stores it as the marker that a filtered
    ''' Row had a code_review value other than Yes or No.
    ''' </summary>
    Public Const ATTR_IS_VISIBLE As String = "is_visible"
    ''' <summary>
    ''' Attributes of the OtherCosts element, each converted with CDbl into one of the ByRef Double
    ''' outputs of LoadTaskDataFromFile, in this order.
    ''' </summary>
    Public Const ATTR_DEV_HOUR_COST As String = "dev_hour_cost"
    Public Const ATTR_OTHER_TIME As String = "other_time"
    Public Const ATTR_OTHER_TIME_DTSX_CHANGE As String = "other_time_dtsxchange"
    Public Const ATTR_SSIS_CUSTOM_LOGGING_TIME As String = "ssis_custom_logging_time"
    Public Const ATTR_SSIS_GENERATE_CONFIG_FILE_TIME As String = "ssis_generate_config_file_time"
    Public Const ATTR_SSIS_CONSOLIDATION_TIME As String = "ssis_consolidation_time"
    ''' <summary>
    ''' Values of code_review that LoadTaskDataFromFile tests in filter mode; VAL_NA marks a
    ''' solution project entry that is used without joining it to the solution folder.
    ''' </summary>
    Public Const VAL_YES As String = "Yes"
    Public Const VAL_NO As String = "No"
    Public Const VAL_NA As String = "N/A"
    ''' <summary>Like pattern of a rooted path ("C:\..."), kept as it is in a solution.</summary>
    Public Const VAL_CFG_FILENAME2 As String = "?:\*"
    ''' <summary>
    ''' ExtractProjectPath needs a line that starts with this prefix after trimming and
    ''' upper-casing, and uses the quote below as the character that must follow the extension.
    ''' </summary>
    Public Const VAL_PROJECT_LIST As String = "PROJECT"
    Public Const VAL_PROJECT_LIST_EXT As String = """"
    ''' <summary>
    ''' Project file element whose text is a package path relative to the project folder.
    ''' </summary>
    Public Const VAL_PACKAGE As String = "FullPath"
    ''' <summary>
    ''' These two wrap an attribute name into the exception message of GetXMLAttributeValue, e.g.
    ''' Attribute 'Path' is not defined.
    ''' </summary>
    Public Const VAL_ATTRIBUTE As String = "Attribute '"
    Public Const VAL_NOT_DEFINED As String = "' is not defined."
    Public Const ERROR_LOADING_BACKUP_HAS_BEEN_RESTORED As String = "The task estimate file could not be read; its backup has been restored: '"
    Private Const DEFAULT_VALUE_01 As Integer = 8
    Private Const DEFAULT_VALUE_02 As Integer = 1
    Private Const DEFAULT_VALUE_03 As Integer = 4
    Private Const DEFAULT_VALUE_04 As Integer = 1
    Private Const DEFAULT_VALUE_05 As Integer = 1
    Private Const DEFAULT_VALUE_06 As Double = 0.25
    Private Const DEFAULT_VALUE_07 As Integer = 1
    Private Const DEFAULT_VALUE_08 As Double = 0.5
    Private Const DEFAULT_VALUE_09 As Integer = 1
    Private Const DEFAULT_VALUE_10 As Double = 0.5
    Private Const DEFAULT_VALUE_11 As Integer = 1
    Private Const DEFAULT_VALUE_12 As Integer = 2
    ''' <summary>
    ''' Declared without a type, so under Option Strict Off these are Object fields that any caller
    ''' may reassign; the path code converts them with CStr before Path.Combine.
    ''' </summary>
    Public FILE_TASK_ESTIMATE = "TaskEstimate.xml"
    Public FILE_TASK_ESTIMATE_BACKUP = "TaskEstimate.bak.xml"

    ''' <summary>
    ''' Every property of every object under /Connections/, with no name filter.
    ''' </summary>
    Public Function GetConnectionPropertiesFromConfigFile(ByVal sPath As String) As Hashtable
        Return GetObjectPropertiesFromConfigFile(sPath, "Connections", "", "", False)
    End Function

    ''' <summary>
    ''' Scans the file once. For each Configuration element whose Name contains the collection
    ''' segment, it reads forward to the next Property element, steps onto its content and stores
    ''' the trimmed text under the name from GetConfigPropertyNameFromPath. With sComparePropName
    ''' set, only a case-insensitive match is stored. A repeated name makes Hashtable.Add throw;
    ''' that is swallowed, so the first value read wins.
    ''' </summary>
    Public Function GetObjectPropertiesFromConfigFile(ByVal sPath As String, Optional ByVal sObjCollection As String = "Connections", Optional ByVal sCompareObjName As String = "", Optional ByVal sComparePropName As String = "", Optional ByVal bRetForEachObject As Boolean = False) As Hashtable
        Dim retHash As New Hashtable
        Dim oXMLReader As New XmlTextReader(sPath)
        Try
            Dim sConnName As String
            While oXMLReader.Read()
                If (oXMLReader.NodeType = XmlNodeType.Element) Then
                    If oXMLReader.Name() = VAL_NODE_CONFIG_APP Then
                        sConnName = oXMLReader.GetAttribute("Name", "")
                        ' With sCompareObjName "Conn1" the needle is "/Connections/Conn1/"; with
                        ' it empty the needle is just "/Connections/".
                        If sConnName.IndexOf("/" & sObjCollection & "/" & IIf(String.IsNullOrEmpty(sCompareObjName), "", sCompareObjName & "/")) >= 0 Then
                            While oXMLReader.Read()
                                If oXMLReader.NodeType() = XmlNodeType.Element AndAlso oXMLReader.Name() = "Property" Then
                                    ' Moves from the Property start tag to the next node; for
                                    ' <Property> abc </Property> that is the text node, giving
                                    ' "abc", and a node without a value stores an empty string.
                                    oXMLReader.Read()
                                    Dim sExpropName = GetConfigPropertyNameFromPath(sConnName)
                                    Dim sExpropValue As String
                                    If String.IsNullOrEmpty(oXMLReader.Value) Then
                                        sExpropValue = oXMLReader.Value
                                    Else
                                        sExpropValue = oXMLReader.Value().Trim
                                    End If
                                    Try
                                        If String.IsNullOrEmpty(sComparePropName) Then
                                            retHash.Add(sExpropName, sExpropValue)
                                        ElseIf sComparePropName.ToUpper = sExpropName.ToUpper Then
                                            retHash.Add(sExpropName, sExpropValue)
                                        End If
                                    Catch ex As Exception
                                    End Try
                                    ' Only the first Property after a matching Configuration
                                    ' element is taken; the outer loop then resumes from this
                                    ' position.
                                    Exit While
                                End If
                            End While
                        End If
                    End If
                End If
            End While
            oXMLReader.Close()
            Return retHash
        Catch ex As Exception
            Throw ex
        Finally
            oXMLReader.Close()
        End Try
    End Function
    ''' <summary>
    ''' Returns the segment between Properties/ and the next slash. For
    ''' "/Configuration/Conn1/Properties/ServerName/", begin is 21 + 11 = 32 and the next slash is
    ''' at 42, giving "ServerName". Without a slash after the name, IndexOf gives -1 and Substring
    ''' throws ArgumentOutOfRangeException.
    ''' </summary>
    Public Function GetConfigPropertyNameFromPath(ByVal sConfigPropertyPath As String) As String
        If String.IsNullOrEmpty(sConfigPropertyPath) Then
            Return ""
        End If
        Dim iPosBegin As Integer = sConfigPropertyPath.IndexOf(VAL_NODE_CONFIG & "/") + CStr(VAL_NODE_CONFIG & "/").Length
        Dim iPosEnd As Integer = sConfigPropertyPath.IndexOf("/", iPosBegin)

        Dim objName As String = sConfigPropertyPath.Substring(iPosBegin, iPosEnd - iPosBegin)
        Return objName
    End Function
    ''' <summary>
    ''' Drops the first 15 characters, the length of "/Configuration/", without checking them, then
    ''' returns the text up to the next slash: "/Configuration/Conn1/Properties/ServerName/" gives
    ''' "Conn1".
    ''' </summary>
    Public Function GetConfigConnectionNameFromPath(ByVal sConfigPropertyPath As String) As String
        If String.IsNullOrEmpty(sConfigPropertyPath) Then
            Return ""
        End If
        sConfigPropertyPath = sConfigPropertyPath.Remove(0, CStr("/" & VAL_NODE_CONFIG_APP & "/").Length)
        Dim iPosBegin As Integer = 0
        Dim iPosEnd As Integer = sConfigPropertyPath.IndexOf("/", iPosBegin)

        Dim objName As String = sConfigPropertyPath.Substring(iPosBegin, iPosEnd - iPosBegin)
        Return objName
    End Function
    ''' <summary>
    ''' Inverse of the two extractors: ("Conn1", "ServerName") builds
    ''' "/Configuration/Conn1/Properties/ServerName/". From that string
    ''' GetConfigConnectionNameFromPath returns Conn1 and GetConfigPropertyNameFromPath returns
    ''' ServerName.
    ''' </summary>
    Public Function GetConnPropertyPath(ByVal sConn As String, ByVal sProp As String) As String
        Return "/" & VAL_NODE_CONFIG_APP & "/" & sConn & "/" & VAL_NODE_CONFIG & "/" & sProp & "/"
    End Function
    ''' <summary>
    ''' Produces one table row per Row element and copies the OtherCosts attributes into the ByRef
    ''' outputs. The outputs keep the caller's values when the file has no OtherCosts element.
    ''' </summary>
    Public Function LoadTaskDataFromFile(Optional ByVal sPath As String = "", Optional ByVal bLoadForFilter As Boolean = False, Optional ByRef sErrorMessage As String = "", Optional ByRef dDevCost As Double = 0, Optional ByRef dOtherTime As Double = 0, Optional ByRef dOtherTimeDTSxChange As Double = 0, Optional ByRef dSSISCustomLoggingTime As Double = 0, Optional ByRef dSSISGenerateSharedConfigFileTime As Double = 0, Optional ByRef dSSISConsolidateConnTime As Double = 0) As DataTable
        If sPath = "" Then
            ' An empty path means the estimate file in the application folder.
            sPath = System.IO.Path.Combine(FileFodersHelper.AppPath(), CStr(FILE_TASK_ESTIMATE))
        End If
        Dim oXMLReader As New XmlTextReader(sPath)
        Dim tbRet As New DataTable
        With tbRet.Columns
            .Add(VAL_COL_EST_TASK)
            .Add(VAL_COL_EST_DEVELOP)
            .Add(VAL_COL_EST_TEST)
            .Add(VAL_COL_EST_UNIT_TEST)
            .Add(VAL_COL_EST_CODE_REVIEW)
        End With
        Dim sErrorPropertyName As String = ""
        Try
            Dim nodeType As System.Xml.XmlNodeType
            Dim row As DataRow
            While oXMLReader.Read()
                nodeType = (oXMLReader.NodeType)

                If (nodeType = XmlNodeType.Element) Then
                    If oXMLReader.Name() = VAL_NODE_CONFIG_APP Then
                    End If

                    ' Attributes are converted in order. The first one CDbl cannot convert ends
                    ' the block, leaving earlier outputs set and later ones unchanged, and the
                    ' error only reaches Debug output.
                    If oXMLReader.Name() = VAL_NODE_OTHER_COSTS Then
                        Try
                            dDevCost = CDbl(oXMLReader.GetAttribute(ATTR_DEV_HOUR_COST, ""))
                            dOtherTime = CDbl(oXMLReader.GetAttribute(ATTR_OTHER_TIME, ""))
                            dOtherTimeDTSxChange = CDbl(oXMLReader.GetAttribute(ATTR_OTHER_TIME_DTSX_CHANGE, ""))
                            dSSISCustomLoggingTime = CDbl(oXMLReader.GetAttribute(ATTR_SSIS_CUSTOM_LOGGING_TIME, ""))
                            dSSISGenerateSharedConfigFileTime = CDbl(oXMLReader.GetAttribute(ATTR_SSIS_GENERATE_CONFIG_FILE_TIME, ""))
                            dSSISConsolidateConnTime = CDbl(oXMLReader.GetAttribute(ATTR_SSIS_CONSOLIDATION_TIME, ""))
                        Catch ex As Exception
                            Debug.WriteLine(ex.Message)
                        End Try
                    End If
                    If oXMLReader.Name() = VAL_NODE_ROW Then
                        ' In filter mode a Row is skipped only when code_review is exactly No. Yes
                        ' is added plainly, and any other value, including a missing attribute, is
                        ' added and also marks the load as faulty with is_visible.
                        If bLoadForFilter Then
                            Try
                                If oXMLReader.GetAttribute(ATTR_EST_CODE_REVIEW, "") = VAL_YES Then
                                    row = tbRet.NewRow()
                                    row(0) = oXMLReader.GetAttribute(ATTR_EST_TASK, "")
                                    row(1) = oXMLReader.GetAttribute(ATTR_EST_DEVELOP, "")
                                    row(2) = oXMLReader.GetAttribute(ATTR_EST_TEST, "")
                                    row(3) = oXMLReader.GetAttribute(ATTR_EST_UNIT_TEST, "")
                                    row(4) = oXMLReader.GetAttribute(ATTR_EST_CODE_REVIEW, "")
                                    tbRet.Rows.Add(row)
                                ElseIf oXMLReader.GetAttribute(ATTR_EST_CODE_REVIEW, "") <> VAL_NO Then
                                    row = tbRet.NewRow()
                                    row(0) = oXMLReader.GetAttribute(ATTR_EST_TASK, "")
                                    row(1) = oXMLReader.GetAttribute(ATTR_EST_DEVELOP, "")
                                    row(2) = oXMLReader.GetAttribute(ATTR_EST_TEST, "")
                                    row(3) = oXMLReader.GetAttribute(ATTR_EST_UNIT_TEST, "")
                                    row(4) = oXMLReader.GetAttribute(ATTR_EST_CODE_REVIEW, "")
                                    tbRet.Rows.Add(row)
                                    sErrorPropertyName = ATTR_IS_VISIBLE
                                End If
                            Catch ex As Exception
                                ' A row that failed to build is retried once with the same values,
                                ' and the exception message becomes the fault marker; a second
                                ' failure escapes to the outer Catch and ends the load.
                                row = tbRet.NewRow()
                                row(0) = oXMLReader.GetAttribute(ATTR_EST_TASK, "")
                                row(1) = oXMLReader.GetAttribute(ATTR_EST_DEVELOP, "")
                                row(2) = oXMLReader.GetAttribute(ATTR_EST_TEST, "")
                                row(3) = oXMLReader.GetAttribute(ATTR_EST_UNIT_TEST, "")
                                row(4) = oXMLReader.GetAttribute(ATTR_EST_CODE_REVIEW, "")
                                tbRet.Rows.Add(row)
                                sErrorPropertyName = ex.Message
                            End Try
                        Else
                            Try
                                row = tbRet.NewRow()
                                row(0) = oXMLReader.GetAttribute(ATTR_EST_TASK, "")
                                row(1) = oXMLReader.GetAttribute(ATTR_EST_DEVELOP, "")
                                row(2) = oXMLReader.GetAttribute(ATTR_EST_TEST, "")
                                row(3) = oXMLReader.GetAttribute(ATTR_EST_UNIT_TEST, "")
                                row(4) = oXMLReader.GetAttribute(ATTR_EST_CODE_REVIEW, "")
                                tbRet.Rows.Add(row)
                            Catch ex As Exception
                                row = tbRet.NewRow()
                                row(0) = oXMLReader.GetAttribute(ATTR_EST_TASK, "")
                                row(1) = oXMLReader.GetAttribute(ATTR_EST_DEVELOP, "")
                                row(2) = oXMLReader.GetAttribute(ATTR_EST_TEST, "")
                                row(3) = oXMLReader.GetAttribute(ATTR_EST_UNIT_TEST, "")
                                row(4) = oXMLReader.GetAttribute(ATTR_EST_CODE_REVIEW, "")
                                tbRet.Rows.Add(row)
                                sErrorPropertyName = ex.Message
                            End Try
                        End If
                    End If

                End If
            End While
            oXMLReader.Close()

        Catch ex As Exception
            Throw ex
        Finally
            oXMLReader.Close()
        End Try
        ' A fault marker plus an empty sErrorMessage restores the backup, so a caller passing a
        ' non-empty message suppresses the restore. The backup always replaces the file in the
        ' application folder, even when sPath named another file, and the returned table still
        ' holds the rows read before the copy.
        If sErrorPropertyName <> "" And sErrorMessage = "" Then
            CopyBackupFile()
            sErrorMessage = ERROR_LOADING_BACKUP_HAS_BEEN_RESTORED & FILE_TASK_ESTIMATE & "' (" & FILE_TASK_ESTIMATE
        End If
        Return tbRet
    End Function
    ''' <summary>
    ''' Overwrites the estimate file in the application folder with its backup; File.Copy throws
    ''' FileNotFoundException when the backup is missing.
    ''' </summary>
    Public Sub CopyBackupFile()
        Dim succFilePath = Path.Combine(FileFodersHelper.AppPath(), CStr(FILE_TASK_ESTIMATE))
        Dim backupFilePath = Path.Combine(FileFodersHelper.AppPath(), CStr(FILE_TASK_ESTIMATE_BACKUP))
        File.Copy(backupFilePath, succFilePath, True)
    End Sub
    ''' <summary>
    ''' Reads the solution file as text. For each line naming a project, it resolves the project
    ''' path and appends that project's packages to lst. The list is cleared at most once, here,
    ''' because every project call passes bClearList False.
    ''' </summary>
    Public Sub PopulateFileListFromSolution(ByVal lst As IList, ByVal SearchPath As String, Optional ByVal bClearList As Boolean = True, Optional ByVal bOnlyFileName As Boolean = True, Optional ByVal sExactExtension As String = "dtsx", Optional ByVal bItemAsListObject As Boolean = False, Optional ByVal fWait As IProgressIndicator = Nothing, Optional ByVal bAsyncOperation As Boolean = False, Optional ByVal oConnInfo As ConnectionInfo = Nothing)
        Dim lstAll As String = File.ReadAllText(SearchPath)

        Dim retReader = New System.IO.StringReader(lstAll)
        If bClearList Then
            lst.Clear()
        End If

        While (retReader.Peek() <> -1)
            Dim fldrName As String = retReader.ReadLine()
            Dim projectName = XMLHelper.ExtractProjectPath(fldrName, "DTPROJ")
            If Not String.IsNullOrEmpty(projectName) Then
                ' Entries starting with N/A, or rooted like C:\x, are passed on unchanged.
                If projectName.StartsWith(VAL_NA) Or projectName Like (VAL_CFG_FILENAME2) Then
                Else
                    ' These paths are joined to the solution folder and normalized: solution
                    ' C:\Sol\My.sln and .\P\P.dtproj give C:\Sol\.\P\P.dtproj, then
                    ' C:\Sol\P\P.dtproj.
                    If projectName.StartsWith(".\") Then
                        projectName = Path.Combine(Path.GetDirectoryName(SearchPath), projectName)
                        projectName = Path.GetFullPath(projectName)
                    Else
                        ' Other relative paths are joined without GetFullPath, so any ..\ parts
                        ' stay in the string.
                        projectName = Path.Combine(Path.GetDirectoryName(SearchPath), projectName)
                    End If
                End If
                PopulateFileListFromProject(lst, projectName, False, bOnlyFileName, sExactExtension, bItemAsListObject, fWait, bAsyncOperation, oConnInfo)
            End If
        End While
    End Sub

    ''' <summary>
    ''' Works on the upper-cased line: it must start, after trimming, with "PROJECT: " and contain a
    ''' double quote directly followed by the extension. The cut ends just after the extension of
    ''' the first quote-extension-quote match, and the text from the last quote before that point,
    ''' with quotes trimmed, is returned. Any other line yields "", which the solution reader skips.
    ''' </summary>
    Public Function ExtractProjectPath(ByVal sLine As String, Optional ByVal searchExt As String = "DTPROJ") As String
        If sLine.ToUpper.Trim.StartsWith(VAL_PROJECT_LIST & ": ") AndAlso sLine.ToUpper.IndexOf("""" & searchExt.ToUpper) > 0 Then
            Dim st_pos = sLine.ToUpper.IndexOf("""" & searchExt.ToUpper & VAL_PROJECT_LIST_EXT)
            Dim projectName = sLine.Substring(0, st_pos + searchExt.Length + 1)
            projectName = projectName.Substring(projectName.LastIndexOf(""""))
            Return projectName.Trim(""""c)
        End If
        Return ""
    End Function
    ''' <summary>
    ''' Streams the project file and appends each package path found in a FullPath element to lst.
    ''' Each entry is a file name or a full path, and a plain string or a ListItem, as the flags
    ''' choose.
    ''' </summary>
    Public Sub PopulateFileListFromProject(ByVal lst As IList, ByVal SearchPath As String, Optional ByVal bClearList As Boolean = True, Optional ByVal bOnlyFileName As Boolean = True, Optional ByVal sExactExtension As String = "dtsx", Optional ByVal bItemAsListObject As Boolean = False, Optional ByVal fWait As IProgressIndicator = Nothing, Optional ByVal bAsyncOperation As Boolean = False, Optional ByVal oConnInfo As ConnectionInfo = Nothing)

        Dim oXMLReader As New XmlTextReader(SearchPath)
        If bClearList Then
            lst.Clear()
        End If
        Try
            Dim sConnName As String
            While oXMLReader.Read()
                Dim nodeType = (oXMLReader.NodeType)
                If (nodeType = XmlNodeType.Element) Then
                    ' Read() steps from the FullPath start tag to its content node, whose Value is
                    ' the path text.
                    If oXMLReader.Name = VAL_PACKAGE AndAlso oXMLReader.Read() Then
                        ' Only entries ending in "." plus the extension, in any letter case, are
                        ' listed.
                        If oXMLReader.Value.ToUpper.EndsWith("." & sExactExtension.ToUpper) Then
                            ' Project C:\Sol\P\P.dtproj and FullPath Load.dtsx give
                            ' C:\Sol\P\Load.dtsx. With bOnlyFileName only Load.dtsx is shown,
                            ' though a ListItem still carries the full path as its second
                            ' argument.
                            sConnName = Path.Combine(Path.GetDirectoryName(SearchPath), oXMLReader.Value)
                            If bOnlyFileName Then
                                If bItemAsListObject Then
                                    Dim itm As New ListItem(Path.GetFileName(sConnName), sConnName, Nothing)
                                    ' The result of TryCreateByFileName is not checked; the item
                                    ' is added afterwards in either case.
                                    ConnectionInfo.TryCreateByFileName(itm, oConnInfo)
                                    lst.Add(itm)
                                Else
                                    lst.Add(Path.GetFileName(sConnName))
                                End If
                            Else
                                If bItemAsListObject Then
                                    Dim itm As New ListItem(sConnName, sConnName, Nothing)
                                    ConnectionInfo.TryCreateByFileName(itm, oConnInfo)
                                    lst.Add(itm)
                                Else
                                    lst.Add(sConnName)
                                End If
                            End If
                        End If
                    End If
                End If
            End While
            oXMLReader.Close()
        Catch ex As Exception
            Throw ex
        Finally
            oXMLReader.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Returns the attribute's value, or Nothing when the node lacks it unless
    ''' bThrowErrorIfNotFound asks for an exception; an attribute present but empty returns "", not
    ''' Nothing.
    ''' </summary>
    Public Function GetXMLAttributeValue(ByVal oXMLNode As XmlNode, ByVal sAttrName As String, Optional ByVal bThrowErrorIfNotFound As Boolean = False) As String
        Dim attr = oXMLNode.Attributes(sAttrName)
        If Not attr Is Nothing Then
            Return attr.Value
        ElseIf bThrowErrorIfNotFound Then
            Throw New Exception(VAL_ATTRIBUTE & sAttrName & VAL_NOT_DEFINED)
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Value of a package variable in an SSIS configuration file (.dtsConfig): the ConfiguredValue of
    ''' the Configuration whose Path names the variable, e.g. \Package.Variables[User::Name].Properties[Value].
    ''' Returns "" when the file does not configure the variable.
    ''' </summary>
    Public Function GetVariableValueFromConfigFile(ByVal sPath As String, ByVal sVariableName As String) As String
        Dim oDoc As New XmlDocument
        ' With no resolver, Load does not fetch external DTDs or entities that the file
        ' references.
        oDoc.XmlResolver = Nothing
        oDoc.Load(sPath)
        ' GetElementsByTagName searches the whole document, so Configuration elements at any depth
        ' are checked in document order and the first match with a ConfiguredValue child wins.
        For Each oNode As XmlNode In oDoc.GetElementsByTagName("Configuration")
            Dim sConfigPath As String = GetXMLAttributeValue(oNode, "Path")
            If sConfigPath Is Nothing Then Continue For
            ' Either form matches case-insensitively. For Name,
            ' "\Package.Variables[User::Name].Properties[Value]" matches through "::Name]" and
            ' "\Package.Variables[Name]" through ".Variables[Name]". "::FullName]" does not match,
            ' because :: must directly precede the name.
            If sConfigPath.IndexOf(".Variables[" & sVariableName & "]", StringComparison.OrdinalIgnoreCase) >= 0 OrElse _
               sConfigPath.IndexOf("::" & sVariableName & "]", StringComparison.OrdinalIgnoreCase) >= 0 Then
                Dim oValue As XmlNode = oNode.SelectSingleNode("ConfiguredValue")
                ' A matching Configuration without ConfiguredValue does not end the search; later
                ' elements are still checked.
                If oValue IsNot Nothing Then Return oValue.InnerText
            End If
        Next
        Return ""
    End Function

End Module
