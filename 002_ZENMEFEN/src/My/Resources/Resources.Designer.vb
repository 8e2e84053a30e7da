Option Strict On
Option Explicit On

Imports System

Namespace My.Resources

    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("ZENMEFEN.BIxPress.BIDSAddIn100.Resources", GetType(Resources).Assembly)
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
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property BIxCommandCommonHelp() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("BIxCommandCommonHelp", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property BIxCommandCommonOptions() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("BIxCommandCommonOptions", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property BIxCommandSSISAuditingAdd() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("BIxCommandSSISAuditingAdd", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property BIxCommandSSISAuditingAdd_Desc() As String
            Get
                Return ResourceManager.GetString("BIxCommandSSISAuditingAdd_Desc", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property BIxCommandSSISAuditingRemove() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("BIxCommandSSISAuditingRemove", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property BIxCommandSSISAuditingRemove_Desc() As String
            Get
                Return ResourceManager.GetString("BIxCommandSSISAuditingRemove_Desc", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property BIxCommandSSISAuditingViewReports() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("BIxCommandSSISAuditingViewReports", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property BIxCommandSSISAuditingViewReports_Desc() As String
            Get
                Return ResourceManager.GetString("BIxCommandSSISAuditingViewReports_Desc", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property BIxCommandSSISDeployment() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("BIxCommandSSISDeployment", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property BIxCommandSSISNotificationAdd() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("BIxCommandSSISNotificationAdd", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property BIxCommandSSISNotificationRemove() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("BIxCommandSSISNotificationRemove", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property BIxCommandSSISResetGUID() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("BIxCommandSSISResetGUID", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property BIxCommandSSISSnippetAdd() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("BIxCommandSSISSnippetAdd", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property BIxCommandSSISSortProject() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("BIxCommandSSISSortProject", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property BIxCommandSSISValidation() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("BIxCommandSSISValidation", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property BIxCommandSSISValidation_Failed() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("BIxCommandSSISValidation_Failed", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property BIxCommandSSISVariableTools() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("BIxCommandSSISVariableTools", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property DEFAULT_PROFILE_NAME() As String
            Get
                Return ResourceManager.GetString("DEFAULT_PROFILE_NAME", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property FILE_XML_EXTENSION() As String
            Get
                Return ResourceManager.GetString("FILE_XML_EXTENSION", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property IDS_NEW_PROFILE_NAME_INPUT_DEFAULT_VALUE() As String
            Get
                Return ResourceManager.GetString("IDS_NEW_PROFILE_NAME_INPUT_DEFAULT_VALUE", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property IDS_NEW_PROFILE_NAME_INPUT_PROMPT() As String
            Get
                Return ResourceManager.GetString("IDS_NEW_PROFILE_NAME_INPUT_PROMPT", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property IDS_NEW_PROFILE_NAME_INPUT_TITLE() As String
            Get
                Return ResourceManager.GetString("IDS_NEW_PROFILE_NAME_INPUT_TITLE", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property IDS_NOT_ALLOWED_TO_DELETE_DEFAULT_PROFILE() As String
            Get
                Return ResourceManager.GetString("IDS_NOT_ALLOWED_TO_DELETE_DEFAULT_PROFILE", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property IDS_OBJECT_PROMPT() As String
            Get
                Return ResourceManager.GetString("IDS_OBJECT_PROMPT", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property IDS_PONT_CONFIRM_TO_DELETE_PROFILE() As String
            Get
                Return ResourceManager.GetString("IDS_PONT_CONFIRM_TO_DELETE_PROFILE", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property IDS_PONT_CONFIRM_TO_DELETE_PROFILE_TITLE() As String
            Get
                Return ResourceManager.GetString("IDS_PONT_CONFIRM_TO_DELETE_PROFILE_TITLE", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property IDS_VISTA_RELAUNCH_HEADER() As String
            Get
                Return ResourceManager.GetString("IDS_VISTA_RELAUNCH_HEADER", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property IDS_VISTA_RELAUNCH_PORMPT() As String
            Get
                Return ResourceManager.GetString("IDS_VISTA_RELAUNCH_PORMPT", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property PeriodText() As String
            Get
                Return ResourceManager.GetString("PeriodText", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
