Partial Public Module WrapperGlobalDef
    Public Enum enumLogProvider
        ''' <summary>
        ''' SQLServer takes 1 implicitly, and an unset field reads as TEXTFILE.
        ''' </summary>
        TEXTFILE = 0
        SQLServer
    End Enum
End Module
