Partial Public Module WrapperGlobalDef
    Public Enum enumSourceDataAccessMode
        ''' <summary>
        ''' Values are 0 to 3 by position, and an unset mode reads as OpenRowset.
        ''' </summary>
        OpenRowset = 0
        OpenRowsetVariable
        SqlCommand
        SqlCommandVariable
    End Enum
End Module
