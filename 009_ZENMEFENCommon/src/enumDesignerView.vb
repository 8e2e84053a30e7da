''' <summary>
''' Package designer tabs, implicitly 0 to 3; Unknown is the default.
''' </summary>
Public Enum enumDesignerView
    Unknown
    ControlFlowTab
    EventHandlerTab
    DataFlowTab
End Enum
