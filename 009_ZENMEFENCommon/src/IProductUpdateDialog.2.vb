Public Interface IProductUpdateDialog
    ''' <summary>
    ''' Version values are plain strings, so any ordering between them is left to the caller.
    ''' </summary>
    Property DownloadURL() As String
    Property VersionHistory() As String
    Property AvailabelVersion() As String
    Property CurrentVersion() As String
    Property TempFilePath() As String
    Property DownloadSuccessful() As Boolean
    Property MoreInfoURL() As String
    Property DownloadType() As String
    Property AdditionalMessage() As String
    ''' <summary>
    ''' Stores the remind-me choice in the settings; the dialog calls it when it closes.
    ''' </summary>
    Sub SaveRemindSettings()
End Interface
