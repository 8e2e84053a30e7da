''' <summary>
''' Holds settings only; strings stay Nothing and UseWinAuth False until set.
''' </summary>
Public Class SSISOpsExecutionMonitor
    Public Server As String
    Public UserName As String
    Public Password As String
    Public Catalog As String
    Public UseWinAuth As Boolean

End Class
