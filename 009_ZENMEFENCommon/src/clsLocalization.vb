Namespace PwFrameWork4INIT

    ''' <summary>
    ''' Texts of the call stack ReflectionHelper.GetCallStack writes.
    ''' </summary>
    Public NotInheritable Class clsLocalization
        ''' <summary>Upper-case prefix of the type names whose frames are listed; empty lists every frame.</summary>
        Public Const IgnoredMethods As String = ""
        ''' <summary>Between a type name and its method name.</summary>
        Public Const SeeOpeMethodTooltip As String = "."
        ''' <summary>Before each further frame.</summary>
        Public Const GetCalledFromMsg As String = " <- "
    End Class

End Namespace
