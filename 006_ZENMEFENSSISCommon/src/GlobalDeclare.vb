' Holds the shared names and constants that the helper modules read. These cover notification
' variable names built from WrapperGlobalDef parts, the framework's event and task names,
' separators and keywords for generated import code, connection creation names, and task monikers.
' Constants are fixed at compile time. The public non-constant fields are set when the module is
' first used, and any code can reassign them, which would change every later config file or lookup
' that reads them.
Imports ZENMEFEN.Common

Public Module GlobalDeclare
    ''' <summary>
    ''' Each SSISOPS_NF_VAR_ name joins the same check argument and notify identifier with a
    ''' setting-specific suffix. NotificationHelper wraps these names in User:: paths when it writes
    ''' the configuration file.
    ''' </summary>
    Public SSISOPS_NF_VAR_SMTP_SERVERNAME As String = String.Concat(WrapperGlobalDef.SSISOPS_NF_ARG_CHECK, _
        WrapperGlobalDef.SSISOPS_NOTIFY_IDENTIFIER, _
        WrapperGlobalDef.SSISOPS_NF_SMTP_SERVERNAME)

    Public SSISOPS_NF_VAR_SMTP_TO As String = String.Concat(WrapperGlobalDef.SSISOPS_NF_ARG_CHECK, _
        WrapperGlobalDef.SSISOPS_NOTIFY_IDENTIFIER, _
        WrapperGlobalDef.SSISOPS_NF_SMTP_TO)

    Public SSISOPS_NF_VAR_SMTP_FROM As String = String.Concat(WrapperGlobalDef.SSISOPS_NF_ARG_CHECK, _
        WrapperGlobalDef.SSISOPS_NOTIFY_IDENTIFIER, _
        WrapperGlobalDef.SSISOPS_NF_SMTP_FROM)

    Public SSISOPS_NF_VAR_SMTP_RUNTIMESETTINGS As String = String.Concat(WrapperGlobalDef.SSISOPS_NF_ARG_CHECK, _
         WrapperGlobalDef.SSISOPS_NOTIFY_IDENTIFIER, _
         WrapperGlobalDef.SSISOPS_NF_SMTP_RUNTIMESETTINGS)

    Public SSISOPS_NF_VAR_SMTP_OTHERCONFIGSETTINGS As String = String.Concat(WrapperGlobalDef.SSISOPS_NF_ARG_CHECK, _
     WrapperGlobalDef.SSISOPS_NOTIFY_IDENTIFIER, _
     WrapperGlobalDef.SSISOPS_NF_SMTP_OTHERCONFIGSETTINGS)

    Public SSISOPS_NF_VAR_CHECK As String = String.Concat(WrapperGlobalDef.SSISOPS_NF_ARG_CHECK, _
         WrapperGlobalDef.SSISOPS_NOTIFY_IDENTIFIER, _
         WrapperGlobalDef.SSISOPS_NF_CHECK)

    ''' <summary>
    ''' Has no As clause, so the field is typed Object, not String.
    ''' </summary>
    Public PREFIX_BESTPRACTICE = "PWCG-BP:"

    Public NOTIFICATION_FRAMEWORK_VERSION_LABEL As String = "NF.Framework.Version"
    ''' <summary>
    ''' These match SSIS event handler names. The complete event is OnPostExecute, the handler that
    ''' runs after an executable finishes.
    ''' </summary>
    Public NOTIFICATION_FRAMEWORK_EVENT_ONERROR_NAME As String = "OnError"
    Public NOTIFICATION_FRAMEWORK_EVENT_ONWARNING_NAME As String = "OnWarning"
    Public NOTIFICATION_FRAMEWORK_EVENT_ONCOMPLETE_NAME As String = "OnPostExecute"
    Public NOTIFICATION_FRAMEWORK_TASK_CHECK_NAME As String = "Check"
    Public NOTIFICATION_FRAMEWORK_TASK_SENDALERT_NAME As String = "Send Alert"

    ''' <summary>
    ''' Variable names: "Namespace::Name"; a name without namespace is a user variable.
    ''' </summary>
    Public Const NAMESPACE_LEVEL_END As String = "::"
    ''' <summary>
    ''' PackageHelper returns this namespace for a variable name with no separator, and
    ''' NotificationHelper prefixes every configured variable with it.
    ''' </summary>
    Public Const VAR_NAMESPACE_USER As String = "User"

    ''' <summary>
    ''' Import code (CodeHelper.GetNamespaceImportCode): namespaces separated by SPLITTER; language 0
    ''' (VBNET) writes NAMESPACE_IMPORT_VB lines ended by NAMESPACE_IMPORT_NEWLINE, language 1 (CS) the pair
    ''' NAMESPACE_IMPORT_CS / NAMESPACE_IMPORT_END_CS.
    ''' </summary>
    Public Const SPLITTER As String = ";"
    ''' <summary>
    ''' The same line break serves as the VB line ending and as the leading break of the whole
    ''' import block, so changing it changes both.
    ''' </summary>
    Public Const NAMESPACE_IMPORT_NEWLINE As String = vbCrLf
    Public Const NAMESPACE_IMPORT_VB As String = "Imports "
    Public Const NAMESPACE_IMPORT_CS As String = "using "
    ''' <summary>
    ''' The C# line ending is a semicolon plus a line break. It shares the semicolon with SPLITTER
    ''' but is a separate constant.
    ''' </summary>
    Public Const NAMESPACE_IMPORT_END_CS As String = ";" & vbCrLf

    ''' <summary>
    ''' Marks the start of each line of the copyright notice in generated script code: a VB comment
    ''' in VB code, nothing in C# code (the notice lines go on with "//").
    ''' </summary>
    Public Const SNIPPET_PREFIX As String = "%SNIPPET_PREFIX%"
    Public Const SNIPPET_VB_COMMENT As String = "'"

    ''' <summary>
    ''' Connection manager creation names (compared upper-cased; the first three are Like patterns).
    ''' </summary>
    Public Const CONNECTION_TYPE_CREATION_ADONET As String = "ADO.NET*"
    ''' <summary>
    ''' The asterisks on both sides make DB2 and IMPORTEXPORT contains-matches, while ADO.NET
    ''' matches only at the start of the name.
    ''' </summary>
    Public Const CONNECTION_TYPE_CREATION_DB2 As String = "*DB2*"
    Public Const CONNECTION_TYPE_CREATION_IMPORTEXPORT As String = "*IMPORTEXPORT*"
    ''' <summary>
    ''' The constants from here down must stay upper case, because the name is upper-cased before
    ''' comparison and lower-case letters here could never match.
    ''' </summary>
    Public Const CONNECTION_TYPE_CREATION_EXCEL As String = "EXCEL"
    Public Const CONNECTION_TYPE_CREATION_FILE As String = "FILE"
    Public Const CONNECTION_TYPE_CREATION_FTP As String = "FTP"
    Public Const CONNECTION_TYPE_CREATION_FLAT_FILE As String = "FLATFILE"
    Public Const CONNECTION_TYPE_CREATION_MULTI_FLAT_FILE As String = "MULTIFLATFILE"
    Public Const CONNECTION_TYPE_CREATION_HTTP As String = "HTTP"
    Public Const CONNECTION_TYPE_CREATION_ODBC As String = "ODBC"
    Public Const CONNECTION_TYPE_CREATION_WMI As String = "WMI"
    Public Const CONNECTION_TYPE_CREATION_MONIKER_FILE As String = "MONIKERFILE"
    Public Const CONNECTION_TYPE_CREATION_ENTERPRISE_EDITION As String = "ENTERPRISEEDITION"
    Public Const CONNECTION_TYPE_CREATION_OFFICE_ENTERPRISE_EDITION As String = "OFFICEENTERPRISEEDITION"
    ''' <summary>
    ''' SOA, EAI and BIZTALK are substring searches, not patterns, so they carry no asterisks.
    ''' </summary>
    Public Const CONNECTION_TYPE_CREATION_SOA As String = "SOA"
    Public Const CONNECTION_TYPE_CREATION_EAI As String = "EAI"
    Public Const CONNECTION_TYPE_CREATION_BIZTALK As String = "BIZTALK"

    ''' <summary>
    ''' Monikers that Executables.Add takes to create each kind of task.
    ''' </summary>
    Public Const COMPONENT_SERVER_MONIKER_ANALYSIS_SERVER_ADMIN As String = "STOCK:ASExecuteDDLTask"
    Public Const COMPONENT_SERVER_MONIKER_ANALYSIS_SERVER_PROCESSING As String = "STOCK:DTSProcessingTask"
    Public Const COMPONENT_SERVER_MONIKER_ANALYSIS_SERVER_DYNAMIC As String = "STOCK:DynamicPropertiesTask"
    Public Const COMPONENT_SERVER_MONIKER_BULK_INSERT As String = "STOCK:BulkInsertTask"
    Public Const COMPONENT_SERVER_MONIKER_CDO_SEND_MAIL As String = "STOCK:SendMailTask"
    Public Const COMPONENT_SERVER_MONIKER_DM_EXECUTE_DMX As String = "STOCK:DMQueryTask"
    Public Const COMPONENT_SERVER_MONIKER_REPORT_SERVER As String = "STOCK:ExecuteReportTask"
    Public Const COMPONENT_SERVER_MONIKER_EXECUTE_PACKAGE As String = "STOCK:ExecutePackageTask"
    Public Const COMPONENT_SERVER_MONIKER_EXECUTE_SQL As String = "STOCK:SQLTask"
    Public Const COMPONENT_SERVER_MONIKER_FILE_SYSTEM As String = "STOCK:FileSystemTask"
    Public Const COMPONENT_SERVER_MONIKER_FTP As String = "STOCK:FTPTask"
    Public Const COMPONENT_SERVER_MONIKER_MESSAGE_QUEUE As String = "STOCK:MSMQTask"
    Public Const COMPONENT_SERVER_MONIKER_TRANSFER_SQL_SERVER_OBJECTS As String = "STOCK:TransferSqlServerObjectsTask"
    Public Const COMPONENT_SERVER_MONIKER_WEB_SERVICE As String = "STOCK:WebServiceTask"
    Public Const COMPONENT_SERVER_MONIKER_WMI_DATAREADER As String = "STOCK:WMIDataReaderTask"
    Public Const COMPONENT_SERVER_MONIKER_WMI_EVENTWATCHER As String = "STOCK:WMIEventWatcherTask"
    ''' <summary>
    ''' Starts the message returned for an unmapped task type; the enum name is appended after the
    ''' colon and space.
    ''' </summary>
    Public Const COMPONENT_TASK_INVALID As String = "Invalid task type: "


End Module
