Option Strict On
Option Explicit On

Namespace My.Resources

    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("ZENMEFEN.SSISCommon100.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property Code_Script_Helper_CS() As String
            Get
                Return Resources.ResourceManager.GetString("Code_Script_Helper_CS", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property Code_Transform_CS() As String
            Get
                Return Resources.ResourceManager.GetString("Code_Transform_CS", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property Code_Transform_VB() As String
            Get
                Return Resources.ResourceManager.GetString("Code_Transform_VB", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property ScriptComponent_CS_1_ScriptMain() As String
            Get
                Return Resources.ResourceManager.GetString("ScriptComponent_CS_1_ScriptMain", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property ScriptComponent_CS_1_ScriptMain1() As String
            Get
                Return Resources.ResourceManager.GetString("ScriptComponent_CS_1_ScriptMain1", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property ScriptComponent_CS_2_Resources() As String
            Get
                Return Resources.ResourceManager.GetString("ScriptComponent_CS_2_Resources", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property ScriptComponent_CS_3_Settings_Designer() As String
            Get
                Return Resources.ResourceManager.GetString("ScriptComponent_CS_3_Settings_Designer", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property ScriptComponent_CS_4_Settings_Settings() As String
            Get
                Return Resources.ResourceManager.GetString("ScriptComponent_CS_4_Settings_Settings", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property ScriptComponent_CS_5_ProjectFile() As String
            Get
                Return Resources.ResourceManager.GetString("ScriptComponent_CS_5_ProjectFile", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property ScriptComponent_CS_6_Resource_Designer() As String
            Get
                Return Resources.ResourceManager.GetString("ScriptComponent_CS_6_Resource_Designer", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property ScriptComponent_CS_7_BufferWrapper() As String
            Get
                Return Resources.ResourceManager.GetString("ScriptComponent_CS_7_BufferWrapper", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property ScriptComponent_CS_8_AssemblyInfo() As String
            Get
                Return Resources.ResourceManager.GetString("ScriptComponent_CS_8_AssemblyInfo", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property ScriptComponent_CS_9_ComponentWrapper() As String
            Get
                Return Resources.ResourceManager.GetString("ScriptComponent_CS_9_ComponentWrapper", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property ScriptComponent_VB_1_Settings_Designer() As String
            Get
                Return Resources.ResourceManager.GetString("ScriptComponent_VB_1_Settings_Designer", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property ScriptComponent_VB_2_AssemblyInfo() As String
            Get
                Return Resources.ResourceManager.GetString("ScriptComponent_VB_2_AssemblyInfo", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property ScriptComponent_VB_3_ProjectFile() As String
            Get
                Return Resources.ResourceManager.GetString("ScriptComponent_VB_3_ProjectFile", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property ScriptComponent_VB_4_Settings_Settings() As String
            Get
                Return Resources.ResourceManager.GetString("ScriptComponent_VB_4_Settings_Settings", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property ScriptComponent_VB_5_BufferWrapper() As String
            Get
                Return Resources.ResourceManager.GetString("ScriptComponent_VB_5_BufferWrapper", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property ScriptComponent_VB_6_Resource_Designer() As String
            Get
                Return Resources.ResourceManager.GetString("ScriptComponent_VB_6_Resource_Designer", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property ScriptComponent_VB_7_ComponentWrapper() As String
            Get
                Return Resources.ResourceManager.GetString("ScriptComponent_VB_7_ComponentWrapper", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property ScriptComponent_VB_8_Resources() As String
            Get
                Return Resources.ResourceManager.GetString("ScriptComponent_VB_8_Resources", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property ScriptComponent_VB_9_ScriptMain() As String
            Get
                Return Resources.ResourceManager.GetString("ScriptComponent_VB_9_ScriptMain", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property ScriptComponentProject() As String
            Get
                Return Resources.ResourceManager.GetString("ScriptComponentProject", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property ScriptTask_VB_ProjectFile() As String
            Get
                Return Resources.ResourceManager.GetString("ScriptTask_VB_ProjectFile", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property ScriptTaskProject() As String
            Get
                Return Resources.ResourceManager.GetString("ScriptTaskProject", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property SSISOpsAudit_OnPreExecute_CS() As String
            Get
                Return Resources.ResourceManager.GetString("SSISOpsAudit_OnPreExecute_CS", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property SSISOpsAudit_OnPreExecute_VB() As String
            Get
                Return Resources.ResourceManager.GetString("SSISOpsAudit_OnPreExecute_VB", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property SSISOpsNotify_Common_CS() As String
            Get
                Return Resources.ResourceManager.GetString("SSISOpsNotify_Common_CS", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property SSISOpsNotify_Common_VB() As String
            Get
                Return Resources.ResourceManager.GetString("SSISOpsNotify_Common_VB", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property SSISOpsNotify_SendAlert_CS() As String
            Get
                Return Resources.ResourceManager.GetString("SSISOpsNotify_SendAlert_CS", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property SSISOpsNotify_SendAlert_VB() As String
            Get
                Return Resources.ResourceManager.GetString("SSISOpsNotify_SendAlert_VB", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property SSISOpsNotify_UpdateAlertList_CS() As String
            Get
                Return Resources.ResourceManager.GetString("SSISOpsNotify_UpdateAlertList_CS", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property SSISOpsNotify_UpdateAlertList_VB() As String
            Get
                Return Resources.ResourceManager.GetString("SSISOpsNotify_UpdateAlertList_VB", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
