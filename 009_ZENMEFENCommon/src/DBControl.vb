''' <summary>
''' Server and database objects of the SQL script runner (frmExecuteSQLScript keeps one of each).
''' </summary>
Namespace DBControl

    Public Class SqlServer
        Public Name As String
    End Class

    Public Class SQLDatabase
        Public Name As String
    End Class

End Namespace
