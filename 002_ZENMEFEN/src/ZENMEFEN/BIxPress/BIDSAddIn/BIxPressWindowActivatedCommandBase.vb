Imports EnvDTE

Namespace ZENMEFEN.BIxPress.BIDSAddIn
''' <summary>
''' Base of the commands that follow the host's windows: Connect hooks them after the commands are built and
''' unhooks them while packages run. A command says which of the window events it wants.
''' </summary>
Public MustInherit Class BIxPressWindowActivatedCommandBase
    Inherits BIxPressCommandBase
    Implements IWindowActivatedCommand

    Private m_WindowEvents As WindowEvents

    Public Sub New(ByVal oVSAddinCmdArg As VSAddinCommandArg)
        MyBase.New(oVSAddinCmdArg)
    End Sub

    Public Sub New()
    End Sub

    Public Overridable ReadOnly Property ShouldHookWindowCreated() As Boolean
        Get
            Return False
        End Get
    End Property

    Public Overridable ReadOnly Property ShouldHookWindowClosing() As Boolean
        Get
            Return False
        End Get
    End Property

    Public Overridable Sub OnWindowActivated(ByVal GotFocus As Window, ByVal LostFocus As Window) Implements IWindowActivatedCommand.OnWindowActivated
    End Sub

    Public Overridable Sub OnWindowClosing(ByVal ClosingWindow As Window)
    End Sub

    ''' <summary>
    ''' A window that is created is also activated.
    ''' </summary>
    Private Sub OnWindowCreated(ByVal CreatedWindow As Window)
        OnWindowActivated(CreatedWindow, Nothing)
    End Sub

    Public Sub HookWindowActivation() Implements IWindowActivatedCommand.HookWindowActivation
        ' Hooking twice would run each handler twice.
        UnHookWindowActivation()
        m_WindowEvents = GetWindowEvents()
        AddHandler m_WindowEvents.WindowActivated, AddressOf OnWindowActivated
        If ShouldHookWindowClosing Then AddHandler m_WindowEvents.WindowClosing, AddressOf OnWindowClosing
        If ShouldHookWindowCreated Then AddHandler m_WindowEvents.WindowCreated, AddressOf OnWindowCreated
    End Sub

    Public Sub UnHookWindowActivation() Implements IWindowActivatedCommand.UnHookWindowActivation
        If m_WindowEvents Is Nothing Then Return
        RemoveHandler m_WindowEvents.WindowActivated, AddressOf OnWindowActivated
        RemoveHandler m_WindowEvents.WindowClosing, AddressOf OnWindowClosing
        RemoveHandler m_WindowEvents.WindowCreated, AddressOf OnWindowCreated
        m_WindowEvents = Nothing
    End Sub

End Class
End Namespace
