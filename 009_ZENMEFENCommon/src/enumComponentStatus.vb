''' <summary>
''' Install state of a component; UNKNOWN is 0, the default.
''' </summary>
Public Enum enumComponentStatus As Integer
    UNKNOWN = 0
    MISSING = 1
    INSTALLED = 2
End Enum
