' Holds a package manager reference and converts a snippet's assembly references into a list of
' their names.
Imports Microsoft.SqlServer
Imports System.Runtime.InteropServices

Namespace ZENMEFEN.SSISCommon90
Public Class SnippetManager
    Public PackageManagerInstance As PackageManager
    Private Function getAssemblyRefs(ByVal src As ZENMEFEN.SSISCommon.SnippetCode) As ArrayList
        ' Returns Nothing, not an empty list, when the references are null or empty. Otherwise it
        ' returns the names in collection order.
        Dim result As ArrayList = Nothing
        If src.AssemblyReferences IsNot Nothing AndAlso src.AssemblyReferences.Count > 0 Then
            result = New ArrayList
            For Each assemblyRef As ZENMEFEN.SSISCommon.SnippetAssemblyRef In src.AssemblyReferences
                result.Add(assemblyRef.Name)
            Next
        End If
        Return result
    End Function
End Class
End Namespace
