''' <summary>
''' Describes a wizard action: its argument type, SQL version, welcome-screen flag and saved window
''' layout.
''' </summary>
Public Interface IWizardAction

    ReadOnly Property ProcessArgType() As WrapperGlobalDef.enumProcessArgType

    '記錄上一次使用者介面的位置、大小和狀態
    Property UIState() As UIState

    Property Version() As WrapperGlobalDef.enumSqlVersion
    Property ShowWelcomeScreen() As Boolean
End Interface
