''' <summary>
''' Enum the alert type can on the Package
''' </summary>
''' <remarks></remarks>
Public Enum enumAlertType As Integer
    ''' <summary>
    ''' Unknown is 0, so an alert type never set reads as Unknown.
    ''' </summary>
    Unknown = 0
    ErrorAlert = 1
    WarningAlert = 2
    TimeThresholdAlert = 3
    RowCountThresholdAlert = 4
    ''' <summary>
    ''' Operations on an alert of a package (004 NotificationFrameworkWizard summary).
    ''' </summary>
    Disable = 5
    Enable = 6
End Enum
