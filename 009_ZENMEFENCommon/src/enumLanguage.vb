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
        ''' <summary>
        ''' ActiveX script of the SQL 2000 (DTS) notification framework (004 NotificationFrameworkWizard).
        ''' </summary>
        VBScript = 3
    End Enum
End Module
