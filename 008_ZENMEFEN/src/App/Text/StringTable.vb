Namespace App.Text
    ''' <summary>
    ''' The part's hidden strings (reflection member names, property names, XPath). Each accessor is a blank
    ''' placeholder: the texts are not in the source, so the jobs that read them (2005 script component
    ''' recompilation) stop where they need one.
    ''' </summary>
    Friend NotInheritable Class StringTable
        ''' <summary>
        ''' Every accessor in this class takes no arguments and keeps no state, and each call
        ''' returns String.Empty, so call order and call count make no difference to the result.
        ''' </summary>
        Friend Shared Function DecodeText1084_6() As String
            Return String.Empty
        End Function
        Friend Shared Function DecodeText16650_28() As String
            Return String.Empty
        End Function
        Friend Shared Function DecodeText35704_30() As String
            Return String.Empty
        End Function
        Friend Shared Function DecodeTextAt13390Len20() As String
            Return String.Empty
        End Function
        Friend Shared Function DecodeTextAt18418Len64() As String
            Return String.Empty
        End Function
        Friend Shared Function DecodeTextAt32820Len20() As String
            Return String.Empty
        End Function
        Friend Shared Function DecodeTextAt33192Len20() As String
            Return String.Empty
        End Function
        Friend Shared Function DecodeTextAt34374Len62() As String
            Return String.Empty
        End Function
        Friend Shared Function DecodeTextAt35292Len28() As String
            Return String.Empty
        End Function
        Friend Shared Function DecodeTextAt36302Len20() As String
            Return String.Empty
        End Function
        Friend Shared Function DecodeTextAt36804Len50() As String
            Return String.Empty
        End Function
        Friend Shared Function DecodeTextAt40256Len28() As String
            Return String.Empty
        End Function
        Friend Shared Function DecodeTextAt41028Len38() As String
            Return String.Empty
        End Function
        Friend Shared Function DecodeTextAt41774Len38() As String
            Return String.Empty
        End Function
        Friend Shared Function DecodeTextAt42264Len24() As String
            Return String.Empty
        End Function
        Friend Shared Function DecodeTextAt42806Len34() As String
            ' Like the others, the last accessor returns a zero-length string rather than Nothing,
            ' so callers that dereference the result, for example by reading Length, get 0 instead
            ' of a NullReferenceException.
            Return String.Empty
        End Function
    End Class
End Namespace
