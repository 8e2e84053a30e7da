''' <summary>
''' OLE DB provider names ConnectionInfo builds its own connection strings for; compared with the
''' upper-cased provider, so they are upper case.
''' </summary>
Public NotInheritable Class ProviderName
    Public Const SQLOLE As String = "SQLOLEDB"
    Public Const ORACLE As String = "ORAOLEDB.ORACLE"
End Class
