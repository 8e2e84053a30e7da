' Stand-in for DevExpress WinForms (DevExpress.Utils and DevExpress.LookAndFeel): a small replacement
' written from the add-in's callers. Appearance objects hold colours, font, image and text
' alignment and hand them to the Windows Forms control they belong to.

Namespace DevExpress.Utils

    Public Enum HorzAlignment
        [Default]
        Near
        Center
        Far
    End Enum

    Public Enum VertAlignment
        [Default]
        Top
        Center
        Bottom
    End Enum

    Public Enum WordWrap
        [Default]
        Wrap
        NoWrap
    End Enum

    Public Enum FormatType
        None
        Numeric
        DateTime
        Custom
    End Enum

    Public Enum DefaultBoolean
        [True]
        [False]
        [Default]
    End Enum

    ''' <summary>
    ''' A keyboard shortcut of an editor button or popup.
    ''' </summary>
    Public Class KeyShortcut
        Private m_Key As Keys

        Public Sub New(ByVal key As Keys)
            m_Key = key
        End Sub

        Public ReadOnly Property Key() As Keys
            Get
                Return m_Key
            End Get
        End Property

        Public Overrides Function ToString() As String
            If m_Key = Keys.None Then Return String.Empty
            Return m_Key.ToString()
        End Function
    End Class

    ''' <summary>
    ''' Says which of the appearance values are in force.
    ''' </summary>
    Public Class AppearanceOptions
        Public Property UseBackColor As Boolean
        Public Property UseForeColor As Boolean
        Public Property UseBorderColor As Boolean
        Public Property UseFont As Boolean
        Public Property UseImage As Boolean
        Public Property UseTextOptions As Boolean
    End Class

    ''' <summary>
    ''' Text alignment and wrapping of an appearance.
    ''' </summary>
    Public Class TextOptions
        Private m_Owner As AppearanceObject
        Private m_HAlignment As HorzAlignment
        Private m_VAlignment As VertAlignment
        Private m_WordWrap As WordWrap

        Friend Sub New(ByVal owner As AppearanceObject)
            m_Owner = owner
        End Sub

        Public Property HAlignment() As HorzAlignment
            Get
                Return m_HAlignment
            End Get
            Set(ByVal value As HorzAlignment)
                m_HAlignment = value
                m_Owner.OnChanged()
            End Set
        End Property

        Public Property VAlignment() As VertAlignment
            Get
                Return m_VAlignment
            End Get
            Set(ByVal value As VertAlignment)
                m_VAlignment = value
                m_Owner.OnChanged()
            End Set
        End Property

        Public Property WordWrap() As WordWrap
            Get
                Return m_WordWrap
            End Get
            Set(ByVal value As WordWrap)
                m_WordWrap = value
                m_Owner.OnChanged()
            End Set
        End Property

        ''' <summary>
        ''' The alignment as a Windows Forms ContentAlignment (Near when not set).
        ''' </summary>
        Public Function ToContentAlignment() As ContentAlignment
            Dim h As Integer = 0
            Select Case m_HAlignment
                Case HorzAlignment.Center : h = 1
                Case HorzAlignment.Far : h = 2
            End Select
            Select Case m_VAlignment
                Case VertAlignment.Top : Return CType(1 << h, ContentAlignment)
                Case VertAlignment.Bottom : Return CType(256 << h, ContentAlignment)
                Case Else : Return CType(16 << h, ContentAlignment)
            End Select
        End Function
    End Class

    ''' <summary>
    ''' Colours, font and image of a control or of one part of it. When it belongs to a control,
    ''' the values set here are handed to that control.
    ''' </summary>
    Public Class AppearanceObject
        Private m_Control As Control
        Private m_BackColor As Color = Color.Empty
        Private m_ForeColor As Color = Color.Empty
        Private m_BorderColor As Color = Color.Empty
        Private m_Font As Font
        Private m_Image As Image
        Private m_Options As New AppearanceOptions
        Private m_TextOptions As TextOptions

        Public Event Changed As EventHandler

        Public Sub New()
            m_TextOptions = New TextOptions(Me)
        End Sub

        Public Sub New(ByVal owner As Control)
            Me.New()
            m_Control = owner
        End Sub

        ''' <summary>
        ''' The control these values are handed to (Nothing for a part that draws itself).
        ''' </summary>
        Public Property Control() As Control
            Get
                Return m_Control
            End Get
            Set(ByVal value As Control)
                m_Control = value
                OnChanged()
            End Set
        End Property

        Public Property BackColor() As Color
            Get
                Return m_BackColor
            End Get
            Set(ByVal value As Color)
                m_BackColor = value
                m_Options.UseBackColor = True
                OnChanged()
            End Set
        End Property

        Public Property ForeColor() As Color
            Get
                Return m_ForeColor
            End Get
            Set(ByVal value As Color)
                m_ForeColor = value
                m_Options.UseForeColor = True
                OnChanged()
            End Set
        End Property

        Public Property BorderColor() As Color
            Get
                Return m_BorderColor
            End Get
            Set(ByVal value As Color)
                m_BorderColor = value
                OnChanged()
            End Set
        End Property

        Public Property Font() As Font
            Get
                Return m_Font
            End Get
            Set(ByVal value As Font)
                m_Font = value
                m_Options.UseFont = value IsNot Nothing
                OnChanged()
            End Set
        End Property

        Public Property Image() As Image
            Get
                Return m_Image
            End Get
            Set(ByVal value As Image)
                m_Image = value
                m_Options.UseImage = value IsNot Nothing
                OnChanged()
            End Set
        End Property

        Public ReadOnly Property Options() As AppearanceOptions
            Get
                Return m_Options
            End Get
        End Property

        Public ReadOnly Property TextOptions() As TextOptions
            Get
                Return m_TextOptions
            End Get
        End Property

        ''' <summary>
        ''' Hands the values to the owning control and tells listeners.
        ''' </summary>
        Friend Sub OnChanged()
            ApplyTo(m_Control)
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub

        ''' <summary>
        ''' Sets the colours and font that are set here on a control.
        ''' </summary>
        Public Sub ApplyTo(ByVal ctl As Control)
            If ctl Is Nothing Then Return
            If m_Options.UseBackColor AndAlso Not m_BackColor.IsEmpty Then
                Try
                    ctl.BackColor = m_BackColor
                Catch ex As ArgumentException
                    ' A control that takes no transparent back colour keeps its own.
                End Try
            End If
            If m_Options.UseForeColor AndAlso Not m_ForeColor.IsEmpty Then ctl.ForeColor = m_ForeColor
            If m_Options.UseFont AndAlso m_Font IsNot Nothing Then ctl.Font = m_Font
            If TypeOf ctl Is ButtonBase AndAlso m_Image IsNot Nothing Then DirectCast(ctl, ButtonBase).Image = m_Image
            If TypeOf ctl Is Label Then
                If m_Image IsNot Nothing Then DirectCast(ctl, Label).Image = m_Image
                If m_Options.UseTextOptions Then DirectCast(ctl, Label).TextAlign = m_TextOptions.ToContentAlignment()
            End If
        End Sub
    End Class

End Namespace

Namespace DevExpress.LookAndFeel

    Public Enum LookAndFeelStyle
        Flat
        UltraFlat
        Style3D
        Office2003
        Skin
    End Enum

    ''' <summary>
    ''' The look-and-feel settings of a control; plain values, Windows Forms draws in its own style.
    ''' </summary>
    Public Class UserLookAndFeel
        Public Property UseDefaultLookAndFeel As Boolean = True
        Public Property UseWindowsXPTheme As Boolean
        Public Property Style As LookAndFeelStyle = LookAndFeelStyle.Skin
        Public Property SkinName As String = String.Empty
    End Class

End Namespace
