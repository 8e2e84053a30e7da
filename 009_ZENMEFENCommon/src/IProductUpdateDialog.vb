''' <summary>
''' Location, StartPosition and ShowDialog mirror Form members. ShowUpdateDialog casts implementers
''' to Form and reads DownloadSuccessful after the dialog closes.
''' </summary>
Public Interface IProductUpdateDialog

    Property VersionHistory() As String

    Property DownloadURL() As String

    Property AvailabelVersion() As String

    Property CurrentVersion() As String

    Property TempFilePath() As String

    Property MoreInfoURL() As String

    Property AdditionalMessage() As String

    Property DownloadType() As String

    Property Location() As System.Drawing.Point

    Property StartPosition() As System.Windows.Forms.FormStartPosition

    Function ShowDialog() As System.Windows.Forms.DialogResult

    ReadOnly Property DownloadSuccessful() As Boolean

End Interface
