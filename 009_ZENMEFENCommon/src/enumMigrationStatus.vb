''' <summary>
''' Migration states, implicitly 0 to 5; NOT_YET_STARTED is the default.
''' </summary>
Public Enum enumMigrationStatus As Integer
    MIGRATION_NOT_YET_STARTED
    MIGRATION_STARTED
    MIGRATION_SUCCESS
    MIGRATION_FAILED
    MIGRATION_SUCCESS_WITH_WARNING
    MIGRATION_UNKNOWN
End Enum
