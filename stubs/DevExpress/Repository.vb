' Stand-in for DevExpress WinForms (DevExpress.XtraEditors.Repository): a small replacement written
' from the add-in's callers. A repository item holds the settings of an editor (its Properties) and
' raises the editor's events too, so handlers may sit on either; a tree list column uses one to
' create its in-place editor.
Imports System.ComponentModel
Imports DevExpress.XtraEditors.Controls

Namespace DevExpress.Utils

    ''' <summary>
    ''' How an editor formats its value.
    ''' </summary>
    Public Class FormatInfo
        Public Property FormatType As FormatType = FormatType.None
        Public Property FormatString As String = String.Empty

        ''' <summary>
        ''' The value as text in this format.
        ''' </summary>
        Public Function GetDisplayText(ByVal value As Object) As String
            If value Is Nothing OrElse IsDBNull(value) Then Return String.Empty
            ' The format string is applied whenever it is set, whatever FormatType holds;
            ' DevExpress ignores FormatString while FormatType is None, so a value with a format
            ' string but no format type shows formatted here and plain there.
            If FormatString <> String.Empty AndAlso TypeOf value Is IFormattable Then
                Return DirectCast(value, IFormattable).ToString(FormatString, Nothing)
            End If
            Return value.ToString()
        End Function
    End Class

End Namespace

