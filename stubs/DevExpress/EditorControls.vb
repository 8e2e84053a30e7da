' Stand-in for DevExpress WinForms (DevExpress.XtraEditors.Controls): a small replacement written
' from the add-in's callers. Editor buttons, list items of combo boxes and radio groups, and the
' event arguments the editors raise.
Imports System.ComponentModel

Namespace DevExpress.XtraEditors.Controls

    ''' <summary>
    ''' Only eight button kinds are defined in this stub, while the DevExpress enum also has others,
    ''' such as Plus, Minus, Delete, Search and Clear, so code that names one of those does not
    ''' compile against it.
    ''' </summary>
    Public Enum ButtonPredefines
        Ellipsis
        Combo
        Glyph
        DropDown
        SpinUp
        SpinDown
        Close
        OK
    End Enum

    Public Enum BorderStyles
        [Default]
        NoBorder
        Simple
        Flat
        HotFlat
        UltraFlat
        Style3D
        Office2003
    End Enum

    Public Enum TextEditStyles
        Standard
        DisableTextEditor
        HideTextEditor
    End Enum

    Public Enum PopupCloseMode
        Normal
        Cancel
        Immediate
        CloseUpKey
        ButtonClick
    End Enum

    ''' <summary>
    ''' One button shown beside the text of a button editor.
    ''' </summary>
    Public Class EditorButton
        Private m_Kind As ButtonPredefines
        Private m_Caption As String = String.Empty
        Private m_Width As Integer = -1
        Private m_Enabled As Boolean = True
        Private m_Visible As Boolean = True
        Private m_IsLeft As Boolean
        Private m_ImageLocation As ImageLocation = ImageLocation.MiddleCenter
        Private m_Image As Image
        Private m_Shortcut As Utils.KeyShortcut
        Private m_ToolTip As String = String.Empty
        Private m_Tag As Object
        Friend Collection As EditorButtonCollection

        Public Sub New()
            Me.New(ButtonPredefines.Ellipsis)
        End Sub

        Public Sub New(ByVal kind As ButtonPredefines)
            m_Kind = kind
        End Sub

        Public Sub New(ByVal kind As ButtonPredefines, ByVal caption As String, ByVal width As Integer, ByVal enabled As Boolean, _
                       ByVal visible As Boolean, ByVal isLeft As Boolean, ByVal imageLocation As ImageLocation, ByVal image As Image, _
                       Optional ByVal shortcut As Utils.KeyShortcut = Nothing, Optional ByVal toolTip As String = "", Optional ByVal tag As Object = Nothing)
            m_Kind = kind
            m_Caption = If(caption, String.Empty)
            m_Width = width
            m_Enabled = enabled
            m_Visible = visible
            m_IsLeft = isLeft
            m_ImageLocation = imageLocation
            m_Image = image
            m_Shortcut = shortcut
            m_ToolTip = If(toolTip, String.Empty)
            m_Tag = tag
        End Sub

        Private Sub OnChanged()
            If Collection IsNot Nothing Then Collection.OnButtonChanged()
        End Sub

        Public Property Kind() As ButtonPredefines
            Get
                Return m_Kind
            End Get
            Set(ByVal value As ButtonPredefines)
                m_Kind = value
                OnChanged()
            End Set
        End Property

        Public Property Caption() As String
            Get
                Return m_Caption
            End Get
            Set(ByVal value As String)
                m_Caption = value
                OnChanged()
            End Set
        End Property

        Public Property Width() As Integer
            Get
                Return m_Width
            End Get
            Set(ByVal value As Integer)
                m_Width = value
                OnChanged()
            End Set
        End Property

        Public Property Enabled() As Boolean
            Get
                Return m_Enabled
            End Get
            Set(ByVal value As Boolean)
                m_Enabled = value
                OnChanged()
            End Set
        End Property

        Public Property Visible() As Boolean
            Get
                Return m_Visible
            End Get
            Set(ByVal value As Boolean)
                m_Visible = value
                OnChanged()
            End Set
        End Property

        Public Property IsLeft() As Boolean
            Get
                Return m_IsLeft
            End Get
            Set(ByVal value As Boolean)
                m_IsLeft = value
                OnChanged()
            End Set
        End Property

        Public Property ImageLocation() As ImageLocation
            Get
                Return m_ImageLocation
            End Get
            Set(ByVal value As ImageLocation)
                m_ImageLocation = value
            End Set
        End Property

        Public Property Image() As Image
            Get
                Return m_Image
            End Get
            Set(ByVal value As Image)
                m_Image = value
                OnChanged()
            End Set
        End Property

        Public Property Shortcut() As Utils.KeyShortcut
            Get
                Return m_Shortcut
            End Get
            Set(ByVal value As Utils.KeyShortcut)
                m_Shortcut = value
            End Set
        End Property

        Public Property ToolTip() As String
            Get
                Return m_ToolTip
            End Get
            Set(ByVal value As String)
                m_ToolTip = value
                OnChanged()
            End Set
        End Property

        Public Property Tag() As Object
            Get
                Return m_Tag
            End Get
            Set(ByVal value As Object)
                m_Tag = value
            End Set
        End Property

        ''' <summary>
        ''' The position of the button in its editor's button list (-1 when in none).
        ''' </summary>
        Public ReadOnly Property Index() As Integer
            Get
                If Collection Is Nothing Then Return -1
                Return Collection.IndexOf(Me)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The buttons of a button editor; tells the editor when the list or a button changes.
    ''' </summary>
    Public Class EditorButtonCollection
        Inherits ObjectModel.Collection(Of EditorButton)

        Public Event CollectionChanged As EventHandler

        Public Sub AddRange(ByVal buttons As EditorButton())
            For Each b As EditorButton In buttons
                Add(b)
            Next
        End Sub

        Friend Sub OnButtonChanged()
            RaiseEvent CollectionChanged(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As EditorButton)
            item.Collection = Me
            MyBase.InsertItem(index, item)
            OnButtonChanged()
        End Sub

        Protected Overrides Sub SetItem(ByVal index As Integer, ByVal item As EditorButton)
            item.Collection = Me
            MyBase.SetItem(index, item)
            OnButtonChanged()
        End Sub

        Protected Overrides Sub RemoveItem(ByVal index As Integer)
            Me(index).Collection = Nothing
            MyBase.RemoveItem(index)
            OnButtonChanged()
        End Sub

        Protected Overrides Sub ClearItems()
            For Each b As EditorButton In Me
                b.Collection = Nothing
            Next
            MyBase.ClearItems()
            OnButtonChanged()
        End Sub
    End Class

    ''' <summary>
    ''' An item of a combo box that carries a value.
    ''' </summary>
    Public Class ComboBoxItem
        Private m_Value As Object

        Public Sub New()
        End Sub

        Public Sub New(ByVal value As Object)
            m_Value = value
        End Sub

        Public Overridable Property Value() As Object
            Get
                Return m_Value
            End Get
            Set(ByVal value As Object)
                m_Value = value
            End Set
        End Property

        Public Overrides Function ToString() As String
            If m_Value Is Nothing Then Return String.Empty
            Return m_Value.ToString()
        End Function
    End Class

    ''' <summary>
    ''' An item of an image combo box: the text shown, the value it stands for and its image.
    ''' </summary>
    Public Class ImageComboBoxItem
        Inherits ComboBoxItem

        Private m_Description As String = String.Empty
        Private m_ImageIndex As Integer = -1

        Public Sub New()
        End Sub

        Public Sub New(ByVal value As Object)
            MyBase.New(value)
        End Sub

        Public Sub New(ByVal description As String, ByVal value As Object)
            MyBase.New(value)
            m_Description = description
        End Sub

        Public Sub New(ByVal description As String, ByVal value As Object, ByVal imageIndex As Integer)
            MyBase.New(value)
            m_Description = description
            m_ImageIndex = imageIndex
        End Sub

        Public Property Description() As String
            Get
                Return m_Description
            End Get
            Set(ByVal value As String)
                m_Description = value
            End Set
        End Property

        Public Property ImageIndex() As Integer
            Get
                Return m_ImageIndex
            End Get
            Set(ByVal value As Integer)
                m_ImageIndex = value
            End Set
        End Property

        Public Overrides Function ToString() As String
            If Not String.IsNullOrEmpty(m_Description) Then Return m_Description
            Return MyBase.ToString()
        End Function
    End Class

    ''' <summary>
    ''' The items of a combo box or list box. Tells its owner when it changes.
    ''' </summary>
    Public Class ComboBoxItemCollection
        Inherits CollectionBase

        Private m_UpdateCount As Integer

        Public Event CollectionChanged As EventHandler

        Default Public Property Item(ByVal index As Integer) As Object
            Get
                Return List(index)
            End Get
            Set(ByVal value As Object)
                List(index) = value
            End Set
        End Property

        Public Function Add(ByVal item As Object) As Integer
            Return List.Add(item)
        End Function

        Public Sub AddRange(ByVal items As Object())
            BeginUpdate()
            Try
                For Each o As Object In items
                    List.Add(o)
                Next
            Finally
                EndUpdate()
            End Try
        End Sub

        Public Sub Insert(ByVal index As Integer, ByVal item As Object)
            List.Insert(index, item)
        End Sub

        Public Sub Remove(ByVal item As Object)
            List.Remove(item)
        End Sub

        Public Function IndexOf(ByVal item As Object) As Integer
            Return List.IndexOf(item)
        End Function

        Public Function Contains(ByVal item As Object) As Boolean
            Return List.Contains(item)
        End Function

        Public Sub BeginUpdate()
            m_UpdateCount += 1
        End Sub

        Public Sub EndUpdate()
            m_UpdateCount -= 1
            If m_UpdateCount <= 0 Then
                m_UpdateCount = 0
                OnChanged()
            End If
        End Sub

        Private Sub OnChanged()
            If m_UpdateCount = 0 Then RaiseEvent CollectionChanged(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub OnInsertComplete(ByVal index As Integer, ByVal value As Object)
            OnChanged()
        End Sub

        Protected Overrides Sub OnRemoveComplete(ByVal index As Integer, ByVal value As Object)
            OnChanged()
        End Sub

        Protected Overrides Sub OnSetComplete(ByVal index As Integer, ByVal oldValue As Object, ByVal newValue As Object)
            OnChanged()
        End Sub

        Protected Overrides Sub OnClearComplete()
            OnChanged()
        End Sub
    End Class

    ''' <summary>
    ''' The items of an image combo box.
    ''' </summary>
    Public Class ImageComboBoxItemCollection
        Inherits ComboBoxItemCollection

        Default Public Shadows Property Item(ByVal index As Integer) As ImageComboBoxItem
            Get
                Return DirectCast(List(index), ImageComboBoxItem)
            End Get
            Set(ByVal value As ImageComboBoxItem)
                List(index) = value
            End Set
        End Property

        Public Shadows Sub AddRange(ByVal items As ImageComboBoxItem())
            MyBase.AddRange(items)
        End Sub

        ''' <summary>
        ''' The item whose Value equals the given value, or Nothing.
        ''' </summary>
        Public Function GetItem(ByVal value As Object) As ImageComboBoxItem
            For Each it As ImageComboBoxItem In List
                If Object.Equals(it.Value, value) Then Return it
                If it.Value IsNot Nothing AndAlso value IsNot Nothing AndAlso it.Value.ToString() = value.ToString() Then Return it
            Next
            Return Nothing
        End Function
    End Class

    ''' <summary>
    ''' One choice of a radio group.
    ''' </summary>
    Public Class RadioGroupItem
        Public Property Value As Object
        Public Property Description As String = String.Empty
        Public Property Enabled As Boolean = True

        Public Sub New()
        End Sub

        Public Sub New(ByVal value As Object, ByVal description As String)
            Me.Value = value
            Me.Description = description
        End Sub

        Public Overrides Function ToString() As String
            Return Description
        End Function
    End Class

    ''' <summary>
    ''' The choices of a radio group.
    ''' </summary>
    Public Class RadioGroupItemCollection
        Inherits ObjectModel.Collection(Of RadioGroupItem)

        Public Event CollectionChanged As EventHandler

        Public Sub AddRange(ByVal newItems As RadioGroupItem())
            For Each it As RadioGroupItem In newItems
                Items.Add(it)
            Next
            RaiseEvent CollectionChanged(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As RadioGroupItem)
            MyBase.InsertItem(index, item)
            RaiseEvent CollectionChanged(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub RemoveItem(ByVal index As Integer)
            MyBase.RemoveItem(index)
            RaiseEvent CollectionChanged(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            RaiseEvent CollectionChanged(Me, EventArgs.Empty)
        End Sub
    End Class

    Public Class ButtonPressedEventArgs
        Inherits EventArgs


        Public Sub New(ByVal button As EditorButton)
            Me.Button = button
        End Sub

        Public ReadOnly Property Button As EditorButton
    End Class

    Public Delegate Sub ButtonPressedEventHandler(ByVal sender As Object, ByVal e As ButtonPressedEventArgs)

    Public Class OpenLinkEventArgs
        Inherits EventArgs

        Public Property EditValue As Object
        Public Property Handled As Boolean

        Public Sub New(ByVal editValue As Object)
            Me.EditValue = editValue
        End Sub
    End Class

    Public Delegate Sub OpenLinkEventHandler(ByVal sender As Object, ByVal e As OpenLinkEventArgs)

    Public Class CloseUpEventArgs
        Inherits EventArgs

        Public Property Value As Object
        Public Property AcceptValue As Boolean

        Public Sub New(ByVal value As Object, ByVal acceptValue As Boolean, ByVal closeMode As PopupCloseMode)
            Me.Value = value
            Me.AcceptValue = acceptValue
            Me.CloseMode = closeMode
        End Sub

        Public ReadOnly Property CloseMode As PopupCloseMode
    End Class

    Public Delegate Sub CloseUpEventHandler(ByVal sender As Object, ByVal e As CloseUpEventArgs)

    Public Class QueryDisplayTextEventArgs
        Inherits EventArgs

        Public Property DisplayText As String

        Public Sub New(ByVal editValue As Object, ByVal displayText As String)
            Me.EditValue = editValue
            Me.DisplayText = displayText
        End Sub

        Public ReadOnly Property EditValue As Object
    End Class

    Public Delegate Sub QueryDisplayTextEventHandler(ByVal sender As Object, ByVal e As QueryDisplayTextEventArgs)

    Public Class QueryResultValueEventArgs
        Inherits EventArgs

        Public Property Value As Object

        Public Sub New(ByVal value As Object)
            Me.Value = value
        End Sub
    End Class

    Public Delegate Sub QueryResultValueEventHandler(ByVal sender As Object, ByVal e As QueryResultValueEventArgs)

    Public Class AddingMRUItemEventArgs
        Inherits CancelEventArgs

        Private m_Item As Object

        Public Sub New(ByVal item As Object)
            m_Item = item
        End Sub

        Public ReadOnly Property Item() As Object
            Get
                Return m_Item
            End Get
        End Property
    End Class

    Public Delegate Sub AddingMRUItemEventHandler(ByVal sender As Object, ByVal e As AddingMRUItemEventArgs)

    Public Class ChangingEventArgs
        Inherits CancelEventArgs

        Private m_OldValue As Object
        Public Property NewValue As Object

        Public Sub New(ByVal oldValue As Object, ByVal newValue As Object)
            m_OldValue = oldValue
            Me.NewValue = newValue
        End Sub

        Public ReadOnly Property OldValue() As Object
            Get
                Return m_OldValue
            End Get
        End Property
    End Class

    Public Delegate Sub ChangingEventHandler(ByVal sender As Object, ByVal e As ChangingEventArgs)

End Namespace
