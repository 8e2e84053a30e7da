''' <summary>
''' Two-way action choice; Add is 0, the default value.
''' </summary>
Public Enum enumActionType
    Add
    Delete
End Enum
