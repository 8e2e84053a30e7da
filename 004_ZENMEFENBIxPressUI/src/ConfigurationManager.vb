''' <summary>
''' Settings of the current user, kept by key for the session (SSISPackageExplorer.DeployConfigSettings).
''' </summary>
Public Class ConfigurationManager
    Private Shared m_Settings As New Hashtable

    ''' <summary>
    ''' Returns the value stored under sKey, or oDefault when nothing is stored.
    ''' </summary>
    Public Shared Function GetSetting(Of T)(ByVal sKey As String, ByVal oDefault As T) As T
        If m_Settings.ContainsKey(sKey) Then Return CType(m_Settings(sKey), T)
        Return oDefault
    End Function

    Public Shared Sub [Set](Of T)(ByVal oValue As T, ByVal sKey As String)
        m_Settings(sKey) = oValue
    End Sub
End Class
