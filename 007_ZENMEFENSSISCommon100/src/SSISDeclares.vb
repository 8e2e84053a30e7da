''' <summary>
''' Holds the shared identifiers the package tooling compares against and builds text from. These
''' are pipeline component class GUIDs grouped as sources, destinations and transformations,
''' component type names, and upper-case braced class-ID strings derived from those GUIDs. The rest
''' are display names, message fragments meant to be joined with package or server names, and
''' element and attribute text for task-property and audit-summary XML. Field initializers run in
''' textual order, so each derived field must follow what it reads. The GetFriendlyName extension at
''' the end supplies most COMPONENT_ names, and Const members are fixed at compile time, outside
''' that order.
''' </summary>
Public Module SSISDeclares

#Region "SSIS Pipeline Component Declarations"
    'Base
    Public MANAGED_COMPONENT_WRAPPER = Guid.Parse("{95ADFFCE-D73D-4A66-BD40-D428230ACE98}")
    ''' <summary>
    ''' Module fields are initialized in textual order. This must stay above DEST_, SOURCE_ and
    ''' TRANS_SCRIPT_COMPONENT, or they would read Nothing.
    ''' </summary>
    Public SCRIPT_COMPONENT = Guid.Parse("{C9ACD1BD-A949-49BF-9F71-4D67DA907765}")

    'Destinations
    Public DEST_DATA_MINING_MODEL_TRAINING = Guid.Parse("{C51F43B4-F319-44FD-B778-81E2F5A7D6A6}")
    ''' <summary>
    ''' Without an As clause a module field is typed Object, because type inference covers only
    ''' locals. These entries therefore hold boxed Guid values, and the class-ID strings below
    ''' convert them back with CType before formatting.
    ''' </summary>
    Public DEST_DIMENSION_PROCESSING = Guid.Parse("{FE93CDEE-4186-4D1D-B8AD-1F7DD324E922}")
    Public DEST_EXCEL = Guid.Parse("{6BA31E5E-9533-4347-A0BD-393F9EA2A4FD}")
    Public DEST_FLAT_FILE = Guid.Parse("{5A0B62E8-D91D-49F5-94A5-7BE58DE508F0}")
    ''' <summary>
    ''' Because the fields are Object, Is only tells whether two fields refer to the same boxed
    ''' object; Equals is what compares the GUID values themselves.
    ''' </summary>
    Public DEST_OLE_DB = Guid.Parse("{E2568105-9550-4F71-A638-B7FE42E66922}")
    Public DEST_PARTITION_PROCESSING = Guid.Parse("{0F4B03D2-CE78-4290-9DE4-ED86504AACCB}")
    Public DEST_RAW_FILE = Guid.Parse("{9BE7240B-1B60-4FDA-9DF2-61A58E15991A}")
    Public DEST_RECORDSET = Guid.Parse("{9C7FBAEE-DC85-4E25-8DFF-AFBC75DCCF81}")
    Public DEST_SQL_SERVER = Guid.Parse("{EDED5D87-30E2-4CBF-90A6-204F3D74E696}")
    'DEST_SQL_SERVER_MOBILE_EDITION is outdated
    Public DEST_DATAREADER As Object = PackageManager.GenerateGUID(PackageManager.ComponentVersion)
    ''' <summary>
    ''' Like DEST_DATAREADER above, the value comes from PackageManager.GenerateGUID called with
    ''' PackageManager.ComponentVersion, evaluated separately for each field at initialization, so
    ''' whether these entries equal one another depends on that method.
    ''' </summary>
    Public DEST_SQL_SERVER_COMPACT_EDITION As Object = PackageManager.GenerateGUID(PackageManager.ComponentVersion)
    Public DEST_TERMINATOR As Object = PackageManager.GenerateGUID(PackageManager.ComponentVersion)
    ''' <summary>
    ''' The source, destination and transformation script entries all hold this same value, so
    ''' the identifier alone cannot tell which role a script component plays.
    ''' </summary>
    Public DEST_SCRIPT_COMPONENT = SCRIPT_COMPONENT

    'Sources
    Public SOURCE_EXCEL = Guid.Parse("{2ED66E3D-D1FA-47C1-AF18-D9EC472FBC45}")
    Public SOURCE_FLAT_FILE = Guid.Parse("{2AEA17BE-83D1-4ACC-B85A-32A7A2E96BE6}")
    Public SOURCE_OLE_DB = Guid.Parse("{BE2AF1C1-7A5E-40A6-9072-8ECBC29D0C83}")
    Public SOURCE_RAW_FILE = Guid.Parse("{2587BA37-DD18-4CCC-9DB6-0D5912DD9324}")
    Public SOURCE_DATAREADER As Object = PackageManager.GenerateGUID(PackageManager.ComponentVersion)
    Public SOURCE_XML As Object = PackageManager.GenerateGUID(PackageManager.ComponentVersion)
    Public SOURCE_SCRIPT_COMPONENT = SCRIPT_COMPONENT

    'Transformations
    Public TRANS_AGGREGATE = Guid.Parse("{78645CE0-6A81-44FF-B645-3CB28D9C4244}")
    Public TRANS_AUDIT = Guid.Parse("{8BBAD883-0BDF-4199-8762-4604A9564DA1}")
    Public TRANS_CACHE = Guid.Parse("{53A99B59-DDE1-430A-AE20-8456C273F511}")
    Public TRANS_CHARACTER_MAP = Guid.Parse("{2CB8AA48-07FF-4427-B9B9-20F9B34ED359}")
    Public TRANS_CONDITIONAL_SPLIT = Guid.Parse("{185B1C86-FADE-49FF-BC42-D663447DCD16}")
    Public TRANS_COPY_COLUMN = Guid.Parse("{D7308185-31AD-4697-8A11-EEA1408A2F35}")
    Public TRANS_DATA_CONVERSION = Guid.Parse("{C92EBE7A-504E-42F5-8633-8388B0A73911}")
    Public TRANS_DATA_MINING_QUERY = Guid.Parse("{8A311321-5055-4315-B9B3-DF12C87EE762}")
    Public TRANS_DERIVED_COLUMN = Guid.Parse("{7190CEF6-10C3-444F-8DE3-0BAB97CBB46C}") 'Make sure that the version number is removed (only applies in xml)
    Public TRANS_EXPORT_COLUMN = Guid.Parse("{3BFC7576-DED6-4C67-9839-CDE048E6EB7F}")
    Public TRANS_FUZZY_GROUPING = Guid.Parse("{C75B05A1-C708-4F72-9808-A7F4E791A5C9}")
    Public TRANS_FUZZY_LOOKUP = Guid.Parse("{99F65724-BCF3-4E36-8A41-D89B7D2786BC}")
    Public TRANS_IMPORT_COLUMN = Guid.Parse("{1C0DA25D-8375-4446-9D5B-4C72A82D89C3}")
    Public TRANS_LOOKUP = Guid.Parse("{CAD5310A-F7FD-4286-9BF3-88B825771CF9}")
    Public TRANS_MERGE = Guid.Parse("{27648302-AF36-4CD2-B935-3637160DCD6E}")
    Public TRANS_MERGE_JOIN = Guid.Parse("{3C8C6B24-DF97-4327-9D21-703AC001A65D}")
    Public TRANS_MULTICAST = Guid.Parse("{5A0799ED-AE7C-41F3-BE71-0EB7305EA861}")
    Public TRANS_OLE_DB_COMMAND = Guid.Parse("{AA595D72-7E22-4914-9007-E73BFC39422B}")
    Public TRANS_PERCENTAGE_SAMPLING = Guid.Parse("{46C7872E-AED7-42DB-8485-B2969AA56784}")
    Public TRANS_PIVOT = Guid.Parse("{2BCB4BD3-64BC-4696-B10E-D8B94BC9D681}")
    Public TRANS_ROW_COUNT = Guid.Parse("{022FD498-C36C-401F-8C9F-FEC2F766595A}")
    Public TRANS_ROW_SAMPLING = Guid.Parse("{E7DADA27-7E3B-4C85-944F-FFC3360657D9}")
    ''' <summary>
    ''' The explicit As Object gives this field the same type the untyped script entries get, so all
    ''' three script fields compare and convert alike.
    ''' </summary>
    Public TRANS_SCRIPT_COMPONENT As Object = SCRIPT_COMPONENT
    Public TRANS_SLOWLY_CHANGING_DIMENSION = Guid.Parse("{0BF8CFB8-676B-48EC-AAE1-EADE7FE27CE7}")
    Public TRANS_SORT = Guid.Parse("{4D72E63D-FA59-4F22-9402-761CEE99AD05}")
    Public TRANS_TERM_EXTRACTION = Guid.Parse("{EDDE0103-F7F2-4206-8F16-410FA7F12746}")
    Public TRANS_TERM_LOOKUP = Guid.Parse("{DFC9CC12-13FE-4941-8ED4-4FF897DB8454}")
    Public TRANS_UNION_ALL = Guid.Parse("{AF297487-943E-4FEB-9134-37663B7965D0}")
    Public TRANS_UNPIVOT = Guid.Parse("{847C84FA-F4F5-489E-BD33-A9DBBA3DEF34}")

    'ComponentType Names
    Public COMPONENT_SQLSERVER As String = GetType(Microsoft.SqlServer.Dts.Pipeline.Wrapper.SqlServerDestinationClass).GetFriendlyName
    ''' <summary>
    ''' Naming the type in GetType means the pipeline assembly must load when the module
    ''' initializes, and the string is produced then by GetFriendlyName rather than written by hand.
    ''' </summary>
    Public COMPONENT_OLEDB As String = GetType(Microsoft.SqlServer.Dts.Pipeline.Wrapper.OleDbDestinationClass).GetFriendlyName
    ''' <summary>
    ''' Literal type names are not checked against any referenced assembly. A typo here compiles
    ''' and only shows up when the name is used.
    ''' </summary>
    Public COMPONENT_DATAREADER As String = "Microsoft.SqlServer.Dts.Pipeline.CpuwinDestAdapter"
    Public COMPONENT_SCRIPT As String = GetType(Microsoft.SqlServer.Dts.Pipeline.ScriptComponentHost).GetFriendlyName
    Public COMPONENT_FLATFILE As String = GetType(Microsoft.SqlServer.Dts.Pipeline.FlatFileSourceClass).GetFriendlyName
    Public COMPONENT_EXCEL As String = GetType(Microsoft.SqlServer.Dts.Pipeline.ExcelSourceClass).GetFriendlyName
    Public COMPONENT_RAWFILE As String = GetType(Microsoft.SqlServer.Dts.Pipeline.RawSourceClass).GetFriendlyName
    Public COMPONENT_XML As String = GetType(Microsoft.SqlServer.Dts.Pipeline.XMLSourceClass).GetFriendlyName
    Public COMPONENT_RECORDSET As String = "Microsoft.SqlServer.Dts.Runtime.RecordsetDestinationClass"
    Public COMPONENT_SQLCOMPACT As String = "Microsoft.SqlServer.Dts.Pipeline.SqlCEDestAdapterClass"
    Public COMPONENT_DIMENSIONPROCESSING As String = GetType(Microsoft.SqlServer.Dts.Pipeline.DimensionProcessingDestinationClass).GetFriendlyName
    Public COMPONENT_DATAMININGMODELTRAINING As String = GetType(Microsoft.SqlServer.Dts.Pipeline.DataMiningModelTrainingDestinationClass).GetFriendlyName
    Public COMPONENT_PARTITIONPRCESSING As String = GetType(Microsoft.SqlServer.Dts.Pipeline.PartitionProcessingDestinationClass).GetFriendlyName
    ''' <summary>
    ''' Holds the same text as UnknownComponentTypeName below, so a check against either constant
    ''' matches the same value.
    ''' </summary>
    Public COMPONENT_UNKNOWN As String = "Unknown"

