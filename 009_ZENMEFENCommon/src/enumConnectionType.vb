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
        ' Provider-specific kinds (007 SSISHelper.GetConnectionType), after the others so no value shifts.
        OLEDB_SQL
        OLEDB_SQLNCLI
        OLEDB_SQLNCLI10
        OLEDB_JET
        OLEDB_MSOLAP
        OLEDB_MSOLAP10
        OLEDB_MSDAORA
        OLEDB_ORAOLEDB
        ODBC_SQL
        ODBC_SQLNCLI
        ADONET_SQLNCLIENT
        AS_MULTIDIMENSIONAL
        AS_DATAMINING
        ' Kinds 006 CodeHelper.GetConnectionTypeFromCreationName returns that no member above means.
        MONIKER_FILE
        ENTERPRISEEDITION
        OFFICE_ENTERPRISE_EDITION
        SOA
        EAI
        BIZTALK
    End Enum

End Module
