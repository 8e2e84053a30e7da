''' <summary>
''' DTS object kinds, implicitly 0 to 4; DTS_VARIABLE is the default.
''' </summary>
Public Enum enumDTSObjectType As Integer
    DTS_VARIABLE
    DTS_CONNECTION
    DTS_PACKAGE
    DTS_TASK
    DTS_PRECEDENCE_CONSTRAINT
End Enum
