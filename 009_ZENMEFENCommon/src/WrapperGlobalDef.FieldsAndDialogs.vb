Imports System.Windows.Forms
Partial Public Module WrapperGlobalDef

    ''' <summary>
    ''' These are image list indexes for the folder icons. Both stay zero until something assigns
    ''' them.
    ''' </summary>
    Public ImgIdx_ClosedFolder, ImgIdx_OpenFolder As Integer
    Public TrialLeftMsg As String

    Public CurrentLicenseInfo As LicenseInfo
    ''' <summary>
    ''' Displayed on the status bar only. This is a temporary value. Logically it should not be here.
    ''' </summary>
    Public StatusLable As String
    ''' <summary>
    ''' Server, the host for all the SQL server. This is a temporary value. Logically it should not be here.
    ''' </summary>
    Public Server As String = sSERVER_NAME

    ''' <summary>
    ''' Module fields are shared by all code in the process, so a change made by one caller is seen
    ''' by every other caller.
    ''' </summary>
    Public UserName, Password As String
    Public DefaultCatalog As String
    ''' <summary>
    ''' Defaults to True, so a fresh process starts with Windows authentication selected.
    ''' </summary>
    Public UseWindowsAuthentication As Boolean = True
    Public OLEDBProvider As String
    ''' <summary>
    ''' Default timeouts are 300 for commands and 60 for connections. Readers see these values until
    ''' something reassigns them.
    ''' </summary>
    Public CommandTimeOut As Integer = 300
    Public ConnectionTimeOut As Integer = 60

    Public ConnectionString As String

    ''' <summary>
    ''' Error number for a failed script build. Keep it distinct from the other error numbers here,
    ''' such as DTSPACKAGE_E_ENCRYPTSTG_REQUIREPASSWORD with 1050.
    ''' </summary>
    Public Const ERR_SCRIPT_BUILD_FAILED As Integer = 1000

    ''' <summary>
    ''' These are public fields, not constants, filled from other values when the module
    ''' initialises, so any code can reassign them at run time.
    ''' </summary>
    Public OFFLINE_CONFIG_FOLDER As String = sOFFLINE_CONFIG_FOLDER
    Public OFFLINE_PACKAGE_FOLDER As String = sOFFLINE_PACKAGE_FOLDER

    Public PREFIX_64BIT_WARNING As String = s64BIT_WARNING_STRING
    Public PREFIX_PERFORMANCE_WARNING As String = ""

    Public SCRIPT_LANG_VB As String = sVBNET
    Public SCRIPT_LANG_CS As String = sCSHARP

    ''' <summary>
    ''' This is a Const, unlike the fields around it, so its value is compiled into callers and
    ''' cannot be reassigned.
    ''' </summary>
    Public Const STR_Settings_DeployCredChanged As String = "DeployCredChanged"

    ''' <summary>
    ''' SSISOps framework version. If the template changed, increment the version number
    ''' FrameWork version.
    ''' This version must be match with the variable created in the framework.dtsx file
    ''' </summary>
    Public SSISOPS_FRAMEWORK_VERSION As Integer = 3

    ''' <summary>
    ''' AuditControlFlow version. Change this value only if you changed the control flow
    ''' portion of the template. Otherwise, leave it as 1 always.
    ''' </summary>
    Public SSISOPS_AUDIT_CONTROLFLOW_VERSION As Integer = 1

    ''' <summary>
    ''' placeholder in SSISCopyFramework.dtsx for frame work version
    ''' </summary>
    Public PLACEHOLDER_SSISOPS_FRAMEWORK_VERSION As String = sPH_FRAMEWORK_VERSION
    ''' <summary>
    ''' Each placeholder takes its value from the matching sPH_ field when the module initialises.
    ''' Reassigning one later changes it for every reader.
    ''' </summary>
    Public PLACEHOLDER_USER_NAME As String = sPH_USER_NAME
    Public PLACEHOLDER_WINDIR As String = sPH_WINDIR
    Public PLACEHOLDER_ASSEMBLY_REF As String = sPH_ASSEMBLY_REF
    Public PLACEHOLDER_SCRIPT_PROJ As String = sPH_SCRIPT_PROJ
    Public PLACEHOLDER_SCRIPT_PROJ_GUID As String = sPH_SCRIPT_PROJ_GUID
    Public PLACEHOLDER_SCRIPT_ASSEMBLY_GUID As String = sPH_SCRIPT_ASSEMBLY_GUID
    Public PLACEHOLDER_SCRIPT_CODE As String = sPH_SCRIPT_CODE
    Public PLACEHOLDER_EXTRASCRIPT_CODE As String = sPH_EXTRASCRIPT_CODE

    Public PLACEHOLDER_TABLENAME As String = sPH_TABLENAME
    Public PLACEHOLDER_COPYRIGHTS As String = sPH_COPYRIGHTS
    Public PLACEHOLDER_DBNAME As String = sPH_DBNAME
    Public PLACEHOLDER_ALERTTYPE As String = sPH_ALERTTYPE

    'Used by SendNotification
    Public PLACEHOLDER_DATE As String = sPH_DATE
    Public PLACEHOLDER_VERSION As String = sPH_VERSION

    Public PLACEHOLDER_ADVANCED_TRANSFORMATION As String = sPH_ADVANCED_TRANSFORMATION

    Public COMPONENT_TYPE_SRC As String = sSTR_ComponentTypeSource
    Public COMPONENT_TYPE_DEST As String = sSTR_ComponentTypeDestination

    Public VAR_NAMESPACE As String = sVar_NameSpace
    Public SSISOPS_EH_OBJECT_PREFIX As String = sSSISOPS_EH_OBJECT_PREFIX
    ''' <summary>
    ''' Joined once at initialisation from SSISOPS_EH_OBJECT_PREFIX, which must be declared above
    ''' it. Later changes to the prefix do not update this name.
    ''' </summary>
    Public ROW_COUNT_SCRIPT_TASK_NAME As String = SSISOPS_EH_OBJECT_PREFIX & sROW_COUNT_SCRIPT_TASK_NAME
    'notificaiton task object name prefix
    Public SSISOPS_NF_OBJECT_PREFIX As String = sSSISOPS_NF_OBJECT_PREFIX
    'Identifier for SSISOps object variables
    Public SSISOPS_IDENTIFIER As String = sSSISOPS_IDENTIFIER
    Public SSISOPS_NOTIFY_IDENTIFIER As String = sSSISOPS_NOTIFY_IDENTIFIER
    ''' <summary>
    ''' Special variable used in scripts
    ''' </summary>
    ''' <remarks></remarks>
    Public SSISOPS_VAR_TASKLIST As String = "" & SSISOPS_IDENTIFIER & sSSISOPS_VAR_TASKLIST

    ''' <summary>
    ''' These rely on SSISOPS_IDENTIFIER being declared earlier, because module fields initialise in
    ''' declaration order.
    ''' </summary>
    Public SSISOPS_VAR_SOURCETYPE As String = "" & SSISOPS_IDENTIFIER & sSSISOPS_VAR_SOURCETYPE
    Public SSISOPS_VAR_PARENTSOURCEID As String = "" & SSISOPS_IDENTIFIER & sSSISOPS_VAR_PARENTSOURCEID


    ''' <summary>
    ''' Reuses SSISOPS_IDENTIFIER as the connection name, read once when the module initialises.
    ''' </summary>
    Public EH_CONN_NAME As String = "" & SSISOPS_IDENTIFIER

    Public DATAOBJECT_UNKNOWN As String = sDATAOBJECT_UNKNOWN
    Public DATAOBJECT_FLATFILE As String = sDATAOBJECT_FLATFILE
    Public DATAOBJECT_VARIABLE As String = sDATAOBJECT_VARIABLE
    Public DATAOBJECT_VARIABLE_FILENAME As String = sDATAOBJECT_VARIABLE_FILENAME
    Public DATAOBJECT_VARIABLE_TABLEORVIEW As String = sDATAOBJECT_VARIABLE_TABLEORVIEW
    Public DATAOBJECT_VARIABLE_SQLCOMMAND As String = sDATAOBJECT_VARIABLE_SQLCOMMAND
    Public DATAOBJECT_TABLEORVIEW As String = sDATAOBJECT_TABLEORVIEW
    Public DATAOBJECT_RAWFILE As String = sDATAOBJECT_RAWFILE
    Public DATAOBJECT_XMLFILE As String = sDATAOBJECT_XMLFILE
    Public DATAOBJECT_SQLCOMMAND As String = sDATAOBJECT_SQLCOMMAND 'table driven
    Public DATAOBJECT_SCRIPT As String = sDATAOBJECT_SCRIPT



    'These have to be in C class Native
    Public PROVIDER_SQLOLEDB As String = s_PROVIDER_OLEDB_SQLOLEDB
    Public PROVIDER_OLEDB As String = ""
    Public PROVIDER_SQLNCLI_90 As String = s_PROVIDER_OLEDB_SQLNCLI_90
    Public PROVIDER_SQLNCLI_100 As String = s_PROVIDER_OLEDB_SQLNCLI_100
    Public PROVIDER_MSJET As String = s_PROVIDER_OLEDB_MSJET
    Public PROVIDER_ORAOLEDB As String = s_PROVIDER_OLEDB_ORAOLEDB
    Public PROVIDER_IBMDA400 As String = s_PROVIDER_OLEDB_IBMDA400
    Public PROVIDER_DB2OLEDB As String = s_PROVIDER_OLEDB_DB2OLEDB
    Public PROVIDER_ASAPROV As String = s_PROVIDER_OLEDB_ASAPROV
    Public PROVIDER_SQLSERVER_MOBILE_OLEDB As String = s_PROVIDER_OLEDB_SQLSERVER_MOBILE_OLEDB

    Public PROVIDER_MS_OLEDB_ODBC As String = s_PROVIDER_OLEDB_MS_OLEDB_ODBC
    Public PROVIDER_MS_OLEDB_ORACLE As String = s_PROVIDER_OLEDB_MS_OLEDB_ORACLE
    Public PROVIDER_DTSFLATFILE As String = s_PROVIDER_OLEDB_DTSFLATFILE

    Public DEFAULT_CONFIG_PATH As String = sSTR_CONFIG_DEFAULT_PATH    'Default location for config file

