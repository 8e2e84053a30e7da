Partial Public Module WrapperGlobalDef
    ''' <summary>
    ''' Specifies the connection type
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum enumConnectionType
        ''' <summary>
        ''' Only UNKNOWN is numbered. The rest count up from it in order, so inserting a member
        ''' shifts every later value.
        ''' </summary>
        UNKNOWN = 0
        UDL
        OLEDB
        ODBC
        ADO
        ADONET
        EXCEL
        FLATFILE
        [FILE]
        MULTIFLATFILE
        MULTIFILE
        SQLMOBILE
        MSOLAP90
        MSOLAP100
        SMOSERVER
        FTP
        HTTP
        MSMQ
        SMTP
        WMI
    End Enum

End Module
