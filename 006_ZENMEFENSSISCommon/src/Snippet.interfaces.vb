' Makes Snippet an ISnippetObject whose object type is always Snippet and which stores one
' arbitrary Tag object that callers set and read.
Partial Public Class Snippet : Implements ISnippetObject
    Public ReadOnly Property SnippetObjectType() As enumSnippetObjectType Implements ISnippetObject.SnippetObjectType
        Get
            Return enumSnippetObjectType.Snippet
        End Get
    End Property
    Public Property Tag() As Object Implements ISnippetObject.Tag
        Get
            Return _tag
        End Get
        Set(ByVal value As Object)
            _tag = value
        End Set
    End Property


    Private _tag As Object
End Class
