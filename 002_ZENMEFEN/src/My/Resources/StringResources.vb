Namespace My.Resources

    ''' <summary>
    ''' Numbered texts read by the designer files. They are hidden from a reader in the shipped program and are not
    ''' restored here: each one is a blank placeholder.
    ''' </summary>
    Friend Module StringResources
        Friend ReadOnly Property str2707() As String
            Get
                Return String.Empty
            End Get
        End Property
    End Module

End Namespace
