Imports ZENMEFEN.Base

Public Class GatewayProviderInfo
    Public CountryCode As String
    Public CountryName As String
    Public EmailFormat As String
    Public ProviderName As String
    Public EmailPattern As String


    ''' <summary>
    ''' Every argument is trimmed, so passing Nothing for any of them throws NullReferenceException.
    ''' </summary>
    Public Sub New(ByVal sCountryCode As String, ByVal sCountryName As String, ByVal sEmailFormat As String, ByVal sProviderName As String, ByVal sEmailPattern As String)
        CountryCode = sCountryCode.Trim()
        CountryName = sCountryName.Trim()
        EmailFormat = sEmailFormat.Trim()
        ProviderName = sProviderName.Trim()
        EmailPattern = sEmailPattern.Trim()
    End Sub

    Public Function IsMatch(ByVal sPhone As String) As Boolean
        ' Both sides are lowered first, so the Like wildcard match ignores case. A Nothing phone
        ' number throws.
        If sPhone.ToLower Like (ZC.ZSPhonePrefix & EmailPattern.ToLower).Replace(ZC.ZSPhonePrefix, ZC.ZSNo) Then
            Return True
        Else
            Return False
        End If
    End Function

    Public Function GetEmailAddrFromPhoneNum(ByVal sPhone As String)
        Return sPhone & Me.EmailFormat.Replace(EmailFormat, ZC.ZSPhonePrefix & ZC.ZSNo)
    End Function
End Class

Public Class LicenseInfo
    Public IsTrial As Boolean
    Public SerialNumber As String
    Public RegisteredTo As String
    Public Edition As String
    Public LastValidatedOn As DateTime
    Public AppDomainInstance As ILicenseManager
End Class
