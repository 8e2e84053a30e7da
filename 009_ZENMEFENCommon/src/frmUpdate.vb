''' <summary>
''' Shows the installed and available versions, loads an information page, and installs an update
''' either by opening its URL externally or by downloading it to a temporary file with progress. The
''' caller sets the properties before the form loads, and Load copies them into the controls. An
''' Install click starts a WebFileDownloader whose size, progress, completion and failure events
''' drive the progress bar and buttons. DownloadSuccessful becomes true only when the completion
''' event fires, which also closes the form. Every close, whichever path causes it, saves the
''' reminder choice to application settings.
''' </summary>
Public Class frmUpdate
    Implements IProductUpdateDialog

#Region " Fields "

    ''' <summary>
    ''' WithEvents lets the Handles clauses below bind to whichever instance is assigned here, so
    ''' each Install click replaces the downloader and its event wiring.
    ''' </summary>
    Private WithEvents m_Downloader As WebFileDownloader

    Private m_DownloadURL As String
    Private m_VersionHistory As String
    Private m_AvailableVersion As String
    Private m_CurrentVersion As String
    Private m_TempFilePath As String
    ''' <summary>
    ''' Reset to False on Load, on Close and on failure, so it reads True only after
    ''' FileDownloadComplete has fired.
    ''' </summary>
    Private m_DownloadSuccessful As Boolean
    Private m_MoreInfoURL As String
    ''' <summary>
    ''' Compared case-insensitively with MANUALDOWNLOAD, so "manual" and "Manual" both select the
    ''' external-download path.
    ''' </summary>
    Private m_DownloadType As String
    ''' <summary>
    ''' When non-empty, this text is shown in a modal copy dialog before the download starts.
    ''' </summary>
    Private m_AdditionalMessage As String

    ''' <summary>
    ''' DownloadType value (upper case) for an update that the browser downloads instead of this
    ''' dialog, and the texts the dialog shows.
    ''' </summary>
    Private Const MANUALDOWNLOAD As String = "MANUAL"
    Private Const Installer_BTN_EXTERNAL As String = "Download"
    Private Const Installer_BTN_INTERNAL As String = "Install"
    Private Const Installer_MSG_ConfirmInstall As String = "The update will be downloaded and installed. Continue?"
    Private Const Installer_MSG_copiedToClipboard As String = "The information has been copied to the clipboard."
    Private Const Installer_MSG_DownloadFailed As String = "The download failed: "
    Private Const Installer_MSG_CancelDownload As String = "Stop the download?"
    Private Const CommonMSG_ErrorWarning As String = "Error"

#End Region ' Fields

#Region " Properties "

    ''' <summary>
    ''' Each setter returns early when the value is unchanged; VB string equality treats Nothing and
    ''' "" as equal, so switching between them stores nothing.
    ''' </summary>
    Public Property DownloadURL() As String Implements IProductUpdateDialog.DownloadURL
        Get
            Return m_DownloadURL
        End Get
        Set(ByVal Value As String)
            If m_DownloadURL = Value Then Return
            m_DownloadURL = Value
        End Set
    End Property

    Public Property VersionHistory() As String Implements IProductUpdateDialog.VersionHistory
        Get
            Return m_VersionHistory
        End Get
        Set(ByVal Value As String)
            If m_VersionHistory = Value Then Return
            m_VersionHistory = Value
        End Set
    End Property

    Public Property AvailabelVersion() As String Implements IProductUpdateDialog.AvailabelVersion
        Get
            Return m_AvailableVersion
        End Get
        Set(ByVal Value As String)
            If m_AvailableVersion = Value Then Return
            m_AvailableVersion = Value
        End Set
    End Property

    Public Property CurrentVersion() As String Implements IProductUpdateDialog.CurrentVersion
        Get
            Return m_CurrentVersion
        End Get
        Set(ByVal Value As String)
            If m_CurrentVersion = Value Then Return
            m_CurrentVersion = Value
        End Set
    End Property

    Public Property TempFilePath() As String Implements IProductUpdateDialog.TempFilePath
        Get
            Return m_TempFilePath
        End Get
        Set(ByVal Value As String)
            If m_TempFilePath = Value Then Return
            m_TempFilePath = Value
        End Set
    End Property

    Public Property DownloadSuccessful() As Boolean Implements IProductUpdateDialog.DownloadSuccessful
        Get
            Return m_DownloadSuccessful
        End Get
        Set(ByVal Value As Boolean)
            If m_DownloadSuccessful = Value Then Return
            m_DownloadSuccessful = Value
        End Set
    End Property

    Public Property MoreInfoURL() As String Implements IProductUpdateDialog.MoreInfoURL
        Get
            Return m_MoreInfoURL
        End Get
        Set(ByVal Value As String)
            If m_MoreInfoURL = Value Then Return
            m_MoreInfoURL = Value
        End Set
    End Property

    Public Property DownloadType() As String Implements IProductUpdateDialog.DownloadType
        Get
            Return m_DownloadType
        End Get
        Set(ByVal Value As String)
            If m_DownloadType = Value Then Return
            ' This only switches the button to the external text and never switches it back; Load
            ' sets the text again for both cases.
            If Value.ToUpper = MANUALDOWNLOAD Then
                cmdInstall.Text = Installer_BTN_EXTERNAL
            End If
            m_DownloadType = Value
        End Set
    End Property

    Public Property AdditionalMessage() As String Implements IProductUpdateDialog.AdditionalMessage
        Get
            Return m_AdditionalMessage
        End Get
        Set(ByVal Value As String)
            If m_AdditionalMessage = Value Then Return
            m_AdditionalMessage = Value
        End Set
    End Property


