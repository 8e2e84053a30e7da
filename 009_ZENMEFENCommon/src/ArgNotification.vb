''' <summary>
''' Notification Generator argument 
''' </summary>
<Serializable()> _
Public Class ArgNotification
    Implements IWizardAction

    #Region "Property/Variable declaration"
    ''' <summary>
    ''' Operations database connection. New(True) builds it from two cache lookups and marks it as
    ''' SQL Server, while New() leaves it Nothing.
    ''' </summary>
    Public OpsDBConnInfo As ConnectionInfo

    Public ScriptLanguage As WrapperGlobalDef.enumLanguage

    ' HTML Pages deployment
    Public RemoveFlag As Boolean

    ' Email Setup Data taken from NT_Config
    Public SMTPServer As String
    Public SMTPUserName As String
    Public SMTPPassword As String
    Public SMTPUseSSL As Boolean
    ''' <summary>
    ''' Unlike SMTPUseSSL, this flag has no key in SetOtherSettings or GetOtherSettings, so it does
    ''' not travel in the other-settings string.
    ''' </summary>
    Public SMTPUseWinAuth As Boolean
    ''' <summary>
    ''' As a field initializer, 25 holds after either constructor until SetOtherSettings parses a
    ''' port.
    ''' </summary>
    Public SMTPPort As Integer = 25
    ''' <summary>
    ''' It is zero with New() and 10 with New(True), and it is also carried in the other-settings
    ''' string.
    ''' </summary>
    Public MaxAlertsPerExecution As Integer

    ' Add options for Notification generation
    Public EmailType As WrapperGlobalDef.enumEmailType
    Public OverWriteOption As WrapperGlobalDef.enumOverwriteOption
    ' on what event type to be notify
    Public NotifyOnError As Boolean
    Public NotifyOnWarning As Boolean
    Public NotifyOnSuccess As Boolean
    Public NotifyOnComplete As Boolean
    Public NotifyOnTimeThreshold As Boolean
    ''' <summary>
    ''' NotifyOnTimeThreshold has a key in the other-settings string, but NotifyOnRowCountThreshold
    ''' does not.
    ''' </summary>
    Public NotifyOnRowCountThreshold As Boolean
    ' on the send priority mode and send mode
    Public SendPriorityMode As WrapperGlobalDef.enumSendPriority
    ' Notification Generator address
    Public FromAddrress As String
    Public ToAddrress As String
    Public CCAddrress As String
    Public BCCAddrress As String
    Public SMSAddress As String
    ''' <summary>
    ''' New(True) sets this to 140, and SetOtherSettings can replace it with any integer it manages
    ''' to convert.
    ''' </summary>
    Public SMSMaxLength As Integer
    ' Other options
    Public GenerateConfigFile As Boolean
    Public ConfigFilePath As String
    Public UseCustomEmailTemplate As Boolean
    Public CustomEmailTemplateFilePath As String
    Public LogFolderPath As String
    Public DeleteLogOlderThanDays As Integer
    ' alert types
    Public NotifyUsingEmail As Boolean = True
    ''' <summary>
    ''' Email and SMS start True from their initializers even with New(). The event-log and log-file
    ''' flags start False.
    ''' </summary>
    Public NotifyUsingSMS As Boolean = True
    Public NotifyUsingEventLog As Boolean
    Public NotifyUsingLogFile As Boolean
    ''' <summary>
    ''' Stored and written back as the raw text after its key, with no parsing of its own.
    ''' </summary>
    Public FilteredAlerts As String
    ' SMS Provider
    Public SMSSelectedProvider As String
    ''' <summary>
    ''' SMSSelectedProvider and this flag are not among the keys handled by SetOtherSettings or
    ''' GetOtherSettings.
    ''' </summary>
    Public SMTPShowAdvSetting As Boolean

    'Wizard Persistency data member
    Public SelectedPackages As ListItemCollection
    Public SelectedPkgSrcConnInfo As ConnectionInfo

    ' Add this to avoid breaking SourceCode
    Public _UIState As New UIState()
    ''' <summary>
    ''' The public field and the property share one UIState, created fresh for each instance.
    ''' </summary>
    Property UIState() As UIState Implements IWizardAction.UIState
        Get
            Return _UIState
        End Get
        Set(ByVal value As UIState)
            _UIState = value
        End Set
    End Property

    ' Version of scripts to be generated
    Private m_nVersion As WrapperGlobalDef.enumSqlVersion
    Public Property Version() As WrapperGlobalDef.enumSqlVersion Implements IWizardAction.Version
        Get
            Return m_nVersion
        End Get
        Set(ByVal value As WrapperGlobalDef.enumSqlVersion)
            m_nVersion = value
        End Set
    End Property

#End Region

#Region "Custom Constructor to load from default.xml"
    Public Sub New()    'default constructor
    End Sub

    ''' <summary>
    ''' Constructor to initialize from default.xml file
    ''' </summary>
    Public Sub New(ByVal bLoadDefault As Boolean)
        ' Only True loads defaults. Most values come from the per-machine cache scope, and the
        ' package source path and template path come from the per-user scope.
        If bLoadDefault = True Then
            'populate default.xml values from zus.xml
            ConfigFilePath = CStr(CacheSQLQueryResult.ExecuteScalar(enumLogType.Local, enumCacheInstanceID.ZusLocal, 0, 15, "Utility", enumCacheScope.SharedPC, Nothing))
            GenerateConfigFile = True
            OpsDBConnInfo = New ConnectionInfo(CStr(CacheSQLQueryResult.ExecuteScalar(enumLogType.Local, enumCacheInstanceID.ZusLocal, 0, 1, "Utility", enumCacheScope.SharedPC, Nothing)), "", "", True, CStr(CacheSQLQueryResult.ExecuteScalar(enumLogType.Local, enumCacheInstanceID.ZusLocal, 0, 11, "Utility", enumCacheScope.SharedPC, Nothing)))
            OpsDBConnInfo.ConnectionLocationType = WrapperGlobalDef.enumConnectionLocationType.SQLSERVER
            OverWriteOption = WrapperGlobalDef.enumOverwriteOption.PROMPT_IF_EXIST
            SMTPServer = CStr(CacheSQLQueryResult.ExecuteScalar(enumLogType.Local, enumCacheInstanceID.ZusLocal, 0, 3, "Utility", enumCacheScope.SharedPC, Nothing))
            SMSMaxLength = 140

            FromAddrress = CStr(CacheSQLQueryResult.ExecuteScalar(enumLogType.Local, enumCacheInstanceID.ZusLocal, 0, 16, "Utility", enumCacheScope.SharedPC, Nothing))
            NotifyOnError = True
            NotifyOnWarning = True
            EmailType = WrapperGlobalDef.enumEmailType.HTML
            MaxAlertsPerExecution = 10
            SendPriorityMode = WrapperGlobalDef.enumSendPriority.DELAYED
            ScriptLanguage = WrapperGlobalDef.enumLanguage.VBNET
            Version = WrapperGlobalDef.enumSqlVersion.SQL_V_90

            SelectedPkgSrcConnInfo = New ConnectionInfo()
            SelectedPkgSrcConnInfo.ConnectionLocationType = WrapperGlobalDef.enumConnectionLocationType.FILESYSTEM
            ' The per-user cache key used here is the same one ArgDeploy reads for its last
            ' selected file paths.
            SelectedPkgSrcConnInfo.DataSource = (CStr(CacheSQLQueryResult.ExecuteScalar(enumLogType.Local, enumCacheInstanceID.ZusLocal, 0, 7, "Utility", enumCacheScope.SharedUser, Nothing)))
            UseCustomEmailTemplate = False
            CustomEmailTemplateFilePath = CStr(CacheSQLQueryResult.ExecuteScalar(enumLogType.Local, enumCacheInstanceID.ZusLocal, 0, 14, "Utility", enumCacheScope.SharedUser, Nothing))
            LogFolderPath = CStr(CacheSQLQueryResult.ExecuteScalar(enumLogType.Local, enumCacheInstanceID.ZusLocal, 0, 13, "Utility", enumCacheScope.SharedPC, Nothing))
            DeleteLogOlderThanDays = 5

            ' These repeat the initializer values for email and SMS and set the event-log and
            ' log-file flags explicitly.
            NotifyUsingEmail = True
            NotifyUsingSMS = True
            NotifyUsingLogFile = False
            NotifyUsingEventLog = False
        End If
    End Sub
