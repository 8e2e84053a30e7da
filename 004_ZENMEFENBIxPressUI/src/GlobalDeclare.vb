Public Module GlobalDeclare

  Public BIX_HELP_NAMESPACE As String = "BIXHelpNamespace"
  Public STR_Profiles_BasePath As String = "ProfileBasePath"
  ''' <summary>
  ''' Computed once from the base path's starting value; reassigning STR_Profiles_BasePath later
  ''' leaves this unchanged.
  ''' </summary>
  Public STR_ProfileDefault_Path As String = STR_Profiles_BasePath & "DefaultProfilePath"
  Public STR_Profile_SSIS_File As String = "SSIS_Profile"
  Public STR_Profile_SSAS_File As String = "SSAS_Profile"

  'Profile Handling Method
  Public PROFILE_FORMATTER As ZENMEFEN.Common.ApplicationHelper.enumSerializationFormatterType

End Module