#End Region 'SSIS Pipeline Component Declarations

#Region "Component class IDs and type names"
    ' Class IDs as the pipeline stores them ({GUID}, upper case), from the GUIDs above.
    Public ManagedComponentClassID As String = CType(MANAGED_COMPONENT_WRAPPER, Guid).ToString("B").ToUpper()
    ''' <summary>
    ''' Trace: SOURCE_OLE_DB parses "{BE2AF1C1-7A5E-40A6-9072-8ECBC29D0C83}". ToString("B") writes
    ''' it braced in lower case, and ToUpper restores the upper-case 38-character form. CType
    ''' unboxes the Object field and throws InvalidCastException if it holds a value of another
    ''' type.
    ''' </summary>
    Public OleDbSourceClassID As String = CType(SOURCE_OLE_DB, Guid).ToString("B").ToUpper()
    Public OleDbDestinationClassID As String = CType(DEST_OLE_DB, Guid).ToString("B").ToUpper()
    Public FlatFileSourceClassID As String = CType(SOURCE_FLAT_FILE, Guid).ToString("B").ToUpper()
    Public FlatFileDestinationClassID As String = CType(DEST_FLAT_FILE, Guid).ToString("B").ToUpper()
    Public RawFileSourceClassID As String = CType(SOURCE_RAW_FILE, Guid).ToString("B").ToUpper()
    Public RawFileDestinationClassID As String = CType(DEST_RAW_FILE, Guid).ToString("B").ToUpper()
    Public ExcelSourceClassID As String = CType(SOURCE_EXCEL, Guid).ToString("B").ToUpper()
    Public ExcelDestinationClassID As String = CType(DEST_EXCEL, Guid).ToString("B").ToUpper()
    ''' <summary>
    ''' Built from TRANS_IMPORT_COLUMN; DbDestinationClassID on the next line is built from
    ''' DEST_SQL_SERVER.
    ''' </summary>
    Public FileComponentClassID As String = CType(TRANS_IMPORT_COLUMN, Guid).ToString("B").ToUpper()
    Public DbDestinationClassID As String = CType(DEST_SQL_SERVER, Guid).ToString("B").ToUpper()
    Public LookupClassID As String = CType(TRANS_LOOKUP, Guid).ToString("B").ToUpper()
    Public RecordsetDestinationClassID As String = CType(DEST_RECORDSET, Guid).ToString("B").ToUpper()
    ''' <summary>
    ''' DEST_DATAREADER comes from PackageManager.GenerateGUID, so this unboxing succeeds only if
    ''' that call returned a Guid. An exception here aborts the module's initialization, and every
    ''' later read of its fields then fails too.
    ''' </summary>
    Public DataReaderDestinationClassID As String = CType(DEST_DATAREADER, Guid).ToString("B").ToUpper()
    Public RowCountClassID As String = CType(TRANS_ROW_COUNT, Guid).ToString("B").ToUpper()
    Public FuzzyLookupClassID As String = CType(TRANS_FUZZY_LOOKUP, Guid).ToString("B").ToUpper()
    Public CacheTransformClassID As String = CType(TRANS_CACHE, Guid).ToString("B").ToUpper()

    ''' <summary>
    ''' Public Const strings are compiled into each caller, unlike the fields above, so a changed
    ''' value reaches code in other assemblies only after they are rebuilt.
    ''' </summary>
    Public Const ScriptComponentTypeName As String = "Script Component"
    Public Const SqlCommandComponentTypeName As String = "OLE DB Command"
    Public Const UnknownComponentTypeName As String = "Unknown"
    Public Const FlatFileComponentTypeName As String = "Flat File"
    Public Const OleDbComponentTypeName As String = "OLE DB"
    Public Const RawFileComponentTypeName As String = "Raw File"
    Public Const ExcelComponentTypeName As String = "Excel"
    Public Const FileComponentTypeName As String = "File"
    Public Const LookupComponentTypeName As String = "Lookup"
    Public Const RecordsetDestinationTypeName As String = "Recordset Destination"
    Public Const DataReaderDestinationTypeName As String = "DataReader Destination"
    Public Const RowCountTypeName As String = "Row Count"
    Public Const FuzzyLookupTypeName As String = "Fuzzy Lookup"
    Public Const CacheTransformTypeName As String = "Cache Transform"
    ''' <summary>
    ''' vbCrLf ends the header with a carriage return and line feed, so text appended after it
    ''' starts on a new line; ListHeaderTextLocal holds exactly the same string.
    ''' </summary>
    Public Const ListHeaderText As String = "Tasks of the package" & vbCrLf
    Public Const ListHeaderTextLocal As String = "Tasks of the package" & vbCrLf
#End Region

#Region "Package manager messages"
    ''' <summary>
    ''' Ends with a space so a message can follow directly: cFWKPackageManagerPrefix &amp;
    ''' CustomerWordingSavePkg &amp; "P1" gives "Package Manager: Saved package P1".
    ''' </summary>
    Public Const cFWKPackageManagerPrefix As String = "Package Manager: "
    Public Const cCustomerWordingStartAuditEH As String = "Adding the auditing framework..."
    Public Const cCustomerWordingConfigDefaultEventHandlers As String = "Configured the OnError event handler"
    Public Const cCustomerWordingConfigDefaultWarningEventHandlers As String = "Configured the OnWarning event handler"
    Public Const cCustomerWordingConfigDefaultPreExecute As String = "Configured the OnPreExecute event handler"
    Public Const cCustomerWordingConfigDefaultPostExecute As String = "Configured the OnPostExecute event handler"
    Public Const cCustomerWordingConfigDefaultRowCountEventHandlers As String = "Configured the row count event handlers"
    Public Const cCustomerWordingCreatingNewConfigFile As String = "Creating configuration file '"
    Public Const cCustomerWordingGenericError As String = "Error: "
    ''' <summary>
    ''' Opens a quote that cCustomerWordingError closes: "Error in package '" &amp; "P1" &amp; "': "
    ''' &amp; "msg" gives "Error in package 'P1': msg".
    ''' </summary>
    Public Const cCustomerWordingGenericError2 As String = "Error in package '"
    Public Const cCustomerWordingError As String = "': "
    Public Const cCustomerWordingPackageNotLoaded As String = "Package not loaded: "
    Public Const CustomerWordingSavePkg As String = "Saved package "
    Public Const CustomerWordingSavePkgOnServer As String = "Saved package on server "
    Public Const cDTSBeforeLoadPackage As String = "Loading package '"
    Public Const cDTSBeforeLoadPackageOnServer As String = "Loading package from server "
    Public Const cDTSBeforeStorePackage As String = "Saving package '"
    Public Const cDTSBeforeStorePackageOnServer As String = "Saving package to server "
    ''' <summary>
    ''' Joins a server and a package name: cDTSBeforeLoadPackageOnServer &amp; "S1" &amp;
    ''' cServerPackageSeparator &amp; "P1" gives "Loading package from server S1, package 'P1".
    ''' </summary>
    Public Const cServerPackageSeparator As String = ", package '"
    ''' <summary>
    ''' With the fragments below, cCommonPrefix &amp; DEPKG_PostUpdateFile &amp; "D1" &amp;
    ''' cCommonSuffix gives "Deployment: some configuration files could not be deployed to D1."
    ''' </summary>
    Public Const cCommonPrefix As String = "Deployment: "
    Public Const cCommonSuffix As String = "."
    Public Const DEPKG_PostUpdateFile As String = "some configuration files could not be deployed to "
    ''' <summary>
    ''' Ends with a period and a space, rather than leaving room for a target as the two failure
    ''' fragments around it do.
    ''' </summary>
    Public Const DEPKG_PostUpdateFileSuccess As String = "Configuration files deployed. "
    Public Const DEPKG_PostUpdatePkgFile As String = "some packages could not be deployed to "
    Public Const OFFLINE_MANIFEST_FILE As String = "Manifest.xml"
    Public Const AUDIT_ConnSetupToStoreCFG As String = "Connection '"
    ''' <summary>
    ''' AUDIT_ConnSetupToStoreCFG &amp; "C1" &amp; AUDIT_ConnSetupToStoreCFGSuffix gives "Connection
    ''' 'C1' set up to store the audit log".
    ''' </summary>
    Public Const AUDIT_ConnSetupToStoreCFGSuffix As String = "' set up to store the audit log"
    Public Const CMN_AUDIT_LOGTABLENAME As String = "SSISOps_AuditLog"
    ''' <summary>
    ''' The leading dot is part of the constant, so "Audit" &amp; cAuditConfigFileSuffix gives
    ''' "Audit.dtsConfig".
    ''' </summary>
    Public Const cAuditConfigFileSuffix As String = ".dtsConfig"
    Public Const STR_CONS_STATUS_VALIDATINGPKG As String = "Validating package..."
    Public Const STR_CONS_STATUS_VALIDATIONALERTS_START As String = "Validation found "
    ''' <summary>
    ''' The count goes between the two parts: START &amp; 3 &amp; END gives "Validation found 3
    ''' alert(s).", with END supplying both the leading space and the final period.
    ''' </summary>
    Public Const STR_CONS_STATUS_VALIDATIONALERTS_END As String = " alert(s)."
#End Region

#Region "Event handlers, containers and task names"
    Public Const gc_OnError As String = "OnError"
    Public Const gc_OnWarning As String = "OnWarning"
    Public Const gc_OnPreExecute As String = "OnPreExecute"
    Public Const gc_OnPostExecute As String = "OnPostExecute"
    ''' <summary>
    ''' The handler that holds the auditing framework's own variables (source type, task list).
    ''' </summary>
    Public Const CONS_SSIS_EVENTHANDLER_ONPREVALIDATE As String = "OnPreValidate"
    Public Const CONS_SSIS_EVENTHANDLER_ONPOSTVALIDATE As String = "OnPostValidate"
    ''' <summary>
    ''' These three container names hold the same text as cs_dtsForEachLoop, cs_dtsForLoop and
    ''' cs_dtsSequence below, so either set matches the same values.
    ''' </summary>
    Public Const CONS_CONTAINERTYPE_FOREACH As String = "ForEachLoop"
    Public Const CONS_CONTAINERTYPE_FOR As String = "ForLoop"
    Public Const CONS_CONTAINERTYPE_SEQUENCE As String = "Sequence"
    Public Const VARNAME_ITERATION_CONTAINERNAME As String = "IterationCount"
    Public Const COLLECTION_CATEGORY_SCRIPT_EVENTHANDLERS As String = "EventHandlers"
    ''' <summary>
    ''' SSISIDS and cs_ID both hold "ID".
    ''' </summary>
    Public Const SSISIDS As String = "ID"
    Public Const cs_ID As String = "ID"
    Public Const cs_Name As String = "Name"
    Public Const cs_Description As String = "Description"
    ''' <summary>
    ''' Equals X_ATTRIBUTEVALUE_USER and is "User" followed by SSISNamespaceSeparator, so cs_Prefix
    ''' &amp; "Count" gives "User::Count".
    ''' </summary>
    Public Const cs_Prefix As String = "User::"
    Public Const cs_NoPath As String = "No path"
    Public Const cs_BoolConversionWarning As String = "Converting a string to a Boolean needs 'True' or 'False' values."
    Public Const cs_dtsForEachLoop As String = "ForEachLoop"
    Public Const cs_dtsForLoop As String = "ForLoop"
    Public Const cs_dtsSequence As String = "Sequence"
    ''' <summary>
    ''' The trailing ".2" is part of the identifier text, so an exact string match must include it.
    ''' </summary>
    Public Const cs_dtsExecutePackageTask As String = "SSIS.ExecutePackageTask.2"
    Public Const cs_dtsExecuteDTS2000PackageTask As String = "SSIS.ExecuteDTS200PackageTask.2"
    Public Const PROGID_SCRTASK As String = "STOCK:ScriptTask"
    Public Const PROGID_SQLTASK As String = "STOCK:SQLTask"
    Public Const STR_SCRIPTTASK As String = "Script Task"
    Public Const STR_EXECSQLTASK As String = "Execute SQL Task"
    Public Const STR_PROJ_NAME As String = "ZENMEFEN"
    ''' <summary>
    ''' Split on ";", the same character X_ATTRIBUTEVALUE_SEPARATOR holds, this yields three names:
    ''' "System.dll", "System.Data.dll" and "System.Xml.dll".
    ''' </summary>
    Public Const ScriptAssemblies_Default As String = "System.dll;System.Data.dll;System.Xml.dll"
    Public Const SSISNamespaceSeparator As String = "::"
