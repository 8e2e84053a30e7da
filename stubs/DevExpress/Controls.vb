' Stand-in for DevExpress WinForms (DevExpress.XtraEditors forms, labels, buttons, panels, list box,
' message box, DXErrorProvider, and DevExpress.XtraTab): a small replacement written from the
' add-in's callers, each class built on the Windows Forms control that does the same work.
Imports System.ComponentModel
Imports DevExpress.XtraEditors.Controls

Namespace DevExpress.XtraEditors

    Public Enum ImageLocation
        [Default]
        TopCenter
        TopLeft
        TopRight
        MiddleCenter
        MiddleLeft
        MiddleRight
        BottomCenter
        BottomLeft
        BottomRight
    End Enum

    Public Enum LabelAutoSizeMode
        [Default]
        None
        Horizontal
        Vertical
    End Enum

    Public Enum LineLocation
        [Default]
        Top
        Bottom
        Left
        Right
        Center
    End Enum

    Public Enum LabelLineOrientation
        [Default]
        Horizontal
        Vertical
    End Enum

    Public Enum ImageAlignToText
        None
        LeftTop
        LeftCenter
        LeftBottom
        RightTop
        RightCenter
        RightBottom
        TopLeft
        TopCenter
        TopRight
        BottomLeft
        BottomCenter
        BottomRight
    End Enum

    Public Enum SplitFixedPanel
        None
        Panel1
        Panel2
    End Enum

    Public Enum SplitCollapsePanel
        None
        Panel1
        Panel2
    End Enum

    Public Enum SplitPanelVisibility
        Both
        Panel1
        Panel2
    End Enum

    ''' <summary>
    ''' A Windows Forms form with the look-and-feel settings of the library.
    ''' </summary>
    Public Class XtraForm
        Inherits Form

        Private m_LookAndFeel As New LookAndFeel.UserLookAndFeel
        Private m_Appearance As Utils.AppearanceObject

        Public ReadOnly Property LookAndFeel() As LookAndFeel.UserLookAndFeel
            Get
                Return m_LookAndFeel
            End Get
        End Property

        Public ReadOnly Property Appearance() As Utils.AppearanceObject
            Get
                If m_Appearance Is Nothing Then m_Appearance = New Utils.AppearanceObject(Me)
                Return m_Appearance
            End Get
        End Property
    End Class

    ''' <summary>
    ''' A Windows Forms user control whose Appearance sets its colours and font.
    ''' </summary>
    Public Class XtraUserControl
        Inherits UserControl

        Private m_LookAndFeel As New LookAndFeel.UserLookAndFeel
        Private m_Appearance As Utils.AppearanceObject

        Public Sub New()
            SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        End Sub

        Public ReadOnly Property LookAndFeel() As LookAndFeel.UserLookAndFeel
            Get
                Return m_LookAndFeel
            End Get
        End Property

        Public ReadOnly Property Appearance() As Utils.AppearanceObject
            Get
                If m_Appearance Is Nothing Then m_Appearance = New Utils.AppearanceObject(Me)
                Return m_Appearance
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Shows a message box (Windows Forms MessageBox).
    ''' </summary>
    Public NotInheritable Class XtraMessageBox

        Private Sub New()
        End Sub

        Public Shared Function Show(ByVal text As String) As DialogResult
            Return MessageBox.Show(text)
        End Function

        Public Shared Function Show(ByVal text As String, ByVal caption As String) As DialogResult
            Return MessageBox.Show(text, caption)
        End Function

        Public Shared Function Show(ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons) As DialogResult
            Return MessageBox.Show(text, caption, buttons)
        End Function

        Public Shared Function Show(ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon) As DialogResult
            Return MessageBox.Show(text, caption, buttons, icon)
        End Function

        Public Shared Function Show(ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon, ByVal defaultButton As MessageBoxDefaultButton) As DialogResult
            Return MessageBox.Show(text, caption, buttons, icon, defaultButton)
        End Function

        Public Shared Function Show(ByVal owner As IWin32Window, ByVal text As String) As DialogResult
            Return MessageBox.Show(owner, text)
        End Function

        Public Shared Function Show(ByVal owner As IWin32Window, ByVal text As String, ByVal caption As String) As DialogResult
            Return MessageBox.Show(owner, text, caption)
        End Function

        Public Shared Function Show(ByVal owner As IWin32Window, ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons) As DialogResult
            Return MessageBox.Show(owner, text, caption, buttons)
        End Function

        Public Shared Function Show(ByVal owner As IWin32Window, ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon) As DialogResult
            Return MessageBox.Show(owner, text, caption, buttons, icon)
        End Function

        Public Shared Function Show(ByVal owner As IWin32Window, ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon, ByVal defaultButton As MessageBoxDefaultButton) As DialogResult
            Return MessageBox.Show(owner, text, caption, buttons, icon, defaultButton)
        End Function
    End Class

    ''' <summary>
    ''' Shared tool tip of the labels and buttons.
    ''' </summary>
    Friend Module ToolTipHolder
        Private s_ToolTip As ToolTip

        Public Sub SetToolTip(ByVal c As Control, ByVal text As String)
            If s_ToolTip Is Nothing Then s_ToolTip = New ToolTip
            s_ToolTip.SetToolTip(c, text)
        End Sub
    End Module

    ''' <summary>
    ''' A label (Windows Forms Label) with an Appearance, tool tip and auto-size mode.
    ''' </summary>
    Public Class LabelControl
        Inherits Label

        Private m_Appearance As Utils.AppearanceObject
        Private m_LookAndFeel As New LookAndFeel.UserLookAndFeel
        Private m_AutoSizeMode As LabelAutoSizeMode = LabelAutoSizeMode.Default
        Private m_BorderStyle As BorderStyles = BorderStyles.Default
        Private m_ToolTip As String = String.Empty

        Private m_AllowHtmlString As Boolean
        Private m_RawText As String = String.Empty

        ''' <summary>
        ''' True lets the text hold formatting tags (b, i, u, br, color, size); they are not shown.
        ''' </summary>
        Public Property AllowHtmlString() As Boolean
            Get
                Return m_AllowHtmlString
            End Get
            Set(ByVal value As Boolean)
                m_AllowHtmlString = value
                Text = m_RawText
            End Set
        End Property

        Public Overrides Property Text() As String
            Get
                Return m_RawText
            End Get
            Set(ByVal value As String)
                m_RawText = If(value, String.Empty)
                If m_AllowHtmlString Then
                    ' With AllowHtmlString set, this stub deletes every tag and turns only br into
                    ' a line break, so bold, italic, underline, colour and size are lost.
                    ' DevExpress draws that formatting in the label.
                    MyBase.Text = System.Text.RegularExpressions.Regex.Replace(System.Text.RegularExpressions.Regex.Replace(m_RawText, "<br\s*/?>", vbCrLf, System.Text.RegularExpressions.RegexOptions.IgnoreCase), "<[^>]*>", String.Empty)
                Else
                    MyBase.Text = m_RawText
                End If
            End Set
        End Property
        Public Property AllowHtmlTextInToolTip As Utils.DefaultBoolean = Utils.DefaultBoolean.Default
        Public Property LineVisible As Boolean
        Public Property LineLocation As LineLocation
        Public Property LineOrientation As LabelLineOrientation
        Public Property ImageAlignToText As ImageAlignToText
        Public Property ShowLineShadow As Boolean = True

        Public Sub New()
            AutoSize = True
            SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        End Sub

        Public ReadOnly Property Appearance() As Utils.AppearanceObject
            Get
                If m_Appearance Is Nothing Then m_Appearance = New Utils.AppearanceObject(Me)
                Return m_Appearance
            End Get
        End Property

        Public ReadOnly Property LookAndFeel() As LookAndFeel.UserLookAndFeel
            Get
                Return m_LookAndFeel
            End Get
        End Property

        Public Shadows Property AutoSizeMode() As LabelAutoSizeMode
            Get
                Return m_AutoSizeMode
            End Get
            Set(ByVal value As LabelAutoSizeMode)
                m_AutoSizeMode = value
                ' Only Default and Horizontal switch AutoSize on here, so Vertical leaves the
                ' label at a fixed size without wrapping. DevExpress wraps the text to the label's
                ' width and grows its height in Vertical mode.
                AutoSize = value = LabelAutoSizeMode.Default OrElse value = LabelAutoSizeMode.Horizontal
            End Set
        End Property

        Public Shadows Property BorderStyle() As BorderStyles
            Get
                Return m_BorderStyle
            End Get
            Set(ByVal value As BorderStyles)
                m_BorderStyle = value
                MyBase.BorderStyle = If(value = BorderStyles.NoBorder OrElse value = BorderStyles.Default, System.Windows.Forms.BorderStyle.None, System.Windows.Forms.BorderStyle.FixedSingle)
            End Set
        End Property

        Public Property ToolTip() As String
            Get
                Return m_ToolTip
            End Get
            Set(ByVal value As String)
                m_ToolTip = If(value, String.Empty)
                ToolTipHolder.SetToolTip(Me, m_ToolTip)
            End Set
        End Property

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            ' LineLocation, LineOrientation and ShowLineShadow are never read in this stub: the
            ' line is always one horizontal stroke across the vertical middle. DevExpress places
            ' and orients the line by those properties.
            If LineVisible Then
                Dim y As Integer = ClientSize.Height \ 2
                e.Graphics.DrawLine(SystemPens.ControlDark, 0, y, ClientSize.Width, y)
            End If
        End Sub
    End Class

    ''' <summary>
    ''' A push button (Windows Forms Button) with an Appearance, image location and tool tip.
    ''' </summary>
    Public Class SimpleButton
        Inherits Button

        Private m_Appearance As Utils.AppearanceObject
        Private m_LookAndFeel As New LookAndFeel.UserLookAndFeel
        Private m_ImageLocation As ImageLocation = ImageLocation.Default
        Private m_ToolTip As String = String.Empty

        ''' <summary>
        ''' AllowFocus is only stored here, so the button still takes focus when it is False. In
        ''' DevExpress, False keeps the button from receiving focus.
        ''' </summary>
        Public Property AllowFocus As Boolean = True

        Public ReadOnly Property Appearance() As Utils.AppearanceObject
            Get
                If m_Appearance Is Nothing Then m_Appearance = New Utils.AppearanceObject(Me)
                Return m_Appearance
            End Get
        End Property

        Public ReadOnly Property LookAndFeel() As LookAndFeel.UserLookAndFeel
            Get
                Return m_LookAndFeel
            End Get
        End Property

        Public Property ImageLocation() As ImageLocation
            Get
                Return m_ImageLocation
            End Get
            Set(ByVal value As ImageLocation)
                m_ImageLocation = value
                Select Case value
                    Case ImageLocation.MiddleCenter
                        ImageAlign = ContentAlignment.MiddleCenter
                        TextImageRelation = TextImageRelation.ImageBeforeText
                    Case ImageLocation.MiddleRight
                        ImageAlign = ContentAlignment.MiddleRight
                        TextImageRelation = TextImageRelation.TextBeforeImage
                    Case ImageLocation.TopCenter
                        TextImageRelation = TextImageRelation.ImageAboveText
                    Case ImageLocation.BottomCenter
                        TextImageRelation = TextImageRelation.TextAboveImage
                    ' Every location without its own case, such as TopLeft or BottomRight, falls
                    ' back to image-left-of-text here. DevExpress puts the image at the location
                    ' that was asked for.
                    Case Else
                        ImageAlign = ContentAlignment.MiddleLeft
                        TextImageRelation = TextImageRelation.ImageBeforeText
                End Select
            End Set
        End Property

        Public Property ToolTip() As String
            Get
                Return m_ToolTip
            End Get
            Set(ByVal value As String)
                m_ToolTip = If(value, String.Empty)
                ToolTipHolder.SetToolTip(Me, m_ToolTip)
            End Set
        End Property
    End Class

    ''' <summary>
    ''' A captioned group (Windows Forms GroupBox).
    ''' </summary>
    Public Class GroupControl
        Inherits GroupBox
        Implements ISupportInitialize

        Private m_Appearance As Utils.AppearanceObject
        Private m_AppearanceCaption As Utils.AppearanceObject
        Private m_LookAndFeel As New LookAndFeel.UserLookAndFeel
        Private m_ShowCaption As Boolean = True
        Private m_Caption As String = String.Empty

        Public ReadOnly Property Appearance() As Utils.AppearanceObject
            Get
                If m_Appearance Is Nothing Then m_Appearance = New Utils.AppearanceObject(Me)
                Return m_Appearance
            End Get
        End Property

        Public ReadOnly Property AppearanceCaption() As Utils.AppearanceObject
            Get
                If m_AppearanceCaption Is Nothing Then m_AppearanceCaption = New Utils.AppearanceObject
                Return m_AppearanceCaption
            End Get
        End Property

        Public ReadOnly Property LookAndFeel() As LookAndFeel.UserLookAndFeel
            Get
                Return m_LookAndFeel
            End Get
        End Property

        Public Property ShowCaption() As Boolean
            Get
                Return m_ShowCaption
            End Get
            Set(ByVal value As Boolean)
                m_ShowCaption = value
                MyBase.Text = If(value, m_Caption, String.Empty)
            End Set
        End Property

        Public Overrides Property Text() As String
            Get
                Return m_Caption
            End Get
            Set(ByVal value As String)
                m_Caption = If(value, String.Empty)
                MyBase.Text = If(m_ShowCaption, m_Caption, String.Empty)
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>
    ''' A panel (Windows Forms Panel) with the library's border styles.
    ''' </summary>
    Public Class PanelControl
        Inherits Panel
        Implements ISupportInitialize

        Private m_Appearance As Utils.AppearanceObject
        Private m_LookAndFeel As New LookAndFeel.UserLookAndFeel
        Private m_BorderStyle As BorderStyles = BorderStyles.Default

        Public Sub New()
            MyBase.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        End Sub

        Public ReadOnly Property Appearance() As Utils.AppearanceObject
            Get
                If m_Appearance Is Nothing Then m_Appearance = New Utils.AppearanceObject(Me)
                Return m_Appearance
            End Get
        End Property

        Public ReadOnly Property LookAndFeel() As LookAndFeel.UserLookAndFeel
            Get
                Return m_LookAndFeel
            End Get
        End Property

        Public Shadows Property BorderStyle() As BorderStyles
            Get
                Return m_BorderStyle
            End Get
            Set(ByVal value As BorderStyles)
                m_BorderStyle = value
                MyBase.BorderStyle = If(value = BorderStyles.NoBorder, System.Windows.Forms.BorderStyle.None, System.Windows.Forms.BorderStyle.FixedSingle)
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>
    ''' One side of a SplitContainerControl; its Text is drawn as a caption when ShowCaption is set.
    ''' </summary>
    Public Class SplitGroupPanel
        Inherits PanelControl

        Private Const CAPTION_HEIGHT As Integer = 18
        Private m_ShowCaption As Boolean

        Public Sub New()
            BorderStyle = BorderStyles.NoBorder
            Dock = DockStyle.Fill
        End Sub

        Public Property ShowCaption() As Boolean
            Get
                Return m_ShowCaption
            End Get
            Set(ByVal value As Boolean)
                m_ShowCaption = value
                Padding = New Padding(0, If(value, CAPTION_HEIGHT, 0), 0, 0)
                Invalidate()
            End Set
        End Property

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            If Not m_ShowCaption Then Return
            Dim r As New Rectangle(0, 0, ClientSize.Width, CAPTION_HEIGHT)
            e.Graphics.FillRectangle(SystemBrushes.ControlDark, r)
            Using f As New Font(Font, FontStyle.Bold)
                TextRenderer.DrawText(e.Graphics, Text, f, r, SystemColors.ControlLightLight, TextFormatFlags.VerticalCenter Or TextFormatFlags.Left)
            End Using
        End Sub
    End Class

    ''' <summary>
    ''' Two panels with a movable splitter between them (Windows Forms SplitContainer). Horizontal
    ''' puts them side by side; SplitterPosition is the size of the fixed panel (Panel1 when none).
    ''' </summary>
    Public Class SplitContainerControl
        Inherits Control
        Implements ISupportInitialize

        Private m_Split As SplitContainer
        Private m_Panel1 As SplitGroupPanel
        Private m_Panel2 As SplitGroupPanel
        Private m_Horizontal As Boolean = True
        Private m_FixedPanel As SplitFixedPanel = SplitFixedPanel.Panel1
        Private m_SplitterPosition As Integer = 100
        Private m_PanelVisibility As SplitPanelVisibility = SplitPanelVisibility.Both
        Private m_InitCount As Integer

        ''' <summary>
        ''' CollapsePanel is only stored in this stub, so no collapse button appears on the
        ''' splitter. DevExpress shows a button that collapses the named panel.
        ''' </summary>
        Public Property CollapsePanel As SplitCollapsePanel
        Public Property ShowCaption As Boolean

        Public Sub New()
            m_Split = New SplitContainer
            m_Split.Dock = DockStyle.Fill
            m_Panel1 = New SplitGroupPanel
            m_Panel2 = New SplitGroupPanel
            m_Split.Panel1.Controls.Add(m_Panel1)
            m_Split.Panel2.Controls.Add(m_Panel2)
            Controls.Add(m_Split)
            AddHandler m_Split.SplitterMoved, AddressOf Split_SplitterMoved
            ApplyLayout()
        End Sub

        Public ReadOnly Property Panel1() As SplitGroupPanel
            Get
                Return m_Panel1
            End Get
        End Property

        Public ReadOnly Property Panel2() As SplitGroupPanel
            Get
                Return m_Panel2
            End Get
        End Property

        Public Property Horizontal() As Boolean
            Get
                Return m_Horizontal
            End Get
            Set(ByVal value As Boolean)
                m_Horizontal = value
                ApplyLayout()
            End Set
        End Property

        Public Property FixedPanel() As SplitFixedPanel
            Get
                Return m_FixedPanel
            End Get
            Set(ByVal value As SplitFixedPanel)
                m_FixedPanel = value
                ApplyLayout()
            End Set
        End Property

        Public Property SplitterPosition() As Integer
            Get
                Return m_SplitterPosition
            End Get
            Set(ByVal value As Integer)
                m_SplitterPosition = value
                ApplyLayout()
            End Set
        End Property

        Public Property PanelVisibility() As SplitPanelVisibility
            Get
                Return m_PanelVisibility
            End Get
            Set(ByVal value As SplitPanelVisibility)
                m_PanelVisibility = value
                ApplyLayout()
            End Set
        End Property

        Private Sub ApplyLayout()
            If m_Split Is Nothing OrElse m_InitCount > 0 Then Return
            m_Split.Orientation = If(m_Horizontal, Orientation.Vertical, Orientation.Horizontal)
            m_Split.FixedPanel = If(m_FixedPanel = SplitFixedPanel.Panel2, System.Windows.Forms.FixedPanel.Panel2, If(m_FixedPanel = SplitFixedPanel.Panel1, System.Windows.Forms.FixedPanel.Panel1, System.Windows.Forms.FixedPanel.None))
            m_Split.Panel1Collapsed = m_PanelVisibility = SplitPanelVisibility.Panel2
            m_Split.Panel2Collapsed = m_PanelVisibility = SplitPanelVisibility.Panel1
            Dim total As Integer = If(m_Horizontal, m_Split.Width, m_Split.Height)
            Dim dist As Integer = m_SplitterPosition
            If m_FixedPanel = SplitFixedPanel.Panel2 Then dist = total - m_SplitterPosition - m_Split.SplitterWidth
            Try
                If dist > 0 AndAlso dist < total Then m_Split.SplitterDistance = dist
            Catch ex As Exception
                ' A size too small for the position keeps the current splitter.
            End Try
        End Sub

        Private Sub Split_SplitterMoved(ByVal sender As Object, ByVal e As SplitterEventArgs)
            If m_FixedPanel = SplitFixedPanel.Panel2 Then
                m_SplitterPosition = If(m_Horizontal, m_Split.Width, m_Split.Height) - m_Split.SplitterDistance - m_Split.SplitterWidth
            Else
                m_SplitterPosition = m_Split.SplitterDistance
            End If
        End Sub

        Protected Overrides Sub OnSizeChanged(ByVal e As EventArgs)
            MyBase.OnSizeChanged(e)
            If m_FixedPanel = SplitFixedPanel.None Then Return
            ApplyLayout()
        End Sub

        Protected Overrides ReadOnly Property DefaultSize() As Size
            Get
                Return New Size(400, 300)
            End Get
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            m_InitCount += 1
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            If m_InitCount > 0 Then m_InitCount -= 1
            ApplyLayout()
        End Sub
    End Class

    ''' <summary>
    ''' A list box (Windows Forms ListBox).
    ''' </summary>
    Public Class BaseListBoxControl
        Inherits ListBox
        Implements ISupportInitialize

        Private m_SortOrder As SortOrder = SortOrder.None

        Public ReadOnly Property ItemCount() As Integer
            Get
                Return Items.Count
            End Get
        End Property

        Public Property SortOrder() As SortOrder
            Get
                Return m_SortOrder
            End Get
            Set(ByVal value As SortOrder)
                m_SortOrder = value
                ' Ascending and Descending both just switch on the ListBox's Sorted flag, which
                ' sorts ascending. So Descending sorts the wrong way here, while DevExpress sorts
                ' descending.
                Sorted = value <> SortOrder.None
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class ListBoxControl
        Inherits BaseListBoxControl
    End Class

End Namespace

Namespace DevExpress.XtraEditors.DXErrorProvider

    ''' <summary>
    ''' Shows error texts beside controls (Windows Forms ErrorProvider).
    ''' </summary>
    Public Class DXErrorProvider
        Inherits Component
        Implements ISupportInitialize

        Private m_Provider As New ErrorProvider
        Private m_Errors As New Dictionary(Of Control, String)

        Public Sub New()
        End Sub

        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
        End Sub

        Public Property ContainerControl() As ContainerControl
            Get
                Return m_Provider.ContainerControl
            End Get
            Set(ByVal value As ContainerControl)
                m_Provider.ContainerControl = value
            End Set
        End Property

        Public Sub SetError(ByVal control As Control, ByVal errorText As String)
            m_Provider.SetError(control, If(errorText, String.Empty))
            If String.IsNullOrEmpty(errorText) Then m_Errors.Remove(control) Else m_Errors(control) = errorText
        End Sub

        Public Function GetError(ByVal control As Control) As String
            Return m_Provider.GetError(control)
        End Function

        Public ReadOnly Property HasErrors() As Boolean
            Get
                Return m_Errors.Count > 0
            End Get
        End Property

        Public Sub ClearErrors()
            For Each c As Control In New List(Of Control)(m_Errors.Keys)
                m_Provider.SetError(c, String.Empty)
            Next
            m_Errors.Clear()
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then m_Provider.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class

