Public Class SqlServerInfo
    'Contains information of available SQL Server instance and it's properties

#Region "Variables & Properties"
    Public ServerName As String
    Public InstanceName As String
    Public IsClustered As String
    Public Version As String

    Public ReadOnly Property FriendlyVersion()
        Get
            Return ZENMEFEN.Common.DatabaseHelper.GetSQLFriendlyVersion(Version)
        End Get
    End Property

    Public ReadOnly Property FullInstanceName() As String
        Get
            Dim sFullName As String = ServerName

            ' A null or empty instance name means the default instance, which is addressed by the
            ' server name alone.
            If Not String.IsNullOrEmpty(InstanceName) Then
                sFullName = ServerName & Common.SeparatorConstants.SqlInstanceName & InstanceName
            End If

            Return sFullName
        End Get
    End Property
#End Region

    Public Sub New(ByVal sServerName As String, ByVal sInstanceName As String, _
        ByVal bIsClustered As String, ByVal sVersion As String)

        ServerName = sServerName
        InstanceName = sInstanceName
        IsClustered = bIsClustered
        Version = sVersion

    End Sub

    Public Function GetDTSPackageCount(ByVal oConnInfo As ConnectionInfo) As String
        'connects to the server and calculates the number of DTS packages stored on the server

        Try
            Dim sServerName As String = FullInstanceName
            Dim oDataTable As DataTable
            Dim sSelect As String = SQLConstants.DTS.GetPackageCount
            oDataTable = ZENMEFEN.Common.DatabaseHelper.GetDBTable(oConnInfo, sSelect)

            If Not oDataTable Is Nothing Then
                ' The result is the number of rows the query returns, not a value read from those
                ' rows.
                Return CStr(oDataTable.Rows.Count)
            Else
                Return CommonConstants.ZeroString
            End If

        Catch ex As Exception
            ' Any failure, including a failed connection, is passed on to the caller so that it
            ' is not mistaken for a server with no packages.
            Throw
        End Try
    End Function

End Class
