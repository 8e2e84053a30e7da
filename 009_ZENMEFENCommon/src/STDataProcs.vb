''' <summary>
''' Texts of the provider dialog (frmProviderConnectionInfo) by key, and cleaning of grid text.
''' </summary>
Public NotInheritable Class STDataProcs

    ''' <summary>
    ''' The text of a key; Nothing for an unknown key. The password indicators are upper case
    ''' because the dialog compares them with upper-cased attribute names.
    ''' </summary>
    Public Shared Function GetString(ByVal sKey As String) As String
        Select Case sKey
            Case "SETON64BITWARNING" : Return "Select a data provider that supports the chosen 64-bit platforms."
            Case "PROVIDERSETTINGSNEEDED" : Return "Enter the connection settings of the new data provider."
            Case "FIXED_GRID_COL_KEY" : Return "Attribute"
            Case "FIXED_GRID_COL_VALUE" : Return "Value"
            Case "PROVIDERPASSWORDINDICATOR" : Return "PASSWORD"
            Case "PROVIDERPASSWORDINDICATOR1" : Return "PWD"
            Case "PROVIDERPASSWORDINDICATOR2" : Return "PASSWD"
            Case "UPDATEDATAPROVIDERMSG" : Return "Update Data Provider"
        End Select
        Return Nothing
    End Function

    ''' <summary>
    ''' The text without control characters (codes 0-31 and 127); Nothing gives "".
    ''' </summary>
    Public Shared Function RemoveControlChars(ByVal sText As String) As String
        If sText Is Nothing Then Return ""
        Dim sb As New System.Text.StringBuilder(sText.Length)
        For Each ch As Char In sText
            If Not Char.IsControl(ch) Then sb.Append(ch)
        Next
        Return sb.ToString
    End Function

End Class
