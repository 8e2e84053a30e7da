Partial Public Module WrapperGlobalDef
    ''' <summary>
    ''' Zero, HTML, is what an unset field of this type holds.
    ''' </summary>
    Public Enum enumEmailType
        HTML = 0
        TEXT = 1
    End Enum

End Module
