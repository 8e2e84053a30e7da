Partial Public Module WrapperGlobalDef
    Public Enum enumDestinationDataAccessMode
        'Destination Connection
        'The DontFastLoad option is available in the destination only
        'And can load to a table or view, or run a command
        TableOrView = 0
        ''' <summary>
        ''' The members after TableOrView take 1 to 5 by position, so their order must not change.
        ''' </summary>
        TableVariableOrViewVariable
        SQLCommand
        TableOrViewFastLoadName
        TableVariableOrViewVariableFastLoad
        FlatFile
    End Enum
End Module