#End Region

#Region "ProcessArgType"
    Public ReadOnly Property ProcessArgType() As WrapperGlobalDef.enumProcessArgType Implements IWizardAction.ProcessArgType
        Get
            Return WrapperGlobalDef.enumProcessArgType.Notification
        End Get
    End Property
#End Region

#Region "Other Settings"

    ''' <summary>
    ''' Parses a "KEY:value;KEY:value;" string, as written by GetOtherSettings, into the matching
    ''' fields. Unknown keys are ignored, and fields with no pair in the string keep their current
    ''' values. Nothing and an empty string both skip parsing, because VB compares Nothing as equal
    ''' to "".
    ''' </summary>
    Public Sub SetOtherSettings(ByVal sOtherConfigSettings As String)
        'To populate some properties of Other Config Panel
        If (sOtherConfigSettings <> "") Then
            ' A trailing ";" leaves an empty last entry. That entry splits into a single part and
            ' is skipped by the length check below.
            Dim spitPName() As String = sOtherConfigSettings.Split(";")
            For Each sPName As String In spitPName
                ' Limiting the split to two parts keeps any further colons in the value, so
                ' "K:a:b" gives key "K" and value "a:b".
                Dim sPNameValuePair() As String = sPName.Split(":".ToCharArray, 2)
                Dim sPNameKey, sPNameValue As String
                ' A failed conversion, such as CInt on "abc", drops only that pair: the field
                ' keeps its old value and the loop moves on to the next pair.
                Try
                    If sPNameValuePair.Length >= 2 Then
                        sPNameKey = sPNameValuePair(0)
                        sPNameValue = sPNameValuePair(1)
                        ' Only the key is trimmed and upper-cased before matching; the value is
                        ' used untouched.
                        Select Case sPNameKey.ToUpper.Trim
                            Case XML_Param_Const.xpcMaxAlertsPerExecution
                                MaxAlertsPerExecution = CInt(sPNameValue)
                            Case XML_Param_Const.xpcTimeThresholdAlert
                                NotifyOnTimeThreshold = CBool(sPNameValue)
                            Case XML_Param_Const.xcpSMTPUseSSL
                                SMTPUseSSL = CBool(sPNameValue)
                            Case XML_Param_Const.xcpSMSPriorityMode
                                ' Converting an enum to String gives its numeric text, which is
                                ' what GetOtherSettings writes. A value equal to DELAYED's number
                                ' selects DELAYED, and any other text, even text that is not a
                                ' number, selects URGENT.
                                SendPriorityMode = CType(IIf(sPNameValue = CType(WrapperGlobalDef.enumSendPriority.DELAYED, String), WrapperGlobalDef.enumSendPriority.DELAYED, WrapperGlobalDef.enumSendPriority.URGENT), WrapperGlobalDef.enumSendPriority)
                            Case XML_Param_Const.xpcEmailType
                                ' The same rule applies here: only HTML's numeric text gives HTML,
                                ' and anything else gives TEXT.
                                EmailType = CType(IIf(sPNameValue = CType(WrapperGlobalDef.enumEmailType.HTML, String), WrapperGlobalDef.enumEmailType.HTML, WrapperGlobalDef.enumEmailType.TEXT), WrapperGlobalDef.enumEmailType)
                            Case XML_Param_Const.xcpSMTPPort
                                SMTPPort = CInt(sPNameValue)
                            Case XML_Param_Const.xpcSMTPUserName
                                SMTPUserName = sPNameValue
                            Case XML_Param_Const.xpcSMTPPwd
                                SMTPPassword = sPNameValue
                            Case XML_Param_Const.xpcMobileQueueAddress
                                SMSAddress = sPNameValue
                            Case XML_Param_Const.xcpErrorAlert
                                NotifyOnError = CBool(sPNameValue)
                            Case XML_Param_Const.xpcWarningAlert
                                NotifyOnWarning = CBool(sPNameValue)
                            Case XML_Param_Const.xpcSuccessAlert
                                NotifyOnSuccess = CBool(sPNameValue)
                            Case XML_Param_Const.xpcCompletionAlert
                                NotifyOnComplete = CBool(sPNameValue)
                            Case XML_Param_Const.xpcSMSMaxLength
                                SMSMaxLength = CInt(sPNameValue)
                            Case XML_Param_Const.xcpAlertToFilter
                                FilteredAlerts = sPNameValue
                            Case XML_Param_Const.xpcCCAddresses
                                ' The stored string uses the custom separator between addresses,
                                ' and this turns it back into commas. GetOtherSettings does the
                                ' reverse.
                                CCAddrress = sPNameValue.Replace(XML_Param_Const.xpcCustConfigSeparater, XML_Param_Const.xpcCommaSeperator)
                            Case XML_Param_Const.xpcBCCAddresses
                                BCCAddrress = sPNameValue.Replace(XML_Param_Const.xpcCustConfigSeparater, XML_Param_Const.xpcCommaSeperator)
                            Case XML_Param_Const.xcpEmailAlert
                                NotifyUsingEmail = CBool(sPNameValue)
                            Case XML_Param_Const.xcpSMSAlert
                                NotifyUsingSMS = CBool(sPNameValue)
                            Case XML_Param_Const.xcpEventLogAlert
                                NotifyUsingEventLog = CBool(sPNameValue)
                            Case XML_Param_Const.xcpLogFileAlert
                                NotifyUsingLogFile = CBool(sPNameValue)
                            Case XML_Param_Const.xpcLogFolderPath
                                LogFolderPath = sPNameValue
                            Case XML_Param_Const.xpcUseCustomEmailTemplate
                                UseCustomEmailTemplate = CBool(sPNameValue)
                            Case XML_Param_Const.xpcCustomTemplateFilePath
                                CustomEmailTemplateFilePath = sPNameValue
                            Case XML_Param_Const.xpcDeleteLogOlderThanDays
                                DeleteLogOlderThanDays = CInt(sPNameValue)
                        End Select
                    End If
                Catch ex As Exception

                End Try
            Next
        End If
    End Sub
    ''' <summary>
    ''' Writes the settings SetOtherSettings reads, as "KEY:value;KEY:value;". Enum values are
    ''' written as their numeric text and the address lists with the custom separator instead of
    ''' commas, the inverse of SetOtherSettings.
    ''' </summary>
    Public Function GetOtherSettings() As String
        ' Pairs are written in a fixed order, though SetOtherSettings accepts them in any order.
        Dim sb As New System.Text.StringBuilder
        ' Every value goes through CStr. Booleans become "True" or "False", which CBool reads
        ' back. A Nothing string appends nothing, so SMTPUserName = Nothing is written as "KEY:;"
        ' and read back as an empty string.
        Dim AddPair = Sub(sKey As String, oValue As Object) sb.Append(sKey).Append(":").Append(CStr(oValue)).Append(";")
        AddPair(XML_Param_Const.xpcMaxAlertsPerExecution, MaxAlertsPerExecution)
        AddPair(XML_Param_Const.xpcTimeThresholdAlert, NotifyOnTimeThreshold)
        AddPair(XML_Param_Const.xcpSMTPUseSSL, SMTPUseSSL)
        ' Written as an integer so that SetOtherSettings' comparison against the enum's numeric
        ' text can match.
        AddPair(XML_Param_Const.xcpSMSPriorityMode, CType(SendPriorityMode, Integer))
        AddPair(XML_Param_Const.xpcEmailType, CType(EmailType, Integer))
        AddPair(XML_Param_Const.xcpSMTPPort, SMTPPort)
        AddPair(XML_Param_Const.xpcSMTPUserName, SMTPUserName)
        AddPair(XML_Param_Const.xpcSMTPPwd, SMTPPassword)
        AddPair(XML_Param_Const.xpcMobileQueueAddress, SMSAddress)
        AddPair(XML_Param_Const.xcpErrorAlert, NotifyOnError)
        AddPair(XML_Param_Const.xpcWarningAlert, NotifyOnWarning)
        AddPair(XML_Param_Const.xpcSuccessAlert, NotifyOnSuccess)
        AddPair(XML_Param_Const.xpcCompletionAlert, NotifyOnComplete)
        AddPair(XML_Param_Const.xpcSMSMaxLength, SMSMaxLength)
        AddPair(XML_Param_Const.xcpAlertToFilter, FilteredAlerts)
        ' Concatenating with "" turns Nothing into an empty string before Replace is called on it.
        AddPair(XML_Param_Const.xpcCCAddresses, (CCAddrress & "").Replace(XML_Param_Const.xpcCommaSeperator, XML_Param_Const.xpcCustConfigSeparater))
        AddPair(XML_Param_Const.xpcBCCAddresses, (BCCAddrress & "").Replace(XML_Param_Const.xpcCommaSeperator, XML_Param_Const.xpcCustConfigSeparater))
        AddPair(XML_Param_Const.xcpEmailAlert, NotifyUsingEmail)
        AddPair(XML_Param_Const.xcpSMSAlert, NotifyUsingSMS)
        AddPair(XML_Param_Const.xcpEventLogAlert, NotifyUsingEventLog)
        AddPair(XML_Param_Const.xcpLogFileAlert, NotifyUsingLogFile)
        AddPair(XML_Param_Const.xpcLogFolderPath, LogFolderPath)
        AddPair(XML_Param_Const.xpcUseCustomEmailTemplate, UseCustomEmailTemplate)
        AddPair(XML_Param_Const.xpcCustomTemplateFilePath, CustomEmailTemplateFilePath)
        AddPair(XML_Param_Const.xpcDeleteLogOlderThanDays, DeleteLogOlderThanDays)
        ' The result ends with ";", and SetOtherSettings skips the empty entry this leaves.
        Return sb.ToString
    End Function

#End Region

#Region "ShowWelcomeScreen"
    Private m_bShowWelcomeScreen As Boolean = True
    Public Property ShowWelcomeScreen() As Boolean Implements IWizardAction.ShowWelcomeScreen
        Get
            Return m_bShowWelcomeScreen
        End Get
        Set(ByVal value As Boolean)
            m_bShowWelcomeScreen = value
        End Set
    End Property

#End Region

End Class
