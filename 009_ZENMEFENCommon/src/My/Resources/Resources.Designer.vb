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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("ab.Θ", GetType(Resources).Assembly)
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
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property
        
        '''<summary>
        '''  Looks up the localized copyright notice.
        '''</summary>
        Friend ReadOnly Property CopyRightsNotice() As String
            Get
                Return ResourceManager.GetString("CopyRightsNotice", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up the localized script that creates the alerts list table.
        '''</summary>
        Friend ReadOnly Property SSISAlertsList() As String
            Get
                Return ResourceManager.GetString("SSISAlertsList", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up the localized script that synchronizes the framework objects.
        '''</summary>
        Friend ReadOnly Property SSISOpsFrameworkSync_Sql() As String
            Get
                Return ResourceManager.GetString("SSISOpsFrameworkSync_Sql", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up the localized script that checks an object definition.
        '''</summary>
        Friend ReadOnly Property SSISOpsObjectCheck_Sql() As String
            Get
                Return ResourceManager.GetString("SSISOpsObjectCheck_Sql", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up the localized script that records an object definition.
        '''</summary>
        Friend ReadOnly Property SSISOpsObjectCreate_Sql() As String
            Get
                Return ResourceManager.GetString("SSISOpsObjectCreate_Sql", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up the Cancel button text.
        '''</summary>
        Friend ReadOnly Property Cancel() As String
            Get
                Return ResourceManager.GetString("Cancel", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up the credentials dialog title.
        '''</summary>
        Friend ReadOnly Property Credentials() As String
            Get
                Return ResourceManager.GetString("Credentials", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up the domain label.
        '''</summary>
        Friend ReadOnly Property Domain() As String
            Get
                Return ResourceManager.GetString("Domain", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up the credentials dialog prompt.
        '''</summary>
        Friend ReadOnly Property EnterUserNamePassword() As String
            Get
                Return ResourceManager.GetString("EnterUserNamePassword", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up the machine name label.
        '''</summary>
        Friend ReadOnly Property MachineName() As String
            Get
                Return ResourceManager.GetString("MachineName", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up the body part of a mailto link.
        '''</summary>
        Friend ReadOnly Property MAIL_INIT_BODY() As String
            Get
                Return ResourceManager.GetString("MAIL_INIT_BODY", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up the subject part of a mailto link.
        '''</summary>
        Friend ReadOnly Property MAIL_INIT_SUBJECT() As String
            Get
                Return ResourceManager.GetString("MAIL_INIT_SUBJECT", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up the start of a mailto link.
        '''</summary>
        Friend ReadOnly Property MAIL_INIT_TO() As String
            Get
                Return ResourceManager.GetString("MAIL_INIT_TO", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up the OK button text.
        '''</summary>
        Friend ReadOnly Property OK() As String
            Get
                Return ResourceManager.GetString("OK", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up the password label.
        '''</summary>
        Friend ReadOnly Property Password() As String
            Get
                Return ResourceManager.GetString("Password", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up the pattern an e-mail address must match.
        '''</summary>
        Friend ReadOnly Property REG_EMAIL_PATTERN() As String
            Get
                Return ResourceManager.GetString("REG_EMAIL_PATTERN", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up the shell verb that starts a program elevated.
        '''</summary>
        Friend ReadOnly Property RUN_AS_VERB() As String
            Get
                Return ResourceManager.GetString("RUN_AS_VERB", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up the user name label.
        '''</summary>
        Friend ReadOnly Property Username() As String
            Get
                Return ResourceManager.GetString("Username", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
