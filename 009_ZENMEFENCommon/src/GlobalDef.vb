Imports ZENMEFEN.Base

''' <summary>
''' Pairs one provider's EmailPattern, which IsMatch tests phone numbers against, with its
''' EmailFormat, which GetEmailAddrFromPhoneNum uses to build the address. The fields are public, so
''' values set after construction are not trimmed.
''' </summary>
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

    ''' <summary>
    ''' The Like pattern is EmailPattern with ZC.ZSPhonePrefix in front, lowered, with every
    ''' ZC.ZSPhonePrefix in it then replaced by ZC.ZSNo. Like wildcards in EmailPattern, such as *
    ''' or #, therefore apply to the phone number.
    ''' </summary>
    Public Function IsMatch(ByVal sPhone As String) As Boolean
        ' Both sides are lowered first, so the Like wildcard match ignores case. A Nothing phone
        ' number throws.
        If sPhone.ToLower Like (ZC.ZSPhonePrefix & EmailPattern.ToLower).Replace(ZC.ZSPhonePrefix, ZC.ZSNo) Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' With no declared return type this returns an Object holding a String: the phone number as
    ''' given, followed by EmailFormat with every ZC.ZSPhonePrefix removed. A Nothing phone acts as
    ''' an empty string under &amp;.
    ''' </summary>
    Public Function GetEmailAddrFromPhoneNum(ByVal sPhone As String)
        Return sPhone & Me.EmailFormat.Replace(ZC.ZSPhonePrefix, String.Empty)
    End Function
End Class

''' <summary>
''' Holds license details only and has no logic; each field keeps its default until a caller sets
''' it.
''' </summary>
Public Class LicenseInfo
    Public IsTrial As Boolean
    Public SerialNumber As String
    Public RegisteredTo As String
    Public Edition As String
    Public LastValidatedOn As DateTime
    Public AppDomainInstance As ILicenseManager
End Class

''' <summary>
''' Texts of the trace file and of the 64-bit script task warning (LoggingHelper).
''' </summary>
Public Module GlobalDef
    Public Const TRACE_FILE As String = LoggingHelper.TRACE_FILE
    Public Const NEW_LINE As String = vbCrLf
    Public Const TRACE_END_LINE As String = vbCrLf
    ''' <summary>An entry reads "[time] message | &lt;- caller &lt;- caller".</summary>
    Public Const PREFIX_METHOD As String = "["
    ''' <summary>
    ''' Format item for String.Format with a DateTime argument, written as year-month-day and
    ''' 24-hour time so that entries sort in time order as text.
    ''' </summary>
    Public Const PREFIX_CALLER_INFO As String = "{0:yyyy-MM-dd HH:mm:ss}"
    Public Const SUFFIX_METHOD As String = "] "
    Public Const SUFFIX_MSG As String = " |"
    Public Const ID_METHOD As String = " <- "
    Public Const PREFIX_ERROR As String = "ERROR "
    Public Const SUFFIX_ERROR As String = ""
    Public Const PREFIX_END_TRACE As String = "END "
    Public Const END_TRACE_CALLER_INFO As String = "of {0}"

    ''' <summary>
    ''' The warning joins SCRIPT_TASK, the task name, PART0 and PART1, so a task named Load reads
    ''' "Script task 'Load' must be precompiled to run on 64-bit computers." followed by CRLF.
    ''' </summary>
    Public Const STR_WARNING_64_BIT_SCRIPT_TASK As String = "Script task '"
    Public Const STR_WARNING_64_BIT_POST_COMPILING_PART0 As String = "' "
    Public Const STR_WARNING_64_BIT_POST_COMPILING_PART1 As String = "must be precompiled to run on 64-bit computers." & vbCrLf
    Public Const STR_WARNING_64_BIT_PRE_COMPILING As String = "On 64-bit computers a script task runs only when its script is precompiled (PreCompile = True). "
    Public Const STR_WARNING_64_BIT_POST_COMPILING As String = "Open the script once in the designer and save the package so the compiled script is stored in it."
    ''' <summary>
    ''' These three pieces wrap an event name, so OnError gives " The script task is in an event
    ''' handler (OnError)."
    ''' </summary>
    Public Const HELP_ITEM_SCRIPT As String = " The script task is in an event handler"
    Public Const ID_HELP_ITEM_EVENT As String = " ("
    Public Const SUFFIX_HELP_ITEM As String = ")."
    Public Const STR_WARNING_64_BIT_REF_MATERIAL As String = "Reference material: "
    Public Const STR_WARNING_64_BIT_Link_TO_MATERIAL1 As String = "64-bit Considerations for Integration Services"
    Public Const STR_WARNING_64_BIT_Link_TO_MATERIAL2 As String = " (SQL Server Books Online)."
    Public Const STR_WARNING_64_BIT_Link_TO_MATERIAL_COMMON As String = "See: "
End Module
