Imports Microsoft.Win32

''' <summary>
''' Looks up ODBC data source names in the registry lists of the ODBC administrator
''' (SOFTWARE\ODBC\ODBC.INI\ODBC Data Sources: DSN name = driver name).
''' </summary>
Public NotInheritable Class ODBCManager
    Private Const ODBC_DATA_SOURCES As String = "SOFTWARE\ODBC\ODBC.INI\ODBC Data Sources"

    ''' <summary>The system DSN of that name; throws when there is none.</summary>
    Public Shared Function GetSystemDSN(ByVal sDSNName As String) As ODBCDSN
        Return GetDSN(Registry.LocalMachine, sDSNName)
    End Function

    ''' <summary>The current user's DSN of that name; throws when there is none.</summary>
    Public Shared Function GetUserDSN(ByVal sDSNName As String) As ODBCDSN
        Return GetDSN(Registry.CurrentUser, sDSNName)
    End Function

    Private Shared Function GetDSN(ByVal oRoot As RegistryKey, ByVal sDSNName As String) As ODBCDSN
        Dim sDriver As String = Nothing
        Using oKey As RegistryKey = oRoot.OpenSubKey(ODBC_DATA_SOURCES)
            If oKey IsNot Nothing Then sDriver = CStr(oKey.GetValue(sDSNName, Nothing))
        End Using
        If String.IsNullOrEmpty(sDriver) Then Throw New Exception("ODBC data source not found: " & sDSNName)
        Return New ODBCDSN(sDSNName, sDriver)
    End Function
End Class
