Imports ZENMEFEN.Common

''' <summary>
''' Holds settings only; strings stay Nothing and UseWinAuth False until set.
''' </summary>
Public Class SSISOpsExecutionMonitor
    Public Server As String
    Public UserName As String
    Public Password As String
    Public Catalog As String
    Public UseWinAuth As Boolean

    ''' <summary>
    ''' Runs a report query on the server and catalog set above, with the report parameters as SQL parameters,
    ''' and returns its table.
    ''' </summary>
    Public Function GetData(ByVal parameters As Hashtable, ByVal sql As String) As DataTable
        Dim cmd As IDbCommand = DatabaseHelper.GetDBCommand(sql)
        cmd.Connection = DatabaseHelper.GetDBConnection(DatabaseHelper.GetConnectionString(Server, UseWinAuth, Catalog, UserName, Password))
        For Each oEntry As DictionaryEntry In parameters
            cmd.Parameters.Add(DatabaseHelper.GetDBParameter(CStr(oEntry.Key), oEntry.Value))
        Next
        Return DatabaseHelper.GetDBTable(cmd)
    End Function

End Class
