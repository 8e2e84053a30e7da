Partial Public Module WrapperGlobalDef
    Public Enum enumSqlVersion
        ''' <summary>
        ''' There are no explicit values, so SQL_V_80 is zero and is the default of an unset field.
        ''' </summary>
        SQL_V_80
        SQL_V_90
        SQL_V_100
        ''' <summary>No version chosen.</summary>
        None = -1
    End Enum
End Module
