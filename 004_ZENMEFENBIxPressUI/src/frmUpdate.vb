Imports System
Imports ZENMEFEN.Common
Imports DevExpress.XtraEditors

Public Class frmUpdate
    Inherits DevExpress.XtraEditors.XtraForm
    Implements ZENMEFEN.Common.IProductUpdateDialog
#Region " Private members "
    ''' <summary>
    ''' Written only through the DownloadURL property; opened in the default handler in browser
    ''' mode, otherwise passed to the downloader as the source.
    ''' </summary>
    Private m_DownloadURL As String
    Private m_VersionHistory As String
    Private m_AvailabelVersion As String
    Private m_CurrentVersion As String
    ''' <summary>
    ''' Destination for the downloaded file in non-browser mode; also shown in txtTempFile on load.
    ''' </summary>
    Private m_TempFilePath As String
    ''' <summary>
    ''' Read by the caller after the form closes: only FileDownloadComplete sets it True, while
    ''' Load, Close and a failed download set it False.
    ''' </summary>
    Private m_DownloadSuccessful As Boolean
    Private m_MoreInfoURL As String
    Private m_DownloadType As String
    ''' <summary>
    ''' WithEvents wires the handlers below to each new downloader assigned in cmdInstall_Click; it
    ''' stays Nothing until the first non-browser download starts.
    ''' </summary>
    Private WithEvents m_Downloader As ZENMEFEN.Common.WebFileDownloader
    Private m_AdditionalMessage As String
#End Region

#Region " Interface properties "
    Public Property DownloadURL() As String Implements ZENMEFEN.Common.IProductUpdateDialog.DownloadURL
        Get
            Return m_DownloadURL
        End Get
        Set(ByVal value As String)
            ' VB string comparison treats Nothing and "" as equal, so assigning "" to an unset
            ' property leaves the field Nothing.
            If m_DownloadURL <> value Then
                m_DownloadURL = value
            End If
        End Set
    End Property

    Public Property VersionHistory() As String Implements ZENMEFEN.Common.IProductUpdateDialog.VersionHistory
        Get
            Return m_VersionHistory
        End Get
        Set(ByVal value As String)
            If m_VersionHistory <> value Then
                m_VersionHistory = value

            End If
        End Set
    End Property

    Public Property AvailabelVersion() As String Implements ZENMEFEN.Common.IProductUpdateDialog.AvailabelVersion
        Get
            Return m_AvailabelVersion
        End Get
        Set(ByVal value As String)
            If m_AvailabelVersion <> value Then
                m_AvailabelVersion = value
            End If
        End Set
    End Property

    Public Property CurrentVersion() As String Implements ZENMEFEN.Common.IProductUpdateDialog.CurrentVersion
        Get
            Return m_CurrentVersion
        End Get
        Set(ByVal value As String)
            If m_CurrentVersion <> value Then
                m_CurrentVersion = value
            End If
        End Set
    End Property

    Public Property TempFilePath() As String Implements ZENMEFEN.Common.IProductUpdateDialog.TempFilePath
        Get
            Return m_TempFilePath
        End Get
        Set(ByVal value As String)
            If m_TempFilePath <> value Then
                m_TempFilePath = value
            End If
        End Set
    End Property

    Public Property DownloadSuccessful() As Boolean Implements ZENMEFEN.Common.IProductUpdateDialog.DownloadSuccessful
        Get
            Return m_DownloadSuccessful
        End Get
        Set(ByVal value As Boolean)
            If m_DownloadSuccessful <> value Then
                m_DownloadSuccessful = value
            End If
        End Set
    End Property

    Public Property MoreInfoURL() As String Implements ZENMEFEN.Common.IProductUpdateDialog.MoreInfoURL
        Get
            Return m_MoreInfoURL
        End Get
        Set(ByVal value As String)
            If m_MoreInfoURL <> value Then
                m_MoreInfoURL = value
            End If
        End Set
    End Property

    Public Property DownloadType() As String Implements ZENMEFEN.Common.IProductUpdateDialog.DownloadType
        Get
            Return m_DownloadType
        End Get
        Set(ByVal value As String)
            If m_DownloadType <> value Then
                ' Only the browser case relabels the button here; frmUpdate_Load sets the label
                ' for both modes again from the stored value.
                If value.ToUpper = BIxPressUtilConst.DOWNLOAD_TYPE_BROWSER Then
                    cmdInstall.Text = BIxPressUtilConst.DOWNLOAD_BUTTON_LABEL_DOWNLOAD
                End If
                m_DownloadType = value
            End If
        End Set
    End Property

    Public Property AdditionalMessage() As String Implements ZENMEFEN.Common.IProductUpdateDialog.AdditionalMessage
        Get
            Return m_AdditionalMessage
        End Get
        Set(ByVal value As String)
            If m_AdditionalMessage <> value Then
                m_AdditionalMessage = value
            End If
        End Set
    End Property

#End Region

    Private Sub WebBrowser1_ProgressChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserProgressChangedEventArgs) Handles WebBrowser1.ProgressChanged
        If e.CurrentProgress >= e.MaximumProgress Then lblLoadingNews.Visible = False
    End Sub

    Private Sub cmdInstall_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdInstall.Click
        Try
            ' Appending "" turns a Nothing DownloadType into "" so ToUpper cannot fail; any value
            ' other than the browser constant takes the download path.
            If (Me.DownloadType & "").ToUpper = BIxPressUtilConst.DOWNLOAD_TYPE_BROWSER Then
                Try
                    ' Browser mode hands the URL to the shell and leaves DownloadSuccessful False,
                    ' so the dialog never reports a finished file in this mode.
                    System.Diagnostics.Process.Start(Me.DownloadURL)
                Catch ex As Exception
                    BIxPressUtil.ShowErrorMessage(ex.Message, False, , Nothing)
                End Try
            ElseIf BIxPressUtil.ShowMessage(BIxPressUtilConst.DOWNLOAD_MESSAGE_DOWNLOAD_WARNING, _
                BIxPressTitleConst.MSGTITLE_UPDATE, MessageBoxButtons.YesNo, MessageBoxIcon.Question, Nothing) = Windows.Forms.DialogResult.Yes Then

                ' The extra message is shown modally before the download begins;
                ' DisplayCopyMessageForm swallows its own errors, so the download starts whatever
                ' happens there.
                If Not String.IsNullOrEmpty(Me.AdditionalMessage) Then DisplayCopyMessageForm(Me.AdditionalMessage)
                ' A fresh downloader is created on every click; assigning it to the WithEvents
                ' field is what connects the progress, size, completion and failure handlers.
                m_Downloader = New WebFileDownloader

                ' Disabling Install prevents a second concurrent start; only FileDownloadFailed
                ' turns it back on.
                cmdInstall.Enabled = False
                cmdStop.Enabled = True

                m_Downloader.DownloadFileWithProgress(Me.DownloadURL, Me.TempFilePath)
            End If
        Catch ex As Exception
            BIxPressUtil.ShowErrorMessage(ex.Message, False, , Nothing)
        End Try
    End Sub

    Private Sub DisplayCopyMessageForm(ByVal msg As String)
        Try
            Using CopyMessageForm As New frmCopyMessage()
                CopyMessageForm.txtMsg.Text = msg
                ' OK from the copy form triggers the "copied" notice; any other result closes
                ' silently.
                If CopyMessageForm.ShowDialog = Windows.Forms.DialogResult.OK Then
                    BIxPressUtil.ShowMessage(BIxPressUtilConst.MESSAGE_COPIED, _
                        BIxPressTitleConst.MSGTITLE_INFO, MessageBoxButtons.OK, MessageBoxIcon.Information, Nothing)
                End If
            End Using
        Catch ex As Exception

        End Try
    End Sub

    Private Sub m_Downloader_FileDownloadSizeObtained(ByVal fileSize As Long) Handles m_Downloader.FileDownloadSizeObtained
        ProgressBar1.Value = 0
        ' The bar counts raw bytes, so its Maximum is the file size; Convert.ToInt32 throws for
        ' sizes above Int32.MaxValue, and this handler has no Try.
        ProgressBar1.Maximum = Convert.ToInt32(fileSize)
    End Sub

    Private Sub m_Downloader_FileDownloadComplete() Handles m_Downloader.FileDownloadComplete
        Try
            ' Filling the bar before closing shows completion; DownloadSuccessful must be set
            ' before Close so the caller sees True.
            ProgressBar1.Value = ProgressBar1.Maximum
            Me.DownloadSuccessful = True
            Me.Close()
        Catch ex As Exception
            BIxPressUtil.ShowErrorMessage(ex.Message, False, , Nothing)
        End Try
    End Sub

    Private Sub m_Downloader_FileDownloadFailed(ByVal ex As System.Exception) Handles m_Downloader.FileDownloadFailed
        Try
            ' The failure text is appended to the fixed prefix constant.
            BIxPressUtil.ShowErrorMessage(BIxPressUtilConst.CHECK_FILE_DOWNLOAD & ex.Message, False, , Nothing)
            Me.DownloadSuccessful = False
            ' Restores the button state from before the download so the user can retry with
            ' Install; a new downloader replaces this one.
            cmdInstall.Enabled = True
            cmdStop.Enabled = False

            ProgressBar1.Value = 0
            lblDownloadStatus.Text = ""
        Catch ex1 As Exception

        End Try
    End Sub

    Private Sub m_Downloader_UpdateProgressBar(ByVal currentAmount As Long) Handles m_Downloader.AmountDownloadedChanged
        Try
            ' Convert.ToInt32 or a value above Maximum can throw here; the empty Catch then leaves
            ' the bar and label unchanged for that update.
            ProgressBar1.Value = Convert.ToInt32(currentAmount)
            ' Maximum holds the size set in FileDownloadSizeObtained, so the label reads, for
            ' example, the formatted 512000 of 1024000 bytes.
            lblDownloadStatus.Text = ZENMEFEN.Common.WebFileDownloader.FormatFileSize(currentAmount) & " of " & _
                ZENMEFEN.Common.WebFileDownloader.FormatFileSize(ProgressBar1.Maximum) & " Complete."
            ' DoEvents lets the form repaint and handle Stop clicks between progress reports.
            Application.DoEvents()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub frmUpdate_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            ' Every way of closing, whether Close, completion or the window frame, saves the
            ' reminder choice; save errors are ignored so closing always finishes.
            Me.SaveRemindSettings()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub frmUpdate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.DownloadSuccessful = False
            ' Index 2 is the default reminder choice, which SaveRemindSettings maps to 5 days.
            cmbRemindMeOptions.SelectedIndex = 2
            ' Stop stays disabled until a downloader exists, so cmdStop_Click never sees
            ' m_Downloader as Nothing.
            cmdStop.Enabled = False
            lblAvailableVersion.Text = AvailabelVersion
            lblCurVersion.Text = CurrentVersion
            WebBrowser1.Navigate(Me.MoreInfoURL)
            ' The text box shows where the file comes from in browser mode and where it will be
            ' written otherwise.
            If (Me.DownloadType & "").ToUpper = BIxPressUtilConst.DOWNLOAD_TYPE_BROWSER Then
                txtTempFile.Text = DownloadURL
                cmdInstall.Text = BIxPressUtilConst.DOWNLOAD_BUTTON_LABEL_DOWNLOAD
            Else
                txtTempFile.Text = TempFilePath
                cmdInstall.Text = BIxPressUtilConst.DOWNLOAD_BUTTON_LABEL
            End If
        Catch ex As Exception
            BIxPressUtil.ShowErrorMessage(ex.Message, False, , Nothing)
        End Try
    End Sub

    Private Sub linkLabelMoreInfo_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        Try
            System.Diagnostics.Process.Start(MoreInfoURL)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Try
            ' Closing by button reports no download even if one was in progress.
            Me.DownloadSuccessful = False
            Me.Close()
        Catch ex As Exception

        End Try
    End Sub

    Public Sub SaveRemindSettings() Implements ZENMEFEN.Common.IProductUpdateDialog.SaveRemindSettings
        ' The combo index maps to days as 0→0, 1→1, 2→5, 3→10; any other index, such as -1, keeps
        ' the stored RemindMeDays but still stamps today's date.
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
        ' Stores today's date next to RemindMeDays, and Save() persists both together.
        My.Settings.LastUpdateRemindDate = Today
        My.Settings.Save()
    End Sub

    Private Sub cmdStop_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdStop.Click
        If BIxPressUtil.ShowMessage(BIxPressUtilConst.DOWNLOAD_MESSAGE_STOPPED, _
            BIxPressTitleConst.MSGTITLE_UPDATE, MessageBoxButtons.YesNo, MessageBoxIcon.Question, Nothing) = Windows.Forms.DialogResult.Yes Then
            ' Only sets the downloader's cancel flag after confirmation; the button states are not
            ' reset here.
            m_Downloader.CancelDownload = True
        End If
    End Sub
End Class
