' Stand-in for DevExpress WinForms (DevExpress.XtraWizard): a small replacement written from the
' add-in's callers. WizardControl shows one page at a time with a header (or a side image on the
' welcome and completion pages) and Back/Next/Finish/Cancel/Help buttons, pages through the
' visible pages and raises its events. The buttons are kept in the private fields prevButton,
' nextButton, finishButton, cancelButton and helpButton; callers reach them by reflection.
Imports System.ComponentModel

Namespace DevExpress.XtraWizard

    Public Enum Direction
        Forward
        Backward
    End Enum

    ''' <summary>
    ''' A navigation button of a WizardControl. Enabled is the caller's own switch; the page's
    ''' Allow* settings apply on top of it.
    ''' </summary>
    Public Class WizardButton
        Private m_Owner As WizardControl
        Private m_Button As Button
        Private m_Enabled As Boolean = True
        Private m_Visible As Boolean = True
        Private m_Shown As Boolean

        Friend Sub New(ByVal owner As WizardControl, ByVal text As String, ByVal handler As EventHandler)
            m_Owner = owner
            m_Button = New Button
            m_Button.Text = text
            m_Button.Size = New Size(75, 23)
            m_Button.UseVisualStyleBackColor = True
            AddHandler m_Button.Click, handler
        End Sub

        Friend ReadOnly Property Button() As Button
            Get
                Return m_Button
            End Get
        End Property

        Public Property Enabled() As Boolean
            Get
                Return m_Enabled
            End Get
            Set(ByVal value As Boolean)
                m_Enabled = value
                m_Owner.UpdateButtons()
            End Set
        End Property

        Public Property Visible() As Boolean
            Get
                Return m_Visible
            End Get
            Set(ByVal value As Boolean)
                m_Visible = value
                m_Owner.UpdateButtons()
            End Set
        End Property

        Public Property Text() As String
            Get
                Return m_Button.Text
            End Get
            Set(ByVal value As String)
                m_Button.Text = value
            End Set
        End Property

        ''' <summary>
        ''' True when the button takes a place in the button bar.
        ''' </summary>
        Friend ReadOnly Property Shown() As Boolean
            Get
                Return m_Shown
            End Get
        End Property

        ''' <summary>
        ''' Shows the button with the given state (Enabled and Visible stay the caller's switches).
        ''' </summary>
        Friend Sub Apply(ByVal shown As Boolean, ByVal allowed As Boolean)
            m_Shown = shown AndAlso m_Visible
            m_Button.Visible = m_Shown
            m_Button.Enabled = allowed AndAlso m_Enabled
        End Sub
    End Class

    ''' <summary>
    ''' Base of the wizard pages. Visible says whether the page takes part in paging.
    ''' </summary>
    Public Class BaseWizardPage
        Inherits Panel

        Private m_Owner As WizardControl
        Private m_PageVisible As Boolean = True
        Private m_AllowBack As Boolean = True
        Private m_AllowNext As Boolean = True
        Private m_AllowCancel As Boolean = True
        Private m_AllowFinish As Boolean = True

        Public Sub New()
            MyBase.Visible = False
            BackColor = Color.Transparent
        End Sub

        ''' <summary>
        ''' The wizard the page belongs to.
        ''' </summary>
        Public ReadOnly Property Owner() As WizardControl
            Get
                Return m_Owner
            End Get
        End Property

        Friend Sub SetOwner(ByVal owner As WizardControl)
            m_Owner = owner
        End Sub

        Friend Sub SetShown(ByVal shown As Boolean)
            MyBase.Visible = shown
        End Sub

        Private Sub OnChanged()
            If m_Owner IsNot Nothing Then m_Owner.UpdateButtons()
        End Sub

        ''' <summary>
        ''' False leaves the page out when paging with Back and Next.
        ''' </summary>
        Public Shadows Property Visible() As Boolean
            Get
                Return m_PageVisible
            End Get
            Set(ByVal value As Boolean)
                m_PageVisible = value
                OnChanged()
            End Set
        End Property

        Public Property AllowBack() As Boolean
            Get
                Return m_AllowBack
            End Get
            Set(ByVal value As Boolean)
                m_AllowBack = value
                OnChanged()
            End Set
        End Property

        Public Property AllowNext() As Boolean
            Get
                Return m_AllowNext
            End Get
            Set(ByVal value As Boolean)
                m_AllowNext = value
                OnChanged()
            End Set
        End Property

        Public Property AllowCancel() As Boolean
            Get
                Return m_AllowCancel
            End Get
            Set(ByVal value As Boolean)
                m_AllowCancel = value
                OnChanged()
            End Set
        End Property

        Public Property AllowFinish() As Boolean
            Get
                Return m_AllowFinish
            End Get
            Set(ByVal value As Boolean)
                m_AllowFinish = value
                OnChanged()
            End Set
        End Property

        <Browsable(True)> _
        Public Overrides Property Text() As String
            Get
                Return MyBase.Text
            End Get
            Set(ByVal value As String)
                MyBase.Text = value
                If m_Owner IsNot Nothing Then m_Owner.Invalidate()
                Invalidate()
            End Set
        End Property

        ''' <summary>
        ''' True for a page drawn with the side image (welcome and completion pages).
        ''' </summary>
        Friend Overridable ReadOnly Property IsExteriorPage() As Boolean
            Get
                Return False
            End Get
        End Property
    End Class

    ''' <summary>
    ''' An inner page: the wizard draws its Text and DescriptionText in the header.
    ''' </summary>
    Public Class WizardPage
        Inherits BaseWizardPage

        Private m_DescriptionText As String = String.Empty

        Public Property DescriptionText() As String
            Get
                Return m_DescriptionText
            End Get
            Set(ByVal value As String)
                m_DescriptionText = If(value, String.Empty)
                If Owner IsNot Nothing Then Owner.Invalidate()
            End Set
        End Property
    End Class

    ''' <summary>
    ''' A page beside the wizard's side image, showing its title and introduction text above its
    ''' own controls.
    ''' </summary>
    Public Class ExteriorWizardPage
        Inherits BaseWizardPage

        Private m_ProceedText As String = "To continue, click Next."

        Public Sub New()
            SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint, True)
        End Sub

        Friend Overrides ReadOnly Property IsExteriorPage() As Boolean
            Get
                Return True
            End Get
        End Property

        Public Property ProceedText() As String
            Get
                Return m_ProceedText
            End Get
            Set(ByVal value As String)
                m_ProceedText = If(value, String.Empty)
                Invalidate()
            End Set
        End Property

        ''' <summary>
        ''' The text under the title.
        ''' </summary>
        Protected Overridable Function GetBodyText() As String
            Return String.Empty
        End Function

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Using f As New Font(Font.FontFamily, 14.0F, FontStyle.Bold)
                Dim r As New Rectangle(10, 10, Math.Max(10, ClientSize.Width - 20), 60)
                TextRenderer.DrawText(e.Graphics, Text, f, r, ForeColor, TextFormatFlags.WordBreak)
            End Using
            Dim body As New Rectangle(10, 75, Math.Max(10, ClientSize.Width - 20), Math.Max(10, ClientSize.Height - 110))
            TextRenderer.DrawText(e.Graphics, GetBodyText(), Font, body, ForeColor, TextFormatFlags.WordBreak)
            TextRenderer.DrawText(e.Graphics, m_ProceedText, Font, New Point(10, ClientSize.Height - 25), ForeColor)
        End Sub
    End Class

    Public Class WelcomeWizardPage
        Inherits ExteriorWizardPage

        Private m_IntroductionText As String = String.Empty

        Public Property IntroductionText() As String
            Get
                Return m_IntroductionText
            End Get
            Set(ByVal value As String)
                m_IntroductionText = If(value, String.Empty)
                Invalidate()
            End Set
        End Property

        Protected Overrides Function GetBodyText() As String
            Return m_IntroductionText
        End Function
    End Class

    Public Class CompletionWizardPage
        Inherits ExteriorWizardPage

        Private m_FinishText As String = String.Empty

        Public Sub New()
            ProceedText = "To close this wizard, click Finish."
        End Sub

        Public Property FinishText() As String
            Get
                Return m_FinishText
            End Get
            Set(ByVal value As String)
                m_FinishText = If(value, String.Empty)
                Invalidate()
            End Set
        End Property

        Protected Overrides Function GetBodyText() As String
            Return m_FinishText
        End Function
    End Class

    ''' <summary>
    ''' The pages of a wizard, in paging order.
    ''' </summary>
    Public Class WizardPageCollection
        Inherits ObjectModel.Collection(Of BaseWizardPage)

        Private m_Owner As WizardControl

        Friend Sub New(ByVal owner As WizardControl)
            m_Owner = owner
        End Sub

        Public Sub AddRange(ByVal pages As BaseWizardPage())
            For Each p As BaseWizardPage In pages
                Add(p)
            Next
        End Sub

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As BaseWizardPage)
            MyBase.InsertItem(index, item)
            m_Owner.OnPageAdded(item)
        End Sub

        Protected Overrides Sub RemoveItem(ByVal index As Integer)
            Dim p As BaseWizardPage = Me(index)
            MyBase.RemoveItem(index)
            m_Owner.OnPageRemoved(p)
        End Sub
    End Class

    Public Class WizardPageChangingEventArgs
        Inherits CancelEventArgs


        ''' <summary>
        ''' The page being entered; a handler may point it at another page.
        ''' </summary>
        Public Property Page As BaseWizardPage

        Public Sub New(ByVal prevPage As BaseWizardPage, ByVal page As BaseWizardPage, ByVal direction As Direction)
            Me.PrevPage = prevPage
            Me.Page = page
            Me.Direction = direction
        End Sub

        Public ReadOnly Property PrevPage As BaseWizardPage

        Public ReadOnly Property Direction As Direction
    End Class

    Public Delegate Sub WizardPageChangingEventHandler(ByVal sender As Object, ByVal e As WizardPageChangingEventArgs)

    Public Class WizardPageChangedEventArgs
        Inherits EventArgs

        Private m_Page As BaseWizardPage
        Private m_Direction As Direction

        Public Sub New(ByVal prevPage As BaseWizardPage, ByVal page As BaseWizardPage, ByVal direction As Direction)
            Me.PrevPage = prevPage
            m_Page = page
            Me.Direction = direction
        End Sub

        Public ReadOnly Property PrevPage As BaseWizardPage

        Public ReadOnly Property Page() As BaseWizardPage
            Get
                Return m_Page
            End Get
        End Property

        Public ReadOnly Property Direction As Direction
    End Class

    Public Delegate Sub WizardPageChangedEventHandler(ByVal sender As Object, ByVal e As WizardPageChangedEventArgs)

    Public Class WizardCommandButtonClickEventArgs
        Inherits EventArgs


        Public Property Handled As Boolean

        Public Sub New(ByVal page As BaseWizardPage)
            Me.Page = page
        End Sub

        Public ReadOnly Property Page As BaseWizardPage
    End Class

    Public Delegate Sub WizardCommandButtonClickEventHandler(ByVal sender As Object, ByVal e As WizardCommandButtonClickEventArgs)

    ''' <summary>
    ''' Pages through its pages with Back and Next and raises Finish, Cancel and Help clicks.
    ''' </summary>
    Public Class WizardControl
        Inherits Control
        Implements ISupportInitialize

        Private Const HEADER_HEIGHT As Integer = 70
        Private Const BUTTON_BAR_HEIGHT As Integer = 46

        Private m_Pages As WizardPageCollection
        Private m_SelectedPage As BaseWizardPage
        Private m_HeaderImage As Image
        Private m_Image As Image
        Private m_ImageLayout As ImageLayout = ImageLayout.Stretch
        Private m_ImageWidth As Integer = 164
        Private m_HelpVisible As Boolean
        Private m_InitCount As Integer

        Private prevButton As WizardButton
        Private nextButton As WizardButton
        Private finishButton As WizardButton
        Private cancelButton As WizardButton
        Private helpButton As WizardButton

        ''' <summary>
        ''' This value is stored but never read, so the stub switches pages at once without any
        ''' transition, unlike DevExpress, whose WizardControl animates the change of page when this
        ''' is true.
        ''' </summary>
        Public Property AllowTransitionAnimation As Boolean

        Public Event SelectedPageChanging As WizardPageChangingEventHandler
        Public Event SelectedPageChanged As WizardPageChangedEventHandler
        Public Event NextClick As WizardCommandButtonClickEventHandler
        Public Event PrevClick As WizardCommandButtonClickEventHandler
        Public Event FinishClick As CancelEventHandler
        Public Event CancelClick As CancelEventHandler
        Public Event HelpClick As WizardCommandButtonClickEventHandler

        Public Sub New()
            SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint, True)
            m_Pages = New WizardPageCollection(Me)
            prevButton = New WizardButton(Me, "< &Back", AddressOf PrevButton_Click)
            nextButton = New WizardButton(Me, "&Next >", AddressOf NextButton_Click)
            finishButton = New WizardButton(Me, "&Finish", AddressOf FinishButton_Click)
            cancelButton = New WizardButton(Me, "Cancel", AddressOf CancelButton_Click)
            helpButton = New WizardButton(Me, "&Help", AddressOf HelpButton_Click)
            For Each b As WizardButton In New WizardButton() {prevButton, nextButton, finishButton, cancelButton, helpButton}
                Controls.Add(b.Button)
            Next
            Dock = DockStyle.Fill
            BackColor = SystemColors.Control
            UpdateButtons()
        End Sub

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)> _
        Public ReadOnly Property Pages() As WizardPageCollection
            Get
                Return m_Pages
            End Get
        End Property

        Public Property HeaderImage() As Image
            Get
                Return m_HeaderImage
            End Get
            Set(ByVal value As Image)
                m_HeaderImage = value
                Invalidate()
            End Set
        End Property

        ''' <summary>
        ''' The side image of the welcome and completion pages.
        ''' </summary>
        Public Property Image() As Image
            Get
                Return m_Image
            End Get
            Set(ByVal value As Image)
                m_Image = value
                Invalidate()
            End Set
        End Property

        Public Property ImageLayout() As ImageLayout
            Get
                Return m_ImageLayout
            End Get
            Set(ByVal value As ImageLayout)
                m_ImageLayout = value
                Invalidate()
            End Set
        End Property

        Public Property ImageWidth() As Integer
            Get
                Return m_ImageWidth
            End Get
            Set(ByVal value As Integer)
                m_ImageWidth = value
                PerformLayout()
                Invalidate()
            End Set
        End Property

        Public Property HelpVisible() As Boolean
            Get
                Return m_HelpVisible
            End Get
            Set(ByVal value As Boolean)
                m_HelpVisible = value
                UpdateButtons()
            End Set
        End Property

        Public Property PreviousText() As String
            Get
                Return prevButton.Text
            End Get
            Set(ByVal value As String)
                prevButton.Text = value
            End Set
        End Property

        Public Property NextText() As String
            Get
                Return nextButton.Text
            End Get
            Set(ByVal value As String)
                nextButton.Text = value
            End Set
        End Property

        Public Property FinishText() As String
            Get
                Return finishButton.Text
            End Get
            Set(ByVal value As String)
                finishButton.Text = value
            End Set
        End Property

        Public Property CancelText() As String
            Get
                Return cancelButton.Text
            End Get
            Set(ByVal value As String)
                cancelButton.Text = value
            End Set
        End Property

        Public Property HelpText() As String
            Get
                Return helpButton.Text
            End Get
            Set(ByVal value As String)
                helpButton.Text = value
            End Set
        End Property

        Friend Sub OnPageAdded(ByVal page As BaseWizardPage)
            page.SetOwner(Me)
            If page.Parent IsNot Me Then Controls.Add(page)
            If m_SelectedPage Is Nothing Then
                m_SelectedPage = page
            End If
            ShowSelectedPage()
        End Sub

        Friend Sub OnPageRemoved(ByVal page As BaseWizardPage)
            page.SetOwner(Nothing)
            If page.Parent Is Me Then Controls.Remove(page)
            If m_SelectedPage Is page Then m_SelectedPage = If(m_Pages.Count > 0, m_Pages(0), Nothing)
            ShowSelectedPage()
        End Sub

        ''' <summary>
        ''' The page shown. Setting it raises SelectedPageChanging (which may cancel) and
        ''' SelectedPageChanged.
        ''' </summary>
        <Browsable(False)> _
        Public Property SelectedPage() As BaseWizardPage
            Get
                Return m_SelectedPage
            End Get
            Set(ByVal value As BaseWizardPage)
                If value Is Nothing OrElse value Is m_SelectedPage OrElse Not m_Pages.Contains(value) Then Return
                Dim dir As Direction = If(m_Pages.IndexOf(value) < m_Pages.IndexOf(m_SelectedPage), Direction.Backward, Direction.Forward)
                ChangePage(value, dir)
            End Set
        End Property

        <Browsable(False)> _
        Public Property SelectedPageIndex() As Integer
            Get
                Return m_Pages.IndexOf(m_SelectedPage)
            End Get
            Set(ByVal value As Integer)
                If value >= 0 AndAlso value < m_Pages.Count Then SelectedPage = m_Pages(value)
            End Set
        End Property

        ''' <summary>
        ''' Moves to a page unless a SelectedPageChanging handler cancels; a handler may point the
        ''' move at another page.
        ''' </summary>
        Private Function ChangePage(ByVal page As BaseWizardPage, ByVal dir As Direction) As Boolean
            Dim prev As BaseWizardPage = m_SelectedPage
            Dim e As New WizardPageChangingEventArgs(prev, page, dir)
            RaiseEvent SelectedPageChanging(Me, e)
            If e.Cancel OrElse e.Page Is Nothing OrElse Not m_Pages.Contains(e.Page) Then Return False
            m_SelectedPage = e.Page
            ShowSelectedPage()
            RaiseEvent SelectedPageChanged(Me, New WizardPageChangedEventArgs(prev, m_SelectedPage, dir))
            Return True
        End Function

        Private Sub ShowSelectedPage()
            If m_InitCount > 0 Then Return
            SuspendLayout()
            For Each p As BaseWizardPage In m_Pages
                p.SetShown(p Is m_SelectedPage)
            Next
            ResumeLayout(True)
            PerformLayout()
            UpdateButtons()
            Invalidate()
        End Sub

        ''' <summary>
        ''' The next page that takes part in paging, or Nothing.
        ''' </summary>
        Private Function FindPage(ByVal dir As Direction) As BaseWizardPage
            Dim i As Integer = m_Pages.IndexOf(m_SelectedPage)
            Dim stepBy As Integer = If(dir = Direction.Forward, 1, -1)
            i += stepBy
            While i >= 0 AndAlso i < m_Pages.Count
                If m_Pages(i).Visible Then Return m_Pages(i)
                i += stepBy
            End While
            Return Nothing
        End Function

        ''' <summary>
        ''' Shows and enables the buttons for the page shown.
        ''' </summary>
        Friend Sub UpdateButtons()
            If cancelButton Is Nothing OrElse helpButton Is Nothing Then Return
            Dim p As BaseWizardPage = m_SelectedPage
            Dim hasPrev As Boolean = FindPage(Direction.Backward) IsNot Nothing
            Dim hasNext As Boolean = FindPage(Direction.Forward) IsNot Nothing
            prevButton.Apply(True, p IsNot Nothing AndAlso hasPrev AndAlso p.AllowBack)
            nextButton.Apply(hasNext OrElse p Is Nothing, p IsNot Nothing AndAlso hasNext AndAlso p.AllowNext)
            finishButton.Apply(p IsNot Nothing AndAlso Not hasNext, p IsNot Nothing AndAlso p.AllowFinish)
            cancelButton.Apply(True, p Is Nothing OrElse p.AllowCancel)
            helpButton.Apply(m_HelpVisible, True)
            PerformLayout()
        End Sub

        Private Sub PrevButton_Click(ByVal sender As Object, ByVal e As EventArgs)
            Dim ce As New WizardCommandButtonClickEventArgs(m_SelectedPage)
            RaiseEvent PrevClick(Me, ce)
            If ce.Handled Then Return
            Dim p As BaseWizardPage = FindPage(Direction.Backward)
            If p IsNot Nothing Then ChangePage(p, Direction.Backward)
        End Sub

        Private Sub NextButton_Click(ByVal sender As Object, ByVal e As EventArgs)
            Dim ce As New WizardCommandButtonClickEventArgs(m_SelectedPage)
            RaiseEvent NextClick(Me, ce)
            If ce.Handled Then Return
            Dim p As BaseWizardPage = FindPage(Direction.Forward)
            If p IsNot Nothing Then ChangePage(p, Direction.Forward)
        End Sub

        Private Sub FinishButton_Click(ByVal sender As Object, ByVal e As EventArgs)
            RaiseEvent FinishClick(Me, New CancelEventArgs)
        End Sub

        Private Sub CancelButton_Click(ByVal sender As Object, ByVal e As EventArgs)
            RaiseEvent CancelClick(Me, New CancelEventArgs)
        End Sub

        Private Sub HelpButton_Click(ByVal sender As Object, ByVal e As EventArgs)
            Dim ce As New WizardCommandButtonClickEventArgs(m_SelectedPage)
            RaiseEvent HelpClick(Me, ce)
            If Not ce.Handled Then OnHelpRequested(New HelpEventArgs(MousePosition))
        End Sub

        ''' <summary>
        ''' The area of the page shown.
        ''' </summary>
        Private Function GetPageBounds(ByVal p As BaseWizardPage) As Rectangle
            Dim h As Integer = Math.Max(0, ClientSize.Height - BUTTON_BAR_HEIGHT)
            If p IsNot Nothing AndAlso p.IsExteriorPage Then
                Return New Rectangle(m_ImageWidth, 0, Math.Max(0, ClientSize.Width - m_ImageWidth), h)
            End If
            Return New Rectangle(0, HEADER_HEIGHT + 1, ClientSize.Width, Math.Max(0, h - HEADER_HEIGHT - 1))
        End Function

        Protected Overrides Sub OnLayout(ByVal levent As LayoutEventArgs)
            MyBase.OnLayout(levent)
            If m_SelectedPage IsNot Nothing Then m_SelectedPage.Bounds = GetPageBounds(m_SelectedPage)
            Dim y As Integer = ClientSize.Height - BUTTON_BAR_HEIGHT + 11
            Dim x As Integer = ClientSize.Width - 10
            For Each b As WizardButton In New WizardButton() {helpButton, cancelButton, finishButton, nextButton, prevButton}
                If Not b.Shown Then Continue For
                x -= b.Button.Width
                b.Button.Location = New Point(x, y)
                x -= If(b Is cancelButton OrElse b Is helpButton, 12, 2)
            Next
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim g As Graphics = e.Graphics
            Dim barTop As Integer = ClientSize.Height - BUTTON_BAR_HEIGHT
            g.DrawLine(SystemPens.ControlDark, 0, barTop, ClientSize.Width, barTop)
            Dim p As BaseWizardPage = m_SelectedPage
            If p Is Nothing Then Return
            If p.IsExteriorPage Then
                Dim r As New Rectangle(0, 0, m_ImageWidth, barTop)
                g.FillRectangle(Brushes.White, r)
                If m_Image IsNot Nothing Then
                    If m_ImageLayout = ImageLayout.Stretch Then
                        g.DrawImage(m_Image, r)
                    Else
                        g.SetClip(r)
                        g.DrawImage(m_Image, 0, 0, m_Image.Width, m_Image.Height)
                        g.ResetClip()
                    End If
                End If
            Else
                g.FillRectangle(Brushes.White, 0, 0, ClientSize.Width, HEADER_HEIGHT)
                g.DrawLine(SystemPens.ControlDark, 0, HEADER_HEIGHT, ClientSize.Width, HEADER_HEIGHT)
                Dim textRight As Integer = ClientSize.Width - 10
                If m_HeaderImage IsNot Nothing Then
                    Dim ih As Integer = Math.Min(m_HeaderImage.Height, HEADER_HEIGHT)
                    Dim iw As Integer = m_HeaderImage.Width * ih \ Math.Max(1, m_HeaderImage.Height)
                    g.DrawImage(m_HeaderImage, ClientSize.Width - iw, 0, iw, ih)
                    textRight -= iw
                End If
                Using f As New Font(Font, FontStyle.Bold)
                    TextRenderer.DrawText(g, p.Text, f, New Rectangle(15, 10, Math.Max(10, textRight - 15), 20), Color.Black, TextFormatFlags.EndEllipsis)
                End Using
                Dim wp As WizardPage = TryCast(p, WizardPage)
                If wp IsNot Nothing Then
                    TextRenderer.DrawText(g, wp.DescriptionText, Font, New Rectangle(30, 32, Math.Max(10, textRight - 30), HEADER_HEIGHT - 34), Color.Black, TextFormatFlags.WordBreak)
                End If
            End If
        End Sub

        Protected Overrides ReadOnly Property DefaultSize() As Size
            Get
                Return New Size(500, 360)
            End Get
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            m_InitCount += 1
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            If m_InitCount > 0 Then m_InitCount -= 1
            ShowSelectedPage()
        End Sub
    End Class

End Namespace