#Region "Audit Rule Label"
    ''' <summary>
    ''' Converting child package to task list variable
    ''' </summary>
    ''' <remarks></remarks>
    Public RULE_LABEL_CONVERT_CHILD_PKG As String = sRULE_LABEL_CONVERT_CHILD_PKG
    ''' <summary>
    ''' RULE_LABEL_LOGGING_EVENT_HANDLER
    ''' </summary>
    ''' <remarks></remarks>
    Public RULE_LABEL_LOGGING_EVENT_HANDLER As String = sRULE_LABEL_LOGGING_EVENT_HANDLER
    Public RULE_LABEL_PARALLEL_TASKS As String = sRULE_LABEL_PARALLEL_TASKS
    Public RULE_LABEL_NAMING_CONVENTION As String = sRULE_LABEL_NAMING_CONVENTION
    Public RULE_LABEL_CONSOLIDATE_CONN As String = sRULE_LABEL_CONSOLIDATE_CONN

    '-----static configuration
    Public RULE_LABEL_DYNAMIC_CONFIG_FILE As String = sRULE_LABEL_DYNAMIC_CONFIG_FILE
    Public RULE_LABEL_REMOVE_COMPLEX_DATAFLOW As String = sRULE_LABEL_REMOVE_COMPLEX_DATAFLOW
    Public RULE_LABEL_LOGGING_TO_TEXT As String = sRULE_LABEL_LOGGING_TO_TEXT
    Public RULE_LABEL_LOGGING_TO_SQL As String = sRULE_LABEL_LOGGING_TO_SQL
    Public RULE_LABEL_CHECKPOINT As String = sRULE_LABEL_CHECKPOINT
    Public RULE_LABEL_TRANSACTION As String = sRULE_LABEL_TRANSACTION
    Public RULE_LABEL_NULL_HANDLING As String = sRULE_LABEL_NULL_HANDLING
    Public RULE_LABEL_CODEPAGE As String = sRULE_LABEL_CODEPAGE
    Public RULE_LABEL_HANDLE_DATA_PROVIDERS As String = sRULE_LABEL_HANDLE_DATA_PROVIDERS

    Public RULE_LABEL_DATAFLOW_OPTIONS As String = sRULE_LABEL_DATAFLOW_OPTIONS
    Public RULE_LABEL_OTHER_OPTIONS As String = sRULE_LABEL_OTHER_OPTIONS

    Public RULE_DEFAULT_SELECTION As String = sRULE_DEFAULT_SELECTION
