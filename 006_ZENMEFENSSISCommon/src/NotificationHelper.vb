Imports ZENMEFEN.Common

''' <summary>
''' Both delimiters are the comma. Object names join the shared notification prefix with an
''' object-specific suffix.
''' </summary>
Public Module NotificationHelper
    Public NF_SMS_RECEPIENT_DEL As String = CStr(WrapperGlobalDef.GENERAL_DELIMITER_COMMA)
    Public NF_FILTERED_ALERTS_DEL As String = CStr(WrapperGlobalDef.GENERAL_DELIMITER_COMMA)
    Public NF_OBJ_UPDATEALERT As String = String.Concat(WrapperGlobalDef.SSISOPS_NF_OBJECT_PREFIX, _
        WrapperGlobalDef.SSISOPS_NF_OBJECT_NOTIFY_UPDATE_ALERT)

    Public NF_OBJ_SENDALERT As String = String.Concat(WrapperGlobalDef.SSISOPS_NF_OBJECT_PREFIX, WrapperGlobalDef.SSISOPS_NF_OBJECT_SEND_ALERT)

End Module
