''' <summary>
''' Clipboard mode for TransferSSISPackages; NONE is 0, the default.
''' </summary>
Public Enum enumClipBoardAction As Integer
    NONE = 0
    CUT = 1
    COPY = 2
End Enum
