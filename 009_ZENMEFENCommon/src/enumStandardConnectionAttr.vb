#Region "Standard Connection Attributes"
''' <summary>
''' This enum is declared at namespace level, not inside WrapperGlobalDef. Members number from zero
''' by position. GetNewProviderFromUser passes them to select connection string attributes.
''' </summary>
Public Enum enumStandardConnectionAttr
    CONN_ATTR_PROVIDER_CLSID = 0    'has security issue. So won't load it
    CONN_ATTR_PROVIDER_NAME
    CONN_ATTR_DATASOURCE
    CONN_ATTR_TRUSTED_CONN
    CONN_ATTR_INTEGRATEDSEURITY
    CONN_ATTR_USER_ID
    CONN_ATTR_PASSWORD
    CONN_ATTR_PERSIST_SECURITY_INFO
    CONN_ATTR_CATALOG
    CONN_ATTR_PORT
    CONN_ATTR_OPTION
    CONN_ATTR_PROTOCOL
    CONN_ATTR_ENCRYPTED
    CONN_ATTR_CONNECT_TIMEOUT
    'read by DatabaseHelper.GetStandardConnStrAttributeVlaue; CONN_ATTR_OTHER reads the attribute named by sOtherAttrName
    CONN_ATTR_FILENAME
    CONN_ATTR_URL
    CONN_ATTR_DOMAIN
    CONN_ATTR_OTHER
End Enum
#End Region
