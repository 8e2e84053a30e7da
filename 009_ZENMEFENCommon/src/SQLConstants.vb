''' <summary>
''' SQL the helpers run.
''' </summary>
Public NotInheritable Class SQLConstants

    Public NotInheritable Class DTS
        ''' <summary>One row a DTS package stored in msdb (SqlServerInfo.GetDTSPackageCount counts the rows).</summary>
        Public Const GetPackageCount As String = "SELECT DISTINCT name FROM msdb.dbo.sysdtspackages"
    End Class

End Class
