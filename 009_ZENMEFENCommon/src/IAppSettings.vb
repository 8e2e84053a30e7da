Public Interface IAppSettings
#Region " Public Method "
    ''' <summary>
    ''' SettingType is a flags value, so one call can name several profiles, e.g. SSIS Or SSRS = 10.
    ''' </summary>
    Sub LoadDefaultSettings(ByVal SettingType As enumProfileType)

    Sub SaveSettings(ByVal SettingType As enumProfileType)

#End Region
    Property ProfileFolderPath() As String


    ' Adjust anything necessary before/after the Session state is serialized by finding all connections and changing the 
    ' Password property to some common value (i.e. encrypt the password - right now we just "obfuscate" it)
    Sub AdjustAfterDeSerialize(ByVal setting As IAppSettings)
    Sub AdjustBeforeSerialize(ByVal setting As IAppSettings)

    ''' <summary>
    ''' The settings version is held as three separate integers, so each part can be compared on its
    ''' own.
    ''' </summary>
    Property AppSettingMajor() As Int32
    Property AppSettingMinor() As Int32
    Property AppSettingBuild() As Int32
End Interface
