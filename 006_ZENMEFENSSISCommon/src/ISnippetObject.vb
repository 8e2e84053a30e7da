''' <summary>
''' What every object of a loaded snippet shows: its kind, a free tag, its ID, description and name.
''' </summary>
Public Interface ISnippetObject
    ReadOnly Property SnippetObjectType() As enumSnippetObjectType
    Property Tag() As Object
    ReadOnly Property ID() As String
    Property Description() As String
    Property Name() As String
End Interface
