''' <summary>
''' Serializable record of one audit alert: ID, code, description, comparison method and keyword.
''' </summary>
<Serializable()> _
Public Class AuditWarning

    Public AlertID As Integer
    Public AlertCode As Integer
    Public AlertDescription As String
    Public CompareMethod As String
    Public Keyword As String

    Public Sub New()

    End Sub

End Class
