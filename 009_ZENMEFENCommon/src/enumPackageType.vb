Partial Public Module WrapperGlobalDef
    Public Enum enumPackageType
        ''' <summary>
        ''' UNKNOWN is zero, so an unset package type is never taken for DTS.
        ''' </summary>
        UNKNOWN = 0
        'In general, all DTS packages are saved in SQL server.
        DTS = 1
        'SSIS packages can be saved as file (*.dtsx), in SQL server or in deployment file (*.ispac)
        SSIS = 2
    End Enum
End Module
