Partial Public Module WrapperGlobalDef
    Public Enum enumSendPriority
        ''' <summary>
        ''' DELAYED takes 1, and an unset priority reads as URGENT.
        ''' </summary>
        URGENT = 0
        DELAYED
    End Enum
End Module