End Namespace

Namespace DevExpress.XtraTab

    ''' <summary>
    ''' A page of an XtraTabControl (Windows Forms TabPage).
    ''' </summary>
    Public Class XtraTabPage
        Inherits TabPage

        ''' <summary>
        ''' PageVisible and Tooltip are only stored in this stub, so a page set to False still shows
        ''' its tab, and no tab tool tip appears. DevExpress hides the tab of a page whose
        ''' PageVisible is False.
        ''' </summary>
        Public Property PageVisible As Boolean = True
        Public Property Tooltip As String = String.Empty
    End Class

    ''' <summary>
    ''' Tab pages (Windows Forms TabControl).
    ''' </summary>
    Public Class XtraTabControl
        Inherits TabControl
        Implements ISupportInitialize

        Private m_PendingPage As XtraTabPage

        Public Event SelectedPageChanged As EventHandler

        ''' <summary>
        ''' The page shown; a page not yet added is shown once it is added.
        ''' </summary>
        Public Property SelectedTabPage() As XtraTabPage
            Get
                Return TryCast(SelectedTab, XtraTabPage)
            End Get
            Set(ByVal value As XtraTabPage)
                If value Is Nothing Then Return
                If TabPages.Contains(value) Then SelectedTab = value Else m_PendingPage = value
            End Set
        End Property

        Protected Overrides Sub OnControlAdded(ByVal e As ControlEventArgs)
            MyBase.OnControlAdded(e)
            If e.Control Is m_PendingPage Then
                m_PendingPage = Nothing
                SelectedTab = DirectCast(e.Control, TabPage)
            End If
        End Sub

        Public Property SelectedTabPageIndex() As Integer
            Get
                Return SelectedIndex
            End Get
            Set(ByVal value As Integer)
                SelectedIndex = value
            End Set
        End Property

        Public Property Images() As Object
            Get
                Return ImageList
            End Get
            Set(ByVal value As Object)
                ' Any value that is not a Windows Forms ImageList becomes Nothing here, so an
                ' image collection leaves the tabs without images. DevExpress accepts its own
                ' image collections as well as an ImageList.
                ImageList = TryCast(value, ImageList)
            End Set
        End Property

        Protected Overrides Sub OnSelectedIndexChanged(ByVal e As EventArgs)
            MyBase.OnSelectedIndexChanged(e)
            RaiseEvent SelectedPageChanged(Me, e)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
