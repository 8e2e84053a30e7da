''' <summary>
''' Keys of the notification framework's other settings, written by ArgNotification.GetOtherSettings
''' as "KEY:value;KEY:value" and read back by ArgNotification.SetOtherSettings, which upper-cases the
''' key it reads, so every key is upper case.
''' </summary>
Public Module XML_Param_Const
    Public Const xpcMaxAlertsPerExecution As String = "MAXALERTSPEREXECUTION"
    Public Const xpcTimeThresholdAlert As String = "TIMETHRESHOLDALERT"
    Public Const xcpSMTPUseSSL As String = "SMTPUSESSL"
    Public Const xcpSMSPriorityMode As String = "SMSPRIORITYMODE"
    Public Const xpcEmailType As String = "EMAILTYPE"
    Public Const xcpSMTPPort As String = "SMTPPORT"
    Public Const xpcSMTPUserName As String = "SMTPUSERNAME"
    Public Const xpcSMTPPwd As String = "SMTPPWD"
    Public Const xpcMobileQueueAddress As String = "MOBILEQUEUEADDRESS"
    Public Const xcpErrorAlert As String = "ERRORALERT"
    Public Const xpcWarningAlert As String = "WARNINGALERT"
    Public Const xpcSuccessAlert As String = "SUCCESSALERT"
    Public Const xpcCompletionAlert As String = "COMPLETIONALERT"
    Public Const xpcSMSMaxLength As String = "SMSMAXLENGTH"
    Public Const xcpAlertToFilter As String = "ALERTTOFILTER"
    Public Const xpcCCAddresses As String = "CCADDRESSES"
    Public Const xpcBCCAddresses As String = "BCCADDRESSES"
    Public Const xcpEmailAlert As String = "EMAILALERT"
    Public Const xcpSMSAlert As String = "SMSALERT"
    Public Const xcpEventLogAlert As String = "EVENTLOGALERT"
    Public Const xcpLogFileAlert As String = "LOGFILEALERT"
    Public Const xpcLogFolderPath As String = "LOGFOLDERPATH"
    Public Const xpcUseCustomEmailTemplate As String = "USECUSTOMEMAILTEMPLATE"
    Public Const xpcCustomTemplateFilePath As String = "CUSTOMTEMPLATEFILEPATH"
    Public Const xpcDeleteLogOlderThanDays As String = "DELETELOGOLDERTHANDAYS"
    ''' <summary>An address list is kept with this separator in the settings (";" separates the pairs), with commas elsewhere.</summary>
    Public Const xpcCustConfigSeparater As String = "|"
    Public Const xpcCommaSeperator As String = ","
End Module
