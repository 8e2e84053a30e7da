''' <summary>
''' Declares a progress display. StartProgress has a bare form and one taking a message, a cancel
''' switch, an optional bar flag (default False) and a maximum (default 0); StopProgress ends it.
''' The properties expose running state, the cancel flag and the bar range.
''' </summary>
Public Interface IProgressIndicator

#Region " Methods "
    Sub StartProgress()
    Sub StartProgress(ByVal sMessage As String, ByVal bAllowCancel As Boolean, Optional ByVal bShowProgress As Boolean = False, Optional ByVal iMaxProgress As Integer = 0)
    Sub StopProgress()
#End Region

#Region " Properties "
    Property IsRunning() As Boolean
    Property AllowCancel() As Boolean
    Property CancelFlag() As Boolean
    Property ProgressBarVisible() As Boolean
    Property MarqueeProgressBarVisible() As Boolean
    Property ProgressBarMin() As Integer
    Property ProgressBarMax() As Integer
    Property ProgressBarValue() As Integer
    Property Message() As String
#End Region

End Interface
