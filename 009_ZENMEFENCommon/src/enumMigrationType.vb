''' <summary>
''' Migration source-to-target pairs, numbered 0 to 3 in order.
''' </summary>
Public Enum enumMigrationType As Integer
    SQL_TO_SQL = 0
    SQL_TO_DTSX = 1
    DTS_TO_SQL = 2
    DTS_TO_DTSX = 3
End Enum
