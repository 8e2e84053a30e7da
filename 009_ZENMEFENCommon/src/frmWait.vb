''' <summary>
''' A wait form that callers drive through IProgressIndicator. StartProgress shows it and sets
''' IsRunning, Message or UpdateMessage change the step text, and StopProgress hides it and clears
''' IsRunning. Cancelling is cooperative: the Escape or Cancel key (only when AllowCancel is set) or
''' the cancel link sets CancelFlag, and the running work must poll that flag. Nothing in this form
''' clears the flag again. Each new instance registers itself in a shared list of weak references.
''' </summary>
Public Class frmWait
   Implements IProgressIndicator

   ''' <summary>
   ''' Shared by every instance. It holds WeakReference entries, so being listed here does not keep
   ''' a closed form alive. Entries are added in the constructor.
   ''' </summary>
   Private Shared msForms As New ArrayList

   <System.Diagnostics.DebuggerNonUserCode()> _
   Public Sub New()
      MyBase.New()

      msForms.Add(New WeakReference(Me))

      ' This call is required by the Windows Form Designer.
      InitializeComponent()
   End Sub

#Region "Public methods/properties"


   Public ReadOnly Property Progress() As ProgressBar
      Get
         Return ProgressBar1
      End Get
   End Property


   Public Sub UpdateMessage(ByVal sMsg As String, Optional ByVal bRefresh As Boolean = True)
      Me.lblStepMsg.Text = sMsg
      ' DoEvents pumps pending messages, so the new text paints and key presses or link clicks get
      ' handled while the caller's loop runs on the UI thread. Pass False to skip the pump in
      ' tight loops.
      If bRefresh Then Application.DoEvents()
   End Sub

#End Region

#Region "Local events"
   Private Sub frmkeydown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
      ' Keys are ignored unless AllowCancel is set. The cancel link handler below sets the flag
      ' without checking AllowCancel.
      If Me.AllowCancel AndAlso ((e.KeyCode = Keys.Cancel) Or (e.KeyCode = Keys.Escape)) Then
         Me.CancelFlag = True
      End If
   End Sub

   Private Sub linkCancel_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles linkCancel.LinkClicked
      Me.CancelFlag = True
   End Sub
#End Region

#Region "Private members"
   Public m_CancelFlag As Boolean
   Public m_AllowCancel As Boolean
   Private m_IsRunning As Boolean
#End Region

#Region "IProgressIndicator interface"
   Public Property CancelFlag() As Boolean Implements IProgressIndicator.CancelFlag
      Get
         Return m_CancelFlag
      End Get
      Set(ByVal Value As Boolean)
         Me.m_CancelFlag = Value
      End Set
   End Property

   Public Property AllowCancel() As Boolean Implements IProgressIndicator.AllowCancel
      Get
         Return m_AllowCancel
      End Get
      Set(ByVal Value As Boolean)
         Me.m_AllowCancel = Value
      End Set
   End Property

   Public Property Message() As String Implements IProgressIndicator.Message
      Get
         Return lblStepMsg.Text
      End Get
      Set(ByVal Value As String)
         ' Routing through UpdateMessage means every assignment also calls DoEvents.
         UpdateMessage(Value)
      End Set
   End Property

   Public Property ProgressBarValue() As Integer Implements IProgressIndicator.ProgressBarValue
      Get
         Return Me.ProgressBar1.Value
      End Get
      Set(ByVal Value As Integer)
         'Ignore - madness lies in this direction...
      End Set
   End Property

   Public Property ProgressBarMax() As Integer Implements IProgressIndicator.ProgressBarMax
      Get
         Return Me.ProgressBar1.Maximum
      End Get
      Set(ByVal Value As Integer)
         Me.ProgressBar1.Maximum = Value
      End Set
   End Property

   Public Property ProgressBarMin() As Integer Implements IProgressIndicator.ProgressBarMin
      Get
         Return Me.ProgressBar1.Minimum
      End Get
      Set(ByVal Value As Integer)
         Me.ProgressBar1.Minimum = Value
      End Set
   End Property

   Public Property ProgressBarVisible() As Boolean Implements IProgressIndicator.ProgressBarVisible
      Get
         Return Me.ProgressBar1.Visible
      End Get
      Set(ByVal Value As Boolean)
         Me.ProgressBar1.Visible = Value
      End Set
   End Property

   Public Property IsRunning() As Boolean Implements IProgressIndicator.IsRunning
      Get
         Return Me.m_IsRunning
      End Get
      Set(ByVal Value As Boolean)
         Me.m_IsRunning = Value
      End Set
   End Property

   Public Sub StartProgress() Implements IProgressIndicator.StartProgress
      Me.Visible = True
      Me.m_IsRunning = True
   End Sub

   Public Sub StopProgress() Implements IProgressIndicator.StopProgress
      Me.Visible = False
      Me.m_IsRunning = False
   End Sub


   Public Sub StartProgress(ByVal sMessage As String, ByVal bAllowCancel As Boolean, Optional ByVal bShowProgress As Boolean = False, Optional ByVal iMaxProgress As Integer = 0) Implements IProgressIndicator.StartProgress
      Me.Visible = True
      Me.m_IsRunning = True
      Me.AllowCancel = bAllowCancel
      Me.Message = sMessage
      Me.ProgressBarVisible = bShowProgress
      ' Maximum changes only when the bar is shown. For example, StartProgress("Loading", False)
      ' hides the bar and leaves the previous Maximum in place.
      If bShowProgress Then Me.ProgressBarMax = iMaxProgress
   End Sub

   Public Property MarqueeProgressBarVisible As Boolean Implements IProgressIndicator.MarqueeProgressBarVisible
      Get
      End Get
      Set(ByVal Value As Boolean)
      End Set
   End Property
#End Region

End Class
