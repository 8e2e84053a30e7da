Namespace PwFrameWork4INIT

    ''' <summary>
    ''' Texts of the call stack ReflectionHelper.GetCallStack writes.
    ''' </summary>
    Public NotInheritable Class clsLocalization
        ''' <summary>Upper-case prefix of the type names whose frames are listed; empty lists every frame.</summary>
        Public Const ListedTypePrefix As String = ""
        ''' <summary>Between a type name and its method name.</summary>
        Public Const TypeMethodSeparator As String = "."
        ''' <summary>Before each further frame.</summary>
        Public Const CallerSeparator As String = " <- "
    End Class

End Namespace
