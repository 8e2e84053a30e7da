Partial Public Module WrapperGlobalDef
    ''' <summary>
    ''' The values are explicitly 0 to 2, so an unset field defaults to MIGRATE_FULL.
    ''' </summary>
    Public Enum enumMigrateOption
        MIGRATE_FULL = 0
        MIGARTE_PARTIAL = 1
        MIGRATE_NONE = 2
    End Enum
End Module
