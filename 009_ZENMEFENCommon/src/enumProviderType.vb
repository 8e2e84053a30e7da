''' <summary>
''' ODBC: Not support yet
''' </summary>
''' <remarks></remarks>
Public Enum enumProviderType As Integer
    ''' <summary>
    ''' UNKNOWN is -1, so a field never set holds 0 and reads as OLEDB, not UNKNOWN.
    ''' </summary>
    UNKNOWN = -1
    OLEDB = 0
    ODBC = 1
    ADONET = 2
End Enum
