Imports System.Collections.ObjectModel

''' <summary>
''' The migration rules a migration engine applies (IMigrationEngine.MigrationRules).
''' </summary>
Public Class MigrationRuleCollection
    Inherits Collection(Of enumMigrationRule)
End Class
