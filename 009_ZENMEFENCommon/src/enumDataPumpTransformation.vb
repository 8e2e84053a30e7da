Partial Public Module WrapperGlobalDef
    Public Enum enumDataPumpTransformation
        ''' <summary>
        ''' TRANSFORM_UNKNOWN is zero, the default of an unset field. Later members are numbered by
        ''' position.
        ''' </summary>
        TRANSFORM_UNKNOWN = 0
        TRANSFORM_DATETIME_STRING
        TRANSFORM_UPPER_STRING
        TRANSFORM_LOWERSTRING
        TRANSFORM_MID_STRING
        TRANSFORM_TRIM_STRING
        TRANSFORM_SCRIPT
        TRANSFORM_READ_FILE
        TRANSFORM_WRITE_FILE
        TRANSFORM_COPY_COL
    End Enum
End Module
