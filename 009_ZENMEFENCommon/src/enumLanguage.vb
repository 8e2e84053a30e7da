Partial Public Module WrapperGlobalDef
    Public Enum enumLanguage
        ''' <summary>
        ''' ParseScriptLanguage returns UNKNOWN for unmatched text, and VBNET when parsing throws.
        ''' </summary>
        UNKNOWN = -1
        VBNET = 0
        CS = 1
        ''' <summary>
        ''' The language of listing texts (007 PackageManager.GetExecutablesText, SSISHelper.GetSSISVersionText).
        ''' </summary>
        English = 2
    End Enum
End Module
