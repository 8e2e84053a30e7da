' A status-strip style control that shows a message, an optional cancel link and optional progress
' bars while long work runs on the UI thread. Callers start it with one of the StartProgress
' overloads. They then update Message or ProgressBarValue and poll CancelFlag between steps, and
' finish with StopProgress, which hides it. The Message setter and both start and stop call
' Application.DoEvents, so the control repaints and a click on the cancel link is handled even
' while the caller's loop keeps the thread busy.
Imports ZENMEFEN.Common
Public Class ProgressIndicator
    Implements ZENMEFEN.Common.IProgressIndicator

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#Region " IProgressIndicator Interface "
    Private _isRunning As Boolean
    Private _AllowCancel As Boolean
    Private _CancelFlag As Boolean


    ''' <summary>
    ''' The value is read back from the link's visibility, not from a field. Showing the link moves
    ''' the label just past it with a 5-pixel gap: a link at Left 3 and Width 40 puts the label at
    ''' Left 48. Hiding the link moves the label back to Left 3.
    ''' </summary>
    Public Property AllowCancel() As Boolean Implements ZENMEFEN.Common.IProgressIndicator.AllowCancel
        Get
            Return linkCancel.Visible
        End Get
        Set(ByVal Value As Boolean)
            linkCancel.Visible = Value
            If Value Then
                lblStatusMsg.Left = linkCancel.Left + 5 + linkCancel.Width
            Else
                lblStatusMsg.Left = 3
            End If
        End Set
    End Property

    ''' <summary>
    ''' Clicking the link only raises CancelFlag; the running work stops only if it checks the flag.
    ''' </summary>
    Private Sub OpenLink(ByVal sender As Object, ByVal e As DevExpress.XtraEditors.Controls.OpenLinkEventArgs) Handles linkCancel.OpenLink
        Try
            CancelFlag = True
        Catch ex As Exception
        End Try
    End Sub
    Public Property CancelFlag() As Boolean Implements ZENMEFEN.Common.IProgressIndicator.CancelFlag
        Get
            Return _CancelFlag
        End Get
        Set(ByVal Value As Boolean)
            _CancelFlag = Value
        End Set
    End Property


    Public Property IsRunning() As Boolean Implements ZENMEFEN.Common.IProgressIndicator.IsRunning
        Get
            Return _isRunning
        End Get
        Set(ByVal Value As Boolean)
            _isRunning = Value
        End Set
    End Property

    Public Property Message() As String Implements ZENMEFEN.Common.IProgressIndicator.Message
        Get
            Return Me.lblStatusMsg.Text
        End Get
        Set(ByVal Value As String)
            Me.lblStatusMsg.Text = Value
            ' Pumps messages so the new text paints at once and a pending cancel click is
            ' processed.
            System.Windows.Forms.Application.DoEvents()
        End Set
    End Property

    ''' <summary>
    ''' CancelFlag is cleared so a cancel from an earlier run does not end this one. AllowCancel is
    ''' set before the message, so the label is already in place when its text paints. The maximum
    ''' changes only when the bar is shown; minimum and position keep their earlier values.
    ''' </summary>
    Public Sub StartProgress(ByVal sMessage As String, ByVal bAllowCancel As Boolean, Optional ByVal bShowProgress As Boolean = False, Optional ByVal iMaxProgress As Integer = 0) Implements ZENMEFEN.Common.IProgressIndicator.StartProgress
        Me.Visible = True
        Me.ProgressBarVisible = bShowProgress
        Me.lblStatusMsg.Visible = True
        Me.AllowCancel = bAllowCancel
        Me.CancelFlag = False
        _isRunning = True
        Me.Message = sMessage
        If bShowProgress Then
            Me.ProgressBarMax = iMaxProgress
        End If
        System.Windows.Forms.Application.DoEvents()
    End Sub
    ''' <summary>
    ''' Leaves the cancel link and progress bar visibility as the previous run set them.
    ''' </summary>
    Public Sub StartProgress() Implements ZENMEFEN.Common.IProgressIndicator.StartProgress
        Me.Visible = True
        Me.CancelFlag = False
        Me.Message = "Working..."
        _isRunning = True
        System.Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' CancelFlag is not cleared here, so the caller can still read it after stopping.
    ''' </summary>
    Public Sub StopProgress() Implements ZENMEFEN.Common.IProgressIndicator.StopProgress
        Me.Visible = False
        _isRunning = False
        System.Windows.Forms.Application.DoEvents()
    End Sub

#End Region
#Region " Additional Properties "

    ''' <summary>
    ''' These properties pass straight through to the progress bar control and hold no state of
    ''' their own.
    ''' </summary>
    Public Property ProgressBarMax() As Integer Implements ZENMEFEN.Common.IProgressIndicator.ProgressBarMax
        Get
            Return Me.ProgressBarControl1.Properties.Maximum
        End Get
        Set(ByVal Value As Integer)
            Me.ProgressBarControl1.Properties.Maximum = Value
        End Set
    End Property
    Public Property ProgressBarMin() As Integer Implements ZENMEFEN.Common.IProgressIndicator.ProgressBarMin
        Get
            Return Me.ProgressBarControl1.Properties.Minimum
        End Get
        Set(ByVal Value As Integer)
            Me.ProgressBarControl1.Properties.Minimum = Value
        End Set
    End Property

    Public Property ProgressBarValue() As Integer Implements ZENMEFEN.Common.IProgressIndicator.ProgressBarValue
        Get
            Return Me.ProgressBarControl1.Position
        End Get
        Set(ByVal Value As Integer)
            Me.ProgressBarControl1.Position = Value
        End Set
    End Property

    Public Property ProgressBarVisible() As Boolean Implements ZENMEFEN.Common.IProgressIndicator.ProgressBarVisible
        Get
            Return Me.ProgressBarControl1.Visible
        End Get
        Set(ByVal Value As Boolean)
            Me.ProgressBarControl1.Visible = Value
        End Set
    End Property

    ''' <summary>
    ''' Neither StartProgress overload changes the marquee bar; only this property does.
    ''' </summary>
    Public Property MarqueeProgressBarVisible() As Boolean Implements ZENMEFEN.Common.IProgressIndicator.MarqueeProgressBarVisible
        Get
            Return Me.MarqueeProgressBarControl1.Visible
        End Get
        Set(ByVal value As Boolean)
            Me.MarqueeProgressBarControl1.Visible = value
        End Set
    End Property


#End Region

End Class
