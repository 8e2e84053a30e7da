''' <summary>
''' Summary counts of a migration run (IMigrationEngine.MigrationSummary, reset by ResetMigrationSummary).
''' </summary>
Public Class MigrationCounter
    Public Total As Integer
    Public Success As Integer
    Public SuccessWithWarning As Integer
    Public Failed As Integer
End Class
