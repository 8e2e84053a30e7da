Imports ZENMEFEN.Common
Public Module SnippetHelper
    ''' <summary>
    ''' Compares upper-cased names and returns the first match, or Nothing when none matches.
    ''' </summary>
    Public Function GetSnippetPropertyByName(ByVal sPropName As String, ByVal oPropCollection As System.Collections.ObjectModel.Collection(Of SnippetProperty)) As SnippetProperty
        For Each oProp As SnippetProperty In oPropCollection
            If oProp.Name.ToUpper = sPropName.ToUpper Then
                Return oProp
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' The name a property is known by in the snippet file and in messages.
    ''' </summary>
    Public Function GetFullName(ByVal oProperty As SnippetProperty) As String
        Return oProperty.Name
    End Function
End Module

''' <summary>
''' Separators of a parameter's lookup value list.
''' </summary>
Public Module SAPLookupValues
    Public Const FillBySQLResult As String = "|"
End Module
