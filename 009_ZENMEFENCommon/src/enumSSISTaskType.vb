Partial Public Module WrapperGlobalDef
    Public Enum enumSSISTaskType
        ''' <summary>
        ''' Only UNKNOWN has an explicit value and every later member is numbered by position. Add
        ''' new members at the end to keep stored values stable.
        ''' </summary>
        UNKNOWN = 0
        ActiveXScriptTask
        ASProcessingTask
        ASExecuteDDLTask
        BulkInsertTask
        ExecuteProcessTask
        ExecutePackageTask
        Exec80PackageTask
        FileSystemTask
        FTPTask
        MSMQTask
        PipelineTask
        ScriptTask
        SendMailTask
        SequenceContainer
        SQLTask
        TransferStoredProceduresTask
        TransferLoginsTask
        TransferErrorMessagesTask
        TransferJobsTask
        TransferObjectsTask
        TransferDatabaseTask
        WebServiceTask
        WmiDataReaderTask
        WmiEventWatcherTask
        XMLTask
        'For loop tasks
        ForLoop
        ForEachLoopContainer
        'db maintenance tasks
        DbMaintainanace_CheckIntegrityTask 'Must execute as the first task
        DbMaintainanace_ExecuteAgentJobTask
        DbMaintainanace_TSQLTask
        DbMaintainanace_HistoryCleanupTask
        DbMaintainanace_FileCleanupTask
        DbMaintainanace_ReindexTask
        DbMaintainanace_NotifyOperatorTask
        DbMaintainanace_DefragmentIndexTask
        DbMaintainanace_ShrinkTask
        DbMaintainanace_UpdateStatisticsTask
        DbMaintainanace_BackupDBTask
        DataMiningQueryTask
        ' Kinds 006 TaskHelper/CodeHelper tell apart that no member above means (DTS 2000 tasks and a few others).
        ttExpressionTask
        ttExecSQLCTask
        ttDataProfilingTask
        ttTransferMsgQueueTask
        ttBulkInsertSQLTask
        ttCopySQLServerObjectsTask
        ttDataDrivenQueryTask
        ttTransformDataTask
        ttGenericTask
        ttDynamicPropertiesTask
        ttAnalysisQueryTask
        ttParallelDataPumpTask
        TASK_EXECUTE_REPORT_TASK
        TASK_SENDERRORMESSAGEQUEUETASK
        TASK_SQLCOMPLEXTASK
    End Enum
End Module
