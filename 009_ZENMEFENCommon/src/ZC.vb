Namespace Global.ZENMEFEN.Base

    ''' <summary>
    ''' Tokens of the SMS gateway e-mail patterns (GatewayProviderInfo): ZSPhonePrefix stands for the
    ''' phone number in a pattern, ZSNo is the Like pattern that matches it.
    ''' </summary>
    Public NotInheritable Class ZC
        Public Const ZSPhonePrefix As String = "%PHONE%"
        Public Const ZSNo As String = "*"
    End Class

End Namespace