Namespace DevExpress.XtraEditors.Mask

    Public Enum MaskType
        None
        Numeric
        DateTime
        RegEx
        Simple
    End Enum

    ''' <summary>
    ''' The input mask of a text editor. A numeric mask lets only digits (and for a non-"N00"
    ''' mask a separator and a sign) be typed.
    ''' </summary>
    Public Class MaskProperties
        Public Property EditMask As String = String.Empty
        Public Property MaskType As MaskType = MaskType.None
        ''' <summary>
        ''' Stored only as far as these repository items go: none of their GetDisplayText methods
        ''' reads the mask, even with UseMaskAsDisplayFormat set, whereas DevExpress then builds the
        ''' shown text through the edit mask.
        ''' </summary>
        Public Property UseMaskAsDisplayFormat As Boolean
    End Class

End Namespace

Namespace DevExpress.XtraEditors.Repository

    ''' <summary>
    ''' The settings of an editor. Setting one tells the editor that owns it.
    ''' </summary>
    Public Class RepositoryItem
        Inherits Component
        Implements ISupportInitialize

        Private m_Name As String = String.Empty
        Private m_ReadOnly As Boolean
        Private m_BorderStyle As BorderStyles
        Private m_InitCount As Integer
        Private m_OwnerEdit As BaseEdit
        Private WithEvents m_Appearance As New Utils.AppearanceObject
        Private m_EditFormat As New Utils.FormatInfo
        Private m_DisplayFormat As New Utils.FormatInfo

        Public Property AutoHeight As Boolean = True
        Public Property Tag As Object

        Friend Event PropertiesChanged As EventHandler
        Public Event EditValueChanged As EventHandler
        Public Event EditValueChanging As ChangingEventHandler
        Public Event Validating As CancelEventHandler

        Public Property Name() As String
            Get
                Return m_Name
            End Get
            Set(ByVal value As String)
                m_Name = value
            End Set
        End Property

        Public Property [ReadOnly]() As Boolean
            Get
                Return m_ReadOnly
            End Get
            Set(ByVal value As Boolean)
                m_ReadOnly = value
                OnPropertiesChanged()
            End Set
        End Property

        Public Property BorderStyle() As BorderStyles
            Get
                Return m_BorderStyle
            End Get
            Set(ByVal value As BorderStyles)
                m_BorderStyle = value
                OnPropertiesChanged()
            End Set
        End Property

        Public ReadOnly Property Appearance() As Utils.AppearanceObject
            Get
                Return m_Appearance
            End Get
        End Property

        Public ReadOnly Property EditFormat() As Utils.FormatInfo
            Get
                Return m_EditFormat
            End Get
        End Property

        Public ReadOnly Property DisplayFormat() As Utils.FormatInfo
            Get
                Return m_DisplayFormat
            End Get
        End Property

        ''' <summary>
        ''' The editor these settings belong to (Nothing for a repository item of a tree list column).
        ''' </summary>
        Public ReadOnly Property OwnerEdit() As BaseEdit
            Get
                Return m_OwnerEdit
            End Get
        End Property

        Friend Sub SetOwnerEdit(ByVal edit As BaseEdit)
            m_OwnerEdit = edit
        End Sub

        Private Sub m_Appearance_Changed(ByVal sender As Object, ByVal e As EventArgs) Handles m_Appearance.Changed
            OnPropertiesChanged()
        End Sub

        ''' <summary>
        ''' Tells the owning editor to take over the settings (not while initialising).
        ''' </summary>
        Protected Sub OnPropertiesChanged()
            If m_InitCount = 0 Then RaiseEvent PropertiesChanged(Me, EventArgs.Empty)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            m_InitCount += 1
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            If m_InitCount > 0 Then m_InitCount -= 1
            OnPropertiesChanged()
        End Sub

        Public Sub BeginUpdate()
            BeginInit()
        End Sub

        Public Sub EndUpdate()
            EndInit()
        End Sub

        ''' <summary>
        ''' Creates an editor with a copy of these settings, whose events are also raised here
        ''' (used for in-place editing in a tree list).
        ''' </summary>
        Public Overridable Function CreateEditor() As BaseEdit
            Return New TextEdit()
        End Function

        ''' <summary>
        ''' The text an editor with these settings shows for a value.
        ''' </summary>
        Public Overridable Function GetDisplayText(ByVal editValue As Object) As String
            Return m_DisplayFormat.GetDisplayText(editValue)
        End Function

        Friend Sub RaiseEditValueChanged(ByVal sender As Object, ByVal e As EventArgs)
            RaiseEvent EditValueChanged(sender, e)
        End Sub

        Friend Sub RaiseEditValueChanging(ByVal sender As Object, ByVal e As ChangingEventArgs)
            RaiseEvent EditValueChanging(sender, e)
        End Sub

        Friend Sub RaiseValidating(ByVal sender As Object, ByVal e As CancelEventArgs)
            RaiseEvent Validating(sender, e)
        End Sub
    End Class

    Public Class RepositoryItemTextEdit
        Inherits RepositoryItem

        Private m_PasswordChar As Char = ChrW(0)
        Private m_MaxLength As Integer
        Private m_Mask As New Mask.MaskProperties
        Private m_CharacterCasing As CharacterCasing = CharacterCasing.Normal

        Public Property PasswordChar() As Char
            Get
                Return m_PasswordChar
            End Get
            Set(ByVal value As Char)
                m_PasswordChar = value
                OnPropertiesChanged()
            End Set
        End Property

        Public Property MaxLength() As Integer
            Get
                Return m_MaxLength
            End Get
            Set(ByVal value As Integer)
                m_MaxLength = value
                OnPropertiesChanged()
            End Set
        End Property

        Public Property CharacterCasing() As CharacterCasing
            Get
                Return m_CharacterCasing
            End Get
            Set(ByVal value As CharacterCasing)
                m_CharacterCasing = value
                OnPropertiesChanged()
            End Set
        End Property

        Public ReadOnly Property Mask() As Mask.MaskProperties
            Get
                Return m_Mask
            End Get
        End Property

        Public Overrides Function CreateEditor() As BaseEdit
            Return New TextEdit()
        End Function

    End Class

    Public Class RepositoryItemButtonEdit
        Inherits RepositoryItemTextEdit

        Private WithEvents m_Buttons As New EditorButtonCollection
        Private m_TextEditStyle As TextEditStyles = TextEditStyles.Standard

        Public Event ButtonClick As ButtonPressedEventHandler
        Public Event ButtonPressed As ButtonPressedEventHandler

        Public ReadOnly Property Buttons() As EditorButtonCollection
            Get
                Return m_Buttons
            End Get
        End Property

        Public Property TextEditStyle() As TextEditStyles
            Get
                Return m_TextEditStyle
            End Get
            Set(ByVal value As TextEditStyles)
                m_TextEditStyle = value
                OnPropertiesChanged()
            End Set
        End Property

        Private Sub m_Buttons_CollectionChanged(ByVal sender As Object, ByVal e As EventArgs) Handles m_Buttons.CollectionChanged
            OnPropertiesChanged()
        End Sub

        Public Overrides Function CreateEditor() As BaseEdit
            Return New ButtonEdit()
        End Function


        Friend Sub RaiseButtonClick(ByVal sender As Object, ByVal e As ButtonPressedEventArgs)
            ' Both events fire together from one call. DevExpress raises ButtonPressed when the
            ' button goes down and ButtonClick only after it is released over the button, so a
            ' handler that tells the two apart sees no difference here.
            RaiseEvent ButtonPressed(sender, e)
            RaiseEvent ButtonClick(sender, e)
        End Sub
    End Class

    ''' <summary>
    ''' Settings of an editor that opens a drop-down window.
    ''' </summary>
    Public Class RepositoryItemPopupBase
        Inherits RepositoryItemButtonEdit

        Private m_AppearanceDropDown As New Utils.AppearanceObject

        Public Property CloseOnLostFocus As Boolean = True
        Public Property CloseOnOuterMouseClick As Boolean = True
        Public Property CloseUpKey As New Utils.KeyShortcut(Keys.F4)
        Public Property ShowPopupCloseButton As Boolean = True
        Public Property PopupSizeable As Boolean = True

        Public Event QueryPopUp As CancelEventHandler
        Public Event Popup As EventHandler
        Public Event QueryCloseUp As CancelEventHandler
        Public Event CloseUp As CloseUpEventHandler
        Public Event Closed As EventHandler

        Public ReadOnly Property AppearanceDropDown() As Utils.AppearanceObject
            Get
                Return m_AppearanceDropDown
            End Get
        End Property


        Friend Sub RaiseQueryPopUp(ByVal sender As Object, ByVal e As CancelEventArgs)
            RaiseEvent QueryPopUp(sender, e)
        End Sub

        Friend Sub RaisePopup(ByVal sender As Object, ByVal e As EventArgs)
            RaiseEvent Popup(sender, e)
        End Sub

        Friend Sub RaiseQueryCloseUp(ByVal sender As Object, ByVal e As CancelEventArgs)
            RaiseEvent QueryCloseUp(sender, e)
        End Sub

        Friend Sub RaiseCloseUp(ByVal sender As Object, ByVal e As CloseUpEventArgs)
            RaiseEvent CloseUp(sender, e)
        End Sub

        Friend Sub RaiseClosed(ByVal sender As Object, ByVal e As EventArgs)
            RaiseEvent Closed(sender, e)
        End Sub
    End Class

    Public Class RepositoryItemComboBox
        Inherits RepositoryItemPopupBase

        Private WithEvents m_Items As ComboBoxItemCollection

        Public Property DropDownRows As Integer = 7
        Public Property Sorted As Boolean

        Public Event SelectedIndexChanged As EventHandler
        Public Event SelectedValueChanged As EventHandler

        Public Sub New()
            m_Items = CreateItemCollection()
        End Sub

        Protected Overridable Function CreateItemCollection() As ComboBoxItemCollection
            Return New ComboBoxItemCollection
        End Function

        Public ReadOnly Property Items() As ComboBoxItemCollection
            Get
                Return m_Items
            End Get
        End Property

        Private Sub m_Items_CollectionChanged(ByVal sender As Object, ByVal e As EventArgs) Handles m_Items.CollectionChanged
            OnPropertiesChanged()
        End Sub

        ''' <summary>
        ''' The value an item stands for (the item itself in a plain combo box).
        ''' </summary>
        Public Overridable Function GetItemValue(ByVal item As Object) As Object
            Return item
        End Function

        ''' <summary>
        ''' The position of the item that stands for a value, or -1.
        ''' </summary>
        Public Overridable Function IndexOfValue(ByVal value As Object) As Integer
            If value Is Nothing Then Return -1
            Return m_Items.IndexOf(value)
        End Function

        Public Overrides Function CreateEditor() As BaseEdit
            Return New ComboBoxEdit()
        End Function


        Friend Sub RaiseSelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
            RaiseEvent SelectedIndexChanged(sender, e)
            RaiseEvent SelectedValueChanged(sender, e)
        End Sub
    End Class

    Public Class RepositoryItemImageComboBox
        Inherits RepositoryItemComboBox

        Private m_SmallImages As Object

        Protected Overrides Function CreateItemCollection() As ComboBoxItemCollection
            Return New ImageComboBoxItemCollection
        End Function

        Public Shadows ReadOnly Property Items() As ImageComboBoxItemCollection
            Get
                Return DirectCast(MyBase.Items, ImageComboBoxItemCollection)
            End Get
        End Property

        ''' <summary>
        ''' The images of the items (an ImageList).
        ''' </summary>
        Public Property SmallImages() As Object
            Get
                Return m_SmallImages
            End Get
            Set(ByVal value As Object)
                m_SmallImages = value
                OnPropertiesChanged()
            End Set
        End Property

        Public Property LargeImages As Object

        Public Overrides Function GetItemValue(ByVal item As Object) As Object
            If TypeOf item Is ComboBoxItem Then Return DirectCast(item, ComboBoxItem).Value
            Return item
        End Function

        Public Overrides Function IndexOfValue(ByVal value As Object) As Integer
            Dim it As ImageComboBoxItem = Items.GetItem(value)
            If it Is Nothing Then Return -1
            Return Items.IndexOf(it)
        End Function

        Public Overrides Function GetDisplayText(ByVal editValue As Object) As String
            Dim it As ImageComboBoxItem = Items.GetItem(editValue)
            If it IsNot Nothing Then Return it.Description
            Return MyBase.GetDisplayText(editValue)
        End Function

        Public Overrides Function CreateEditor() As BaseEdit
            Return New ImageComboBoxEdit()
        End Function

    End Class

    Public Class RepositoryItemMRUEdit
        Inherits RepositoryItemComboBox

        Public Property MaxItemCount As Integer = 10

        Public Event AddingMRUItem As AddingMRUItemEventHandler

        Public Overrides Function CreateEditor() As BaseEdit
            Return New MRUEdit()
        End Function

        Friend Sub RaiseAddingMRUItem(ByVal sender As Object, ByVal e As AddingMRUItemEventArgs)
            RaiseEvent AddingMRUItem(sender, e)
        End Sub
    End Class

    Public Class RepositoryItemPopupContainerEdit
        Inherits RepositoryItemPopupBase

        Private m_PopupControl As PopupContainerControl

        Public Event QueryResultValue As QueryResultValueEventHandler
        Public Event QueryDisplayText As QueryDisplayTextEventHandler

        Public Property PopupControl() As PopupContainerControl
            Get
                Return m_PopupControl
            End Get
            Set(ByVal value As PopupContainerControl)
                m_PopupControl = value
            End Set
        End Property

        Public Overrides Function CreateEditor() As BaseEdit
            Return New PopupContainerEdit()
        End Function


        ''' <summary>
        ''' The cell or editor text: what QueryDisplayText handlers make of the value.
        ''' </summary>
        Public Overrides Function GetDisplayText(ByVal editValue As Object) As String
            Dim e As New QueryDisplayTextEventArgs(editValue, MyBase.GetDisplayText(editValue))
            RaiseQueryDisplayText(If(CObj(OwnerEdit), Me), e)
            Return e.DisplayText
        End Function

        Friend Sub RaiseQueryResultValue(ByVal sender As Object, ByVal e As QueryResultValueEventArgs)
            RaiseEvent QueryResultValue(sender, e)
        End Sub

        Friend Sub RaiseQueryDisplayText(ByVal sender As Object, ByVal e As QueryDisplayTextEventArgs)
            RaiseEvent QueryDisplayText(sender, e)
        End Sub
    End Class

    Public Class RepositoryItemDateEdit
        Inherits RepositoryItemPopupBase

        Public Property MinValue As DateTime = DateTime.MinValue
        Public Property MaxValue As DateTime = DateTime.MaxValue

        Public Overrides Function CreateEditor() As BaseEdit
            Return New DateEdit()
        End Function
    End Class

    Public Class RepositoryItemCalcEdit
        Inherits RepositoryItemPopupBase

        Public Property Precision As Integer = 6

        Public Overrides Function CreateEditor() As BaseEdit
            Return New CalcEdit()
        End Function
    End Class

    Public Class RepositoryItemSpinEdit
        Inherits RepositoryItemButtonEdit

        Public Property MinValue As Decimal
        Public Property MaxValue As Decimal
        Public Property Increment As Decimal = 1D
        Public Property IsFloatValue As Boolean = True

        Public Overrides Function CreateEditor() As BaseEdit
            Return New SpinEdit()
        End Function
    End Class

    Public Class RepositoryItemMemoEdit
        Inherits RepositoryItemTextEdit

        Private m_WordWrap As Boolean = True
        Private m_ScrollBars As ScrollBars = ScrollBars.Vertical

        Public Property WordWrap() As Boolean
            Get
                Return m_WordWrap
            End Get
            Set(ByVal value As Boolean)
                m_WordWrap = value
                OnPropertiesChanged()
            End Set
        End Property

        Public Property ScrollBars() As ScrollBars
            Get
                Return m_ScrollBars
            End Get
            Set(ByVal value As ScrollBars)
                m_ScrollBars = value
                OnPropertiesChanged()
            End Set
        End Property

        Public Overrides Function CreateEditor() As BaseEdit
            Return New MemoEdit()
        End Function
    End Class

    Public Class RepositoryItemHyperLinkEdit
        Inherits RepositoryItemButtonEdit

        Private m_Image As Image

        Public Property Caption As String = String.Empty
        Public Property SingleClick As Boolean = True

        Public Event OpenLink As OpenLinkEventHandler

        Public Property Image() As Image
            Get
                Return m_Image
            End Get
            Set(ByVal value As Image)
                m_Image = value
                OnPropertiesChanged()
            End Set
        End Property

        Public Overrides Function CreateEditor() As BaseEdit
            Return New HyperLinkEdit()
        End Function

        Friend Sub RaiseOpenLink(ByVal sender As Object, ByVal e As OpenLinkEventArgs)
            RaiseEvent OpenLink(sender, e)
        End Sub
    End Class

    Public Class RepositoryItemCheckEdit
        Inherits RepositoryItem

        Private m_Caption As String = String.Empty
        Private m_GlyphAlignment As Utils.HorzAlignment = Utils.HorzAlignment.Default

        Public Event CheckedChanged As EventHandler

        Public Property Caption() As String
            Get
                Return m_Caption
            End Get
            Set(ByVal value As String)
                m_Caption = value
                OnPropertiesChanged()
            End Set
        End Property

        Public Property GlyphAlignment() As Utils.HorzAlignment
            Get
                Return m_GlyphAlignment
            End Get
            Set(ByVal value As Utils.HorzAlignment)
                m_GlyphAlignment = value
                OnPropertiesChanged()
            End Set
        End Property

        Public Overrides Function CreateEditor() As BaseEdit
            Return New CheckEdit()
        End Function


        Public Overrides Function GetDisplayText(ByVal editValue As Object) As String
            Return If(IsTrue(editValue), "True", "False")
        End Function

        Friend Shared Function IsTrue(ByVal value As Object) As Boolean
            If value Is Nothing OrElse IsDBNull(value) Then Return False
            If TypeOf value Is Boolean Then Return CBool(value)
            Dim b As Boolean
            If Boolean.TryParse(value.ToString(), b) Then Return b
            Return value.ToString() <> "0" AndAlso value.ToString() <> String.Empty
        End Function

        Friend Sub RaiseCheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
            RaiseEvent CheckedChanged(sender, e)
        End Sub
    End Class

    Public Class RepositoryItemRadioGroup
        Inherits RepositoryItem

        Private WithEvents m_Items As New RadioGroupItemCollection

        Public Property Columns As Integer
        Public Property GlyphAlignment As Utils.HorzAlignment = Utils.HorzAlignment.Default

        Public Event SelectedIndexChanged As EventHandler

        Public ReadOnly Property Items() As RadioGroupItemCollection
            Get
                Return m_Items
            End Get
        End Property

        Private Sub m_Items_CollectionChanged(ByVal sender As Object, ByVal e As EventArgs) Handles m_Items.CollectionChanged
            OnPropertiesChanged()
        End Sub

        Public Overrides Function CreateEditor() As BaseEdit
            Return New RadioGroup()
        End Function

        Friend Sub RaiseSelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
            RaiseEvent SelectedIndexChanged(sender, e)
        End Sub
    End Class

    Public Class RepositoryItemProgressBar
        Inherits RepositoryItem

        Private m_Minimum As Integer
        Private m_Maximum As Integer = 100

        Public Property [Step] As Integer = 10
        Public Property ShowTitle As Boolean

        Public Property Minimum() As Integer
            Get
                Return m_Minimum
            End Get
            Set(ByVal value As Integer)
                m_Minimum = value
                OnPropertiesChanged()
            End Set
        End Property

        Public Property Maximum() As Integer
            Get
                Return m_Maximum
            End Get
            Set(ByVal value As Integer)
                m_Maximum = value
                OnPropertiesChanged()
            End Set
        End Property

        Public Overrides Function CreateEditor() As BaseEdit
            Return New ProgressBarControl()
        End Function
    End Class

    Public Class RepositoryItemMarqueeProgressBar
        Inherits RepositoryItem

        Public Property MarqueeAnimationSpeed As Integer = 100
        Public Property ShowTitle As Boolean

        Public Overrides Function CreateEditor() As BaseEdit
            Return New MarqueeProgressBarControl()
        End Function
    End Class

End Namespace
