Partial Public Module WrapperGlobalDef
    Public Enum enumProtectionLevel
        ''' <summary>
        ''' Unknown is -1, which leaves zero for DontSaveSensitive, so an unset field reads as
        ''' DontSaveSensitive, not Unknown.
        ''' </summary>
        Unknown = -1
        DontSaveSensitive = 0
        EncryptSensitiveWithUserKey = 1
        EncryptSensitiveWithPassword = 2
        EncryptAllWithPassword = 3
        EncryptAllWithUserKey = 4
        ServerStorage = 5
        ' Protection by the file system's storage (access control of the package file).
        FileStorage = 6
    End Enum
End Module
