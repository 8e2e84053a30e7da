''' <summary>
''' Names and messages ProviderInfoCollection uses to find a connection's driver in the provider list.
''' Names are compared with upper-cased text, so they are upper case.
''' </summary>
Public NotInheritable Class Constants
    ''' <summary>OLE DB provider for ODBC: its real driver is named in the extended properties.</summary>
    Public Const SQL_PROVNAME As String = "MSDASQL"
    ''' <summary>Extended property that names the ODBC driver.</summary>
    Public Const PROP_SERVER As String = "DRIVER"
    ''' <summary>Like pattern of a SQL Server DSN name.</summary>
    Public Const SQL_DSN_NAME As String = "*SQL SERVER*"
    ''' <summary>Any driver name holding this is a SQL Server driver, listed as SQL_DRIVER_STR.</summary>
    Public Const SQL_DRV_PATTERN As String = "SQL SERVER"
    Public Const SQL_DRIVER_STR As String = "SQL Server"
    ''' <summary>Placeholders in a driver name that the search strips.</summary>
    Public Const SEARCH_PARAM_VENDOR_NAME As String = "{vendor}"
    Public Const SEARCH_PARAM_VERSION_NAME As String = "{version}"
    Public Const MSG_NO_DSN_DEFINED1 As String = "The data source name '"
    Public Const MSG_NO_DSN_DEFINED2 As String = "' is not defined on this computer."
    Public Const MSG_CANT_FIND_PROVIDER1 As String = "The provider '"
    Public Const MSG_CANT_FIND_PROVIDER2 As String = "' is not in the provider list."
    Public Const MSG_EXTD_SERV_DRV_MISSING As String = "The extended properties name no driver."
End Class
