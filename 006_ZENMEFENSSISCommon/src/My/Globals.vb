Namespace My
    ''' <summary>
    ''' Names shared by the snippet objects.
    ''' </summary>
    Friend NotInheritable Class Globals
        Friend NotInheritable Class Objects
            ''' <summary>
            ''' Qualified names of SSIS system variables start with this (compared upper-cased).
            ''' </summary>
            Public Const SystemVariableType As String = "SYSTEM::"
        End Class
    End Class
End Namespace
