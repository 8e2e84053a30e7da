''' <summary>
''' Separators of names (SqlServerInfo.FullInstanceName: server\instance).
''' </summary>
Public NotInheritable Class SeparatorConstants
    Public Const SqlInstanceName As String = "\"
End Class
