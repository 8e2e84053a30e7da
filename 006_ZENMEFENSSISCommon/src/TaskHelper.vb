' Turns a task-type identifier string into an enumSSISTaskType value, and turns such a value into
' a display name. ParseTaskType upper-cases the input. It then tests, in a fixed order, whether
' the input contains each identifier string held in the project's resources, and returns the kind
' tied to the first one found. GetTaskNameFromTaskType goes the other way: it returns a resource
' display string for a set list of kinds and the enum member name for every other kind. The two
' functions share no state, and any result of ParseTaskType, UNKNOWN included, can be passed
' straight to GetTaskNameFromTaskType.
Imports ZENMEFEN.Common.WrapperGlobalDef

''' <summary>
''' A module, so both functions are shared and callers use them without creating an instance.
''' </summary>
Public Module TaskHelper
    ''' <summary>
    ''' Matching is by substring, not equality, so the identifier may sit anywhere inside a longer
    ''' type string. The first check that hits wins, which makes the order of the checks part of the
    ''' result. Only the input is upper-cased, so a resource identifier can match only if its
    ''' letters are already upper case. A Nothing input throws at the first ToUpper call. The String
    ''' overload of IndexOf compares using the current culture.
    ''' </summary>
    Function ParseTaskType(ByVal sType As String) As enumSSISTaskType
        ' The expression task is tested first, and the Expression2 identifier further down gives
        ' the same kind. Input that contains any other identifier as well as this one returns
        ' ttExpressionTask.
        If sType.ToUpper().IndexOf(Global.ZENMEFEN.SSISCommon.My.Resources.TaskTypeIdStr_Expreesion) >= 0 Then Return enumSSISTaskType.ttExpressionTask
        If sType.ToUpper().IndexOf(Global.ZENMEFEN.SSISCommon.My.Resources.TaskTypeIdStr_BulkInsert) >= 0 Then Return enumSSISTaskType.BulkInsertTask
        If sType.ToUpper().IndexOf(Global.ZENMEFEN.SSISCommon.My.Resources.TaskTypeIdStr_ExecutePackage) >= 0 Then Return enumSSISTaskType.ExecutePackageTask
        ' This identifier gives Exec80PackageTask, a separate kind from the ExecutePackageTask
        ' returned by the check above it and by the DTS 2000 package check below.
        If sType.ToUpper().IndexOf(Global.ZENMEFEN.SSISCommon.My.Resources.TaskTypeIdStr_ExecuteDTSTask) >= 0 Then Return enumSSISTaskType.Exec80PackageTask
        ' Either form of the execute-SQL identifier gives SQLTask.
        If sType.ToUpper().IndexOf(Global.ZENMEFEN.SSISCommon.My.Resources.TaskTypeIdStr_ExecuteSQL) >= 0 OrElse sType.ToUpper().IndexOf(Global.ZENMEFEN.SSISCommon.My.Resources.TaskTypeIdStr_ExecuteSQL2) >= 0 Then Return enumSSISTaskType.SQLTask
        ' This runs after the execute-SQL check. Input that contains an identifier from both pairs
        ' therefore returns SQLTask, not ttExecSQLCTask.
        If sType.ToUpper().IndexOf(Global.ZENMEFEN.SSISCommon.My.Resources.TaskTypeIdStr_ExecSQLC) >= 0 OrElse sType.ToUpper().IndexOf(Global.ZENMEFEN.SSISCommon.My.Resources.TaskTypeIdStr_ExecSQLC2) >= 0 Then Return enumSSISTaskType.ttExecSQLCTask
        ' These single-identifier checks each map one resource string to one kind. Moving a line
        ' changes the result only for input that contains more than one identifier.
        If sType.ToUpper().IndexOf(Global.ZENMEFEN.SSISCommon.My.Resources.TaskTypeIdStr_FTP) >= 0 Then Return enumSSISTaskType.FTPTask
        If sType.ToUpper().IndexOf(Global.ZENMEFEN.SSISCommon.My.Resources.TaskTypeIdStr_MSMQ) >= 0 Then Return enumSSISTaskType.MSMQTask
        If sType.ToUpper().IndexOf(Global.ZENMEFEN.SSISCommon.My.Resources.TaskTypeIdStr_SendMail) >= 0 Then Return enumSSISTaskType.SendMailTask
        If sType.ToUpper().IndexOf(Global.ZENMEFEN.SSISCommon.My.Resources.TaskTypeIdStr_WebService) >= 0 Then Return enumSSISTaskType.WebServiceTask
        If sType.ToUpper().IndexOf(Global.ZENMEFEN.SSISCommon.My.Resources.TaskTypeIdStr_FileSystem) >= 0 Then Return enumSSISTaskType.FileSystemTask
        If sType.ToUpper().IndexOf(Global.ZENMEFEN.SSISCommon.My.Resources.TaskTypeIdStr_DataProfile) >= 0 Then Return enumSSISTaskType.ttDataProfilingTask
        If sType.ToUpper().IndexOf(Global.ZENMEFEN.SSISCommon.My.Resources.TaskTypeIdStr_DataMiningQuery) >= 0 Then Return enumSSISTaskType.DataMiningQueryTask
        If sType.ToUpper().IndexOf(Global.ZENMEFEN.SSISCommon.My.Resources.TaskTypeIdStr_AnalysisProcess) >= 0 Then Return enumSSISTaskType.ASProcessingTask
        If sType.ToUpper().IndexOf(Global.ZENMEFEN.SSISCommon.My.Resources.TaskTypeIdStr_AnalysisCommand) >= 0 Then Return enumSSISTaskType.ASExecuteDDLTask
        ' Two identifiers map to TransferObjectsTask here, one on this line and one on the next,
        ' so either form of the transfer-objects type string gives the same kind.
        If sType.ToUpper().IndexOf(Global.ZENMEFEN.SSISCommon.My.Resources.TaskTypeIdStr_TransferSQLObject) >= 0 Then Return enumSSISTaskType.TransferObjectsTask
        If sType.ToUpper().IndexOf(Global.ZENMEFEN.SSISCommon.My.Resources.TaskTypeIdStr_TransferSQLServerObject) >= 0 Then Return enumSSISTaskType.TransferObjectsTask
        ' Job transfer and message-queue transfer each have their own kind, separate from
        ' TransferObjectsTask above.
        If sType.ToUpper().IndexOf(Global.ZENMEFEN.SSISCommon.My.Resources.TaskTypeIdStr_TransferSJobServer) >= 0 Then Return enumSSISTaskType.TransferJobsTask
        If sType.ToUpper().IndexOf(Global.ZENMEFEN.SSISCommon.My.Resources.TaskTypeIdStr_TransferMsgQueueTask) >= 0 Then Return enumSSISTaskType.ttTransferMsgQueueTask
        ' This check comes after the bulk-insert check near the top. Input that contains both
        ' bulk-insert identifiers returns BulkInsertTask, not ttBulkInsertSQLTask.
        If sType.ToUpper().IndexOf(Global.ZENMEFEN.SSISCommon.My.Resources.TaskTypeIdStr_BulkInsertDTS) >= 0 Then Return enumSSISTaskType.ttBulkInsertSQLTask
        If sType.ToUpper().IndexOf(Global.ZENMEFEN.SSISCommon.My.Resources.TaskTypeIdStr_BulkInsert) >= 0 Then Return enumSSISTaskType.BulkInsertTask
        If sType.ToUpper().IndexOf(Global.ZENMEFEN.SSISCommon.My.Resources.TaskTypeIdStr_WmiEventWatcher) >= 0 Then Return enumSSISTaskType.WmiEventWatcherTask
        If sType.ToUpper().IndexOf(Global.ZENMEFEN.SSISCommon.My.Resources.TaskTypeIdStr_WmiDataReader) >= 0 Then Return enumSSISTaskType.WmiDataReaderTask
        If sType.ToUpper().IndexOf(Global.ZENMEFEN.SSISCommon.My.Resources.TaskTypeIdStr_Expression2) >= 0 Then Return enumSSISTaskType.ttExpressionTask
        If sType.ToUpper().IndexOf(Global.ZENMEFEN.SSISCommon.My.Resources.TaskTypeIdStr_XmlTask) >= 0 Then Return enumSSISTaskType.XMLTask

        'OLD DTS stuff
        If sType.ToUpper().IndexOf(Global.ZENMEFEN.SSISCommon.My.Resources.TaskTypeIdStrDTS2000_ActiveX) >= 0 Then Return enumSSISTaskType.ActiveXScriptTask
        ' The DTS 2000 identifiers are tested only after every identifier above has failed. An
        ' input that holds both a newer identifier and one of these gets the newer kind.
        If sType.ToUpper().IndexOf(Global.ZENMEFEN.SSISCommon.My.Resources.TaskTypeIdStrDTS2000_DataDriven) >= 0 Then Return enumSSISTaskType.ttDataDrivenQueryTask
        If sType.ToUpper().IndexOf(Global.ZENMEFEN.SSISCommon.My.Resources.TaskTypeIdStrDTS2000_Transform) >= 0 Then Return enumSSISTaskType.ttTransformDataTask
        ' The DTS 2000 package identifier gives the same ExecutePackageTask as the newer
        ' identifier above. Callers cannot tell from the result which form matched.
        If sType.ToUpper().IndexOf(Global.ZENMEFEN.SSISCommon.My.Resources.TaskTypeIdStrDTS2000_ExecPkg) >= 0 Then Return enumSSISTaskType.ExecutePackageTask
        If sType.ToUpper().IndexOf(Global.ZENMEFEN.SSISCommon.My.Resources.TaskTypeIdStrDTS2000_Copy) >= 0 Then Return enumSSISTaskType.ttCopySQLServerObjectsTask
        If sType.ToUpper().IndexOf(Global.ZENMEFEN.SSISCommon.My.Resources.TaskTypeIdStrDTS2000_GenericTask) >= 0 Then Return enumSSISTaskType.ttGenericTask
        If sType.ToUpper().IndexOf(Global.ZENMEFEN.SSISCommon.My.Resources.TaskTypeIdStrDTS2000_DynPropTask) >= 0 Then Return enumSSISTaskType.ttDynamicPropertiesTask
        ' ExecuteProcessTask, ScriptTask and the transfer kinds that follow are reachable only
        ' through DTS 2000 identifiers. No newer identifier above returns them.
        If sType.ToUpper().IndexOf(Global.ZENMEFEN.SSISCommon.My.Resources.TaskTypeIdStrDTS2000_ExecProcess) >= 0 Then Return enumSSISTaskType.ExecuteProcessTask
        If sType.ToUpper().IndexOf(Global.ZENMEFEN.SSISCommon.My.Resources.TaskTypeIdStrDTS2000_AnalysisQuery) >= 0 Then Return enumSSISTaskType.ttAnalysisQueryTask
        If sType.ToUpper().IndexOf(Global.ZENMEFEN.SSISCommon.My.Resources.TaskTypeIdStrDTS2000_Script) >= 0 Then Return enumSSISTaskType.ScriptTask
        If sType.ToUpper().IndexOf(Global.ZENMEFEN.SSISCommon.My.Resources.TaskTypeIdStrDTS2000_ParallelDataPump) >= 0 Then Return enumSSISTaskType.ttParallelDataPumpTask
        If sType.ToUpper().IndexOf(Global.ZENMEFEN.SSISCommon.My.Resources.TaskTypeIdStrDTS2000_TransferDatabases) >= 0 Then Return enumSSISTaskType.TransferDatabaseTask
        If sType.ToUpper().IndexOf(Global.ZENMEFEN.SSISCommon.My.Resources.TaskTypeIdStrDTS2000_TransferErrorMsgs) >= 0 Then Return enumSSISTaskType.TransferErrorMessagesTask
        If sType.ToUpper().IndexOf(Global.ZENMEFEN.SSISCommon.My.Resources.TaskTypeIdStrDTS2000_TransferLogins) >= 0 Then Return enumSSISTaskType.TransferLoginsTask
        If sType.ToUpper().IndexOf(Global.ZENMEFEN.SSISCommon.My.Resources.TaskTypeIdStrDTS2000_TransferStoredProcs) >= 0 Then Return enumSSISTaskType.TransferStoredProceduresTask
        ' Either loop-container identifier gives ForEachLoopContainer. The for-each check runs before
        ' the plain for-loop check, so input that contains both identifiers resolves to
        ' ForEachLoopContainer.
        If sType.ToString.ToUpper().IndexOf(Global.ZENMEFEN.SSISCommon.My.Resources.TaskTypeIdStr_Microsoft_DTS_Task_ForEachLoop) >= 0 OrElse sType.ToString.ToUpper().IndexOf(Global.ZENMEFEN.SSISCommon.My.Resources.TaskTypeIdStr_Microsoft_DTS_Task_ForEachLoop2) >= 0 Then Return enumSSISTaskType.ForEachLoopContainer
        ' The plain for-loop check is the last test before the fallback. It is reached only when
        ' neither for-each identifier matched.
        If sType.ToString.ToUpper().IndexOf(Global.ZENMEFEN.SSISCommon.My.Resources.TaskTypeIdStr_Microsoft_DTS_Task_ForLoop) >= 0 Then Return enumSSISTaskType.ForLoop


        ' Reached when the input contains none of the identifiers above. Callers get UNKNOWN
        ' rather than an exception.
        Return enumSSISTaskType.UNKNOWN
    End Function

    ''' <summary>Get Taks Name given a task type value</summary>
    Public Function GetTaskNameFromTaskType(ByVal TaskType As enumSSISTaskType, Optional ByVal bShortName As Boolean = True) As String
        ' Only the kinds listed here get a display name from resources. UNKNOWN has its own
        ' entry, so it returns the unknown-task resource rather than its member name.
        Select Case TaskType
            ' Each Case returns a localized resource string. These names can be changed in
            ' resources without touching this code, and they need not match the enum member names.
            ' GetTaskNameFromTaskType(ParseTaskType(s)) always returns a string, because the
            ' fallback from parsing has its own entry below.
            Case enumSSISTaskType.WmiEventWatcherTask
                Return Global.ZENMEFEN.SSISCommon.My.Resources.TaskType_WMIWatcher
            Case enumSSISTaskType.ForEachLoopContainer
                Return Global.ZENMEFEN.SSISCommon.My.Resources.TaskType_ForEachLoop
            Case enumSSISTaskType.ForLoop
                Return Global.ZENMEFEN.SSISCommon.My.Resources.TaskType_ForLoop
            Case enumSSISTaskType.WmiDataReaderTask
                Return Global.ZENMEFEN.SSISCommon.My.Resources.TaskType_WMIDataReader
            Case enumSSISTaskType.TransferJobsTask
                Return Global.ZENMEFEN.SSISCommon.My.Resources.TaskType_TransferSqlJob
            Case enumSSISTaskType.ttExecSQLCTask
                Return Global.ZENMEFEN.SSISCommon.My.Resources.TaskType_ExecSQL_Clr
            Case enumSSISTaskType.Exec80PackageTask
                Return Global.ZENMEFEN.SSISCommon.My.Resources.TaskType_ExecDts2000
            Case enumSSISTaskType.ttBulkInsertSQLTask
                Return Global.ZENMEFEN.SSISCommon.My.Resources.TaskType_DTS2BulkInsert
            Case enumSSISTaskType.ActiveXScriptTask
                Return Global.ZENMEFEN.SSISCommon.My.Resources.TaskType_DTSActiveX
            Case enumSSISTaskType.ttCopySQLServerObjectsTask
                Return Global.ZENMEFEN.SSISCommon.My.Resources.TaskType_DTS2Copy
            ' SQLTask has a resource name, but several kinds that ParseTaskType can return do not,
            ' among them BulkInsertTask, FTPTask, TransferObjectsTask and ttExpressionTask. Those
            ' fall to Case Else. For example, ttExpressionTask returns "ttExpressionTask", prefix
            ' included.
            Case enumSSISTaskType.SQLTask
                Return Global.ZENMEFEN.SSISCommon.My.Resources.TaskType_ExecuteSQL
            Case enumSSISTaskType.ttDataDrivenQueryTask
                Return Global.ZENMEFEN.SSISCommon.My.Resources.TaskType_DTS2Data
            Case enumSSISTaskType.ttTransformDataTask
                Return Global.ZENMEFEN.SSISCommon.My.Resources.TaskType_DTS2Transform
            ' ExecutePackageTask has one display name whether it came from the newer identifier or
            ' the DTS 2000 one. Exec80PackageTask gets the separate DTS 2000 name listed above.
            Case enumSSISTaskType.ExecutePackageTask
                Return Global.ZENMEFEN.SSISCommon.My.Resources.TaskType_ExecutePackage
            Case enumSSISTaskType.ttTransferMsgQueueTask
                Return Global.ZENMEFEN.SSISCommon.My.Resources.TaskType_TransferSsqlSvrMsg
            Case enumSSISTaskType.ttGenericTask
                Return Global.ZENMEFEN.SSISCommon.My.Resources.TaskType_DtsGeneric
            Case enumSSISTaskType.ttDynamicPropertiesTask
                Return Global.ZENMEFEN.SSISCommon.My.Resources.TaskType_DynProp
            Case enumSSISTaskType.ExecuteProcessTask
                Return Global.ZENMEFEN.SSISCommon.My.Resources.TaskType_ExecProcess
            Case enumSSISTaskType.ttAnalysisQueryTask
                Return Global.ZENMEFEN.SSISCommon.My.Resources.TaskType_AnalysisParsis
            Case enumSSISTaskType.ttParallelDataPumpTask
                Return Global.ZENMEFEN.SSISCommon.My.Resources.TaskType_ParallelDataPump
            Case enumSSISTaskType.ScriptTask
                Return Global.ZENMEFEN.SSISCommon.My.Resources.TaskType_Script
            ' Each of the four transfer kinds from the DTS 2000 list has its own resource name.
            ' TransferJobsTask and ttTransferMsgQueueTask are listed earlier. TransferObjectsTask
            ' is not listed and returns its member name.
            Case enumSSISTaskType.TransferDatabaseTask
                Return Global.ZENMEFEN.SSISCommon.My.Resources.TaskType_TransferDatabases
            Case enumSSISTaskType.TransferErrorMessagesTask
                Return Global.ZENMEFEN.SSISCommon.My.Resources.TaskType_TransferErrorMsgs
            Case enumSSISTaskType.TransferLoginsTask
                Return Global.ZENMEFEN.SSISCommon.My.Resources.TaskType_TransferLogins
            Case enumSSISTaskType.TransferStoredProceduresTask
                Return Global.ZENMEFEN.SSISCommon.My.Resources.TaskType_TransferStoredProcs
            Case enumSSISTaskType.UNKNOWN
                Return Global.ZENMEFEN.SSISCommon.My.Resources.TaskType_UnknownTask
            ' Every other kind returns its enum member name as text. For example, FTPTask
            ' returns "FTPTask". A new kind needs its own Case here to get a readable name.
            Case Else
                ' ToString on an enum value with no defined member, such as an integer cast to
                ' enumSSISTaskType, returns the number as text rather than a name.
                Return TaskType.ToString
        End Select
    End Function

End Module
