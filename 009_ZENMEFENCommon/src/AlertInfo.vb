''' <summary>
''' Holds one alert: its description, numeric code, severity category, source name and ID, and the
''' time it was created. The string-typed constructor upper-cases the type text and maps either of
''' two error markers to ErrorAlert and either of two warning markers to WarningAlert, with any
''' other text giving Unknown; it leaves the source name and ID unset. The second constructor takes
''' the category directly, along with the source details. Every constructor stamps AlertTimeStamp
''' with the local current time. All values are exposed as plain read/write properties with no
''' validation.
''' </summary>
Public Class AlertInfo

    Private _AlertDescription As String
    Private _AlertCode As Integer
    Private _AlertType As enumAlertType
    Private _SourceName As String
    Private _SourceID As String
    Private _AlertTimeStamp As DateTime

    Public Sub New(ByVal sAlertDescription As String, ByVal iAlertCode As Integer, ByVal sAlertType As String)
        AlertCode = iAlertCode
        AlertDescription = sAlertDescription
        If sAlertType.ToUpper() = "<ERROR_TYPE_1>" OrElse sAlertType.ToUpper() = "<ERROR_TYPE_2>" Then
            AlertType = enumAlertType.ErrorAlert
        ElseIf sAlertType.ToUpper() = "<WARNING_TYPE_1>" OrElse sAlertType.ToUpper() = "<WARNING_TYPE_2>" Then
            AlertType = enumAlertType.WarningAlert
        Else
            AlertType = enumAlertType.Unknown
        End If
        AlertTimeStamp = DateTime.Now
    End Sub

    Public Sub New(ByVal sAlertDescription As String, ByVal iAlertCode As Integer, ByVal sSourceName As String, ByVal sSourceID As String, ByVal iAlertType As enumAlertType)
        AlertCode = iAlertCode
        AlertDescription = sAlertDescription
        AlertType = iAlertType
        SourceName = sSourceName
        SourceID = sSourceID
        AlertTimeStamp = Now
    End Sub

    Public Sub New()
        AlertTimeStamp = DateTime.Now
    End Sub

    Public Property AlertDescription() As String
        Get
            Return _AlertDescription
        End Get
        Set(ByVal value As String)
            _AlertDescription = value
        End Set
    End Property

    Public Property AlertCode() As Integer
        Get
            Return _AlertCode
        End Get
        Set(ByVal value As Integer)
            _AlertCode = value
        End Set
    End Property

    Public Property AlertType() As enumAlertType
        Get
            Return _AlertType
        End Get
        Set(ByVal value As enumAlertType)
            _AlertType = value
        End Set
    End Property

    Public Property SourceName() As String
        Get
            Return _SourceName
        End Get
        Set(ByVal value As String)
            _SourceName = value
        End Set
    End Property

    Public Property SourceID() As String
        Get
            Return _SourceID
        End Get
        Set(ByVal value As String)
            _SourceID = value
        End Set
    End Property

    Public Property AlertTimeStamp() As DateTime
        Get
            Return _AlertTimeStamp
        End Get
        Set(ByVal value As DateTime)
            _AlertTimeStamp = value
        End Set
    End Property

End Class
