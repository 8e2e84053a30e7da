Partial Public Module WrapperGlobalDef
    ''' <summary>
    ''' Members are numbered 0 to 4 by position, and an unset field means ALWAYS_OVERWRITE.
    ''' </summary>
    Public Enum enumOverwriteOption
        ALWAYS_OVERWRITE = 0
        PROMPT_IF_EXIST
        SKIP_IF_EXIST
        OVERWRITE_IF_DIFFERENT
        PROMPT_IF_DIFFERENT
    End Enum
End Module
