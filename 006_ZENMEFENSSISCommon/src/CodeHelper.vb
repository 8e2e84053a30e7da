' Turns configuration values into text for generated SSIS packages and scripts.
' GetNamespaceImportCode builds the import block of a VB or C# script from a semicolon-separated
' namespace list. GetConnectionTypeFromCreationName sorts a connection manager by its creation
' name. GetSSISMonikerFromTaskType gives the STOCK moniker that creates a task. All three keep no
' state and read only GlobalDeclare constants and WrapperGlobalDef enums, so they can be called in
' any order.
Imports ZENMEFEN.Common

Public Module CodeHelper
    ''' <summary>
    ''' Example: "System.Data;System.IO" with VBNET gives a line break, then "Imports System.Data"
    ''' and "Imports System.IO", each followed by a line break. With CS each line reads "using X;"
    ''' instead. A null or empty list returns an empty string with no leading break.
    ''' </summary>
    Public Function GetNamespaceImportCode(ByVal sNameSpaceImport As String, _
     ByVal iLanguage As WrapperGlobalDef.enumLanguage) As String

        Dim sCode As String = ""

        If Not String.IsNullOrEmpty(sNameSpaceImport) Then
            Try
                ' The block starts with a line break so it can be appended straight after existing
                ' code. This break is written even when every listed item turns out empty.
                sCode = GlobalDeclare.NAMESPACE_IMPORT_NEWLINE
                Dim arrNameSpaces() As String = Split(sNameSpaceImport, GlobalDeclare.SPLITTER)

                For Each sNameSpace As String In arrNameSpaces
                    ' Split keeps empty items for doubled or trailing separators, as in "A;;B;".
                    ' They are skipped here so that no bare keyword is emitted.
                    If Not (String.IsNullOrEmpty(sNameSpace)) Then
                        ' VBNET reuses NAMESPACE_IMPORT_NEWLINE as the line ending, and CS uses
                        ' the C# pair of constants. Any other value adds nothing after the start
                        ' text.
                        If iLanguage = WrapperGlobalDef.enumLanguage.VBNET Then
                            sCode = sCode + GlobalDeclare.NAMESPACE_IMPORT_VB + sNameSpace + GlobalDeclare.NAMESPACE_IMPORT_NEWLINE
                        ElseIf iLanguage = WrapperGlobalDef.enumLanguage.CS Then
                            sCode = sCode + GlobalDeclare.NAMESPACE_IMPORT_CS + sNameSpace + GlobalDeclare.NAMESPACE_IMPORT_END_CS
                        End If
                    End If
                Next sNameSpace

            Catch ex As Exception
                ' Errors are only printed to the debug output and then swallowed, so the caller
                ' gets whatever text was built before the failure.
                Debug.Print(ex.Message)
            End Try
        End If
        Return (sCode)
    End Function

    ''' <summary>
    ''' Tests run in a fixed order on the upper-cased name, and the first match wins: Like patterns
    ''' first, then whole-name equality, then substring search. For example,
    ''' "ADO.NET:System.Data.SqlClient.SqlConnection" matches the ADO.NET prefix pattern, "flatfile"
    ''' becomes FLATFILE after upper-casing, and "MyBizTalkAdapter" contains BIZTALK. A name that
    ''' matches nothing, including an empty one, gives UNKNOWN.
    ''' </summary>
    Public Function GetConnectionTypeFromCreationName(ByVal sCreationName As String) As WrapperGlobalDef.enumConnectionType

        Try

            If sCreationName.ToUpper Like GlobalDeclare.CONNECTION_TYPE_CREATION_ADONET Then
                Return WrapperGlobalDef.enumConnectionType.ADONET
            ElseIf sCreationName.ToUpper Like GlobalDeclare.CONNECTION_TYPE_CREATION_DB2 Then
                Return WrapperGlobalDef.enumConnectionType.OLEDB
            ElseIf sCreationName.ToUpper Like GlobalDeclare.CONNECTION_TYPE_CREATION_IMPORTEXPORT Then
                Return WrapperGlobalDef.enumConnectionType.OLEDB
            ElseIf sCreationName.ToUpper = GlobalDeclare.CONNECTION_TYPE_CREATION_EXCEL Then
                Return WrapperGlobalDef.enumConnectionType.EXCEL
            ElseIf sCreationName.ToUpper = GlobalDeclare.CONNECTION_TYPE_CREATION_FILE Then
                Return WrapperGlobalDef.enumConnectionType.FILE
            ElseIf sCreationName.ToUpper = GlobalDeclare.CONNECTION_TYPE_CREATION_FTP Then
                Return WrapperGlobalDef.enumConnectionType.FTP
            ElseIf sCreationName.ToUpper = GlobalDeclare.CONNECTION_TYPE_CREATION_FLAT_FILE Then
                Return WrapperGlobalDef.enumConnectionType.FLATFILE
            ElseIf sCreationName.ToUpper = GlobalDeclare.CONNECTION_TYPE_CREATION_MULTI_FLAT_FILE Then
                Return WrapperGlobalDef.enumConnectionType.MULTIFLATFILE
            ElseIf sCreationName.ToUpper = GlobalDeclare.CONNECTION_TYPE_CREATION_HTTP Then
                Return WrapperGlobalDef.enumConnectionType.HTTP
            ElseIf sCreationName.ToUpper = GlobalDeclare.CONNECTION_TYPE_CREATION_ODBC Then
                Return WrapperGlobalDef.enumConnectionType.ODBC
            ElseIf sCreationName.ToUpper = GlobalDeclare.CONNECTION_TYPE_CREATION_WMI Then
                Return WrapperGlobalDef.enumConnectionType.WMI
            ElseIf sCreationName.ToUpper = GlobalDeclare.CONNECTION_TYPE_CREATION_MONIKER_FILE Then
                Return WrapperGlobalDef.enumConnectionType.MONIKER_FILE
            ElseIf sCreationName.ToUpper = GlobalDeclare.CONNECTION_TYPE_CREATION_ENTERPRISE_EDITION Then
                Return WrapperGlobalDef.enumConnectionType.ENTERPRISEEDITION
            ElseIf sCreationName.ToUpper = GlobalDeclare.CONNECTION_TYPE_CREATION_OFFICE_ENTERPRISE_EDITION Then
                Return WrapperGlobalDef.enumConnectionType.OFFICE_ENTERPRISE_EDITION
            ElseIf sCreationName.ToUpper.IndexOf(GlobalDeclare.CONNECTION_TYPE_CREATION_SOA) >= 0 Then
                Return WrapperGlobalDef.enumConnectionType.SOA
            ElseIf sCreationName.ToUpper.IndexOf(GlobalDeclare.CONNECTION_TYPE_CREATION_EAI) >= 0 Then
                Return WrapperGlobalDef.enumConnectionType.EAI
            ElseIf sCreationName.ToUpper.IndexOf(GlobalDeclare.CONNECTION_TYPE_CREATION_BIZTALK) >= 0 Then
                Return WrapperGlobalDef.enumConnectionType.BIZTALK
            Else
                Return WrapperGlobalDef.enumConnectionType.UNKNOWN
            End If
        Catch ex As Exception
            ' A null name makes ToUpper throw. The exception is printed to the debug output and
            ' rethrown, so unlike GetNamespaceImportCode this method does not swallow errors.
            Debug.Print(ex.Message)
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' The result is always a plain string, and no input raises an exception, so callers must look
    ''' at the text to know whether a moniker came back.
    ''' </summary>
    Public Function GetSSISMonikerFromTaskType(ByVal iTaskType As WrapperGlobalDef.enumSSISTaskType) As String

        Select Case iTaskType
            Case WrapperGlobalDef.enumSSISTaskType.ASExecuteDDLTask
                Return GlobalDeclare.COMPONENT_SERVER_MONIKER_ANALYSIS_SERVER_ADMIN
            Case WrapperGlobalDef.enumSSISTaskType.BulkInsertTask
                Return GlobalDeclare.COMPONENT_SERVER_MONIKER_BULK_INSERT
            Case WrapperGlobalDef.enumSSISTaskType.SendMailTask
                Return GlobalDeclare.COMPONENT_SERVER_MONIKER_CDO_SEND_MAIL
            Case WrapperGlobalDef.enumSSISTaskType.DataMiningQueryTask
                Return GlobalDeclare.COMPONENT_SERVER_MONIKER_DM_EXECUTE_DMX
            Case WrapperGlobalDef.enumSSISTaskType.ASProcessingTask
                Return GlobalDeclare.COMPONENT_SERVER_MONIKER_ANALYSIS_SERVER_PROCESSING
            Case WrapperGlobalDef.enumSSISTaskType.ttDynamicPropertiesTask
                Return GlobalDeclare.COMPONENT_SERVER_MONIKER_ANALYSIS_SERVER_DYNAMIC
            Case WrapperGlobalDef.enumSSISTaskType.TASK_EXECUTE_REPORT_TASK
                Return GlobalDeclare.COMPONENT_SERVER_MONIKER_REPORT_SERVER
            Case WrapperGlobalDef.enumSSISTaskType.ExecutePackageTask
                Return GlobalDeclare.COMPONENT_SERVER_MONIKER_EXECUTE_PACKAGE
            Case WrapperGlobalDef.enumSSISTaskType.SQLTask
                Return GlobalDeclare.COMPONENT_SERVER_MONIKER_EXECUTE_SQL
            Case WrapperGlobalDef.enumSSISTaskType.FileSystemTask
                Return GlobalDeclare.COMPONENT_SERVER_MONIKER_FILE_SYSTEM
            Case WrapperGlobalDef.enumSSISTaskType.FTPTask
                Return GlobalDeclare.COMPONENT_SERVER_MONIKER_FTP
            Case WrapperGlobalDef.enumSSISTaskType.MSMQTask
                Return GlobalDeclare.COMPONENT_SERVER_MONIKER_MESSAGE_QUEUE
            ' This type and TASK_SQLCOMPLEXTASK have no STOCK moniker and return an empty string,
            ' not the invalid-type message of Case Else.
            Case WrapperGlobalDef.enumSSISTaskType.TASK_SENDERRORMESSAGEQUEUETASK
                Return ""
            Case WrapperGlobalDef.enumSSISTaskType.TransferObjectsTask
                Return GlobalDeclare.COMPONENT_SERVER_MONIKER_TRANSFER_SQL_SERVER_OBJECTS
            Case WrapperGlobalDef.enumSSISTaskType.TASK_SQLCOMPLEXTASK
                Return ""
            Case WrapperGlobalDef.enumSSISTaskType.WebServiceTask
                Return GlobalDeclare.COMPONENT_SERVER_MONIKER_WEB_SERVICE
            Case WrapperGlobalDef.enumSSISTaskType.WmiDataReaderTask
                Return GlobalDeclare.COMPONENT_SERVER_MONIKER_WMI_DATAREADER
            Case WrapperGlobalDef.enumSSISTaskType.WmiEventWatcherTask
                Return GlobalDeclare.COMPONENT_SERVER_MONIKER_WMI_EVENTWATCHER


            ' Example: an enum value with no member name, such as 999, gives "Invalid task type:
            ' 999", because ToString falls back to the number.
            Case Else
                Return (GlobalDeclare.COMPONENT_TASK_INVALID + iTaskType.ToString)
        End Select
    End Function
End Module