#End Region ' Properties

#Region " Events "

#Region " Form Events "


    Private Sub cmdInstall_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdInstall.Click
        Try
            ' Appending "" turns Nothing into an empty string so ToUpper cannot fail; the manual
            ' type hands the URL to the shell and skips confirmation and download entirely.
            If (DownloadType & "").ToUpper = MANUALDOWNLOAD Then
                Try
                    Process.Start(DownloadURL)
                    Return
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Critical, CommonMSG_ErrorWarning)
                    Return
                End Try
            End If
            Dim ret As MsgBoxResult
            ret = MsgBox(Installer_MSG_ConfirmInstall, MsgBoxStyle.YesNo Or MsgBoxStyle.Question)
            If ret = MsgBoxResult.Yes Then
                ' ShowCopyDialog is modal, so the download does not begin until the user dismisses
                ' it.
                If String.IsNullOrEmpty(AdditionalMessage) = False Then
                    ShowCopyDialog(AdditionalMessage)
                End If
                m_Downloader = New WebFileDownloader
                ' Disabling Install prevents a second concurrent download; the failure handler
                ' re-enables it, and success closes the form instead.
                cmdInstall.Enabled = False
                cmdStop.Enabled = True
                ' This is called only after the new instance is assigned, so the Handles clauses
                ' are already attached to it when its events fire.
                m_Downloader.DownloadFileWithProgress(DownloadURL, TempFilePath)
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, CommonMSG_ErrorWarning)
        End Try
    End Sub

    Private Sub ShowCopyDialog(ByVal AdditionalMessage As String)
        Try
            Dim CopyDialog As New frmCopyInfo
            CopyDialog.txtMessage.Text = AdditionalMessage
            If CopyDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
                MsgBox(Installer_MSG_copiedToClipboard, MsgBoxStyle.Information)
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub m_Downloader_FileDownloadSizeObtained(ByVal iFileSize As Long) Handles m_Downloader.FileDownloadSizeObtained
        ProgressBar1.Value = 0
        ' The progress bar counts bytes, so the file size must fit in Int32; a value above
        ' 2,147,483,647 makes Convert.ToInt32 throw here.
        ProgressBar1.Maximum = Convert.ToInt32(iFileSize)
    End Sub

    Private Sub m_Downloader_FileDownloadComplete() Handles m_Downloader.FileDownloadComplete
        Try
            ' This fills the bar before closing so the final state is complete even if the last
            ' progress event stopped short.
            ProgressBar1.Value = ProgressBar1.Maximum
            DownloadSuccessful = True
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, CommonMSG_ErrorWarning)
        End Try
    End Sub

    Private Sub m_Downloader_FileDownloadFailed(ByVal ex As System.Exception) Handles m_Downloader.FileDownloadFailed
        Try
            MsgBox(Installer_MSG_DownloadFailed & ex.Message, MsgBoxStyle.Critical)
            DownloadSuccessful = False
            cmdInstall.Enabled = True
            cmdStop.Enabled = False
            ProgressBar1.Value = 0
            ' Restoring the buttons and clearing progress lets the user press Install again to
            ' retry.
            lblDownloadStatus.Text = ""
        Catch ex2 As Exception
        End Try
    End Sub

    Private Sub m_Downloader_AmountDownloadedChanged(ByVal iNewProgress As Long) Handles m_Downloader.AmountDownloadedChanged
        Try
            ' Exceptions are swallowed, so a progress value above Maximum
            ' (ArgumentOutOfRangeException) only skips that update instead of stopping the
            ' download.
            ProgressBar1.Value = Convert.ToInt32(iNewProgress)
            lblDownloadStatus.Text = WebFileDownloader.FormatFileSize(iNewProgress) & " of " & WebFileDownloader.FormatFileSize(ProgressBar1.Maximum) & " downloaded"
            ' DoEvents processes pending window messages so the bar repaints and the Stop button
            ' can be clicked between progress events.
            Application.DoEvents()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub frmUpdate_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            ' Settings are saved on every close, including the automatic close after a successful
            ' download and the Close button.
            SaveRemindSettings()
        Catch ex As Exception

        End Try

    End Sub

    Private Sub frmUpdate_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            lblAvailableVersion.Text = AvailabelVersion
            lblCurVersion.Text = CurrentVersion
            WebBrowser1.Navigate(MoreInfoURL)
            cmdStop.Enabled = False
            ' The text box shows the source URL for manual updates and the local target path
            ' otherwise.
            If (Me.DownloadType & "").ToUpper = MANUALDOWNLOAD Then
                Me.txtTempFile.Text = DownloadURL
                Me.cmdInstall.Text = Installer_BTN_EXTERNAL
            Else
                Me.txtTempFile.Text = TempFilePath
                Me.cmdInstall.Text = Installer_BTN_INTERNAL
            End If
            DownloadSuccessful = False
            ' Index 2 maps to 5 days in SaveRemindSettings, so five days is the default reminder
            ' interval.
            Me.cmbRemindMeOptions.SelectedIndex = 2
        Catch ex As Exception
        End Try
    End Sub

    Private Sub LinkToFullHistory(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        Try
            ' This opens the information URL in the default browser; a failure such as an empty
            ' URL is silently ignored.
            Process.Start(MoreInfoURL)
        Catch ex As Exception
        End Try
    End Sub

#End Region ' Form Events

#Region " Bottom button click events "

    Private Sub ClickClose(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Try
            DownloadSuccessful = False
            Me.Close()
        Catch ex As Exception
        End Try
    End Sub

#End Region ' Bottom button click events

#Region " Download canceled event "

    Public Sub SaveRemindSettings() Implements IProductUpdateDialog.SaveRemindSettings
        ' The combo index maps to reminder days: 0→0, 1→1, 2→5, 3→10. Any other index, such as -1
        ' with nothing selected, leaves RemindMeDays unchanged, but the date is still stamped and
        ' saved.
        Select Case cmbRemindMeOptions.SelectedIndex
            Case 0
                My.Settings.RemindMeDays = 0
            Case 1
                My.Settings.RemindMeDays = 1
            Case 2
                My.Settings.RemindMeDays = 5
            Case 3
                My.Settings.RemindMeDays = 10
        End Select
        ' Today carries the date without a time, so the reminder interval is counted from the date
        ' of the most recent close.
        My.Settings.LastUpdateRemindDate = Today
        My.Settings.Save()
    End Sub

    Private Sub ClickStop(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdStop.Click
        Dim ret As MsgBoxResult
        ret = MsgBox(Installer_MSG_CancelDownload, MsgBoxStyle.YesNo Or MsgBoxStyle.Question)
        If ret = MsgBoxResult.Yes Then
            ' m_Downloader is never Nothing here, because Stop is disabled on Load and enabled
            ' only after Install creates a downloader. This only sets the cancel flag; the buttons
            ' are not reset here.
            m_Downloader.CancelDownload = True
        End If
    End Sub


#End Region ' Download canceled event

#End Region ' Events


End Class
