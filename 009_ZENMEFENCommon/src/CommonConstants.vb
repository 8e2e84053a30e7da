''' <summary>
''' Common values (SqlServerInfo.GetDTSPackageCount).
''' </summary>
Public NotInheritable Class CommonConstants
    Public Const ZeroString As String = "0"
End Class
