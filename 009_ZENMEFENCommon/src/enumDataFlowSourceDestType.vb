Partial Public Module WrapperGlobalDef
    Public Enum enumDataFlowSourceDestType
        ''' <summary>
        ''' Numbering starts at 1, so zero, the default of an unset field, matches no member.
        ''' </summary>
        OLEDB_SOURCE = 1
        OLEDB_DEST = 2
        FLATFILE_SOURCE = 3
        FLATFILE_DEST = 4
    End Enum
End Module
