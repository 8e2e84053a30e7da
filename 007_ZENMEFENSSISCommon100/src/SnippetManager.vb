' Copies the names of a snippet's assembly references into an ArrayList, next to a public
' PackageManager field.
Imports Microsoft.SqlServer.Dts.Runtime
Imports ZENMEFEN.Common
Imports ZENMEFEN.SSISCommon

Partial Public Class SnippetManager

    Public PackageManagerInstance As PackageManager

    Private Function SnippetCode_GetAssemblyReferenceSourceCodeArrayList(ByVal CodeSnippet As SnippetCode) As ArrayList

        Dim ALAssemblyReferences As ArrayList = Nothing

        ' A null or empty collection gives Nothing rather than an empty list, so callers must test
        ' for Nothing.
        If CodeSnippet.AssemblyReferences IsNot Nothing AndAlso CodeSnippet.AssemblyReferences.Count > 0 Then

            ALAssemblyReferences = New ArrayList()

            Dim SnippetAssemblyRef As SnippetAssemblyRef

            For Each SnippetAssemblyRef In CodeSnippet.AssemblyReferences

                ' Only each reference's Name is kept, in collection order, and duplicates are not
                ' removed.
                ALAssemblyReferences.Add(SnippetAssemblyRef.Name)

            Next SnippetAssemblyRef

        End If

        Return ALAssemblyReferences

    End Function

End Class
