Partial Public Module WrapperGlobalDef
    ''' <summary>
    ''' frmProviderConnectionInfo.RememberSettingOption returns the combo box SelectedIndex as this
    ''' type, so member order must match the order of the combo items.
    ''' </summary>
    Public Enum enumRememberSettingsOption
        'dialog will use the value for the current package opened
        SETTINGS_REMEMBER_PACKAGE = 0
        'dialog will act as if no value is saved in the protecton list
        SETTINGS_DONT_REMEMBER
        'dialog will use the value for current package opened unless it was used for the other package, too
        SETTINGS_REMEMBER_MIGRATION
    End Enum
End Module
