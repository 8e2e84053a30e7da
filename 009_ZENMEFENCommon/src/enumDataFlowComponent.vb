''' <summary>
''' Data-flow component kinds; UNKNOWN is -1, sources are even, destinations odd.
''' </summary>
Public Enum enumDataFlowComponent As Integer
    UNKNOWN = -1
    DataReaderSource = 0
    DataReaderDest = 1
    OledbSource = 2
    OledbDest = 3
    FlatFileSrc = 4
    FlatFileDest = 5
    DerivedColumn = 6
    DataConversion = 7
End Enum
