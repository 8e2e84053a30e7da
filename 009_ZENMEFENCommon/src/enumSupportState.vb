''' <summary>
''' Three-way answer with UNKNOWN at -1, so the default zero means NO.
''' </summary>
Public Enum enumSupportState
    UNKNOWN = -1
    NO = 0
    YES = 1
End Enum
