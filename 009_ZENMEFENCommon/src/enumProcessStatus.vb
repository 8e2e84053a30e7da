Partial Public Module WrapperGlobalDef
    Public Enum enumProcessStatus
        UNKNOWN = 0
        RUNNING = 1
        ''' <summary>
        ''' ERROR is bracketed because Error is a Visual Basic keyword.
        ''' </summary>
        [ERROR] = 2
        WARNING = 3
        SUCCESS = 4
        PENDING = 5
    End Enum
End Module
