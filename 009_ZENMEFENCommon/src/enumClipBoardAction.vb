Partial Public Module WrapperGlobalDef
    Public Enum enumClipBoardAction
        ''' <summary>
        ''' NONE is zero, so an unset action means nothing was cut or copied.
        ''' </summary>
        NONE = 0
        CUT = 1
        COPY = 2
    End Enum
End Module
