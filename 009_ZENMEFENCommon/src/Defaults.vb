Namespace Global.ZENMEFEN

    ''' <summary>
    ''' Defaults of new objects.
    ''' </summary>
    Public NotInheritable Class Defaults
        ''' <summary>OLE DB provider a new ConnectionInfo starts with.</summary>
        Public Const DEFAULT_CONN_PROVIDER As String = "SQLNCLI10.1"
    End Class

End Namespace
