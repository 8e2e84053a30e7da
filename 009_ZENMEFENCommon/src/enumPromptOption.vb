Partial Public Module WrapperGlobalDef
    Public Enum enumPromptOption
        ''' <summary>
        ''' Zero, prompting every time, is the default of an unset field.
        ''' </summary>
        SETTINGS_PROMPT_EVERYTIME = 0
        SETTINGS_DONOT_PROMPT_THIS_PACKAGE = 1
        SETTINGS_DONOT_PROMPT_THIS_MIGRATION = 2
    End Enum
End Module
