''' <summary>
''' Names standard connection settings; values count up from zero, so an unset variable reads
''' CONN_ATTR_UNKNOWN.
''' </summary>
Public Enum enumStandardConnectionAttr
    CONN_ATTR_UNKNOWN
    CONN_ATTR_DATASOURCE
    CONN_ATTR_USER_ID
    CONN_ATTR_PASSWORD
    CONN_ATTR_CATALOG
    CONN_ATTR_TRUSTED_CONN
    CONN_ATTR_PORT
    CONN_ATTR_PROVIDER
    CONN_ATTR_DRIVER
    CONN_ATTR_OPTION
    CONN_ATTR_PROTOCOL
    CONN_ATTR_DSN
    CONN_ATTR_EXTENDED_ATTR
End Enum
