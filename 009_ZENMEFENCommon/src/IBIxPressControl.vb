''' <summary>
''' A control of the add-in that works on one connection (the package explorers).
''' </summary>
Public Interface IBIxPressControl
    Property ConnectionInfo() As ConnectionInfo
End Interface
