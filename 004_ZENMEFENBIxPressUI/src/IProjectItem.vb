''' <summary>
''' Declares an item contract for marking a package dirty and fetching it untyped, plus a package
''' subsystem enum.
''' </summary>
Public Interface IProjectItem
    Sub MarkPackageDirty()
    Function GetPackageFromNode() As Object
End Interface

Public Enum enumPackageSubSystem
    ''' <summary>
    ''' Unknown comes first, so it has value 0 and is the default.
    ''' </summary>
    Unknown
    SSIS
    DTS
End Enum
