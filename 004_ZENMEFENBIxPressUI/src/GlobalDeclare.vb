Public Module GlobalDeclare

  Public BIX_HELP_NAMESPACE As String = "BIXHelpNamespace"
  Public STR_Profiles_BasePath As String = "ProfileBasePath"
  ''' <summary>
  ''' Computed once from the base path's starting value; reassigning STR_Profiles_BasePath later
  ''' leaves this unchanged.
  ''' </summary>
  Public STR_ProfileDefault_Path As String = STR_Profiles_BasePath & "DefaultProfilePath"
  Public STR_Profile_SSIS_File As String = "SSIS_Profile.xml"
  Public STR_Profile_SSAS_File As String = "SSAS_Profile"

  'Profile Handling Method
  Public PROFILE_FORMATTER As ZENMEFEN.Common.ApplicationHelper.enumSerializationFormatterType

  ''' <summary>
  ''' Registry value (under BIxPressUtil.RegistryBasePath) that holds the SSIS profile folder.
  ''' </summary>
  Public REGKEY_PROFILE_PATH_SSIS As String = "SSISProfilePath"

  'Online update: the update file is AUTO_UPDATE_URL_FOLDER & AUTO_UPDATE_FILE_PREFIX & "XML.htm".
  'The folder comes from the AutoUpdateURLFolder setting, which points at this machine.
  Public AUTO_UPDATE_URL_FOLDER As String = My.Settings.AutoUpdateURLFolder
  Public AUTO_UPDATE_FILE_PREFIX As String = "BIxPress"
  'Stands in the table scripts for the database name
  Public DB_PLACEHOLDER As String = "<DBNAME>"

  'Private field of the wizard control that holds its Finish button
  Public XTRAWIZARD_FIELD_FINISHBTN As String = "finishButton"

  'Captions and messages
  Public STR_Caption_Error As String = "Error"
  Public STR_ErrorLoadProfile As String = "Error loading profile: "
  Public STR_ErrorCustomSecretKeyProfileFile As String = "Error reading profile file: "
  Public STR_ErrorSaveProfileSetting As String = "Error saving profile settings: "
  Public STR_NoNewerVersion As String = "No newer version"
  Public ApplicationName As String = "BIxPress"
  Public CAPTION As String = "BIxPress"
  Public STR_SAVELOG As String = "Save Log"
  Public STR_FORMAT_STANDARD_DATE As String = "yyyy-MM-dd HH:mm:ss"

  'Default paths of the package locations (BIObjectConnection)
  Public CURRENT_SERVER As String = "\"
  Public CURRENT_STORE As String = "\File System"
  Public CURRENT_FILE_SYSTEM As String = "C:\"

  'Names of this machine (SSISPackageExplorer.ConvertToMachineName compares upper-cased input)
  Public winLOCAL As String = "(LOCAL)"
  Public LOCAL_MACHINE As String = "LOCALHOST"
  Public MACHINE_NAME As String = "."

  'Overwrite answers (SSISPackageExplorer.GetOveerwriteOption)
  Public OverwritePromptLabel As String = "Prompt"
  Public OverwriteTrueLabel As String = "True"
  Public OverwriteFalseLabel As String = "False"

  'SSIS tools assemblies and classes loaded by reflection: the engine part (007) serves both versions
  Public SSIS90ToolAssemblyFullPath As String = "ZENMEFEN.SSISCommon100.dll"
  Public SSIS90ToolAssemblyClass As String = "ZENMEFEN.SSISCommon100.SSISTools"
  Public SSIS100ToolAssemblyFullPath As String = "ZENMEFEN.SSISCommon100.dll"
  Public SSIS100ToolAssemblyClass As String = "ZENMEFEN.SSISCommon100.SSISTools"

End Module