#End Region

#Region "Task property XML"
    Public Const X_TASK As String = "Task"
    Public Const X_ATTRIBUTE_TYPE As String = "Type"
    Public Const X_TASKPROPERTY As String = "TaskProperty"
    Public Const X_ATTRIBUTE_NAME As String = "Name"
    Public Const X_ATTRIBUTEVALUE_VALUESOURCETYPE As String = "\Package.Properties["
    Public Const X_ATTRIBUTEVALUE_SEPARATOR As String = ";"
    Public Const X_NONE As String = ""
    Public Const X_ATTRIBUTE_VALUE_SRCTYPE As String = "ValueSourceType"
    Public Const X_ATTRIBUTEVALUE_PROPERTY As String = "Property"
    Public Const X_ATTRIBUTE_VALUE_INNERTEXT As String = "Value"
    Public Const X_ATTRIBUTEVALUE_USER As String = "User::"
    Public Const X_PROP_DESCRIPTION As String = "Description"
    Public Const X_PROP_EXECS As String = "Executables"
    ''' <summary>
    ''' String.Format fills {0} to {3} in order, doubled quotes become literal quotes, and the
    ''' leading space separates the attributes from the element name.
    ''' String.Format(X_AUDIT_ATTRIBUTES_FORMAT, 2, 10, 8, 10) gives ' Version="2" RowCount="10"
    ''' SourceRowCount="8" DestinationRowCount="10"'.
    ''' </summary>
    Public Const X_AUDIT_ATTRIBUTES_FORMAT As String = " Version=""{0}"" RowCount=""{1}"" SourceRowCount=""{2}"" DestinationRowCount=""{3}"""
    ''' <summary>
    ''' Joined as X_AUDIT_AUDITSUMMARY_XML &amp; attributes &amp; X_AUDIT_TASKINFO_START &amp; task
    ''' text &amp; X_AUDIT_TASKINFO_END, it forms one element. TASKINFO_START supplies the '&gt;'
    ''' that closes the opening tag, so the attributes must come between these two fragments.
    ''' </summary>
    Public Const X_AUDIT_AUDITSUMMARY_XML As String = "<AuditSummary"
    Public Const X_AUDIT_TASKINFO_START As String = "><TaskInfo>"
    Public Const X_AUDIT_TASKINFO_END As String = "</TaskInfo></AuditSummary>"
#End Region

    ''' <summary>
    ''' The full type name, as the literal component names above are written.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()> _
    Public Function GetFriendlyName(ByVal oType As Type) As String
        ' FullName gives the namespace-qualified name without assembly details, with '+' before a
        ' nested type's name; for COMPONENT_OLEDB that is
        ' "Microsoft.SqlServer.Dts.Pipeline.Wrapper.OleDbDestinationClass". Called as an extension
        ' on Nothing it throws NullReferenceException, though GetType never yields Nothing.
        Return oType.FullName
    End Function

End Module
