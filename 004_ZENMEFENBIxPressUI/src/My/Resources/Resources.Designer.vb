Namespace My.Resources
  ''' <summary>
  '''  A strongly-typed resource class, for looking up localized strings, etc.
  ''' </summary>
  <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"),  _
   Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
   Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
  Friend Module Resources

    Private resourceMan As Global.System.Resources.ResourceManager

    Private resourceCulture As Global.System.Globalization.CultureInfo

    '<summary>
    '  Returns the cached ResourceManager instance used by this class.
    '</summary>
    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
      Get
        If Object.ReferenceEquals(resourceMan, Nothing) Then
          Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("ZENMEFEN.BIxPress.UI.Resources", GetType(Resources).Assembly)
          resourceMan = temp
        End If
        Return resourceMan
      End Get
    End Property

    '<summary>
    '  Overrides the current thread's CurrentUICulture property for all
    '  resource lookups using this strongly typed resource class.
    '</summary>
    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Friend Property Culture() As Global.System.Globalization.CultureInfo
      Get
        Return resourceCulture
      End Get
      Set
        resourceCulture = value
      End Set
    End Property

    '<summary>
    '  Looks up a localized string.
    '</summary>
    Friend ReadOnly Property ColorCodeCSS() As String
      Get
        Return ResourceManager.GetString("ColorCodeCSS", resourceCulture)
      End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Friend ReadOnly Property Connect() As System.Drawing.Bitmap
      Get
        Dim obj As Object = ResourceManager.GetObject("Connect", resourceCulture)
        Return CType(obj,System.Drawing.Bitmap)
      End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Friend ReadOnly Property csharp() As System.Drawing.Bitmap
      Get
        Dim obj As Object = ResourceManager.GetObject("csharp", resourceCulture)
        Return CType(obj,System.Drawing.Bitmap)
      End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Friend ReadOnly Property ico_left_to_right_arrow() As System.Drawing.Bitmap
      Get
        Dim obj As Object = ResourceManager.GetObject("ico_left_to_right_arrow", resourceCulture)
        Return CType(obj,System.Drawing.Bitmap)
      End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Friend ReadOnly Property ico_right_to_left_arrow() As System.Drawing.Bitmap
      Get
        Dim obj As Object = ResourceManager.GetObject("ico_right_to_left_arrow", resourceCulture)
        Return CType(obj,System.Drawing.Bitmap)
      End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Friend ReadOnly Property ico_stop() As System.Drawing.Bitmap
      Get
        Dim obj As Object = ResourceManager.GetObject("ico_stop", resourceCulture)
        Return CType(obj,System.Drawing.Bitmap)
      End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Friend ReadOnly Property img_action_stop() As System.Drawing.Bitmap
      Get
        Dim obj As Object = ResourceManager.GetObject("img_action_stop", resourceCulture)
        Return CType(obj,System.Drawing.Bitmap)
      End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Friend ReadOnly Property img_add_file16() As System.Drawing.Bitmap
      Get
        Dim obj As Object = ResourceManager.GetObject("img_add_file16", resourceCulture)
        Return CType(obj,System.Drawing.Bitmap)
      End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Friend ReadOnly Property img_auditing_side_banner_230x1024() As System.Drawing.Bitmap
      Get
        Dim obj As Object = ResourceManager.GetObject("img_auditing_side_banner_230x1024", resourceCulture)
        Return CType(obj,System.Drawing.Bitmap)
      End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Friend ReadOnly Property img_clearfilter() As System.Drawing.Bitmap
      Get
        Dim obj As Object = ResourceManager.GetObject("img_clearfilter", resourceCulture)
        Return CType(obj,System.Drawing.Bitmap)
      End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Friend ReadOnly Property img_copy() As System.Drawing.Bitmap
      Get
        Dim obj As Object = ResourceManager.GetObject("img_copy", resourceCulture)
        Return CType(obj,System.Drawing.Bitmap)
      End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Friend ReadOnly Property img_delete16() As System.Drawing.Bitmap
      Get
        Dim obj As Object = ResourceManager.GetObject("img_delete16", resourceCulture)
        Return CType(obj,System.Drawing.Bitmap)
      End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Friend ReadOnly Property img_deploy_side_banner_230x1024() As System.Drawing.Bitmap
      Get
        Dim obj As Object = ResourceManager.GetObject("img_deploy_side_banner_230x1024", resourceCulture)
        Return CType(obj,System.Drawing.Bitmap)
      End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Friend ReadOnly Property img_edit() As System.Drawing.Bitmap
      Get
        Dim obj As Object = ResourceManager.GetObject("img_edit", resourceCulture)
        Return CType(obj,System.Drawing.Bitmap)
      End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Friend ReadOnly Property img_filter() As System.Drawing.Bitmap
      Get
        Dim obj As Object = ResourceManager.GetObject("img_filter", resourceCulture)
        Return CType(obj,System.Drawing.Bitmap)
      End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Friend ReadOnly Property img_notification_side_banner_230x1024() As System.Drawing.Bitmap
      Get
        Dim obj As Object = ResourceManager.GetObject("img_notification_side_banner_230x1024", resourceCulture)
        Return CType(obj,System.Drawing.Bitmap)
      End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Friend ReadOnly Property img_open() As System.Drawing.Bitmap
      Get
        Dim obj As Object = ResourceManager.GetObject("img_open", resourceCulture)
        Return CType(obj,System.Drawing.Bitmap)
      End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Friend ReadOnly Property img_refresh() As System.Drawing.Bitmap
      Get
        Dim obj As Object = ResourceManager.GetObject("img_refresh", resourceCulture)
        Return CType(obj,System.Drawing.Bitmap)
      End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Friend ReadOnly Property img_save() As System.Drawing.Bitmap
      Get
        Dim obj As Object = ResourceManager.GetObject("img_save", resourceCulture)
        Return CType(obj,System.Drawing.Bitmap)
      End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Friend ReadOnly Property img_security() As System.Drawing.Bitmap
      Get
        Dim obj As Object = ResourceManager.GetObject("img_security", resourceCulture)
        Return CType(obj,System.Drawing.Bitmap)
      End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Friend ReadOnly Property img_small_error() As System.Drawing.Bitmap
      Get
        Dim obj As Object = ResourceManager.GetObject("img_small_error", resourceCulture)
        Return CType(obj,System.Drawing.Bitmap)
      End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Friend ReadOnly Property img_snippet_side_banner_230x1024() As System.Drawing.Bitmap
      Get
        Dim obj As Object = ResourceManager.GetObject("img_snippet_side_banner_230x1024", resourceCulture)
        Return CType(obj,System.Drawing.Bitmap)
      End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Friend ReadOnly Property img_start() As System.Drawing.Bitmap
      Get
        Dim obj As Object = ResourceManager.GetObject("img_start", resourceCulture)
        Return CType(obj,System.Drawing.Bitmap)
      End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Friend ReadOnly Property img_stop() As System.Drawing.Bitmap
      Get
        Dim obj As Object = ResourceManager.GetObject("img_stop", resourceCulture)
        Return CType(obj,System.Drawing.Bitmap)
      End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Friend ReadOnly Property img_validate_green() As System.Drawing.Bitmap
      Get
        Dim obj As Object = ResourceManager.GetObject("img_validate_green", resourceCulture)
        Return CType(obj,System.Drawing.Bitmap)
      End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Friend ReadOnly Property img_vs() As System.Drawing.Bitmap
      Get
        Dim obj As Object = ResourceManager.GetObject("img_vs", resourceCulture)
        Return CType(obj,System.Drawing.Bitmap)
      End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Friend ReadOnly Property img_wiztop_audit() As System.Drawing.Bitmap
      Get
        Dim obj As Object = ResourceManager.GetObject("img_wiztop_audit", resourceCulture)
        Return CType(obj,System.Drawing.Bitmap)
      End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Friend ReadOnly Property img_wiztop_deploy() As System.Drawing.Bitmap
      Get
        Dim obj As Object = ResourceManager.GetObject("img_wiztop_deploy", resourceCulture)
        Return CType(obj,System.Drawing.Bitmap)
      End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Friend ReadOnly Property img_wiztop_notify() As System.Drawing.Bitmap
      Get
        Dim obj As Object = ResourceManager.GetObject("img_wiztop_notify", resourceCulture)
        Return CType(obj,System.Drawing.Bitmap)
      End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Friend ReadOnly Property img_wiztop_snippet() As System.Drawing.Bitmap
      Get
        Dim obj As Object = ResourceManager.GetObject("img_wiztop_snippet", resourceCulture)
        Return CType(obj,System.Drawing.Bitmap)
      End Get
    End Property

    '<summary>
    '  Looks up a localized string.
    '</summary>
    Friend ReadOnly Property SMSProviderList() As String
      Get
        Return ResourceManager.GetString("SMSProviderList", resourceCulture)
      End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Friend ReadOnly Property topbanner3() As System.Drawing.Bitmap
      Get
        Dim obj As Object = ResourceManager.GetObject("topbanner3", resourceCulture)
        Return CType(obj,System.Drawing.Bitmap)
      End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Friend ReadOnly Property vb() As System.Drawing.Bitmap
      Get
        Dim obj As Object = ResourceManager.GetObject("vb", resourceCulture)
        Return CType(obj,System.Drawing.Bitmap)
      End Get
    End Property
    '<summary>
    '  Looks up a localized string.
    '</summary>
    Friend ReadOnly Property CON_QAServerMRUListEmptyItem() As String
      Get
        Return ResourceManager.GetString("CON_QAServerMRUListEmptyItem", resourceCulture)
      End Get
    End Property

    '<summary>
    '  Looks up a localized string.
    '</summary>
    Friend ReadOnly Property ERR_UPDATECHECK() As String
      Get
        Return ResourceManager.GetString("ERR_UPDATECHECK", resourceCulture)
      End Get
    End Property

    '<summary>
    '  Looks up a localized string.
    '</summary>
    Friend ReadOnly Property DTSAdminiDown() As String
      Get
        Return ResourceManager.GetString("DTSAdminiDown", resourceCulture)
      End Get
    End Property

    '<summary>
    '  Looks up a localized string.
    '</summary>
    Friend ReadOnly Property PW_BIxPress_Update_SettingsManagement() As String
      Get
        Return ResourceManager.GetString("PW_BIxPress_Update_SettingsManagement", resourceCulture)
      End Get
    End Property

    '<summary>
    '  Looks up a localized string.
    '</summary>
    Friend ReadOnly Property PW_BIxPress_SSISEngine_TransferSSIS() As String
      Get
        Return ResourceManager.GetString("PW_BIxPress_SSISEngine_TransferSSIS", resourceCulture)
      End Get
    End Property

    '<summary>
    '  Hidden text: blank placeholder.
    '</summary>
    Friend ReadOnly Property PW_BIxPress_SSISConnection_CredentialsLogin() As String
      Get
        Return String.Empty
      End Get
    End Property

    '<summary>
    '  Hidden text: blank placeholder.
    '</summary>
    Friend ReadOnly Property PW_BIxPress_UI_55() As String
      Get
        Return String.Empty
      End Get
    End Property

    '<summary>
    '  Looks up a localized string.
    '</summary>
    Friend ReadOnly Property Entered_at() As String
      Get
        Return ResourceManager.GetString("Entered_at", resourceCulture)
      End Get
    End Property

    '<summary>
    '  Looks up a localized string.
    '</summary>
    Friend ReadOnly Property Error_() As String
      Get
        Return ResourceManager.GetString("Error_", resourceCulture)
      End Get
    End Property

    '<summary>
    '  Hidden text: blank placeholder.
    '</summary>
    Friend ReadOnly Property k9() As String
      Get
        Return String.Empty
      End Get
    End Property

    '<summary>
    '  Looks up a localized string.
    '</summary>
    Friend ReadOnly Property frm_deployment_wizard_Log_TXT() As String
      Get
        Return ResourceManager.GetString("frm_deployment_wizard_Log_TXT", resourceCulture)
      End Get
    End Property

    '<summary>
    '  Looks up a localized string.
    '</summary>
    Friend ReadOnly Property frmSSISPackageExplorer_txt_Wait_Rcvd_WMIOutputString_ProcessStart() As String
      Get
        Return ResourceManager.GetString("frmSSISPackageExplorer_txt_Wait_Rcvd_WMIOutputString_ProcessStart", resourceCulture)
      End Get
    End Property

    '<summary>
    '  Looks up a localized string.
    '</summary>
    Friend ReadOnly Property DeploymentFrameworkWizard_txt() As String
      Get
        Return ResourceManager.GetString("DeploymentFrameworkWizard_txt", resourceCulture)
      End Get
    End Property

    '<summary>
    '  Looks up a localized string.
    '</summary>
    Friend ReadOnly Property DeploymentFrameworkWizard_txt_Deployment_Target_Explorer() As String
      Get
        Return ResourceManager.GetString("DeploymentFrameworkWizard_txt_Deployment_Target_Explorer", resourceCulture)
      End Get
    End Property

    '<summary>
    '  Looks up a localized string.
    '</summary>
    Friend ReadOnly Property DeploymentFrameworkWizard_txt_Encrypt_sensitive_data() As String
      Get
        Return ResourceManager.GetString("DeploymentFrameworkWizard_txt_Encrypt_sensitive_data", resourceCulture)
      End Get
    End Property

    '<summary>
    '  Looks up a localized string.
    '</summary>
    Friend ReadOnly Property DeploymentFrameworkWizard_txt_Error_displaying() As String
      Get
        Return ResourceManager.GetString("DeploymentFrameworkWizard_txt_Error_displaying", resourceCulture)
      End Get
    End Property

    '<summary>
    '  Looks up a localized string.
    '</summary>
    Friend ReadOnly Property DeploymentFrameworkWizard_txt_Error_reading() As String
      Get
        Return ResourceManager.GetString("DeploymentFrameworkWizard_txt_Error_reading", resourceCulture)
      End Get
    End Property

    '<summary>
    '  Looks up a localized string.
    '</summary>
    Friend ReadOnly Property DeploymentFrameworkWizard_txt_Error_setting() As String
      Get
        Return ResourceManager.GetString("DeploymentFrameworkWizard_txt_Error_setting", resourceCulture)
      End Get
    End Property

    '<summary>
    '  Looks up a localized string.
    '</summary>
    Friend ReadOnly Property DeploymentFrameworkWizard_txt_Failed_to_Setting() As String
      Get
        Return ResourceManager.GetString("DeploymentFrameworkWizard_txt_Failed_to_Setting", resourceCulture)
      End Get
    End Property

    '<summary>
    '  Looks up a localized string.
    '</summary>
    Friend ReadOnly Property DeploymentFrameworkWizard_txt_Loading_package() As String
      Get
        Return ResourceManager.GetString("DeploymentFrameworkWizard_txt_Loading_package", resourceCulture)
      End Get
    End Property

    '<summary>
    '  Looks up a localized string.
    '</summary>
    Friend ReadOnly Property DeploymentFrameworkWizard_txt_Select_SSIS_package() As String
      Get
        Return ResourceManager.GetString("DeploymentFrameworkWizard_txt_Select_SSIS_package", resourceCulture)
      End Get
    End Property

    '<summary>
    '  Looks up a localized string.
    '</summary>
    Friend ReadOnly Property DeploymentFrameworkWizard_txt_Select_a_folder() As String
      Get
        Return ResourceManager.GetString("DeploymentFrameworkWizard_txt_Select_a_folder", resourceCulture)
      End Get
    End Property

    '<summary>
    '  Looks up a localized string.
    '</summary>
    Friend ReadOnly Property CommonFont() As String
      Get
        Return ResourceManager.GetString("CommonFont", resourceCulture)
      End Get
    End Property

    '<summary>
    '  Looks up a localized string.
    '</summary>
    Friend ReadOnly Property Msgbox_Tag() As String
      Get
        Return ResourceManager.GetString("Msgbox_Tag", resourceCulture)
      End Get
    End Property

    '<summary>
    '  Looks up a localized string.
    '</summary>
    Friend ReadOnly Property str_SSISVariableType() As String
      Get
        Return ResourceManager.GetString("str_SSISVariableType", resourceCulture)
      End Get
    End Property

    '<summary>
    '  Looks up a localized string.
    '</summary>
    Friend ReadOnly Property str_SSISVariableWithUser() As String
      Get
        Return ResourceManager.GetString("str_SSISVariableWithUser", resourceCulture)
      End Get
    End Property

    '<summary>
    '  Looks up a localized string.
    '</summary>
    Friend ReadOnly Property global_title_reporttools() As String
      Get
        Return ResourceManager.GetString("global_title_reporttools", resourceCulture)
      End Get
    End Property

    '<summary>
    '  Looks up a localized string.
    '</summary>
    Friend ReadOnly Property wizard_page_infotext() As String
      Get
        Return ResourceManager.GetString("wizard_page_infotext", resourceCulture)
      End Get
    End Property

    '<summary>
    '  Looks up a localized string.
    '</summary>
    Friend ReadOnly Property wizard_page_common_log_item_processing() As String
      Get
        Return ResourceManager.GetString("wizard_page_common_log_item_processing", resourceCulture)
      End Get
    End Property

    '<summary>
    '  Looks up a localized string.
    '</summary>
    Friend ReadOnly Property biPress_SSIS2005_component() As String
      Get
        Return ResourceManager.GetString("biPress_SSIS2005_component", resourceCulture)
      End Get
    End Property

    '<summary>
    '  Looks up a localized string.
    '</summary>
    Friend ReadOnly Property biPress_SSIS2005_method() As String
      Get
        Return ResourceManager.GetString("biPress_SSIS2005_method", resourceCulture)
      End Get
    End Property

    '<summary>
    '  Looks up a localized string.
    '</summary>
    Friend ReadOnly Property biPress_SSIS2008_component() As String
      Get
        Return ResourceManager.GetString("biPress_SSIS2008_component", resourceCulture)
      End Get
    End Property

    '<summary>
    '  Looks up a localized string.
    '</summary>
    Friend ReadOnly Property biPress_SSIS2008_method() As String
      Get
        Return ResourceManager.GetString("biPress_SSIS2008_method", resourceCulture)
      End Get
    End Property

    '<summary>
    '  Looks up a localized string.
    '</summary>
    Friend ReadOnly Property CaptionMessageBox() As String
      Get
        Return ResourceManager.GetString("CaptionMessageBox", resourceCulture)
      End Get
    End Property

    '<summary>
    '  Looks up a localized string.
    '</summary>
    Friend ReadOnly Property ColorCodeHTML_File() As String
      Get
        Return ResourceManager.GetString("ColorCodeHTML_File", resourceCulture)
      End Get
    End Property

    '<summary>
    '  Looks up a localized string.
    '</summary>
    Friend ReadOnly Property ColorCodeRegExFILE() As String
      Get
        Return ResourceManager.GetString("ColorCodeRegExFILE", resourceCulture)
      End Get
    End Property

    '<summary>
    '  Hidden text: blank placeholder.
    '</summary>
    Friend ReadOnly Property ColorCodeDefinitionFILELbl1() As String
      Get
        Return String.Empty
      End Get
    End Property

    '<summary>
    '  Looks up a localized string.
    '</summary>
    Friend ReadOnly Property UnsavedChanges() As String
      Get
        Return ResourceManager.GetString("UnsavedChanges", resourceCulture)
      End Get
    End Property

    '<summary>
    '  Looks up a localized string.
    '</summary>
    Friend ReadOnly Property UnsavedChangesQuery() As String
      Get
        Return ResourceManager.GetString("UnsavedChangesQuery", resourceCulture)
      End Get
    End Property

    '<summary>
    '  Hidden text: blank placeholder.
    '</summary>
    Friend ReadOnly Property SQLMessageText1() As String
      Get
        Return String.Empty
      End Get
    End Property

    '<summary>
    '  Hidden text: blank placeholder.
    '</summary>
    Friend ReadOnly Property SQLMessageText2() As String
      Get
        Return String.Empty
      End Get
    End Property

    '<summary>
    '  Looks up a localized string.
    '</summary>
    Friend ReadOnly Property BindingSourceDataError() As String
      Get
        Return ResourceManager.GetString("BindingSourceDataError", resourceCulture)
      End Get
    End Property

    '<summary>
    '  Looks up a localized string.
    '</summary>
    Friend ReadOnly Property UnhandledExceptionOccured() As String
      Get
        Return ResourceManager.GetString("UnhandledExceptionOccured", resourceCulture)
      End Get
    End Property

    '<summary>
    '  Looks up a localized string.
    '</summary>
    Friend ReadOnly Property ExceptionContinueQuery() As String
      Get
        Return ResourceManager.GetString("ExceptionContinueQuery", resourceCulture)
      End Get
    End Property

    '<summary>
    '  Looks up a localized string.
    '</summary>
    Friend ReadOnly Property AlertWarningsQuery() As String
      Get
        Return ResourceManager.GetString("AlertWarningsQuery", resourceCulture)
      End Get
    End Property

    '<summary>
    '  Hidden text: blank placeholder.
    '</summary>
    Friend ReadOnly Property globStr9() As String
      Get
        Return String.Empty
      End Get
    End Property

    '<summary>
    '  Hidden text: blank placeholder.
    '</summary>
    Friend ReadOnly Property globStr10() As String
      Get
        Return String.Empty
      End Get
    End Property

    '<summary>
    '  Hidden text: blank placeholder.
    '</summary>
    Friend ReadOnly Property globStr100() As String
      Get
        Return String.Empty
      End Get
    End Property

    '<summary>
    '  Hidden text: blank placeholder.
    '</summary>
    Friend ReadOnly Property globstr11() As String
      Get
        Return String.Empty
      End Get
    End Property

    '<summary>
    '  Hidden text: blank placeholder.
    '</summary>
    Friend ReadOnly Property Globstr2() As String
      Get
        Return String.Empty
      End Get
    End Property

    '<summary>
    '  Hidden text: blank placeholder.
    '</summary>
    Friend ReadOnly Property Globstr30() As String
      Get
        Return String.Empty
      End Get
    End Property

    '<summary>
    '  Hidden text: blank placeholder.
    '</summary>
    Friend ReadOnly Property DbConnection1() As String
      Get
        Return String.Empty
      End Get
    End Property

    '<summary>
    '  Hidden text: blank placeholder.
    '</summary>
    Friend ReadOnly Property Label1() As String
      Get
        Return String.Empty
      End Get
    End Property

    '<summary>
    '  Hidden text: blank placeholder.
    '</summary>
    Friend ReadOnly Property BindingNavigator1() As String
      Get
        Return String.Empty
      End Get
    End Property

    '<summary>
    '  Hidden text: blank placeholder.
    '</summary>
    Friend ReadOnly Property BindingNavigatorSeparator1() As String
      Get
        Return String.Empty
      End Get
    End Property

    '<summary>
    '  Hidden text: blank placeholder.
    '</summary>
    Friend ReadOnly Property BindingNavigatorSeparator2() As String
      Get
        Return String.Empty
      End Get
    End Property

    '<summary>
    '  Hidden text: blank placeholder.
    '</summary>
    Friend ReadOnly Property DataGridViewTextBoxColumn1() As String
      Get
        Return String.Empty
      End Get
    End Property

    '<summary>
    '  Hidden text: blank placeholder.
    '</summary>
    Friend ReadOnly Property DataGridViewTextBoxColumn2() As String
      Get
        Return String.Empty
      End Get
    End Property

    '<summary>
    '  Hidden text: blank placeholder.
    '</summary>
    Friend ReadOnly Property DataGridViewTextBoxColumn3() As String
      Get
        Return String.Empty
      End Get
    End Property

    '<summary>
    '  Hidden text: blank placeholder.
    '</summary>
    Friend ReadOnly Property DataGridViewTextBoxColumn4() As String
      Get
        Return String.Empty
      End Get
    End Property

    '<summary>
    '  Hidden text: blank placeholder.
    '</summary>
    Friend ReadOnly Property DataGridViewTextBoxColumn5() As String
      Get
        Return String.Empty
      End Get
    End Property

    '<summary>
    '  Looks up a localized string.
    '</summary>
    Friend ReadOnly Property AddNewItem() As String
      Get
        Return ResourceManager.GetString("AddNewItem", resourceCulture)
      End Get
    End Property

    '<summary>
    '  Looks up a localized string.
    '</summary>
    Friend ReadOnly Property SplitItemsLabel() As String
      Get
        Return ResourceManager.GetString("SplitItemsLabel", resourceCulture)
      End Get
    End Property

    '<summary>
    '  Looks up a localized string.
    '</summary>
    Friend ReadOnly Property TotalItemsLabel() As String
      Get
        Return ResourceManager.GetString("TotalItemsLabel", resourceCulture)
      End Get
    End Property

    '<summary>
    '  Looks up a localized string.
    '</summary>
    Friend ReadOnly Property DeleteCurrentItem() As String
      Get
        Return ResourceManager.GetString("DeleteCurrentItem", resourceCulture)
      End Get
    End Property

    '<summary>
    '  Looks up a localized string.
    '</summary>
    Friend ReadOnly Property MoveFirstItem() As String
      Get
        Return ResourceManager.GetString("MoveFirstItem", resourceCulture)
      End Get
    End Property

    '<summary>
    '  Looks up a localized string.
    '</summary>
    Friend ReadOnly Property MovePreviousItem() As String
      Get
        Return ResourceManager.GetString("MovePreviousItem", resourceCulture)
      End Get
    End Property

    '<summary>
    '  Looks up a localized string.
    '</summary>
    Friend ReadOnly Property MoveNextItem() As String
      Get
        Return ResourceManager.GetString("MoveNextItem", resourceCulture)
      End Get
    End Property

    '<summary>
    '  Looks up a localized string.
    '</summary>
    Friend ReadOnly Property MoveLastItem() As String
      Get
        Return ResourceManager.GetString("MoveLastItem", resourceCulture)
      End Get
    End Property

    '<summary>
    '  Looks up a localized string.
    '</summary>
    Friend ReadOnly Property CurrentPosition() As String
      Get
        Return ResourceManager.GetString("CurrentPosition", resourceCulture)
      End Get
    End Property

    '<summary>
    '  Looks up a localized string.
    '</summary>
    Friend ReadOnly Property CurrentPositionAccessible() As String
      Get
        Return ResourceManager.GetString("CurrentPositionAccessible", resourceCulture)
      End Get
    End Property

    '<summary>
    '  Looks up a localized string.
    '</summary>
    Friend ReadOnly Property CurrentPositionTooltip() As String
      Get
        Return ResourceManager.GetString("CurrentPositionTooltip", resourceCulture)
      End Get
    End Property

    '<summary>
    '  Looks up a localized string.
    '</summary>
    Friend ReadOnly Property SaveData() As String
      Get
        Return ResourceManager.GetString("SaveData", resourceCulture)
      End Get
    End Property

    '<summary>
    '  Looks up a localized string.
    '</summary>
    Friend ReadOnly Property SSISOpsAlertName() As String
      Get
        Return ResourceManager.GetString("SSISOpsAlertName", resourceCulture)
      End Get
    End Property

    '<summary>
    '  Looks up a localized string.
    '</summary>
    Friend ReadOnly Property FilterAlertOn() As String
      Get
        Return ResourceManager.GetString("FilterAlertOn", resourceCulture)
      End Get
    End Property

    '<summary>
    '  Looks up a localized string.
    '</summary>
    Friend ReadOnly Property FilterAlertValue() As String
      Get
        Return ResourceManager.GetString("FilterAlertValue", resourceCulture)
      End Get
    End Property

    '<summary>
    '  Looks up a localized string.
    '</summary>
    Friend ReadOnly Property AlertCondition() As String
      Get
        Return ResourceManager.GetString("AlertCondition", resourceCulture)
      End Get
    End Property

    '<summary>
    '  Looks up a localized string.
    '</summary>
    Friend ReadOnly Property FilterText() As String
      Get
        Return ResourceManager.GetString("FilterText", resourceCulture)
      End Get
    End Property

    '<summary>
    '  Looks up a localized string.
    '</summary>
    Friend ReadOnly Property AlertMessageText() As String
      Get
        Return ResourceManager.GetString("AlertMessageText", resourceCulture)
      End Get
    End Property

    '<summary>
    '  Looks up a localized string.
    '</summary>
    Friend ReadOnly Property SSISPackageAlertList() As String
      Get
        Return ResourceManager.GetString("SSISPackageAlertList", resourceCulture)
      End Get
    End Property

    '<summary>
    '  Looks up a localized string.
    '</summary>
    Friend ReadOnly Property SSISPackageAlertListBindingNavigator() As String
      Get
        Return ResourceManager.GetString("SSISPackageAlertListBindingNavigator", resourceCulture)
      End Get
    End Property

    '<summary>
    '  Looks up a localized string.
    '</summary>
    Friend ReadOnly Property SSISPackageAlertListBindingNavigatorSaveItem() As String
      Get
        Return ResourceManager.GetString("SSISPackageAlertListBindingNavigatorSaveItem", resourceCulture)
      End Get
    End Property

    '<summary>
    '  Looks up a localized string.
    '</summary>
    Friend ReadOnly Property SSISPackageAlertListDataGridView() As String
      Get
        Return ResourceManager.GetString("SSISPackageAlertListDataGridView", resourceCulture)
      End Get
    End Property

    '<summary>
    '  Looks up a localized string.
    '</summary>
    Friend ReadOnly Property BindingNavigatorAddNewItem() As String
      Get
        Return ResourceManager.GetString("BindingNavigatorAddNewItem", resourceCulture)
      End Get
    End Property

    '<summary>
    '  Looks up a localized string.
    '</summary>
    Friend ReadOnly Property BindingNavigatorCountItem() As String
      Get
        Return ResourceManager.GetString("BindingNavigatorCountItem", resourceCulture)
      End Get
    End Property

    '<summary>
    '  Looks up a localized string.
    '</summary>
    Friend ReadOnly Property BindingNavigatorDeleteItem() As String
      Get
        Return ResourceManager.GetString("BindingNavigatorDeleteItem", resourceCulture)
      End Get
    End Property

    '<summary>
    '  Looks up a localized string.
    '</summary>
    Friend ReadOnly Property BindingNavigatorMoveFirstItem() As String
      Get
        Return ResourceManager.GetString("BindingNavigatorMoveFirstItem", resourceCulture)
      End Get
    End Property

    '<summary>
    '  Looks up a localized string.
    '</summary>
    Friend ReadOnly Property BindingNavigatorMovePreviousItem() As String
      Get
        Return ResourceManager.GetString("BindingNavigatorMovePreviousItem", resourceCulture)
      End Get
    End Property

    '<summary>
    '  Looks up a localized string.
    '</summary>
    Friend ReadOnly Property BindingNavigatorSeparator() As String
      Get
        Return ResourceManager.GetString("BindingNavigatorSeparator", resourceCulture)
      End Get
    End Property

    '<summary>
    '  Looks up a localized string.
    '</summary>
    Friend ReadOnly Property BindingNavigatorPositionItem() As String
      Get
        Return ResourceManager.GetString("BindingNavigatorPositionItem", resourceCulture)
      End Get
    End Property

    '<summary>
    '  Looks up a localized string.
    '</summary>
    Friend ReadOnly Property BindingNavigatorMoveNextItem() As String
      Get
        Return ResourceManager.GetString("BindingNavigatorMoveNextItem", resourceCulture)
      End Get
    End Property

    '<summary>
    '  Looks up a localized string.
    '</summary>
    Friend ReadOnly Property BindingNavigatorMoveLastItem() As String
      Get
        Return ResourceManager.GetString("BindingNavigatorMoveLastItem", resourceCulture)
      End Get
    End Property

    '<summary>
    '  Looks up a localized string.
    '</summary>
    Friend ReadOnly Property frmWarningEditor() As String
      Get
        Return ResourceManager.GetString("frmWarningEditor", resourceCulture)
      End Get
    End Property

    '<summary>
    '  Looks up a localized string.
    '</summary>
    Friend ReadOnly Property cmdConnect() As String
      Get
        Return ResourceManager.GetString("cmdConnect", resourceCulture)
      End Get
    End Property

    '<summary>
    '  Looks up a localized string.
    '</summary>
    Friend ReadOnly Property ConnectCaption() As String
      Get
        Return ResourceManager.GetString("ConnectCaption", resourceCulture)
      End Get
    End Property

    '<summary>
    '  Looks up a localized string.
    '</summary>
    Friend ReadOnly Property OK() As String
      Get
        Return ResourceManager.GetString("OK", resourceCulture)
      End Get
    End Property

    '<summary>
    '  Looks up a localized string.
    '</summary>
    Friend ReadOnly Property OK_Button() As String
      Get
        Return ResourceManager.GetString("OK_Button", resourceCulture)
      End Get
    End Property

    '<summary>
    '  Looks up a localized string.
    '</summary>
    Friend ReadOnly Property Cancel_Button() As String
      Get
        Return ResourceManager.GetString("Cancel_Button", resourceCulture)
      End Get
    End Property

    '<summary>
    '  Looks up a localized string.
    '</summary>
    Friend ReadOnly Property WarningFilters() As String
      Get
        Return ResourceManager.GetString("WarningFilters", resourceCulture)
      End Get
    End Property

    '<summary>
    '  Looks up a localized string.
    '</summary>
    Friend ReadOnly Property dtsxFilter() As String
      Get
        Return ResourceManager.GetString("dtsxFilter", resourceCulture)
      End Get
    End Property

    '<summary>
    '  Looks up a localized string.
    '</summary>
    Friend ReadOnly Property slnFilter() As String
      Get
        Return ResourceManager.GetString("slnFilter", resourceCulture)
      End Get
    End Property

    '<summary>
    '  Looks up a localized string.
    '</summary>
    Friend ReadOnly Property RecentMSDBPath() As String
      Get
        Return ResourceManager.GetString("RecentMSDBPath", resourceCulture)
      End Get
    End Property

    '<summary>
    '  Looks up a localized string.
    '</summary>
    Friend ReadOnly Property RecentSSISStorePath() As String
      Get
        Return ResourceManager.GetString("RecentSSISStorePath", resourceCulture)
      End Get
    End Property

    '<summary>
    '  Looks up a localized string.
    '</summary>
    Friend ReadOnly Property WarningFilterHelp() As String
      Get
        Return ResourceManager.GetString("WarningFilterHelp", resourceCulture)
      End Get
    End Property

    '<summary>
    '  Looks up a localized string.
    '</summary>
    Friend ReadOnly Property AddButtonImage() As String
      Get
        Return ResourceManager.GetString("AddButtonImage", resourceCulture)
      End Get
    End Property

    '<summary>
    '  Looks up a localized string.
    '</summary>
    Friend ReadOnly Property DeleteButtonImage() As String
      Get
        Return ResourceManager.GetString("DeleteButtonImage", resourceCulture)
      End Get
    End Property

    '<summary>
    '  Looks up a localized string.
    '</summary>
    Friend ReadOnly Property AltFirstButtonImage() As String
      Get
        Return ResourceManager.GetString("AltFirstButtonImage", resourceCulture)
      End Get
    End Property

    '<summary>
    '  Looks up a localized string.
    '</summary>
    Friend ReadOnly Property AltPrevButtonImage() As String
      Get
        Return ResourceManager.GetString("AltPrevButtonImage", resourceCulture)
      End Get
    End Property

    '<summary>
    '  Looks up a localized string.
    '</summary>
    Friend ReadOnly Property AltNextButtonImage() As String
      Get
        Return ResourceManager.GetString("AltNextButtonImage", resourceCulture)
      End Get
    End Property

    '<summary>
    '  Looks up a localized string.
    '</summary>
    Friend ReadOnly Property AltLastButtonImage() As String
      Get
        Return ResourceManager.GetString("AltLastButtonImage", resourceCulture)
      End Get
    End Property

    '<summary>
    '  Looks up a localized string.
    '</summary>
    Friend ReadOnly Property BIxPressIcon() As String
      Get
        Return ResourceManager.GetString("BIxPressIcon", resourceCulture)
      End Get
    End Property

    '<summary>
    '  Looks up a localized string.
    '</summary>
    Friend ReadOnly Property SaveItem() As String
      Get
        Return ResourceManager.GetString("SaveItem", resourceCulture)
      End Get
    End Property

  End Module
End Namespace