#End Region
    Public RULE_PROPERTY_CONNECTIONINFO As String = sRULE_PROPERTY_CONNECTIONINFO
    Public RULE_PROPERTY_ISOLATIONLEVEL As String = sRULE_PROPERTY_ISOLATIONLEVEL
    Public RULE_PROPERTY_CHECKPOINTFILENAME As String = sRULE_PROPERTY_CHECKPOINTFILENAME
    Public RULE_PROPERTY_SAVECHECKPOINTS As String = sRULE_PROPERTY_SAVECHECKPOINTS
    Public RULE_PROPERTY_CHILDPACKAGELOCATION As String = sRULE_PROPERTY_CHILDPACKAGELOCATION
    Public RULE_PROPERTY_MSDBPATH As String = sRULE_PROPERTY_MSDBPATH
    Public RULE_PROPERTY_FILELOCATION As String = sRULE_PROPERTY_FILELOCATION
    Public RULE_PROPERTY_EVENTFILTER As String = sRULE_PROPERTY_EVENTFILTER
    Public RULE_PROPERTY_STOREINSINGLEELEMENT As String = sRULE_PROPERTY_STOREINSINGLEELEMENT
    Public RULE_PROPERTY_OUTPUTPATH As String = sRULE_PROPERTY_OUTPUTPATH

    Public RULE_PROPERTY_CONFIGFILEBYCONN As String = sRULE_PROPERTY_CONFIGFILEBYCONN
    Public RULE_PROPERTY_CONFIGFILEBYPKG As String = sRULE_PROPERTY_CONFIGFILEBYPKG 'temporary solution

    Public RULE_PROPERTY_LOG_WARNING_ENABLE As String = sRULE_PROPERTY_LOG_WARNING_ENABLE
    Public RULE_PROPERTY_LOG_ROWCOUNT_ENABLE As String = sRULE_PROPERTY_LOG_ROWCOUNT_ENABLE 'deprecated, use the property below
    Public RULE_PROPERTY_LOG_SRC_ROWCOUNT_ENABLE As String = sRULE_PROPERTY_LOG_SRC_ROWCOUNT_ENABLE
    Public RULE_PROPERTY_LOG_DEST_ROWCOUNT_ENABLE As String = sRULE_PROPERTY_LOG_DEST_ROWCOUNT_ENABLE

    Public RULE_PROPERTY_LOG_QUERY_ENABLE As String = sRULE_PROPERTY_LOG_QUERY_ENABLE
    Public RULE_PROPERTY_LOG_CONN_INFO_ENABLE As String = sRULE_PROPERTY_LOG_CONN_INFO_ENABLE
    Public RULE_PROPERTY_LOG_THROW_EXP_ON_FAILURE As String = sRULE_PROPERTY_LOG_THROW_EXP_ON_FAILURE
    Public RULE_PROPERTY_LOG_TASK_STARTSTOP As String = sRULE_PROPERTY_LOG_TASK_STARTSTOP
    Public RULE_PROPERTY_LOG_TASKTYPE As String = sRULE_PROPERTY_LOG_TASKTYPE

    Public RULE_PROPERTY_CODEPAGE_DEFAULT As String = sRULE_PROPERTY_CODEPAGE_DEFAULT
    Public RULE_PROPERTY_CODEPAGE_ALWAYS_USE_DEFUALT_CP_NON_SQL_SRC As String = sRULE_PROPERTY_CODEPAGE_ALWAYS_USE_DEFUALT_CP_NON_SQL_SRC
    Public RULE_PROPERTY_CODEPAGE_ALWAYS_USE_DEFUALT_CP_NON_SQL_DEST As String = sRULE_PROPERTY_CODEPAGE_ALWAYS_USE_DEFUALT_CP_NON_SQL_DEST
    Public RULE_PROPERTY_CODEPAGE_ALWAYS_USE_DEFUALT_CP_EXECSQL As String = sRULE_PROPERTY_CODEPAGE_ALWAYS_USE_DEFUALT_CP_EXECSQL
    Public RULE_PROPERTY_CODEPAGE_ALWAYS_USE_DEFUALT_CP_FLATFILE As String = sRULE_PROPERTY_CODEPAGE_ALWAYS_USE_DEFUALT_CP_FLATFILE

    Public RULE_PROPERTY_DONTCONSOLIDATE_IF_USED_IN_SRC_DEST As String = sRULE_PROPERTY_DONTCONSOLIDATE_IF_USED_IN_SRC_DEST
    Public RULE_PROPERTY_DONTCONSOLIDATE_IF_USED_IN_DYNA_PROP As String = sRULE_PROPERTY_DONTCONSOLIDATE_IF_USED_IN_DYNA_PROP
    Public RULE_PROPERTY_CONFIGPATH As String = sRULE_PROPERTY_CONFIGPATH

    Public RULE_PROPERTY_SAVE_SMTP As String = sRULE_PROPERTY_SAVE_SMTP
    Public RULE_PROPERTY_SAVE_OLEDB As String = sRULE_PROPERTY_SAVE_OLEDB
    Public RULE_PROPERTY_SAVE_ODBC As String = sRULE_PROPERTY_SAVE_ODBC
    Public RULE_PROPERTY_SAVE_ADONET As String = sRULE_PROPERTY_SAVE_ADONET
    Public RULE_PROPERTY_SAVE_MSMQ As String = sRULE_PROPERTY_SAVE_MSMQ
    Public RULE_PROPERTY_SAVE_FILE As String = sRULE_PROPERTY_SAVE_FILE
    Public RULE_PROPERTY_SAVE_FLATFILE As String = sRULE_PROPERTY_SAVE_FLATFILE
    Public RULE_PROPERTY_SAVE_FTP As String = sRULE_PROPERTY_SAVE_FTP
    Public RULE_PROPERTY_SAVE_EXCEL As String = sRULE_PROPERTY_SAVE_EXCEL
    Public RULE_PROPERTY_SAVE_SMOSERVER As String = sRULE_PROPERTY_SAVE_SMOSERVER

    Public RULE_PROPERTY_CONVERT_NUMBER As String = sRULE_PROPERTY_CONVERT_NUMBER
    Public RULE_PROPERTY_CONVERT_DATETIME As String = sRULE_PROPERTY_CONVERT_DATETIME
    Public RULE_PROPERTY_CONVERT_TEXT As String = sRULE_PROPERTY_CONVERT_TEXT
    Public RULE_PROPERTY_CONVERT_BOOLEAN As String = sRULE_PROPERTY_CONVERT_BOOLEAN
    Public RULE_PROPERTY_CONVERT_OTHER As String = sRULE_PROPERTY_CONVERT_OTHER
    Public RULE_PROPERTY_CONVERT_SPACE As String = sRULE_PROPERTY_CONVERT_SPACE
    Public RULE_PROPERTY_BOOLEAN_TRIM As String = sRULE_PROPERTY_BOOLEAN_TRIM

    Public RULE_PROPERTY_NULLHANDLING_FOR_NULLABLE_COLS_ONLY As String = sRULE_PROPERTY_NULLHANDLING_FOR_NULLABLE_COLS_ONLY 'for ADO only

    Public RULE_PROPERTY_PROVIDER_SUGGEST_3RD_PARTY As String = sRULE_PROPERTY_PROVIDER_SUGGEST_3RD_PARTY
    Public RULE_PROPERTY_PROVIDER_SUGGEST_64BIT As String = sRULE_PROPERTY_PROVIDER_SUGGEST_64BIT
    Public RULE_PROPERTY_PROVIDER_SUGGEST_X64_SUPPORTED As String = sRULE_PROPERTY_PROVIDER_SUGGEST_X64_SUPPORTED
    Public RULE_PROPERTY_PROVIDER_SUGGEST_IA64_SUPPORTED As String = sRULE_PROPERTY_PROVIDER_SUGGEST_IA64_SUPPORTED
    Public RULE_PROPERTY_PROVIDER_SUGGEST_HPINTEGRITY As String = sRULE_PROPERTY_PROVIDER_SUGGEST_HPINTEGRITY
    Public RULE_PROPERTY_PROVIDER_REPLACE_SQLOLEDB As String = sRULE_PROPERTY_PROVIDER_REPLACE_SQLOLEDB

    Public RULE_PROPERTY_DATAFLOW_COMMANDTIMEOUT As String = sRULE_PROPERTY_DATAFLOW_COMMANDTIMEOUT
    Public RULE_PROPERTY_DATAFLOW_TRUCATIONROWDISPOSITION As String = sRULE_PROPERTY_DATAFLOW_TRUCATIONROWDISPOSITION
    Public RULE_PROPERTY_DATAFLOW_DATAREADERSRC As String = sRULE_PROPERTY_DATAFLOW_DATAREADERSRC
    Public RULE_PROPERTY_DATAFLOW_OLEDBSRC As String = sRULE_PROPERTY_DATAFLOW_OLEDBSRC
    Public RULE_PROPERTY_DATAFLOW_FLATFILESRC As String = sRULE_PROPERTY_DATAFLOW_FLATFILESRC
    Public RULE_PROPERTY_DATAFLOW_DERIVEDCOLUMN As String = sRULE_PROPERTY_DATAFLOW_DERIVEDCOLUMN
    Public RULE_PROPERTY_DATAFLOW_DATACONVERSION As String = sRULE_PROPERTY_DATAFLOW_DATACONVERSION
    Public RULE_PROPERTY_DATAFLOW_DELAYVALIDATION As String = sRULE_PROPERTY_DATAFLOW_DELAYVALIDATION
    Public RULE_PROPERTY_DATAFLOW_VALIDATEEXTMETADATA As String = sRULE_PROPERTY_DATAFLOW_VALIDATEEXTMETADATA

    Public RULE_PROPERTY_OTHER_SCRIPTLANGUAGE As String = sRULE_PROPERTY_OTHER_SCRIPTLANGUAGE
    Public RULE_PROPERTY_OTHER_PROTECTIONLEVEL As String = sRULE_PROPERTY_OTHER_PROTECTIONLEVEL
    Public RULE_PROPERTY_OTHER_PROTECTION_PASSWORD As String = sRULE_PROPERTY_OTHER_PROTECTION_PASSWORD
    Public RULE_PROPERTY_OTHER_ALWAYS_USE_DIRECTSQL_IF_POSSIBLE As String = sRULE_PROPERTY_OTHER_ALWAYS_USE_DIRECTSQL_IF_POSSIBLE

    Public SSIS_DEFAULT_LOG_TABLE_NAME As String = sSSIS_DEFAULT_LOG_TABLE_NAME
    Public SSIS_DEFAULT_ROWCOUNT_TABLE_NAME As String = sSSIS_DEFAULT_ROWCOUNT_TABLE_NAME
    Public SSIS_DEFAULT_TASK_TABLE_NAME As String = sSSIS_DEFAULT_TASK_TABLE_NAME
    Public SSIS_DEFAULT_TASK_ALERTS_TABLE_NAME As String = sSSIS_DEFAULT_TASK_ALERTS_TABLE_NAME
    Public SSIS_DEFAULT_PACKAGE_ALERTS_LIST_TABLE_NAME As String = sSSIS_DEFAULT_PKG_ALERTS_LIST_TABLE_NAME
    ''' <summary>
    ''' The default log database name reuses SSISOPS_IDENTIFIER, so it equals EH_CONN_NAME unless
    ''' one of them is reassigned.
    ''' </summary>
    Public SSIS_DEFAULT_LOG_DB_NAME As String = SSISOPS_IDENTIFIER

    Public CREATE_NEW_DB As String = sCREATE_NEW_DB
    Public LOG_TABLE_NOT_FOUND As String = sLOGTABLENOTFOUND
    Public LOG_TABLE_FOUND As String = sLOGTABLEFOUND
    Public LOG_FOLDER As String = sLOG_FOLDER

    Public MIGRATION_LOG_PREFIX As String = sMIGRATION_LOG_PREFIX
    Public VALIDATION_LOG_PREFIX As String = sVALIDATION_LOG_PREFIX

    Public DYNAMIC_PROP_VAR_PREFIX As String = sDYNAMIC_PROP_VAR_PREFIX

    Public DTSPACKAGE_E_ENCRYPTSTG_REQUIREPASSWORD = 1050

    Public TARGET_FRAMEWORK_90 As String = sTARGET_FRAMEWORK_90
    Public TARGET_FRAMEWORK_100 As String = sTARGET_FRAMEWORK_100

    'Error message
    Public ERROR_ENCRYPETED_PACKAGE As String = sERROR_ENCRYPETED_PACKAGE
    Public ERROR_ACCESS_REQUIRE_OWNER_PASSWORD As String = sERROR_ACCESS_REQUIRE_OWNER_PASSWORD
    Public ERROR_INVALID_CLASS_STRING As String = sERROR_INVALID_CLASS_STRING

    Public FILE_PROVIDER_INFO As String = sFILE_PROVIDER_INFO
    Public CONNECTION_DATASOURCE As String = sCONNECTION_DATASOURCE
    Public CONNECTION_CATALOG As String = sCONNECTION_CATALOG
    Public CONNECTION_USER_ID As String = sCONNECTION_USER_ID
    Public CONNECTION_PASSWORD As String = sCONNECTION_PASSWORD
    Public CONNECTION_TRUSTED_CONNECTION As String = sCONNECTION_TRUSTED_CONNECTION
    Public CONNECTION_INTEGRATEDSEURITY As String = sCONNECTION_INTEGRATEDSEURITY
    Public CONNECTION_PORT As String = sCONNECTION_PORT
    Public CONNECTION_OPTION As String = sCONNECTION_OPTION
    Public CONNECTION_PROTOCOL As String = sCONNECTION_PROTOCOL
    Public CONNECTION_ENCRYPTED As String = sCONNECTION_ENCRYPTED


    Public TEMP_SSIS_FOLDER As String = sTEMP_SSIS_FOLDER
    Public TEMP_SSIS_PROJECT As String = sTEMP_SSIS_PROJECT


    ''' <summary>
    ''' Prints messages three levels deep: entries, their children and grandchildren. Deeper entries
    ''' are skipped. Debug.Print only runs in builds that define DEBUG.
    ''' </summary>
    Public Sub PrintLogEntries(ByVal oLogEntries As LogEntryCollection)
        For Each oEntry As LogEntry In oLogEntries
            Debug.Print(oEntry.Message)
            For Each oChildEntry As LogEntry In oEntry.ChildLogEntries
                Debug.Print("" & oChildEntry.Message)
                For Each oSubEntry As LogEntry In oChildEntry.ChildLogEntries
                    Debug.Print("" & oSubEntry.Message)
                Next
            Next
        Next
    End Sub

    ''' <summary>
    ''' Shows frmPassword modally. Returns the entered password on OK and an empty string on any
    ''' other result. bRetRememberPassword is written only on OK, so on cancel it keeps the caller's
    ''' value.
    ''' </summary>
    Public Function GetPasswordFromUser(ByVal UserID As String, ByVal PackageName As String, ByVal ObjectID As String, ByVal ObjType As enumDTSObjectType, ByVal ObjDescription As String, Optional ByVal sNotes As String = "", Optional ByVal bShowRememberPassword As Boolean = False, Optional ByRef bRetRememberPassword As Boolean = True) As String
        Dim frm As New frmPassword
        Dim sObjType As String

        If ObjType = enumDTSObjectType.DTS_CONNECTION Then
            sObjType = ""
        ElseIf ObjType = enumDTSObjectType.DTS_TASK Then
            sObjType = ""
        ElseIf ObjType = enumDTSObjectType.DTS_PACKAGE Then
            sObjType = ""
        Else
            sObjType = ""
        End If

        If sNotes = "" Then
            ' lbl_Description.Text is used as a composite format string, with {0} taking the
            ' object type text and {1} the package name. A stray brace in that text makes
            ' String.Format throw.
            frm.Note = String.Format(frm.lbl_Description.Text, sObjType, PackageName)
        Else
            frm.Note = sNotes
        End If
        frm.UserID = UserID
        frm.PackageName = PackageName
        frm.ObjectID = ObjectID
        frm.Description = ObjDescription
        frm.RememberPasswordVisible = bShowRememberPassword

        If frm.ShowDialog() = DialogResult.OK Then
            bRetRememberPassword = frm.RememberPassword
            Return frm.Password
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Returns whether the user ticked the option to hide tips. The dialog result is ignored, so OK
    ''' and closing the window behave the same.
    ''' </summary>
    Public Function ShowTipDialogBox(Optional ByVal Message As String = "", Optional ByVal Header As String = "") As Boolean
        Dim frm As New frmTip
        frm.Message = Message
        frm.Header = Header
        frm.ShowDialog()
        If frm.DontShowTips Then MsgBox("", MsgBoxStyle.Information, "")
        Return frm.DontShowTips
    End Function

    ''' <summary>
    ''' Only DialogResult.OK counts as acceptance. Closing the window any other way returns False.
    ''' </summary>
    Public Function GetAcceptFromUser(Optional ByVal Message As String = "", Optional ByVal Header As String = "") As Boolean
        Dim frm As New frmMessage
        frm.Message = Message
        frm.Header = Header
        If frm.ShowDialog() = DialogResult.OK Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' The ByRef values serve as both the dialog's starting values and its results. On OK each
    ''' attribute is copied back only when the returned connection string has a non-empty value for
    ''' it, otherwise the caller's value stays. Returns Nothing on cancel.
    ''' </summary>
    Public Function GetNewProviderFromUser(ByVal sPackageName As String, ByVal sConnName As String, ByRef iRememberSetting As enumRememberSettingsOption, ByVal oProviders As ProviderInfoCollection, ByVal oOriginalProvider As ProviderInfo, _
                                           Optional ByRef sRetDataSource As String = "", _
                                           Optional ByRef sRetCatalog As String = "", _
                                           Optional ByRef sRetUserName As String = "", _
                                           Optional ByRef sRetPassword As String = "", _
                                           Optional ByRef bRetTrustedConnection As Boolean = False, _
                                           Optional ByRef sRetExtendedAttr As String = "", _
                                           Optional ByRef sRetConnectionString As String = "", _
                                           Optional ByRef sRetConnectionStringNoPass As String = "", _
                                           Optional ByVal bShowODBC As Boolean = False, _
                                           Optional ByVal bShowOLEDB As Boolean = True, _
                                           Optional ByVal bShowADONET As Boolean = True, _
                                           Optional ByVal bSupportForX64 As Boolean = False, _
                                           Optional ByVal bSupportForIA64 As Boolean = False, _
                                           Optional ByVal bSupportForHPIntegrity As Boolean = False, _
                                           Optional ByVal bShow3rdPartyDrivers As Boolean = False) As ProviderInfo
        Dim frm As New frmProviderConnectionInfo
        Dim sTrusted As String
        Try
            frm.PackageName = sPackageName
            frm.ObjectID = sConnName
            ' oOriginalProvider must not be Nothing, because its ProviderName and
            ' APIType are read before the dialog opens.
            frm.OldProviderName = oOriginalProvider.ProviderName
            frm.OriginalProviderInfo = oOriginalProvider
            frm.Providers = oProviders
            frm.UseTrustedConnection = bRetTrustedConnection
            ' With a trusted connection, no stored user name or password is passed to the form.
            frm.UserID = CStr(IIf(bRetTrustedConnection, "", sRetUserName))
            frm.Password = CStr(IIf(bRetTrustedConnection, "", sRetPassword))
            frm.DataSource = sRetDataSource
            frm.Catalog = sRetCatalog
            frm.ShowODBC = bShowODBC
            frm.ShowADONET = bShowADONET
            frm.ShowOLEDB = bShowOLEDB
            frm.SupportForX64 = bSupportForX64
            frm.SupportForIA64 = bSupportForIA64
            frm.SupportForHPIntegrity = bSupportForHPIntegrity
            frm.Show3rdPartyDrivers = bShow3rdPartyDrivers
            frm.m_lblNewProvider.Text = oOriginalProvider.APIType.ToString()
            frm.RememberSettingOption = iRememberSetting

            If frm.ShowDialog() = DialogResult.OK Then
                ' The connection string and the no-password text are always returned on OK. The
                ' attributes below are parsed again from NewConnectionString(False) one at a time.
                sRetConnectionString = CStr(frm.NewConnectionString(False))

                If Not String.IsNullOrEmpty(DatabaseHelper.GetStandardConnStrAttributeVlaue(CStr(frm.NewConnectionString(False)), enumStandardConnectionAttr.CONN_ATTR_CATALOG, "")) Then
                    sRetCatalog = DatabaseHelper.GetStandardConnStrAttributeVlaue(CStr(frm.NewConnectionString(False)), enumStandardConnectionAttr.CONN_ATTR_CATALOG, "")
                End If
                If Not String.IsNullOrEmpty(DatabaseHelper.GetStandardConnStrAttributeVlaue(CStr(frm.NewConnectionString(False)), enumStandardConnectionAttr.CONN_ATTR_DATASOURCE, "")) Then
                    sRetDataSource = DatabaseHelper.GetStandardConnStrAttributeVlaue(CStr(frm.NewConnectionString(False)), enumStandardConnectionAttr.CONN_ATTR_DATASOURCE, "")
                End If
                If Not String.IsNullOrEmpty(DatabaseHelper.GetStandardConnStrAttributeVlaue(CStr(frm.NewConnectionString(False)), enumStandardConnectionAttr.CONN_ATTR_PASSWORD, "")) Then
                    sRetPassword = DatabaseHelper.GetStandardConnStrAttributeVlaue(CStr(frm.NewConnectionString(False)), enumStandardConnectionAttr.CONN_ATTR_PASSWORD, "")
                End If
                If Not String.IsNullOrEmpty(DatabaseHelper.GetStandardConnStrAttributeVlaue(CStr(frm.NewConnectionString(False)), enumStandardConnectionAttr.CONN_ATTR_USER_ID, "")) Then
                    sRetUserName = DatabaseHelper.GetStandardConnStrAttributeVlaue(CStr(frm.NewConnectionString(False)), enumStandardConnectionAttr.CONN_ATTR_USER_ID, "")
                End If
                ' bRetTrustedConnection changes only when the string carries a trusted-connection
                ' attribute. Otherwise the value passed in is kept.
                If Not String.IsNullOrEmpty(DatabaseHelper.GetStandardConnStrAttributeVlaue(CStr(frm.NewConnectionString(False)), enumStandardConnectionAttr.CONN_ATTR_TRUSTED_CONN, "")) Then
                    sTrusted = DatabaseHelper.GetStandardConnStrAttributeVlaue(CStr(frm.NewConnectionString(False)), enumStandardConnectionAttr.CONN_ATTR_TRUSTED_CONN, "")
                    If sTrusted.ToUpper() = "" Or sTrusted.ToUpper() = "" Or sTrusted.ToUpper() = "" Or sTrusted.ToUpper() = "" Or sTrusted.ToUpper() = "" Then
                        bRetTrustedConnection = True
                    Else
                        bRetTrustedConnection = False
                    End If
                End If

                ' The remember option comes from the combo box selection, not from the value
                ' passed in, so the user's choice is returned.
                iRememberSetting = frm.RememberSettingOption
                sRetConnectionStringNoPass = frm.txtNewConnectionString.Text
                Return frm.SelectedProviderInfo
            End If
            ' Reached on any dialog result other than OK, with only iRememberSetting and the
            ' connection strings left as passed.
            Return Nothing
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' custDlgType is used only when bUseCustomCredDialog is set and a type is given. That type
    ''' needs a constructor with no parameters, must implement ICredentialDialog and must derive
    ''' from Form, because it is cast to Form to show it.
    ''' </summary>
    Public Function GetCredential(ByRef sRetUser As String, ByRef sRetPwd As String, Optional ByRef sRetDomain As String = "", Optional ByRef sRetMachine As String = "", Optional ByVal bEditMachineName As Boolean = True, Optional ByVal bUseCustomCredDialog As Boolean = False, Optional ByVal custDlgType As Type = Nothing, Optional ByRef bRemember As Boolean = False) As Boolean
        Dim dlg As ICredentialDialog
        Dim oArgs As Object()
        If bUseCustomCredDialog AndAlso custDlgType IsNot Nothing Then
            oArgs = Nothing
            dlg = CType(Activator.CreateInstance(custDlgType, oArgs), ICredentialDialog)
        Else
            dlg = New frmRemoteCredentials
        End If

        dlg.MachineName = sRetMachine
        dlg.AllowMachineNameEdit = bEditMachineName

        If DirectCast(dlg, Form).ShowDialog() = DialogResult.OK Then
            ' sRetMachine is written back only when editing was allowed. The other credential
            ' values are always returned on OK.
            If bEditMachineName Then sRetMachine = dlg.MachineName
            sRetUser = dlg.UserName
            sRetPwd = dlg.Password
            sRetDomain = dlg.Domain
            bRemember = dlg.RememberPassword
            Return True
        Else
            ' On cancel none of the ByRef arguments change.
            Return False
        End If
    End Function

    ''' <summary>
    ''' On OK, fills the ByRef settings and returns the server name. On cancel, returns an empty
    ''' string and leaves them unchanged.
    ''' </summary>
    Public Function GetSMTPInfoFromUser(ByVal PackageName As String, ByVal ObjectID As String, ByVal ObjDescription As String, ByRef sSMTPServer As String, ByRef sFromLine As String, ByRef bUseWinAuth As Boolean, ByRef bUseSSL As Boolean, ByRef iRememberSettingsOption As enumRememberSettingsOption) As String
        Dim frm As New frmSMTPConnectionInfo
        ' lblNote.Text is a format string, with {0} taking the object ID and {1} the package name.
        frm.Note = String.Format(frm.lblNote.Text, ObjectID, PackageName)
        frm.PackageName = PackageName
        frm.ObjectID = ObjectID
        frm.Description = ObjDescription

        If frm.ShowDialog() = DialogResult.OK Then
            bUseSSL = frm.UseSSL
            bUseWinAuth = frm.UseWinAuth
            sSMTPServer = frm.SMTPServer
            sFromLine = frm.FromLine
            iRememberSettingsOption = frm.RememberSettingOption
            Return frm.SMTPServer
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' When modal, this returns after the form closes; otherwise it returns at once. Either way the
    ''' same form is returned, not disposed.
    ''' </summary>
    Public Function OpenFormInSameThread(ByVal oFormToOpen As Form, ByVal bModal As Boolean) As Form
        If bModal Then
            oFormToOpen.ShowDialog()
        Else
            oFormToOpen.Show()
        End If
        Return oFormToOpen
    End Function

    ''' <summary>
    ''' ShowDialog runs on a new thread, so the form gets its own message loop and the caller
    ''' returns at once. That thread is a foreground thread, so the process keeps running while the
    ''' form is open.
    ''' </summary>
    Public Function OpenFormInNewThread(ByVal oFormToOpen As Form) As ThreadedForm
        Dim oThreadedForm As New ThreadedForm(oFormToOpen)
        Dim oThread As New System.Threading.Thread(AddressOf oThreadedForm.OpenForm)
        oThread.Start()
        Return oThreadedForm
    End Function

    ''' <summary>
    ''' Shows the wait form modeless on the calling thread, centred on CenterControl when one is
    ''' given, and returns it; the caller reports through it (IProgressIndicator), polls CancelFlag
    ''' when bAllowCancel is set, and closes it with HideWaitSingleThreaded. Returns Nothing if the
    ''' form cannot be created.
    ''' </summary>
    Public Function ShowWaitSingleThread(ByVal sActionMsg As String, Optional ByVal CenterControl As Control = Nothing, Optional ByVal bAllowCancel As Boolean = False) As frmWait
        Dim frm As frmWait = Nothing
        Try
            frm = New frmWait
            Try
                If CenterControl IsNot Nothing Then
                    frm.StartPosition = FormStartPosition.Manual
                    Dim oCenter As Point = CenterControl.PointToScreen(New Point(CInt(CenterControl.Width / 2), CInt(CenterControl.Height / 2)))
                    frm.Left = CInt(oCenter.X - frm.Width / 2)
                    frm.Top = CInt(oCenter.Y - frm.Height / 2)
                End If
            Catch ex As Exception
            End Try
            frm.StartProgress(sActionMsg, bAllowCancel)
        Catch ex As Exception
        End Try
        Return frm
    End Function

    ''' <summary>
    ''' Closes and disposes a form shown on the calling thread. Nothing is ignored, and any
    ''' exception from Close or Dispose is swallowed.
    ''' </summary>
    Public Sub HideWaitSingleThreaded(ByVal f As Form)
        Try
            If f Is Nothing Then
                Exit Sub
            End If
            f.Close()
            f.Dispose()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Returns Nothing if creating or starting the wait form throws. HideWait accepts that Nothing.
    ''' </summary>
    Public Function ShowWait(Optional ByVal sActionMsg As String = "", Optional ByVal CenterControl As Control = Nothing) As ThreadedForm
        Dim oThreadedForm As ThreadedForm = Nothing
        Try
            Dim frm As New frmWait
            Try
                If CenterControl IsNot Nothing Then
                    ' Centres the form on CenterControl. For example, Left 100 and Width 200 give
                    ' a centre X of 200, so a form 100 wide gets Left 150. A positioning error
                    ' only leaves the default position.
                    Dim iCenterX As Integer = CInt(CenterControl.Left + CenterControl.Width / 2)
                    Dim iCenterY As Integer = CInt(CenterControl.Top + CenterControl.Height / 2)
                    frm.Left = CInt(iCenterX - frm.Width / 2)
                    frm.Top = CInt(iCenterY - frm.Height / 2)
                End If
            Catch ex As Exception
            End Try
            frm.lblStepMsg.Text = sActionMsg
            oThreadedForm = OpenFormInNewThread(frm)
        Catch ex As Exception
        End Try
        Return oThreadedForm
    End Function

    ''' <summary>
    ''' Accepts Nothing, which is what ShowWait returns on failure. Errors from closing are
    ''' swallowed.
    ''' </summary>
    Public Sub HideWait(ByVal f As ThreadedForm)
        Try
            If f Is Nothing Then
                Exit Sub
            End If
            f.CloseForm()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Returns frm.m_Success only on OK, so a cancelled dialog always gives False. sNewDBName is
    ''' set only on OK, from the name text box.
    ''' </summary>
    Public Function ShowNewDBDialog(ByVal sDBName As String, ByVal sDBPath As String, ByVal oConnInfo As ConnectionInfo, ByVal sTableScript As String, ByRef sNewDBName As String) As Boolean
        Dim frm As New frmNewDB(sDBName, sDBPath, oConnInfo, sTableScript)
        If frm.ShowDialog() = DialogResult.OK Then
            sNewDBName = frm.txtDBName.Text
            Return frm.m_Success
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' The dialog result is ignored. Success is whatever frm.m_Success holds after the dialog
    ''' closes.
    ''' </summary>
    Public Function ShowExecuteSQLDialog(ByVal sSqlScript As String, ByVal oConnInfo As ConnectionInfo, ByVal sDBName As String) As Boolean
        Dim frm As New frmExecuteSQLScript(sDBName, oConnInfo, sSqlScript)
        frm.ShowDialog()
        Return frm.m_Success
    End Function

    ''' <summary>
    ''' Returns the chosen path on OK and an empty string otherwise. bRetReplaceConnectionString is
    ''' written only when its check box was shown and OK was pressed.
    ''' </summary>
    Public Function GetFilePathFromUser(ByVal PackageName As String, ByVal ObjectID As String, ByVal ObjDescription As String, ByVal sFilePath As String, ByVal EnablePromptOption As Boolean, ByRef iPromptOption As enumPromptOption, Optional ByVal sNotes As String = "", Optional ByVal bShowReplaceConnectionStringCheckBox As Boolean = False, Optional ByRef bRetReplaceConnectionString As Boolean = False) As String
        Dim frm As New frmBrowseFile
        If sNotes = "" Then
            ' lblNote.Text is a format string, with {0} taking the file path, {1} the object ID
            ' and {2} the package name.
            frm.Note = String.Format(frm.lblNote.Text, sFilePath, ObjectID, PackageName)
        Else
            frm.Note = sNotes
        End If
        frm.PackageName = PackageName
        frm.ObjectID = ObjectID
        frm.Description = ObjDescription
        frm.FilePath = sFilePath
        frm.EnablePromptOptionSelection = EnablePromptOption
        frm.ShowReplaceConnectionStringCheckBox = bShowReplaceConnectionStringCheckBox

        If frm.ShowDialog() = DialogResult.OK Then
            If bShowReplaceConnectionStringCheckBox Then bRetReplaceConnectionString = frm.ReplaceConnectionString
            Return frm.FilePath
        Else
            iPromptOption = frm.PromptOption
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Process.Start hands the target to the shell. Any failure, such as an unknown target, is
    ''' swallowed without notice.
    ''' </summary>
    Public Sub ShowURL(ByVal url As String)
        Try
            Process.Start(url)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Any error while creating or showing the form is swallowed.
    ''' </summary>
    Public Sub ShowCopyInfo(ByVal sMsg As String)
        Try
            Dim frm As New frmCopyInfo
            frm.txtMessage.Text = sMsg
            If frm.ShowDialog() = DialogResult.OK Then MsgBox("", MsgBoxStyle.Information)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' As in GetCredential, custDlgType needs a constructor with no parameters,
    ''' IProductUpdateDialog and Form as a base. The result is DownloadSuccessful, whatever the
    ''' dialog result.
    ''' </summary>
    Public Function ShowUpdateDialog(ByVal sVersionAvailable As String, ByVal sAppVersion As String, ByVal sFileURL As String, ByVal sTempFilePath As String, ByVal sVersionHistory As String, ByVal sMoreInfoURL As String, ByVal sDownloadType As String, Optional ByVal sAdditionalInfo As String = "", Optional ByVal bUseCustomCredDialog As Boolean = False, Optional ByVal custDlgType As Type = Nothing) As Boolean
        Dim dlg As IProductUpdateDialog
        If bUseCustomCredDialog AndAlso custDlgType IsNot Nothing Then
            Dim oArgs As Object() = Nothing
            dlg = CType(Activator.CreateInstance(custDlgType, oArgs), IProductUpdateDialog)
        Else
            dlg = New frmUpdate
        End If

        dlg.VersionHistory = sVersionHistory
        dlg.DownloadURL = sFileURL
        dlg.AvailabelVersion = sVersionAvailable
        dlg.CurrentVersion = sAppVersion
        dlg.TempFilePath = sTempFilePath
        dlg.MoreInfoURL = sMoreInfoURL
        dlg.DownloadType = sDownloadType
        dlg.AdditionalMessage = sAdditionalInfo
        DirectCast(dlg, Form).ShowDialog()
        Return dlg.DownloadSuccessful
    End Function

    ''' <summary>
    ''' Text is trimmed and upper-cased before comparing, so case and surrounding spaces do not
    ''' matter. Nothing makes ToString throw, which is caught and gives False. Unmatched text is
    ''' also False.
    ''' </summary>
    Public Function ParseBoolean(ByVal s As Object) As Boolean
        Try
            If s.ToString().Trim().ToUpper() = "" OrElse s.ToString().Trim().ToUpper() = "" OrElse s.ToString().Trim().ToUpper() = "" OrElse s.ToString().Trim().ToUpper() = "" Then
                Return True
            End If
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Matching ignores case and surrounding spaces. Unmatched text gives UNKNOWN, but Nothing
    ''' throws inside and gives VBNET.
    ''' </summary>
    Public Function ParseScriptLanguage(ByVal s As String) As enumLanguage
        Try
            If s.ToString().Trim().ToUpper() = "" OrElse s.ToString().Trim().ToUpper() = "" OrElse s.ToString().Trim().ToUpper() = "" OrElse s.ToString().Trim().ToUpper() = "" Then
                Return enumLanguage.VBNET
            End If
            If s.ToString().Trim().ToUpper() = "" OrElse s.ToString().Trim().ToUpper() = "" OrElse s.ToString().Trim().ToUpper() = "" OrElse s.ToString().Trim().ToUpper() = "" Then
                Return enumLanguage.CS
            End If
            Return enumLanguage.UNKNOWN
        Catch ex As Exception
            Return enumLanguage.VBNET
        End Try
    End Function

    ''' <summary>
    ''' Only stores the text in StatusLable. Nothing here redraws a status bar.
    ''' </summary>
    Public Sub SetStatusMessage(ByVal msg As String)
        StatusLable = msg
    End Sub

    ''' <summary>
    ''' An exception contributes only its Message, without type or stack trace. Nothing is not an
    ''' Exception and throws on ToString.
    ''' </summary>
    Public Function DebugLine(ByVal Message As Object, Optional ByVal AddNewline As Boolean = True) As String
        Dim sLine As String
        If TypeOf Message Is Exception Then
            sLine = CType(Message, Exception).Message
        Else
            sLine = Message.ToString()
        End If
        If AddNewline Then
            Return sLine & ""
        Else
            Return sLine
        End If
    End Function

End Module
