Namespace App.Resources2

    ''' <summary>
    ''' The add-in's own texts (kind GUIDs, type names, log name, messages, the command name prefix). They are
    ''' hidden from a reader in the shipped program and are not restored here: each one is a blank placeholder.
    ''' </summary>
    Friend NotInheritable Class StringTable
        ''' <summary>
        ''' Every Decode function is Shared, takes no arguments and reads no state, so its result
        ''' never depends on what was called before it.
        ''' </summary>
        Public Shared Function DecodeAt10512Len6() As String
            Return String.Empty
        End Function
        Public Shared Function DecodeAt10580Len10() As String
            Return String.Empty
        End Function
        ''' <summary>
        ''' ValidateLicense's general exception handler appends this text to the exception message
        ''' before showing it with BIxPressUtil.ShowErrorMessage. Its two licence-specific handlers
        ''' only write to the log and do not use it.
        ''' </summary>
        Public Shared Function DecodeAt1064Len4() As String
            Return String.Empty
        End Function
        Public Shared Function DecodeAt10974Len28() As String
            Return String.Empty
        End Function
        Public Shared Function DecodeAt11086Len152() As String
            Return String.Empty
        End Function
        Public Shared Function DecodeAt11136Len16() As String
            Return String.Empty
        End Function
        Public Shared Function DecodeAt11648Len82() As String
            Return String.Empty
        End Function
        Public Shared Function DecodeAt12160Len76() As String
            Return String.Empty
        End Function
        Public Shared Function DecodeAt12614Len64() As String
            Return String.Empty
        End Function
        Public Shared Function DecodeAt1462Len14() As String
            Return String.Empty
        End Function
        Public Shared Function DecodeAt1572Len4() As String
            Return String.Empty
        End Function
        Public Shared Function DecodeAt1574Len2() As String
            Return String.Empty
        End Function
        Public Shared Function DecodeAt1754Len8() As String
            Return String.Empty
        End Function
        Public Shared Function DecodeAt1810Len50() As String
            Return String.Empty
        End Function
        Public Shared Function DecodeAt1860Len22() As String
            Return String.Empty
        End Function
        Public Shared Function DecodeAt1860Len28() As String
            Return String.Empty
        End Function
        Public Shared Function DecodeAt1980Len4() As String
            Return String.Empty
        End Function
        Public Shared Function DecodeAt214Len2() As String
            Return String.Empty
        End Function
        Public Shared Function DecodeAt2402Len20() As String
            Return String.Empty
        End Function
        Public Shared Function DecodeAt2550Len76() As String
            Return String.Empty
        End Function
        Public Shared Function DecodeAt2626Len60() As String
            Return String.Empty
        End Function
        Public Shared Function DecodeAt270Len2() As String
            Return String.Empty
        End Function
        Public Shared Function DecodeAt2926Len8() As String
            Return String.Empty
        End Function
        Public Shared Function DecodeAt3134Len58() As String
            Return String.Empty
        End Function
        Public Shared Function DecodeAt3192Len26() As String
            Return String.Empty
        End Function
        Public Shared Function DecodeAt3394Len10() As String
            Return String.Empty
        End Function
        Public Shared Function DecodeAt382Len22() As String
            Return String.Empty
        End Function
        Public Shared Function DecodeAt4164Len76() As String
            Return String.Empty
        End Function
        Public Shared Function DecodeAt4782Len26() As String
            Return String.Empty
        End Function
        Public Shared Function DecodeAt4828Len76() As String
            Return String.Empty
        End Function
        Public Shared Function DecodeAt4954Len62() As String
            Return String.Empty
        End Function
        Public Shared Function DecodeAt5016Len76() As String
            Return String.Empty
        End Function
        Public Shared Function DecodeAt532Len6() As String
            Return String.Empty
        End Function
        Public Shared Function DecodeAt534Len4() As String
            Return String.Empty
        End Function
        Public Shared Function DecodeAt6384Len152() As String
            Return String.Empty
        End Function
        Public Shared Function DecodeAt6898Len76() As String
            Return String.Empty
        End Function
        Public Shared Function DecodeAt6974Len74() As String
            Return String.Empty
        End Function
        Public Shared Function DecodeAt7306Len8() As String
            Return String.Empty
        End Function
        Public Shared Function DecodeAt8526Len34() As String
            Return String.Empty
        End Function
        Public Shared Function DecodeAt8726Len102() As String
            Return String.Empty
        End Function
        ''' <summary>
        ''' Connect passes this text as the third argument of every BIxPressUtil.ShowErrorMessage
        ''' call it makes, in BuildCommandList, GetPluginFromType and ValidateLicense. Changing it
        ''' affects all three error paths at once.
        ''' </summary>
        Public Shared Function DecodeAt874Len10() As String
            Return String.Empty
        End Function
        Public Shared Function DecodeAt9030Len36() As String
            Return String.Empty
        End Function
        Public Shared Function DecodeAt9620Len76() As String
            Return String.Empty
        End Function
    End Class

End Namespace
