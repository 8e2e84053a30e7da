Partial Public Module WrapperGlobalDef
    Public Enum enumLanguage
        ''' <summary>
        ''' ParseScriptLanguage returns UNKNOWN for unmatched text, and VBNET when parsing throws.
        ''' </summary>
        UNKNOWN = -1
        VBNET = 0
        CS = 1
    End Enum
End Module
