Imports System.Collections.ObjectModel

''' <summary>
''' Error messages collected while a SQL script runs (frmExecuteSQLScript).
''' </summary>
Public Class ErrorMessageCollection
    Inherits Collection(Of String)
End Class
