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
  End Module
End Namespace
