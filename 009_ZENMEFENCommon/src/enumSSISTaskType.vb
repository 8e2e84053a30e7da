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
    End Enum
End Module
