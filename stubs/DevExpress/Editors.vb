' Stand-in for DevExpress WinForms (DevExpress.XtraEditors editors): a small replacement written from
' the add-in's callers, built on Windows Forms controls. Each editor holds its value in EditValue,
' shows it in an inner Windows Forms control and takes the user's edits back from it.
Imports System.ComponentModel
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository

Namespace DevExpress.XtraEditors

    ''' <summary>
    ''' The text box inside a text editor (always its first child control).
    ''' </summary>
    Public Class TextBoxMaskBox
        Inherits TextBox
    End Class

    ''' <summary>
    ''' Base of all editors: the value, its settings (Properties), tool tip and error text. Events of
    ''' the inner Windows Forms controls are raised again on the editor.
    ''' </summary>
    Public Class BaseEdit
        Inherits Control

        Private Shared s_ToolTip As ToolTip
        Private m_Properties As RepositoryItem
        Private m_OwnProperties As RepositoryItem
        Private m_EditValue As Object
        Private m_ToolTip As String = String.Empty
        Private m_ErrorText As String = String.Empty
        Private m_ErrorProvider As ErrorProvider
        Private m_LookAndFeel As New LookAndFeel.UserLookAndFeel
        ''' <summary>
        ''' Above zero while the editor writes its value into the inner controls.
        ''' </summary>
        Protected m_Updating As Integer

        Public Event EditValueChanged As EventHandler
        Public Event EditValueChanging As ChangingEventHandler

        Public Sub New()
            m_OwnProperties = CreateRepositoryItem()
            m_Properties = m_OwnProperties
            m_Properties.SetOwnerEdit(Me)
            AddHandler m_Properties.PropertiesChanged, AddressOf OnPropertiesChanged
            SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        End Sub

        Protected Overridable Function CreateRepositoryItem() As RepositoryItem
            Return New RepositoryItem
        End Function

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)> _
        Public ReadOnly Property Properties() As RepositoryItem
            Get
                Return m_Properties
            End Get
        End Property

        Public ReadOnly Property LookAndFeel() As LookAndFeel.UserLookAndFeel
            Get
                Return m_LookAndFeel
            End Get
        End Property

        ''' <summary>
        ''' Makes the editor use another repository item as its Properties (an in-place editor of
        ''' a tree list column uses the column's item, so its events reach the item's handlers);
        ''' Nothing goes back to its own.
        ''' </summary>
        Friend Sub UseProperties(ByVal item As RepositoryItem)
            RemoveHandler m_Properties.PropertiesChanged, AddressOf OnPropertiesChanged
            If m_Properties IsNot m_OwnProperties Then m_Properties.SetOwnerEdit(Nothing)
            m_Properties = If(item, m_OwnProperties)
            m_Properties.SetOwnerEdit(Me)
            AddHandler m_Properties.PropertiesChanged, AddressOf OnPropertiesChanged
            ApplyProperties()
        End Sub

        Private Sub OnPropertiesChanged(ByVal sender As Object, ByVal e As EventArgs)
            ApplyProperties()
        End Sub

        ''' <summary>
        ''' Hands the settings in Properties to the inner controls.
        ''' </summary>
        Protected Overridable Sub ApplyProperties()
            m_Properties.Appearance.ApplyTo(Me)
            For Each c As Control In Controls
                m_Properties.Appearance.ApplyTo(c)
            Next
            UpdateDisplay()
        End Sub

        ''' <summary>
        ''' The value the editor holds.
        ''' </summary>
        <Bindable(True)> _
        Public Overridable Property EditValue() As Object
            Get
                Return m_EditValue
            End Get
            Set(ByVal value As Object)
                If Object.Equals(m_EditValue, value) Then Return
                Dim ce As New ChangingEventArgs(m_EditValue, value)
                RaiseEvent EditValueChanging(Me, ce)
                m_Properties.RaiseEditValueChanging(Me, ce)
                If ce.Cancel Then
                    UpdateDisplay()
                    Return
                End If
                m_EditValue = ce.NewValue
                UpdateDisplay()
                OnEditValueChanged()
            End Set
        End Property

        Protected Overridable Sub OnEditValueChanged()
            RaiseEvent EditValueChanged(Me, EventArgs.Empty)
            m_Properties.RaiseEditValueChanged(Me, EventArgs.Empty)
            OnTextChanged(EventArgs.Empty)
        End Sub

        ''' <summary>
        ''' Writes the value into the inner controls.
        ''' </summary>
        Protected Overridable Sub UpdateDisplay()
        End Sub

        ''' <summary>
        ''' The text shown for the value.
        ''' </summary>
        Protected Overridable Function GetDisplayText() As String
            Return m_Properties.GetDisplayText(m_EditValue)
        End Function

        <Browsable(True)> _
        Public Overrides Property Text() As String
            Get
                Return GetDisplayText()
            End Get
            Set(ByVal value As String)
                EditValue = value
            End Set
        End Property

        Public Property ToolTip() As String
            Get
                Return m_ToolTip
            End Get
            Set(ByVal value As String)
                m_ToolTip = If(value, String.Empty)
                If s_ToolTip Is Nothing Then s_ToolTip = New ToolTip
                s_ToolTip.SetToolTip(Me, m_ToolTip)
                For Each c As Control In Controls
                    s_ToolTip.SetToolTip(c, m_ToolTip)
                Next
            End Set
        End Property

        ''' <summary>
        ''' An error shown beside the editor; empty text removes it.
        ''' </summary>
        Public Property ErrorText() As String
            Get
                Return m_ErrorText
            End Get
            Set(ByVal value As String)
                m_ErrorText = If(value, String.Empty)
                If m_ErrorProvider Is Nothing Then
                    If m_ErrorText = String.Empty Then Return
                    m_ErrorProvider = New ErrorProvider
                End If
                m_ErrorProvider.SetError(Me, m_ErrorText)
            End Set
        End Property

        Public Property IsModified As Boolean

        Public Property EnterMoveNextControl As Boolean

        Public Property AutoSizeInLayoutControl As Boolean

        ''' <summary>
        ''' Raises the events of an inner control again on the editor.
        ''' </summary>
        Protected Sub HookInner(ByVal c As Control)
            AddHandler c.Click, Sub(s, e) OnClick(e)
            AddHandler c.DoubleClick, Sub(s, e) OnDoubleClick(e)
            AddHandler c.KeyDown, Sub(s, e) OnKeyDown(e)
            AddHandler c.KeyUp, Sub(s, e) OnKeyUp(e)
            AddHandler c.KeyPress, Sub(s, e) OnKeyPress(e)
            AddHandler c.GotFocus, Sub(s, e) OnGotFocus(e)
            AddHandler c.LostFocus, Sub(s, e) OnLostFocus(e)
            AddHandler c.MouseDown, Sub(s, e) OnMouseDown(ToEditor(c, e))
            AddHandler c.MouseUp, Sub(s, e) OnMouseUp(ToEditor(c, e))
            AddHandler c.MouseDoubleClick, Sub(s, e) OnMouseDoubleClick(ToEditor(c, e))
        End Sub

        Private Function ToEditor(ByVal c As Control, ByVal e As MouseEventArgs) As MouseEventArgs
            Return New MouseEventArgs(e.Button, e.Clicks, e.X + c.Left, e.Y + c.Top, e.Delta)
        End Function

        Protected Overrides Sub OnGotFocus(ByVal e As EventArgs)
            MyBase.OnGotFocus(e)
            If Controls.Count > 0 AndAlso Not Controls(0).Focused AndAlso Controls(0).CanFocus Then Controls(0).Focus()
        End Sub

        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If Not e.Handled AndAlso EnterMoveNextControl AndAlso e.KeyCode = Keys.Enter AndAlso Parent IsNot Nothing Then
                Parent.SelectNextControl(Me, True, True, True, True)
                e.Handled = True
            End If
        End Sub

        Protected Overrides Sub OnEnabledChanged(ByVal e As EventArgs)
            MyBase.OnEnabledChanged(e)
            For Each c As Control In Controls
                c.Enabled = Enabled
            Next
        End Sub

        Protected Overrides Sub OnValidating(ByVal e As CancelEventArgs)
            MyBase.OnValidating(e)
            m_Properties.RaiseValidating(Me, e)
        End Sub

        Protected Overrides ReadOnly Property DefaultSize() As Size
            Get
                Return New Size(100, 20)
            End Get
        End Property

        Public Overridable Sub SelectAll()
        End Sub

        Public Overridable Sub Reset()
            EditValue = Nothing
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing AndAlso m_ErrorProvider IsNot Nothing Then m_ErrorProvider.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class

    ''' <summary>
    ''' A single-line text editor on a TextBoxMaskBox.
    ''' </summary>
    Public Class TextEdit
        Inherits BaseEdit

        Protected m_MaskBox As TextBoxMaskBox

        Public Sub New()
            m_MaskBox = New TextBoxMaskBox
            m_MaskBox.Dock = DockStyle.Fill
            m_MaskBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
            Controls.Add(m_MaskBox)
            HookInner(m_MaskBox)
            AddHandler m_MaskBox.TextChanged, AddressOf MaskBox_TextChanged
            AddHandler m_MaskBox.KeyPress, AddressOf MaskBox_KeyPress
            ApplyProperties()
        End Sub

        Protected Overrides Function CreateRepositoryItem() As RepositoryItem
            Return New RepositoryItemTextEdit
        End Function

        Public Shadows ReadOnly Property Properties() As RepositoryItemTextEdit
            Get
                Return DirectCast(MyBase.Properties, RepositoryItemTextEdit)
            End Get
        End Property

        ''' <summary>
        ''' The inner text box.
        ''' </summary>
        Public ReadOnly Property MaskBox() As TextBoxMaskBox
            Get
                Return m_MaskBox
            End Get
        End Property

        Protected Overrides Sub ApplyProperties()
            If m_MaskBox Is Nothing Then Return
            Dim p As RepositoryItemTextEdit = Properties
            m_MaskBox.PasswordChar = p.PasswordChar
            ' MaxLength 0 becomes the TextBox default of 32767 characters here, so longer text
            ' cannot be typed. In DevExpress, MaxLength 0 on a text editor means no limit.
            m_MaskBox.MaxLength = If(p.MaxLength > 0, p.MaxLength, 32767)
            m_MaskBox.CharacterCasing = p.CharacterCasing
            m_MaskBox.ReadOnly = p.ReadOnly OrElse IsTextReadOnly()
            m_MaskBox.BorderStyle = If(p.BorderStyle = BorderStyles.NoBorder, System.Windows.Forms.BorderStyle.None, System.Windows.Forms.BorderStyle.FixedSingle)
            MyBase.ApplyProperties()
        End Sub

        ''' <summary>
        ''' True where the text may not be typed (a list-only combo box).
        ''' </summary>
        Protected Overridable Function IsTextReadOnly() As Boolean
            Return False
        End Function

        Protected Overrides Sub UpdateDisplay()
            If m_MaskBox Is Nothing Then Return
            Dim s As String = GetDisplayText()
            If m_MaskBox.Text <> s Then
                m_Updating += 1
                Try
                    m_MaskBox.Text = s
                Finally
                    m_Updating -= 1
                End Try
            End If
        End Sub

        Private Sub MaskBox_TextChanged(ByVal sender As Object, ByVal e As EventArgs)
            If m_Updating > 0 Then Return
            IsModified = True
            OnTextEdited(m_MaskBox.Text)
        End Sub

        ''' <summary>
        ''' Takes text the user typed as the new value.
        ''' </summary>
        Protected Overridable Sub OnTextEdited(ByVal text As String)
            m_Updating += 1
            Try
                EditValue = text
            Finally
                m_Updating -= 1
            End Try
        End Sub

        Protected Overrides Function GetDisplayText() As String
            Return Properties.GetDisplayText(EditValue)
        End Function

        Public Overrides Property Text() As String
            Get
                If m_MaskBox IsNot Nothing AndAlso m_MaskBox.Text = GetDisplayText() Then Return m_MaskBox.Text
                Return GetDisplayText()
            End Get
            Set(ByVal value As String)
                EditValue = value
            End Set
        End Property

        ''' <summary>
        ''' A numeric mask ("N00" or a numeric format) lets only numbers be typed.
        ''' </summary>
        Private Sub MaskBox_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
            Dim p As RepositoryItemTextEdit = Properties
            If Char.IsControl(e.KeyChar) Then Return
            ' This stub only filters single key presses for numeric masks or formats. It does not
            ' enforce or format date-time, simple or regular-expression masks. DevExpress's
            ' TextEdit applies all of those mask types to the text as it is typed.
            Dim numeric As Boolean = p.EditFormat.FormatType = Utils.FormatType.Numeric OrElse p.Mask.MaskType = Mask.MaskType.Numeric OrElse p.Mask.EditMask.StartsWith("N", StringComparison.OrdinalIgnoreCase)
            If Not numeric Then Return
            If Char.IsDigit(e.KeyChar) Then Return
            If p.Mask.EditMask <> "N00" AndAlso (e.KeyChar = "-"c OrElse e.KeyChar = "."c OrElse e.KeyChar = ","c) Then Return
            e.Handled = True
        End Sub

        Public Overrides Sub SelectAll()
            m_MaskBox.SelectAll()
        End Sub

        Public Property SelectionStart() As Integer
            Get
                Return m_MaskBox.SelectionStart
            End Get
            Set(ByVal value As Integer)
                m_MaskBox.SelectionStart = value
            End Set
        End Property

        Public Property SelectionLength() As Integer
            Get
                Return m_MaskBox.SelectionLength
            End Get
            Set(ByVal value As Integer)
                m_MaskBox.SelectionLength = value
            End Set
        End Property

        Public Property SelectedText() As String
            Get
                Return m_MaskBox.SelectedText
            End Get
            Set(ByVal value As String)
                m_MaskBox.SelectedText = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' A text editor with buttons beside the text.
    ''' </summary>
    Public Class ButtonEdit
        Inherits TextEdit

        ''' <summary>
        ''' The buttons shown; made on first use, as the base constructor already lays them out.
        ''' </summary>
        Private m_ButtonControls As List(Of Button)

        Public Event ButtonClick As ButtonPressedEventHandler
        Public Event ButtonPressed As ButtonPressedEventHandler

        Protected Overrides Function CreateRepositoryItem() As RepositoryItem
            Return New RepositoryItemButtonEdit
        End Function

        Public Shadows ReadOnly Property Properties() As RepositoryItemButtonEdit
            Get
                Return DirectCast(MyBase.Properties, RepositoryItemButtonEdit)
            End Get
        End Property

        Protected Overrides Function IsTextReadOnly() As Boolean
            Return Properties.TextEditStyle <> TextEditStyles.Standard
        End Function

        Protected Overrides Sub ApplyProperties()
            If m_MaskBox Is Nothing Then Return
            RebuildButtons()
            MyBase.ApplyProperties()
        End Sub

        ''' <summary>
        ''' The editor buttons to show; a spin editor shows its own.
        ''' </summary>
        Protected Overridable Function GetShownButtons() As IList(Of EditorButton)
            Return Properties.Buttons
        End Function

        Private Sub RebuildButtons()
            Dim shown As New List(Of EditorButton)
            For Each b As EditorButton In GetShownButtons()
                If b.Visible Then shown.Add(b)
            Next
            If m_ButtonControls Is Nothing Then m_ButtonControls = New List(Of Button)
            For Each btn As Button In m_ButtonControls
                Controls.Remove(btn)
                btn.Dispose()
            Next
            m_ButtonControls.Clear()
            For Each b As EditorButton In shown
                Dim btn As New Button
                btn.TabStop = False
                btn.FlatStyle = FlatStyle.Flat
                btn.FlatAppearance.BorderSize = 1
                btn.Enabled = b.Enabled AndAlso Enabled
                btn.Dock = If(b.IsLeft, DockStyle.Left, DockStyle.Right)
                btn.Width = If(b.Width > 0, b.Width, 18)
                btn.Font = New Font(Font.FontFamily, 7.0F)
                btn.Tag = b
                btn.BackColor = SystemColors.Control
                If b.Image IsNot Nothing Then
                    btn.Image = b.Image
                ElseIf IsArrowButton(b) Then
                    AddHandler btn.Paint, AddressOf ArrowButton_Paint
                Else
                    btn.Text = GetButtonText(b)
                End If
                If b.ToolTip <> String.Empty Then
                    Dim tt As New ToolTip
                    tt.SetToolTip(btn, b.ToolTip)
                End If
                AddHandler btn.Click, AddressOf EditorButton_Click
                Controls.Add(btn)
                m_ButtonControls.Add(btn)
            Next
        End Sub

        Private Shared Function IsArrowButton(ByVal b As EditorButton) As Boolean
            Select Case b.Kind
                Case ButtonPredefines.Combo, ButtonPredefines.DropDown, ButtonPredefines.SpinDown, ButtonPredefines.SpinUp
                    Return True
            End Select
            Return False
        End Function

        ''' <summary>
        ''' Draws the arrow of a drop-down or spin button.
        ''' </summary>
        Private Sub ArrowButton_Paint(ByVal sender As Object, ByVal e As PaintEventArgs)
            Dim btn As Button = DirectCast(sender, Button)
            Dim up As Boolean = DirectCast(btn.Tag, EditorButton).Kind = ButtonPredefines.SpinUp
            Dim cx As Integer = btn.ClientSize.Width \ 2
            Dim cy As Integer = btn.ClientSize.Height \ 2
            Dim pts As Point()
            If up Then
                pts = New Point() {New Point(cx - 4, cy + 2), New Point(cx + 4, cy + 2), New Point(cx, cy - 2)}
            Else
                pts = New Point() {New Point(cx - 4, cy - 2), New Point(cx + 4, cy - 2), New Point(cx, cy + 2)}
            End If
            e.Graphics.FillPolygon(If(btn.Enabled, SystemBrushes.ControlText, SystemBrushes.GrayText), pts)
        End Sub

        Private Shared Function GetButtonText(ByVal b As EditorButton) As String
            Select Case b.Kind
                Case ButtonPredefines.Close
                    Return "x"
                Case ButtonPredefines.OK
                    Return "OK"
                Case ButtonPredefines.Glyph
                    Return b.Caption
                Case Else
                    Return "..."
            End Select
        End Function

        Private Sub EditorButton_Click(ByVal sender As Object, ByVal e As EventArgs)
            Dim b As EditorButton = DirectCast(DirectCast(sender, Button).Tag, EditorButton)
            OnEditorButtonClick(b)
        End Sub

        ''' <summary>
        ''' Raises ButtonClick for a button.
        ''' </summary>
        Protected Overridable Sub OnEditorButtonClick(ByVal b As EditorButton)
            Dim e As New ButtonPressedEventArgs(b)
            ' Here ButtonPressed is raised on the click, just before ButtonClick. DevExpress
            ' raises ButtonPressed when the button is pressed down, ahead of the click.
            RaiseEvent ButtonPressed(Me, e)
            RaiseEvent ButtonClick(Me, e)
            Properties.RaiseButtonClick(Me, e)
        End Sub

        ''' <summary>
        ''' Acts as if the button were clicked.
        ''' </summary>
        Public Sub PerformClick(ByVal button As EditorButton)
            OnEditorButtonClick(button)
        End Sub

        Protected Overrides Sub OnEnabledChanged(ByVal e As EventArgs)
            MyBase.OnEnabledChanged(e)
            If m_ButtonControls Is Nothing Then Return
            For Each btn As Button In m_ButtonControls
                btn.Enabled = Enabled AndAlso DirectCast(btn.Tag, EditorButton).Enabled
            Next
        End Sub
    End Class

    ''' <summary>
    ''' A button editor that opens a drop-down window under itself.
    ''' </summary>
    Public Class PopupBaseEdit
        Inherits ButtonEdit

        Private m_PopupForm As Form
        Private m_PopupControl As Control
        Private m_PopupParent As Control
        Private m_PopupBounds As Rectangle
        Private m_PopupDock As DockStyle
        Private m_Closing As Boolean

        Public Event QueryPopUp As CancelEventHandler
        Public Event Popup As EventHandler
        Public Event QueryCloseUp As CancelEventHandler
        Public Event CloseUp As CloseUpEventHandler
        Public Event Closed As EventHandler

        Protected Overrides Function CreateRepositoryItem() As RepositoryItem
            Return New RepositoryItemPopupBase
        End Function

        Public Shadows ReadOnly Property Properties() As RepositoryItemPopupBase
            Get
                Return DirectCast(MyBase.Properties, RepositoryItemPopupBase)
            End Get
        End Property

        Public ReadOnly Property IsPopupOpen() As Boolean
            Get
                Return m_PopupForm IsNot Nothing
            End Get
        End Property

        ''' <summary>
        ''' The control shown in the drop-down window (Nothing for none).
        ''' </summary>
        Protected Overridable Function GetPopupControl() As Control
            Return Nothing
        End Function

        ''' <summary>
        ''' The value the drop-down window holds when it closes.
        ''' </summary>
        Protected Overridable Function GetPopupResultValue() As Object
            Return EditValue
        End Function

        ''' <summary>
        ''' Gives the drop-down control back after the window closed.
        ''' </summary>
        Protected Overridable Sub ReleasePopupControl(ByVal c As Control)
        End Sub

        Protected Overrides Sub OnEditorButtonClick(ByVal b As EditorButton)
            MyBase.OnEditorButtonClick(b)
            If b.Kind = ButtonPredefines.Combo OrElse b.Kind = ButtonPredefines.DropDown Then
                If IsPopupOpen Then ClosePopup() Else ShowPopup()
            End If
        End Sub

        Protected Overrides Sub OnClick(ByVal e As EventArgs)
            MyBase.OnClick(e)
            If IsTextReadOnly() AndAlso Not Properties.ReadOnly AndAlso Not IsPopupOpen Then ShowPopup()
        End Sub

        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If e.Handled Then Return
            If (e.KeyCode = Keys.F4 OrElse (e.Alt AndAlso e.KeyCode = Keys.Down)) AndAlso Not IsPopupOpen Then
                ShowPopup()
                e.Handled = True
            ElseIf e.KeyCode = Keys.Escape AndAlso IsPopupOpen Then
                CancelPopup()
                e.Handled = True
            End If
        End Sub

        ''' <summary>
        ''' Opens the drop-down window unless a QueryPopUp handler cancels.
        ''' </summary>
        Public Overridable Sub ShowPopup()
            If IsPopupOpen OrElse Not Enabled Then Return
            Dim ce As New CancelEventArgs
            RaiseEvent QueryPopUp(Me, ce)
            Properties.RaiseQueryPopUp(Me, ce)
            If ce.Cancel Then Return
            Dim c As Control = GetPopupControl()
            If c Is Nothing Then Return
            m_PopupControl = c
            m_PopupParent = c.Parent
            m_PopupBounds = c.Bounds
            m_PopupDock = c.Dock
            Dim frm As New Form
            frm.FormBorderStyle = FormBorderStyle.None
            frm.ShowInTaskbar = False
            frm.StartPosition = FormStartPosition.Manual
            frm.KeyPreview = True
            frm.ClientSize = New Size(Math.Max(c.Width, Width), c.Height)
            frm.Location = PointToScreen(New Point(0, Height))
            c.Dock = DockStyle.Fill
            c.Parent = frm
            c.Visible = True
            AddHandler frm.Deactivate, AddressOf PopupForm_Deactivate
            AddHandler frm.KeyDown, AddressOf PopupForm_KeyDown
            m_PopupForm = frm
            frm.Show(FindForm())
            c.Focus()
            RaiseEvent Popup(Me, EventArgs.Empty)
            Properties.RaisePopup(Me, EventArgs.Empty)
        End Sub

        Private Sub PopupForm_Deactivate(ByVal sender As Object, ByVal e As EventArgs)
            If m_Closing Then Return
            If Properties.CloseOnLostFocus OrElse Properties.CloseOnOuterMouseClick Then ClosePopupCore(PopupCloseMode.Cancel, False, False)
        End Sub

        Private Sub PopupForm_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
            If e.KeyCode = Keys.Escape Then
                CancelPopup()
                e.Handled = True
            End If
        End Sub

        ''' <summary>
        ''' Closes the drop-down window and takes its value, unless a QueryCloseUp handler cancels.
        ''' </summary>
        Public Sub ClosePopup()
            ClosePopupCore(PopupCloseMode.Normal, True, True)
        End Sub

        ''' <summary>
        ''' Closes the drop-down window and keeps the old value.
        ''' </summary>
        Public Sub CancelPopup()
            ClosePopupCore(PopupCloseMode.Cancel, False, False)
        End Sub

        Private Sub ClosePopupCore(ByVal mode As PopupCloseMode, ByVal accept As Boolean, ByVal ask As Boolean)
            If m_PopupForm Is Nothing OrElse m_Closing Then Return
            If ask Then
                Dim ce As New CancelEventArgs
                RaiseEvent QueryCloseUp(Me, ce)
                Properties.RaiseQueryCloseUp(Me, ce)
                If ce.Cancel Then Return
            End If
            m_Closing = True
            Try
                Dim value As Object = If(accept, GetPopupResultValue(), EditValue)
                Dim cu As New CloseUpEventArgs(value, accept, mode)
                RaiseEvent CloseUp(Me, cu)
                Properties.RaiseCloseUp(Me, cu)
                Dim frm As Form = m_PopupForm
                Dim c As Control = m_PopupControl
                m_PopupForm = Nothing
                m_PopupControl = Nothing
                If c IsNot Nothing Then
                    c.Visible = False
                    c.Parent = m_PopupParent
                    c.Dock = m_PopupDock
                    c.Bounds = m_PopupBounds
                    ReleasePopupControl(c)
                End If
                frm.Close()
                frm.Dispose()
                If cu.AcceptValue Then EditValue = cu.Value
                RaiseEvent Closed(Me, EventArgs.Empty)
                Properties.RaiseClosed(Me, EventArgs.Empty)
                If CanFocus Then Focus()
            Finally
                m_Closing = False
            End Try
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing AndAlso m_PopupForm IsNot Nothing Then CancelPopup()
            MyBase.Dispose(disposing)
        End Sub
    End Class

    ''' <summary>
    ''' A combo box: the value is one of Properties.Items (or typed text), chosen from a drop-down list.
    ''' </summary>
    Public Class ComboBoxEdit
        Inherits PopupBaseEdit

        Private m_List As ListBox
        Private m_LastIndex As Integer = -1

        Public Event SelectedIndexChanged As EventHandler
        Public Event SelectedValueChanged As EventHandler

        Protected Overrides Function CreateRepositoryItem() As RepositoryItem
            Return New RepositoryItemComboBox
        End Function

        Public Shadows ReadOnly Property Properties() As RepositoryItemComboBox
            Get
                Return DirectCast(MyBase.Properties, RepositoryItemComboBox)
            End Get
        End Property

        ''' <summary>
        ''' The position of the chosen item in Properties.Items, or -1.
        ''' </summary>
        <Browsable(False)> _
        Public Property SelectedIndex() As Integer
            Get
                Return Properties.IndexOfValue(EditValue)
            End Get
            Set(ByVal value As Integer)
                If value < 0 OrElse value >= Properties.Items.Count Then
                    EditValue = Nothing
                Else
                    EditValue = Properties.GetItemValue(Properties.Items(value))
                End If
            End Set
        End Property

        <Browsable(False)> _
        Public Property SelectedItem() As Object
            Get
                Dim i As Integer = SelectedIndex
                If i >= 0 Then Return Properties.Items(i)
                Return EditValue
            End Get
            Set(ByVal value As Object)
                EditValue = Properties.GetItemValue(value)
            End Set
        End Property

        Protected Overrides Sub OnEditValueChanged()
            MyBase.OnEditValueChanged()
            Dim i As Integer = SelectedIndex
            If i <> m_LastIndex Then
                m_LastIndex = i
                RaiseEvent SelectedIndexChanged(Me, EventArgs.Empty)
                RaiseEvent SelectedValueChanged(Me, EventArgs.Empty)
                Properties.RaiseSelectedIndexChanged(Me, EventArgs.Empty)
            End If
        End Sub

        Protected Overrides Function GetPopupControl() As Control
            m_List = New ListBox
            m_List.IntegralHeight = False
            m_List.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
            If Properties.AppearanceDropDown.Font IsNot Nothing Then m_List.Font = Properties.AppearanceDropDown.Font Else m_List.Font = Font
            Dim images As ImageList = TryCast(GetImages(), ImageList)
            If images IsNot Nothing Then
                m_List.DrawMode = DrawMode.OwnerDrawFixed
                m_List.ItemHeight = Math.Max(m_List.Font.Height, images.ImageSize.Height) + 2
                AddHandler m_List.DrawItem, AddressOf List_DrawItem
            End If
            For Each o As Object In Properties.Items
                m_List.Items.Add(o)
            Next
            m_List.SelectedIndex = SelectedIndex
            Dim rows As Integer = Math.Max(1, Math.Min(Properties.Items.Count, Properties.DropDownRows))
            m_List.Size = New Size(Width, rows * m_List.ItemHeight + 4)
            AddHandler m_List.MouseClick, Sub(s, e) If m_List.IndexFromPoint(e.Location) >= 0 Then ClosePopup()
            AddHandler m_List.KeyDown, Sub(s, e)
                                           If e.KeyCode = Keys.Enter Then ClosePopup()
                                       End Sub
            Return m_List
        End Function

        ''' <summary>
        ''' The images of the items (an image combo box has them).
        ''' </summary>
        Protected Overridable Function GetImages() As Object
            Return Nothing
        End Function

        Private Sub List_DrawItem(ByVal sender As Object, ByVal e As DrawItemEventArgs)
            e.DrawBackground()
            If e.Index < 0 Then Return
            Dim images As ImageList = TryCast(GetImages(), ImageList)
            Dim it As ImageComboBoxItem = TryCast(m_List.Items(e.Index), ImageComboBoxItem)
            Dim x As Integer = e.Bounds.X + 2
            If images IsNot Nothing AndAlso it IsNot Nothing AndAlso it.ImageIndex >= 0 AndAlso it.ImageIndex < images.Images.Count Then
                e.Graphics.DrawImage(images.Images(it.ImageIndex), x, e.Bounds.Y + 1)
            End If
            If images IsNot Nothing Then x += images.ImageSize.Width + 4
            TextRenderer.DrawText(e.Graphics, m_List.Items(e.Index).ToString(), e.Font, New Point(x, e.Bounds.Y + 1), e.ForeColor)
            e.DrawFocusRectangle()
        End Sub

        Protected Overrides Function GetPopupResultValue() As Object
            If m_List IsNot Nothing AndAlso m_List.SelectedIndex >= 0 Then Return Properties.GetItemValue(Properties.Items(m_List.SelectedIndex))
            Return EditValue
        End Function

        Protected Overrides Sub ReleasePopupControl(ByVal c As Control)
            c.Dispose()
            m_List = Nothing
        End Sub

        ''' <summary>
        ''' Up and Down step through the items.
        ''' </summary>
        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If e.Handled OrElse IsPopupOpen OrElse Properties.ReadOnly OrElse e.Alt Then Return
            If e.KeyCode = Keys.Down AndAlso SelectedIndex < Properties.Items.Count - 1 Then
                SelectedIndex += 1
                e.Handled = True
            ElseIf e.KeyCode = Keys.Up AndAlso SelectedIndex > 0 Then
                SelectedIndex -= 1
                e.Handled = True
            End If
        End Sub
    End Class

    ''' <summary>
    ''' A combo box of ImageComboBoxItem: the value is the chosen item's Value, the text its Description.
    ''' </summary>
    Public Class ImageComboBoxEdit
        Inherits ComboBoxEdit

        Protected Overrides Function CreateRepositoryItem() As RepositoryItem
            Return New RepositoryItemImageComboBox
        End Function

        Public Shadows ReadOnly Property Properties() As RepositoryItemImageComboBox
            Get
                Return DirectCast(MyBase.Properties, RepositoryItemImageComboBox)
            End Get
        End Property

        Protected Overrides Function GetImages() As Object
            Return Properties.SmallImages
        End Function

        Protected Overrides Function IsTextReadOnly() As Boolean
            Return True
        End Function

        <Browsable(False)> _
        Public Shadows Property SelectedItem() As ImageComboBoxItem
            Get
                Dim i As Integer = SelectedIndex
                If i >= 0 Then Return Properties.Items(i)
                Return Nothing
            End Get
            Set(ByVal value As ImageComboBoxItem)
                If value Is Nothing Then EditValue = Nothing Else EditValue = value.Value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' A combo box that remembers the texts entered, newest first.
    ''' </summary>
    Public Class MRUEdit
        Inherits ComboBoxEdit

        Public Event AddingMRUItem As AddingMRUItemEventHandler

        Protected Overrides Function CreateRepositoryItem() As RepositoryItem
            Return New RepositoryItemMRUEdit
        End Function

        Public Shadows ReadOnly Property Properties() As RepositoryItemMRUEdit
            Get
                Return DirectCast(MyBase.Properties, RepositoryItemMRUEdit)
            End Get
        End Property

        ''' <summary>
        ''' Puts the text at the top of the list unless an AddingMRUItem handler cancels.
        ''' </summary>
        Private Sub AddCurrentItem()
            Dim s As String = Text
            If String.IsNullOrEmpty(s) Then Return
            Dim items As ComboBoxItemCollection = Properties.Items
            Dim i As Integer = -1
            For j As Integer = 0 To items.Count - 1
                If items(j) IsNot Nothing AndAlso items(j).ToString() = s Then i = j
            Next
            If i = 0 Then Return
            If i > 0 Then
                Dim o As Object = items(i)
                items.RemoveAt(i)
                items.Insert(0, o)
                Return
            End If
            Dim e As New AddingMRUItemEventArgs(s)
            RaiseEvent AddingMRUItem(Me, e)
            Properties.RaiseAddingMRUItem(Me, e)
            If e.Cancel Then Return
            items.Insert(0, s)
            While Properties.MaxItemCount > 0 AndAlso items.Count > Properties.MaxItemCount
                items.RemoveAt(items.Count - 1)
            End While
        End Sub

        Protected Overrides Sub OnValidated(ByVal e As EventArgs)
            AddCurrentItem()
            MyBase.OnValidated(e)
        End Sub

        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            If e.KeyCode = Keys.Enter Then AddCurrentItem()
            MyBase.OnKeyDown(e)
        End Sub
    End Class

    ''' <summary>
    ''' An editor whose drop-down window is a PopupContainerControl (Properties.PopupControl).
    ''' </summary>
    Public Class PopupContainerEdit
        Inherits PopupBaseEdit

        Protected Overrides Function CreateRepositoryItem() As RepositoryItem
            Return New RepositoryItemPopupContainerEdit
        End Function

        Public Shadows ReadOnly Property Properties() As RepositoryItemPopupContainerEdit
            Get
                Return DirectCast(MyBase.Properties, RepositoryItemPopupContainerEdit)
            End Get
        End Property

        Protected Overrides Function IsTextReadOnly() As Boolean
            Return True
        End Function

        Protected Overrides Function GetPopupControl() As Control
            Dim pc As PopupContainerControl = Properties.PopupControl
            If pc Is Nothing Then Return Nothing
            pc.SetOwnerEdit(Me)
            Return pc
        End Function

        ''' <summary>
        ''' The value after closing: what QueryResultValue handlers give, else the value held.
        ''' </summary>
        Protected Overrides Function GetPopupResultValue() As Object
            Dim e As New QueryResultValueEventArgs(EditValue)
            Properties.RaiseQueryResultValue(Me, e)
            Return e.Value
        End Function

        Protected Overrides Sub ReleasePopupControl(ByVal c As Control)
            DirectCast(c, PopupContainerControl).SetOwnerEdit(Nothing)
        End Sub

        Protected Overrides Function GetDisplayText() As String
            Dim e As New QueryDisplayTextEventArgs(EditValue, Properties.DisplayFormat.GetDisplayText(EditValue))
            Properties.RaiseQueryDisplayText(Me, e)
            Return If(e.DisplayText, String.Empty)
        End Function
    End Class

    ''' <summary>
    ''' The panel shown in the drop-down window of a PopupContainerEdit; hidden where it is placed.
    ''' </summary>
    Public Class PopupContainerControl
        Inherits Panel
        Implements ISupportInitialize

        Private m_OwnerEdit As PopupContainerEdit

        Public Sub New()
            Visible = False
            BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        End Sub

        ''' <summary>
        ''' The editor whose drop-down window shows this panel now, or Nothing.
        ''' </summary>
        Public ReadOnly Property OwnerEdit() As PopupContainerEdit
            Get
                Return m_OwnerEdit
            End Get
        End Property

        Friend Sub SetOwnerEdit(ByVal edit As PopupContainerEdit)
            m_OwnerEdit = edit
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            If m_OwnerEdit Is Nothing Then Visible = False
        End Sub
    End Class

    ''' <summary>
    ''' A date editor with a month calendar in its drop-down window.
    ''' </summary>
    Public Class DateEdit
        Inherits PopupBaseEdit

        Private m_Calendar As MonthCalendar

        Protected Overrides Function CreateRepositoryItem() As RepositoryItem
            Return New RepositoryItemDateEdit
        End Function

        Public Shadows ReadOnly Property Properties() As RepositoryItemDateEdit
            Get
                Return DirectCast(MyBase.Properties, RepositoryItemDateEdit)
            End Get
        End Property

        Public Property DateTime() As DateTime
            Get
                If TypeOf EditValue Is DateTime Then Return CDate(EditValue)
                Dim d As DateTime
                If EditValue IsNot Nothing AndAlso System.DateTime.TryParse(EditValue.ToString(), d) Then Return d
                Return System.DateTime.MinValue
            End Get
            Set(ByVal value As DateTime)
                EditValue = value
            End Set
        End Property

        Protected Overrides Function GetDisplayText() As String
            ' Here a DateTime is always shown as a short date, whatever Properties.DisplayFormat
            ' holds. DevExpress's DateEdit formats the value with its display format.
            If TypeOf EditValue Is DateTime Then Return CDate(EditValue).ToShortDateString()
            Return MyBase.GetDisplayText()
        End Function

        Protected Overrides Sub OnTextEdited(ByVal text As String)
            Dim d As DateTime
            If System.DateTime.TryParse(text, d) Then
                m_Updating += 1
                Try
                    EditValue = d
                Finally
                    m_Updating -= 1
                End Try
            End If
        End Sub

        Protected Overrides Function GetPopupControl() As Control
            m_Calendar = New MonthCalendar
            m_Calendar.MaxSelectionCount = 1
            If TypeOf EditValue Is DateTime Then m_Calendar.SetDate(CDate(EditValue))
            AddHandler m_Calendar.DateSelected, Sub(s, e) ClosePopup()
            Return m_Calendar
        End Function

        Protected Overrides Function GetPopupResultValue() As Object
            If m_Calendar IsNot Nothing Then Return m_Calendar.SelectionStart.Date
            Return EditValue
        End Function

        Protected Overrides Sub ReleasePopupControl(ByVal c As Control)
            c.Dispose()
            m_Calendar = Nothing
        End Sub
    End Class

    ''' <summary>
    ''' A number editor (the value is a Decimal taken from the typed text).
    ''' </summary>
    Public Class CalcEdit
        Inherits PopupBaseEdit

        ''' <summary>
        ''' GetPopupControl is not overridden, so it gives Nothing and ShowPopup opens no drop-down
        ''' here. DevExpress's CalcEdit shows a calculator in its drop-down window.
        ''' </summary>
        Protected Overrides Function CreateRepositoryItem() As RepositoryItem
            Return New RepositoryItemCalcEdit
        End Function

        Public Shadows ReadOnly Property Properties() As RepositoryItemCalcEdit
            Get
                Return DirectCast(MyBase.Properties, RepositoryItemCalcEdit)
            End Get
        End Property

        Public Property Value() As Decimal
            Get
                Dim d As Decimal
                If EditValue IsNot Nothing AndAlso Decimal.TryParse(EditValue.ToString(), d) Then Return d
                Return 0D
            End Get
            Set(ByVal v As Decimal)
                EditValue = v
            End Set
        End Property

        Protected Overrides Sub OnTextEdited(ByVal text As String)
            Dim d As Decimal
            m_Updating += 1
            Try
                If Decimal.TryParse(text, d) Then EditValue = d Else EditValue = text
            Finally
                m_Updating -= 1
            End Try
        End Sub
    End Class

    ''' <summary>
    ''' A number editor with up and down buttons, kept between MinValue and MaxValue.
    ''' </summary>
    Public Class SpinEdit
        Inherits ButtonEdit

        Private m_SpinButtons As EditorButton()

        Public Sub New()
            EditValue = 0D
        End Sub

        Protected Overrides Function CreateRepositoryItem() As RepositoryItem
            Return New RepositoryItemSpinEdit
        End Function

        Public Shadows ReadOnly Property Properties() As RepositoryItemSpinEdit
            Get
                Return DirectCast(MyBase.Properties, RepositoryItemSpinEdit)
            End Get
        End Property

        Protected Overrides Function GetShownButtons() As IList(Of EditorButton)
            If m_SpinButtons Is Nothing Then m_SpinButtons = New EditorButton() {New EditorButton(ButtonPredefines.SpinDown), New EditorButton(ButtonPredefines.SpinUp)}
            Return m_SpinButtons
        End Function

        Public Property Value() As Decimal
            Get
                Dim d As Decimal
                If EditValue IsNot Nothing AndAlso Decimal.TryParse(EditValue.ToString(), d) Then Return d
                Return 0D
            End Get
            Set(ByVal v As Decimal)
                EditValue = Limit(v)
            End Set
        End Property

        Private Function Limit(ByVal v As Decimal) As Decimal
            Dim p As RepositoryItemSpinEdit = Properties
            If Not p.IsFloatValue Then v = Decimal.Round(v)
            If p.MaxValue > p.MinValue OrElse p.MaxValue <> 0D Then
                If v < p.MinValue Then v = p.MinValue
                If v > p.MaxValue Then v = p.MaxValue
            End If
            Return v
        End Function

        Protected Overrides Sub OnEditorButtonClick(ByVal b As EditorButton)
            MyBase.OnEditorButtonClick(b)
            If Properties.ReadOnly Then Return
            If b.Kind = ButtonPredefines.SpinUp Then Value = Value + Properties.Increment
            If b.Kind = ButtonPredefines.SpinDown Then Value = Value - Properties.Increment
        End Sub

        Protected Overrides Sub OnTextEdited(ByVal text As String)
            Dim d As Decimal
            If Decimal.TryParse(text, d) Then
                m_Updating += 1
                Try
                    EditValue = d
                Finally
                    m_Updating -= 1
                End Try
            End If
        End Sub

        Protected Overrides Sub OnValidated(ByVal e As EventArgs)
            Value = Value
            MyBase.OnValidated(e)
        End Sub

        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If e.Handled OrElse Properties.ReadOnly Then Return
            If e.KeyCode = Keys.Up Then
                Value = Value + Properties.Increment
                e.Handled = True
            ElseIf e.KeyCode = Keys.Down Then
                Value = Value - Properties.Increment
                e.Handled = True
            End If
        End Sub
    End Class

    ''' <summary>
    ''' A multi-line text editor.
    ''' </summary>
    Public Class MemoEdit
        Inherits TextEdit

        Public Sub New()
            m_MaskBox.Multiline = True
            m_MaskBox.AcceptsReturn = True
            ApplyProperties()
        End Sub

        Protected Overrides Function CreateRepositoryItem() As RepositoryItem
            Return New RepositoryItemMemoEdit
        End Function

        Public Shadows ReadOnly Property Properties() As RepositoryItemMemoEdit
            Get
                Return DirectCast(MyBase.Properties, RepositoryItemMemoEdit)
            End Get
        End Property

        Protected Overrides Sub ApplyProperties()
            If m_MaskBox Is Nothing Then Return
            m_MaskBox.WordWrap = Properties.WordWrap
            m_MaskBox.ScrollBars = If(Properties.WordWrap, Properties.ScrollBars, ScrollBars.Both)
            MyBase.ApplyProperties()
        End Sub

        Protected Overrides ReadOnly Property DefaultSize() As Size
            Get
                Return New Size(100, 96)
            End Get
        End Property

        Public ReadOnly Property Lines() As String()
            Get
                Return m_MaskBox.Lines
            End Get
        End Property
    End Class

    ''' <summary>
    ''' A text editor showing a link; a click raises OpenLink, whose handlers open what they mean.
    ''' </summary>
    Public Class HyperLinkEdit
        Inherits ButtonEdit

        Public Event OpenLink As OpenLinkEventHandler

        Public Sub New()
            m_MaskBox.ForeColor = Color.Blue
            m_MaskBox.Font = New Font(m_MaskBox.Font, FontStyle.Underline)
            m_MaskBox.Cursor = Cursors.Hand
            m_MaskBox.ReadOnly = True
        End Sub

        Protected Overrides Function CreateRepositoryItem() As RepositoryItem
            Return New RepositoryItemHyperLinkEdit
        End Function

        Public Shadows ReadOnly Property Properties() As RepositoryItemHyperLinkEdit
            Get
                Return DirectCast(MyBase.Properties, RepositoryItemHyperLinkEdit)
            End Get
        End Property

        Protected Overrides Function IsTextReadOnly() As Boolean
            Return True
        End Function

        Protected Overrides Function GetDisplayText() As String
            If Properties.Caption <> String.Empty Then Return Properties.Caption
            Return MyBase.GetDisplayText()
        End Function

        Protected Overrides Sub OnClick(ByVal e As EventArgs)
            MyBase.OnClick(e)
            ShowBrowser()
        End Sub

        ''' <summary>
        ''' Raises OpenLink.
        ''' </summary>
        Public Sub ShowBrowser()
            ' Here ShowBrowser only raises OpenLink. DevExpress's HyperLinkEdit also opens the
            ' link itself when no OpenLink handler marks the event handled.
            Dim e As New OpenLinkEventArgs(EditValue)
            RaiseEvent OpenLink(Me, e)
            Properties.RaiseOpenLink(Me, e)
        End Sub
    End Class

    ''' <summary>
    ''' A check box; EditValue holds a Boolean.
    ''' </summary>
    Public Class CheckEdit
        Inherits BaseEdit

        Private m_Box As CheckBox

        Public Event CheckedChanged As EventHandler
        Public Event CheckStateChanged As EventHandler

        Public Sub New()
            m_Box = New CheckBox
            m_Box.Dock = DockStyle.Fill
            m_Box.BackColor = Color.Transparent
            Controls.Add(m_Box)
            HookInner(m_Box)
            AddHandler m_Box.CheckedChanged, AddressOf Box_CheckedChanged
            EditValue = False
            ApplyProperties()
        End Sub

        Protected Overrides Function CreateRepositoryItem() As RepositoryItem
            Return New RepositoryItemCheckEdit
        End Function

        Public Shadows ReadOnly Property Properties() As RepositoryItemCheckEdit
            Get
                Return DirectCast(MyBase.Properties, RepositoryItemCheckEdit)
            End Get
        End Property

        Protected Overrides Sub ApplyProperties()
            If m_Box Is Nothing Then Return
            m_Box.Text = Properties.Caption
            m_Box.AutoCheck = Not Properties.ReadOnly
            Select Case Properties.GlyphAlignment
                Case Utils.HorzAlignment.Center
                    m_Box.CheckAlign = ContentAlignment.MiddleCenter
                Case Utils.HorzAlignment.Far
                    m_Box.CheckAlign = ContentAlignment.MiddleRight
                Case Else
                    m_Box.CheckAlign = ContentAlignment.MiddleLeft
            End Select
            MyBase.ApplyProperties()
        End Sub

        Public Property Checked() As Boolean
            Get
                Return RepositoryItemCheckEdit.IsTrue(EditValue)
            End Get
            Set(ByVal value As Boolean)
                EditValue = value
            End Set
        End Property

        Public Property CheckState() As CheckState
            Get
                ' Here CheckState is only Checked or Unchecked: Indeterminate set on it becomes
                ' Checked. DevExpress's CheckEdit keeps a grayed state when Properties.AllowGrayed
                ' is set.
                Return If(Checked, System.Windows.Forms.CheckState.Checked, System.Windows.Forms.CheckState.Unchecked)
            End Get
            Set(ByVal value As CheckState)
                Checked = value <> System.Windows.Forms.CheckState.Unchecked
            End Set
        End Property

        Protected Overrides Function GetDisplayText() As String
            Return Properties.Caption
        End Function

        Public Overrides Property Text() As String
            Get
                Return Properties.Caption
            End Get
            Set(ByVal value As String)
                Properties.Caption = value
            End Set
        End Property

        Protected Overrides Sub UpdateDisplay()
            If m_Box Is Nothing Then Return
            Dim b As Boolean = Checked
            If m_Box.Checked <> b Then
                m_Updating += 1
                Try
                    m_Box.Checked = b
                Finally
                    m_Updating -= 1
                End Try
            End If
        End Sub

        Private Sub Box_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
            If m_Updating > 0 Then Return
            EditValue = m_Box.Checked
        End Sub

        Protected Overrides Sub OnEditValueChanged()
            MyBase.OnEditValueChanged()
            RaiseEvent CheckedChanged(Me, EventArgs.Empty)
            RaiseEvent CheckStateChanged(Me, EventArgs.Empty)
            Properties.RaiseCheckedChanged(Me, EventArgs.Empty)
        End Sub

        Public Overrides Property EditValue() As Object
            Get
                Return MyBase.EditValue
            End Get
            Set(ByVal value As Object)
                ' Here Nothing and DBNull become False, and any other value is turned into a
                ' Boolean. DevExpress's CheckEdit instead compares the value with
                ' Properties.ValueChecked and ValueUnchecked and keeps it as given.
                If value Is Nothing OrElse IsDBNull(value) Then value = False
                If Not TypeOf value Is Boolean Then value = RepositoryItemCheckEdit.IsTrue(value)
                MyBase.EditValue = value
            End Set
        End Property

        Protected Overrides ReadOnly Property DefaultSize() As Size
            Get
                Return New Size(75, 19)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' A group of radio buttons, one per Properties.Items; EditValue holds the chosen item's Value.
    ''' </summary>
    Public Class RadioGroup
        Inherits BaseEdit

        Private m_Buttons As New List(Of RadioButton)
        Private m_SelectedIndex As Integer = -1

        Public Event SelectedIndexChanged As EventHandler

        Public Sub New()
            ApplyProperties()
        End Sub

        Protected Overrides Function CreateRepositoryItem() As RepositoryItem
            Return New RepositoryItemRadioGroup
        End Function

        Public Shadows ReadOnly Property Properties() As RepositoryItemRadioGroup
            Get
                Return DirectCast(MyBase.Properties, RepositoryItemRadioGroup)
            End Get
        End Property

        Protected Overrides Sub ApplyProperties()
            If m_Buttons Is Nothing Then Return
            If m_Buttons.Count <> Properties.Items.Count Then
                For Each rb As RadioButton In m_Buttons
                    Controls.Remove(rb)
                    rb.Dispose()
                Next
                m_Buttons.Clear()
                For i As Integer = 0 To Properties.Items.Count - 1
                    Dim rb As New RadioButton
                    rb.Tag = i
                    rb.BackColor = Color.Transparent
                    rb.AutoCheck = False
                    HookInner(rb)
                    AddHandler rb.Click, AddressOf Radio_Click
                    Controls.Add(rb)
                    m_Buttons.Add(rb)
                Next
            End If
            For i As Integer = 0 To m_Buttons.Count - 1
                m_Buttons(i).Text = Properties.Items(i).Description
                m_Buttons(i).Enabled = Properties.Items(i).Enabled AndAlso Enabled
            Next
            If EditValue IsNot Nothing AndAlso (m_SelectedIndex < 0 OrElse m_SelectedIndex >= m_Buttons.Count) Then
                For i As Integer = 0 To Properties.Items.Count - 1
                    If Object.Equals(Properties.Items(i).Value, EditValue) Then m_SelectedIndex = i
                Next
            End If
            LayoutButtons()
            MyBase.ApplyProperties()
        End Sub

        Private Sub LayoutButtons()
            If m_Buttons Is Nothing OrElse m_Buttons.Count = 0 Then Return
            Dim cols As Integer = If(Properties.Columns > 0, Properties.Columns, 1)
            Dim rows As Integer = CInt(Math.Ceiling(m_Buttons.Count / cols))
            Dim w As Integer = Math.Max(1, (ClientSize.Width - 4) \ cols)
            Dim h As Integer = Math.Max(1, (ClientSize.Height - 4) \ rows)
            For i As Integer = 0 To m_Buttons.Count - 1
                m_Buttons(i).Bounds = New Rectangle(2 + (i Mod cols) * w, 2 + (i \ cols) * h, w, Math.Min(h, 24))
            Next
        End Sub

        Protected Overrides Sub OnResize(ByVal e As EventArgs)
            MyBase.OnResize(e)
            LayoutButtons()
        End Sub

        Private Sub Radio_Click(ByVal sender As Object, ByVal e As EventArgs)
            If Properties.ReadOnly Then Return
            SelectedIndex = CInt(DirectCast(sender, RadioButton).Tag)
        End Sub

        ''' <summary>
        ''' The position of the chosen item, or -1.
        ''' </summary>
        Public Property SelectedIndex() As Integer
            Get
                Return m_SelectedIndex
            End Get
            Set(ByVal value As Integer)
                If value < -1 OrElse value >= Properties.Items.Count Then value = -1
                If value = m_SelectedIndex Then Return
                m_SelectedIndex = value
                If value = -1 Then EditValue = Nothing Else EditValue = Properties.Items(value).Value
                UpdateDisplay()
                RaiseEvent SelectedIndexChanged(Me, EventArgs.Empty)
                Properties.RaiseSelectedIndexChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Public Overrides Property EditValue() As Object
            Get
                Return MyBase.EditValue
            End Get
            Set(ByVal value As Object)
                MyBase.EditValue = value
                If m_SelectedIndex >= 0 AndAlso m_SelectedIndex < Properties.Items.Count AndAlso Object.Equals(Properties.Items(m_SelectedIndex).Value, value) Then Return
                Dim idx As Integer = -1
                For i As Integer = 0 To Properties.Items.Count - 1
                    If Object.Equals(Properties.Items(i).Value, value) Then
                        idx = i
                        Exit For
                    End If
                Next
                If idx <> m_SelectedIndex AndAlso (idx >= 0 OrElse value Is Nothing) Then SelectedIndex = idx
            End Set
        End Property

        Protected Overrides Sub UpdateDisplay()
            If m_Buttons Is Nothing Then Return
            For i As Integer = 0 To m_Buttons.Count - 1
                m_Buttons(i).Checked = (i = m_SelectedIndex)
            Next
        End Sub

        Protected Overrides Function GetDisplayText() As String
            If m_SelectedIndex >= 0 Then Return Properties.Items(m_SelectedIndex).Description
            Return String.Empty
        End Function
    End Class

    ''' <summary>
    ''' A progress bar; EditValue (Position) is the current step.
    ''' </summary>
    Public Class ProgressBarControl
        Inherits BaseEdit

        Protected m_Bar As ProgressBar

        Public Sub New()
            m_Bar = New ProgressBar
            m_Bar.Dock = DockStyle.Fill
            Controls.Add(m_Bar)
            HookInner(m_Bar)
            EditValue = 0
            ApplyProperties()
        End Sub

        Protected Overrides Function CreateRepositoryItem() As RepositoryItem
            Return New RepositoryItemProgressBar
        End Function

        Public Shadows ReadOnly Property Properties() As RepositoryItemProgressBar
            Get
                Return DirectCast(MyBase.Properties, RepositoryItemProgressBar)
            End Get
        End Property

        Protected Overrides Sub ApplyProperties()
            If m_Bar Is Nothing Then Return
            Dim p As RepositoryItemProgressBar = Properties
            m_Bar.Minimum = Math.Min(p.Minimum, p.Maximum)
            m_Bar.Maximum = Math.Max(p.Minimum, p.Maximum)
            m_Bar.Step = p.Step
            MyBase.ApplyProperties()
        End Sub

        Public Property Position() As Integer
            Get
                If EditValue Is Nothing Then Return 0
                Return CInt(EditValue)
            End Get
            Set(ByVal value As Integer)
                value = Math.Max(Properties.Minimum, Math.Min(Properties.Maximum, value))
                EditValue = value
            End Set
        End Property

        Protected Overrides Sub UpdateDisplay()
            If m_Bar Is Nothing Then Return
            Dim v As Integer = 0
            If EditValue IsNot Nothing AndAlso Integer.TryParse(EditValue.ToString(), v) Then
                m_Bar.Value = Math.Max(m_Bar.Minimum, Math.Min(m_Bar.Maximum, v))
            End If
        End Sub

        Public Sub PerformStep()
            Position += Properties.Step
        End Sub

        Public Sub Increment(ByVal value As Integer)
            Position += value
        End Sub
    End Class

    ''' <summary>
    ''' A progress bar that only shows that work goes on.
    ''' </summary>
    Public Class MarqueeProgressBarControl
        Inherits BaseEdit

        Private m_Bar As ProgressBar

        Public Sub New()
            m_Bar = New ProgressBar
            m_Bar.Dock = DockStyle.Fill
            m_Bar.Style = ProgressBarStyle.Marquee
            Controls.Add(m_Bar)
            HookInner(m_Bar)
        End Sub

        Protected Overrides Function CreateRepositoryItem() As RepositoryItem
            Return New RepositoryItemMarqueeProgressBar
        End Function

        Public Shadows ReadOnly Property Properties() As RepositoryItemMarqueeProgressBar
            Get
                Return DirectCast(MyBase.Properties, RepositoryItemMarqueeProgressBar)
            End Get
        End Property

        Protected Overrides Sub ApplyProperties()
            If m_Bar Is Nothing Then Return
            m_Bar.MarqueeAnimationSpeed = Properties.MarqueeAnimationSpeed
            MyBase.ApplyProperties()
        End Sub
    End Class

End Namespace
