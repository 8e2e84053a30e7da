' Defines numbered IDE modes and a contract for hooking, unhooking and handling EnvDTE window
' activation.
Namespace ZENMEFEN.BIxPress.BIDSAddIn
''' <summary>
''' Values start at 1, so an unset enumIDEMode is 0, matching no member.
''' </summary>
Public Enum enumIDEMode
    Design = 1
    Debug = 2
    Run = 3
End Enum

Public Interface IWindowActivatedCommand

    Sub HookWindowActivation()

    Sub UnHookWindowActivation()

    Sub OnWindowActivated(ByVal GotFocus As EnvDTE.Window, ByVal LostFocus As EnvDTE.Window)

End Interface

End Namespace
