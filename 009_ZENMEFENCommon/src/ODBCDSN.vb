''' <summary>
''' An ODBC data source name and the driver it uses (ODBCManager).
''' </summary>
Public Class ODBCDSN
    Private m_DSNName As String
    Private m_DriverName As String

    Public Sub New(ByVal sDSNName As String, ByVal sDriverName As String)
        m_DSNName = sDSNName
        m_DriverName = sDriverName
    End Sub

    Public ReadOnly Property DSNName() As String
        Get
            Return m_DSNName
        End Get
    End Property

    ''' <summary>The ODBC driver's name, e.g. "SQL Server".</summary>
    Public Function GetDSNDriverName() As String
        Return m_DriverName
    End Function
End Class
