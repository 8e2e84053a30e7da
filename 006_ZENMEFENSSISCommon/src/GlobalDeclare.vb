Imports ZENMEFEN.Common

''' <summary>
''' Each notification variable name is ARG_CHECK, then NOTIFY_IDENTIFIER, then the setting name.
''' These are mutable fields, set once when the module initialises, not constants.
''' </summary>
Public Module GlobalDeclare
    Public SSISOPS_NF_VAR_SMTP_SERVERNAME As String = String.Concat(WrapperGlobalDef.SSISOPS_NF_ARG_CHECK, _
        WrapperGlobalDef.SSISOPS_NOTIFY_IDENTIFIER, _
        WrapperGlobalDef.SSISOPS_NF_SMTP_SERVERNAME)

    Public SSISOPS_NF_VAR_SMTP_TO As String = String.Concat(WrapperGlobalDef.SSISOPS_NF_ARG_CHECK, _
        WrapperGlobalDef.SSISOPS_NOTIFY_IDENTIFIER, _
        WrapperGlobalDef.SSISOPS_NF_SMTP_TO)

    Public SSISOPS_NF_VAR_SMTP_FROM As String = String.Concat(WrapperGlobalDef.SSISOPS_NF_ARG_CHECK, _
        WrapperGlobalDef.SSISOPS_NOTIFY_IDENTIFIER, _
        WrapperGlobalDef.SSISOPS_NF_SMTP_FROM)

    Public SSISOPS_NF_VAR_SMTP_RUNTIMESETTINGS As String = String.Concat(WrapperGlobalDef.SSISOPS_NF_ARG_CHECK, _
         WrapperGlobalDef.SSISOPS_NOTIFY_IDENTIFIER, _
         WrapperGlobalDef.SSISOPS_NF_SMTP_RUNTIMESETTINGS)

    Public SSISOPS_NF_VAR_SMTP_OTHERCONFIGSETTINGS As String = String.Concat(WrapperGlobalDef.SSISOPS_NF_ARG_CHECK, _
     WrapperGlobalDef.SSISOPS_NOTIFY_IDENTIFIER, _
     WrapperGlobalDef.SSISOPS_NF_SMTP_OTHERCONFIGSETTINGS)

    Public SSISOPS_NF_VAR_CHECK As String = String.Concat(WrapperGlobalDef.SSISOPS_NF_ARG_CHECK, _
         WrapperGlobalDef.SSISOPS_NOTIFY_IDENTIFIER, _
         WrapperGlobalDef.SSISOPS_NF_CHECK)

    ''' <summary>
    ''' This has no As clause, so the module-level field is typed Object, not String.
    ''' </summary>
    Public PREFIX_BESTPRACTICE = "PWCG-BP:"

    Public NOTIFICATION_FRAMEWORK_VERSION_LABEL As String = "NF.Framework.Version"

End Module
