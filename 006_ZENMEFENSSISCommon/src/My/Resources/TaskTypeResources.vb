Option Strict On
Option Explicit On

Namespace My.Resources

    '''<summary>
    '''  Task type identifiers and names (TaskHelper); the script templates are in the Resources module
    '''  (007's My/Resources/Resources.Designer.vb, built here). Both read the one resource set of this part.
    '''</summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module TaskTypeResources

        ''' <summary>
        ''' Each getter in this module is a read-only lookup: it passes a key spelled like its own
        ''' name to Resources.ResourceManager, together with Resources.Culture, and returns the
        ''' string that comes back. No value is kept in the module, so every read goes to the
        ''' ResourceManager again.
        ''' </summary>
        Friend ReadOnly Property TaskTypeIdStrDTS2000_ActiveX() As String
            Get
                ' When Resources.Culture is Nothing, ResourceManager.GetString uses the current UI
                ' culture. When the key is found neither in that culture nor in its fallback
                ' chain, it returns Nothing rather than throwing, so a caller comparing this
                ' result should allow for Nothing.
                Return Resources.ResourceManager.GetString("TaskTypeIdStrDTS2000_ActiveX", Resources.Culture)
            End Get
        End Property

        ''' <summary>
        ''' Read-only with no setter. The value changes only if the resource entry is edited or
        ''' Resources.Culture points to a different culture, since every getter here passes that
        ''' culture on.
        ''' </summary>
        Friend ReadOnly Property TaskTypeIdStrDTS2000_AnalysisQuery() As String
            Get
                ' The key is a string literal and is not derived from the property name. Renaming
                ' this property leaves the lookup working, but renaming the resource entry without
                ' changing this literal makes the getter return Nothing.
                Return Resources.ResourceManager.GetString("TaskTypeIdStrDTS2000_AnalysisQuery", Resources.Culture)
            End Get
        End Property

        Friend ReadOnly Property TaskTypeIdStrDTS2000_Copy() As String
            Get
                ' Under Option Strict On the GetString result is already a String, so nothing is
                ' converted here. If the entry stored under this key were not a string, GetString
                ' would throw InvalidOperationException instead of returning a value.
                Return Resources.ResourceManager.GetString("TaskTypeIdStrDTS2000_Copy", Resources.Culture)
            End Get
        End Property

        ''' <summary>
        ''' Because TaskTypeResources is a VB module, this getter is reachable as
        ''' My.Resources.TaskTypeIdStrDTS2000_DataDriven without the module name.
        ''' HideModuleNameAttribute also keeps the module name out of IntelliSense.
        ''' </summary>
        Friend ReadOnly Property TaskTypeIdStrDTS2000_DataDriven() As String
            Get
                Return Resources.ResourceManager.GetString("TaskTypeIdStrDTS2000_DataDriven", Resources.Culture)
            End Get
        End Property

        Friend ReadOnly Property TaskTypeIdStrDTS2000_DynPropTask() As String
            Get
                ' The key and the property name match character for character. Keep that match
                ' when adding a getter, so that the name seen in code always tells which resource
                ' entry is read.
                Return Resources.ResourceManager.GetString("TaskTypeIdStrDTS2000_DynPropTask", Resources.Culture)
            End Get
        End Property

        Friend ReadOnly Property TaskTypeIdStrDTS2000_ExecPkg() As String
            Get
                ' TaskTypeIdStrDTS2000_ExecPkg, TaskTypeIdStr_ExecutePackage and
                ' TaskType_ExecutePackage are three separate keys. Each getter reads only its own
                ' entry, so editing one entry changes none of the others, even where the names
                ' look related.
                Return Resources.ResourceManager.GetString("TaskTypeIdStrDTS2000_ExecPkg", Resources.Culture)
            End Get
        End Property

        Friend ReadOnly Property TaskTypeIdStrDTS2000_ExecProcess() As String
            Get
                Return Resources.ResourceManager.GetString("TaskTypeIdStrDTS2000_ExecProcess", Resources.Culture)
            End Get
        End Property

        Friend ReadOnly Property TaskTypeIdStrDTS2000_GenericTask() As String
            Get
                ' Friend scope limits this getter, like every member of the module, to code in the
                ' same assembly.
                Return Resources.ResourceManager.GetString("TaskTypeIdStrDTS2000_GenericTask", Resources.Culture)
            End Get
        End Property

        Friend ReadOnly Property TaskTypeIdStrDTS2000_ParallelDataPump() As String
            Get
                ' TaskType_ParallelDataPump is a different key read by a different getter. Nothing
                ' in this module ties the two values together, so each entry is maintained on its
                ' own.
                Return Resources.ResourceManager.GetString("TaskTypeIdStrDTS2000_ParallelDataPump", Resources.Culture)
            End Get
        End Property

        Friend ReadOnly Property TaskTypeIdStrDTS2000_Script() As String
            Get
                ' The result depends on Resources.Culture at the moment of the call. Reading this
                ' getter before and after that culture changes can give two different strings for
                ' the same key.
                Return Resources.ResourceManager.GetString("TaskTypeIdStrDTS2000_Script", Resources.Culture)
            End Get
        End Property

        Friend ReadOnly Property TaskTypeIdStrDTS2000_TransferDatabases() As String
            Get
                Return Resources.ResourceManager.GetString("TaskTypeIdStrDTS2000_TransferDatabases", Resources.Culture)
            End Get
        End Property

        Friend ReadOnly Property TaskTypeIdStrDTS2000_TransferErrorMsgs() As String
            Get
                ' TaskType_TransferErrorMsgs is a separate key. Neither getter derives its value
                ' from the other.
                Return Resources.ResourceManager.GetString("TaskTypeIdStrDTS2000_TransferErrorMsgs", Resources.Culture)
            End Get
        End Property

        Friend ReadOnly Property TaskTypeIdStrDTS2000_TransferLogins() As String
            Get
                Return Resources.ResourceManager.GetString("TaskTypeIdStrDTS2000_TransferLogins", Resources.Culture)
            End Get
        End Property

        Friend ReadOnly Property TaskTypeIdStrDTS2000_TransferStoredProcs() As String
            Get
                ' This is the last getter of the TaskTypeIdStrDTS2000_ group, which runs from
                ' ActiveX to Transform. The getters are ordered ordinally by key, so this group
                ' comes before TaskTypeIdStr_ because "D" sorts before "_".
                Return Resources.ResourceManager.GetString("TaskTypeIdStrDTS2000_TransferStoredProcs", Resources.Culture)
            End Get
        End Property

        Friend ReadOnly Property TaskTypeIdStrDTS2000_Transform() As String
            Get
                Return Resources.ResourceManager.GetString("TaskTypeIdStrDTS2000_Transform", Resources.Culture)
            End Get
        End Property

        Friend ReadOnly Property TaskTypeIdStr_AnalysisCommand() As String
            Get
                ' The TaskTypeIdStr_ group begins here. It also sorts before the TaskType_ group,
                ' since "I" sorts before "_" in ordinal order.
                Return Resources.ResourceManager.GetString("TaskTypeIdStr_AnalysisCommand", Resources.Culture)
            End Get
        End Property

        Friend ReadOnly Property TaskTypeIdStr_AnalysisProcess() As String
            Get
                Return Resources.ResourceManager.GetString("TaskTypeIdStr_AnalysisProcess", Resources.Culture)
            End Get
        End Property

        Friend ReadOnly Property TaskTypeIdStr_BulkInsert() As String
            Get
                Return Resources.ResourceManager.GetString("TaskTypeIdStr_BulkInsert", Resources.Culture)
            End Get
        End Property

        Friend ReadOnly Property TaskTypeIdStr_BulkInsertDTS() As String
            Get
                ' TaskTypeIdStr_BulkInsert and this getter read two distinct keys. Nothing here
                ' relates the two entries, so each must be set in the resource set on its own.
                Return Resources.ResourceManager.GetString("TaskTypeIdStr_BulkInsertDTS", Resources.Culture)
            End Get
        End Property

        Friend ReadOnly Property TaskTypeIdStr_DataMiningQuery() As String
            Get
                Return Resources.ResourceManager.GetString("TaskTypeIdStr_DataMiningQuery", Resources.Culture)
            End Get
        End Property

        Friend ReadOnly Property TaskTypeIdStr_DataProfile() As String
            Get
                Return Resources.ResourceManager.GetString("TaskTypeIdStr_DataProfile", Resources.Culture)
            End Get
        End Property

        Friend ReadOnly Property TaskTypeIdStr_ExecSQLC() As String
            Get
                ' TaskTypeIdStr_ExecSQLC and TaskTypeIdStr_ExecSQLC2 are two independent entries.
                ' The getter returns only the first, so code that needs both has to read both
                ' properties.
                Return Resources.ResourceManager.GetString("TaskTypeIdStr_ExecSQLC", Resources.Culture)
            End Get
        End Property

        Friend ReadOnly Property TaskTypeIdStr_ExecSQLC2() As String
            Get
                Return Resources.ResourceManager.GetString("TaskTypeIdStr_ExecSQLC2", Resources.Culture)
            End Get
        End Property

        Friend ReadOnly Property TaskTypeIdStr_ExecuteDTSTask() As String
            Get
                Return Resources.ResourceManager.GetString("TaskTypeIdStr_ExecuteDTSTask", Resources.Culture)
            End Get
        End Property

        Friend ReadOnly Property TaskTypeIdStr_ExecutePackage() As String
            Get
                Return Resources.ResourceManager.GetString("TaskTypeIdStr_ExecutePackage", Resources.Culture)
            End Get
        End Property

        Friend ReadOnly Property TaskTypeIdStr_ExecuteSQL() As String
            Get
                ' TaskTypeIdStr_ExecuteSQL and TaskTypeIdStr_ExecuteSQL2 are looked up separately.
                ' Changing one entry in the resource set leaves the other as it was.
                Return Resources.ResourceManager.GetString("TaskTypeIdStr_ExecuteSQL", Resources.Culture)
            End Get
        End Property

        Friend ReadOnly Property TaskTypeIdStr_ExecuteSQL2() As String
            Get
                Return Resources.ResourceManager.GetString("TaskTypeIdStr_ExecuteSQL2", Resources.Culture)
            End Get
        End Property

        Friend ReadOnly Property TaskTypeIdStr_Expreesion() As String
            Get
                ' The key is spelled TaskTypeIdStr_Expreesion, and the lookup succeeds only while
                ' the resource entry carries exactly that spelling. Writing the word any other way
                ' in the literal would make this getter return Nothing.
                Return Resources.ResourceManager.GetString("TaskTypeIdStr_Expreesion", Resources.Culture)
            End Get
        End Property

        Friend ReadOnly Property TaskTypeIdStr_Expression2() As String
            Get
                ' TaskTypeIdStr_Expression2 is a separate key from TaskTypeIdStr_Expreesion. Each
                ' getter returns only its own entry.
                Return Resources.ResourceManager.GetString("TaskTypeIdStr_Expression2", Resources.Culture)
            End Get
        End Property

        Friend ReadOnly Property TaskTypeIdStr_FTP() As String
            Get
                Return Resources.ResourceManager.GetString("TaskTypeIdStr_FTP", Resources.Culture)
            End Get
        End Property

        Friend ReadOnly Property TaskTypeIdStr_FileSystem() As String
            Get
                Return Resources.ResourceManager.GetString("TaskTypeIdStr_FileSystem", Resources.Culture)
            End Get
        End Property

        Friend ReadOnly Property TaskTypeIdStr_MSMQ() As String
            Get
                Return Resources.ResourceManager.GetString("TaskTypeIdStr_MSMQ", Resources.Culture)
            End Get
        End Property

        Friend ReadOnly Property TaskTypeIdStr_Microsoft_DTS_Task_ForEachLoop() As String
            Get
                Return Resources.ResourceManager.GetString("TaskTypeIdStr_Microsoft_DTS_Task_ForEachLoop", Resources.Culture)
            End Get
        End Property

        Friend ReadOnly Property TaskTypeIdStr_Microsoft_DTS_Task_ForEachLoop2() As String
            Get
                ' Like the other keys ending in 2, TaskTypeIdStr_Microsoft_DTS_Task_ForEachLoop2
                ' stands beside its unnumbered counterpart as a separate entry. Each of the two
                ' getters reads only the key it names.
                Return Resources.ResourceManager.GetString("TaskTypeIdStr_Microsoft_DTS_Task_ForEachLoop2", Resources.Culture)
            End Get
        End Property

        Friend ReadOnly Property TaskTypeIdStr_Microsoft_DTS_Task_ForLoop() As String
            Get
                Return Resources.ResourceManager.GetString("TaskTypeIdStr_Microsoft_DTS_Task_ForLoop", Resources.Culture)
            End Get
        End Property

        Friend ReadOnly Property TaskTypeIdStr_SendMail() As String
            Get
                Return Resources.ResourceManager.GetString("TaskTypeIdStr_SendMail", Resources.Culture)
            End Get
        End Property

        Friend ReadOnly Property TaskTypeIdStr_TransferMsgQueueTask() As String
            Get
                Return Resources.ResourceManager.GetString("TaskTypeIdStr_TransferMsgQueueTask", Resources.Culture)
            End Get
        End Property

        Friend ReadOnly Property TaskTypeIdStr_TransferSJobServer() As String
            Get
                Return Resources.ResourceManager.GetString("TaskTypeIdStr_TransferSJobServer", Resources.Culture)
            End Get
        End Property

        Friend ReadOnly Property TaskTypeIdStr_TransferSQLObject() As String
            Get
                ' TaskTypeIdStr_TransferSQLObject and TaskTypeIdStr_TransferSQLServerObject are
                ' different keys. A caller that needs either value has to use the matching getter,
                ' because neither getter falls back to the other's entry.
                Return Resources.ResourceManager.GetString("TaskTypeIdStr_TransferSQLObject", Resources.Culture)
            End Get
        End Property

        Friend ReadOnly Property TaskTypeIdStr_TransferSQLServerObject() As String
            Get
                Return Resources.ResourceManager.GetString("TaskTypeIdStr_TransferSQLServerObject", Resources.Culture)
            End Get
        End Property

        Friend ReadOnly Property TaskTypeIdStr_WebService() As String
            Get
                Return Resources.ResourceManager.GetString("TaskTypeIdStr_WebService", Resources.Culture)
            End Get
        End Property

        Friend ReadOnly Property TaskTypeIdStr_WmiDataReader() As String
            Get
                Return Resources.ResourceManager.GetString("TaskTypeIdStr_WmiDataReader", Resources.Culture)
            End Get
        End Property

        Friend ReadOnly Property TaskTypeIdStr_WmiEventWatcher() As String
            Get
                Return Resources.ResourceManager.GetString("TaskTypeIdStr_WmiEventWatcher", Resources.Culture)
            End Get
        End Property

        Friend ReadOnly Property TaskTypeIdStr_XmlTask() As String
            Get
                ' This is the last getter of the TaskTypeIdStr_ group. The TaskType_ getters that
                ' follow read a separate set of keys from the same ResourceManager.
                Return Resources.ResourceManager.GetString("TaskTypeIdStr_XmlTask", Resources.Culture)
            End Get
        End Property

        Friend ReadOnly Property TaskType_AnalysisParsis() As String
            Get
                Return Resources.ResourceManager.GetString("TaskType_AnalysisParsis", Resources.Culture)
            End Get
        End Property

        Friend ReadOnly Property TaskType_DTS2BulkInsert() As String
            Get
                ' The TaskType_ keys sort ordinally as well, so DTS2BulkInsert comes before
                ' DTSActiveX ("2" before "A") and DTSActiveX before DtsGeneric ("T" before "t").
                Return Resources.ResourceManager.GetString("TaskType_DTS2BulkInsert", Resources.Culture)
            End Get
        End Property

        Friend ReadOnly Property TaskType_DTS2Copy() As String
            Get
                Return Resources.ResourceManager.GetString("TaskType_DTS2Copy", Resources.Culture)
            End Get
        End Property

        Friend ReadOnly Property TaskType_DTS2Data() As String
            Get
                Return Resources.ResourceManager.GetString("TaskType_DTS2Data", Resources.Culture)
            End Get
        End Property

        Friend ReadOnly Property TaskType_DTS2Transform() As String
            Get
                Return Resources.ResourceManager.GetString("TaskType_DTS2Transform", Resources.Culture)
            End Get
        End Property

        Friend ReadOnly Property TaskType_DTSActiveX() As String
            Get
                Return Resources.ResourceManager.GetString("TaskType_DTSActiveX", Resources.Culture)
            End Get
        End Property

        Friend ReadOnly Property TaskType_DtsGeneric() As String
            Get
                Return Resources.ResourceManager.GetString("TaskType_DtsGeneric", Resources.Culture)
            End Get
        End Property

        Friend ReadOnly Property TaskType_DynProp() As String
            Get
                Return Resources.ResourceManager.GetString("TaskType_DynProp", Resources.Culture)
            End Get
        End Property

        Friend ReadOnly Property TaskType_ExecDts2000() As String
            Get
                Return Resources.ResourceManager.GetString("TaskType_ExecDts2000", Resources.Culture)
            End Get
        End Property

        Friend ReadOnly Property TaskType_ExecProcess() As String
            Get
                Return Resources.ResourceManager.GetString("TaskType_ExecProcess", Resources.Culture)
            End Get
        End Property

        Friend ReadOnly Property TaskType_ExecSQL_Clr() As String
            Get
                ' TaskType_ExecSQL_Clr sorts between ExecProcess and ExecutePackage because
                ' uppercase "S" precedes lowercase "u" in ordinal order.
                Return Resources.ResourceManager.GetString("TaskType_ExecSQL_Clr", Resources.Culture)
            End Get
        End Property

        Friend ReadOnly Property TaskType_ExecutePackage() As String
            Get
                Return Resources.ResourceManager.GetString("TaskType_ExecutePackage", Resources.Culture)
            End Get
        End Property

        Friend ReadOnly Property TaskType_ExecuteSQL() As String
            Get
                Return Resources.ResourceManager.GetString("TaskType_ExecuteSQL", Resources.Culture)
            End Get
        End Property

        Friend ReadOnly Property TaskType_ForEachLoop() As String
            Get
                Return Resources.ResourceManager.GetString("TaskType_ForEachLoop", Resources.Culture)
            End Get
        End Property

        Friend ReadOnly Property TaskType_ForLoop() As String
            Get
                Return Resources.ResourceManager.GetString("TaskType_ForLoop", Resources.Culture)
            End Get
        End Property

        Friend ReadOnly Property TaskType_ParallelDataPump() As String
            Get
                Return Resources.ResourceManager.GetString("TaskType_ParallelDataPump", Resources.Culture)
            End Get
        End Property

        Friend ReadOnly Property TaskType_Script() As String
            Get
                Return Resources.ResourceManager.GetString("TaskType_Script", Resources.Culture)
            End Get
        End Property

        Friend ReadOnly Property TaskType_TransferDatabases() As String
            Get
                Return Resources.ResourceManager.GetString("TaskType_TransferDatabases", Resources.Culture)
            End Get
        End Property

        Friend ReadOnly Property TaskType_TransferErrorMsgs() As String
            Get
                Return Resources.ResourceManager.GetString("TaskType_TransferErrorMsgs", Resources.Culture)
            End Get
        End Property

        Friend ReadOnly Property TaskType_TransferLogins() As String
            Get
                Return Resources.ResourceManager.GetString("TaskType_TransferLogins", Resources.Culture)
            End Get
        End Property

        Friend ReadOnly Property TaskType_TransferSqlJob() As String
            Get
                Return Resources.ResourceManager.GetString("TaskType_TransferSqlJob", Resources.Culture)
            End Get
        End Property

        Friend ReadOnly Property TaskType_TransferSsqlSvrMsg() As String
            Get
                ' TaskType_TransferSsqlSvrMsg is looked up with exactly this spelling. It sorts
                ' between TransferSqlJob and TransferStoredProcs by its third letter.
                Return Resources.ResourceManager.GetString("TaskType_TransferSsqlSvrMsg", Resources.Culture)
            End Get
        End Property

        Friend ReadOnly Property TaskType_TransferStoredProcs() As String
            Get
                Return Resources.ResourceManager.GetString("TaskType_TransferStoredProcs", Resources.Culture)
            End Get
        End Property

        Friend ReadOnly Property TaskType_UnknownTask() As String
            Get
                ' Like every other key, TaskType_UnknownTask is read from the resource set. If the
                ' entry is missing, the getter returns Nothing rather than any fallback string.
                Return Resources.ResourceManager.GetString("TaskType_UnknownTask", Resources.Culture)
            End Get
        End Property

        Friend ReadOnly Property TaskType_WMIDataReader() As String
            Get
                Return Resources.ResourceManager.GetString("TaskType_WMIDataReader", Resources.Culture)
            End Get
        End Property

        Friend ReadOnly Property TaskType_WMIWatcher() As String
            Get
                ' This is the last lookup in the module. It follows the same pattern, with a
                ' literal key equal to the property name and Resources.Culture passed through, and
                ' it returns Nothing when the entry is absent.
                Return Resources.ResourceManager.GetString("TaskType_WMIWatcher", Resources.Culture)
            End Get
        End Property
    End Module
End Namespace
