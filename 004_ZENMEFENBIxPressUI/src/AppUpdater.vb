Public Class AppUpdater

    Public Event OnInfo(ByVal sender As Object, ByVal sMsg As String)
    Public Event OnError(ByVal sender As Object, ByVal sMsg As String)
    Public Event OnAppTerminate(ByVal sender As Object)

    Private _CheckInterval As Integer
    Private _LastCheckDate As Date

    Public Property AdditionalInfo() As String
    Public Property InstallingUpdates() As Boolean


    Public Function CheckForAutoUpdate(ByVal iAppMajor As Integer, ByVal iAppMinor As Integer, ByVal iAppBuild As Integer, ByVal iAppRev As Integer, _
                                       ByVal sAutoUpdateURL As String, Optional ByVal bForceCheck As Boolean = False, _
                                       Optional ByVal bUseCustomCredDialog As Boolean = False, Optional ByVal custDlgType As System.Type = Nothing) As Boolean

        Dim client As New System.Net.WebClient()
        InstallingUpdates = False

        Try

            RaiseEvent OnInfo(Me, "Start checking new version online...")

            'check reminder to see if user says "Remind us next time(s)"
            'check to see if it's time to remind user about update or app is running for first time (no reminder set yet)
            If bForceCheck OrElse DateAdd(DateInterval.Day, My.Settings.RemindMeDays, My.Settings.LastUpdateRemindDate) <= Today Then
                My.Settings.LastUpdateRemindDate = Today
                My.Settings.Save()
            Else
                Exit Function
            End If

            Dim strDownload As String = client.DownloadString(sAutoUpdateURL)

            'split into 2 parts (main part, changelog)
            Dim arrV() As String = Split(strDownload, Chr(13) & Chr(10) & Chr(13) & Chr(10))

            'split main part into server version & update path
            Dim arrDetail() As String = Split(arrV(0), Chr(13) & Chr(10))

            Dim sServerVer As String = arrDetail(0)
            Dim sChangeLog As String = arrV(1)

            Dim sAppVer As String = My.Application.Info.Version.Major & "|" & My.Application.Info.Version.Minor & "|" & My.Application.Info.Version.Build & "|" & My.Application.Info.Version.Revision
            Dim sDownloadPath As String = arrDetail(1)
            Dim sFileSize As String = arrDetail(2)
            Dim sMD5Hash As String = ""
            'if exists MD5 hash then we can verify updates
            If arrDetail.Length >= 4 Then sMD5Hash = arrDetail(3)


            Dim bValidVer As Boolean = ValidateVersion(sServerVer, iAppMajor, iAppMinor, iAppBuild, iAppRev)
            If bValidVer Then
                RaiseEvent OnInfo(Me, "Found newer version: " & sServerVer)
                Dim sFullPath As String = IO.Path.Combine(IO.Path.GetTempPath, IO.Path.GetFileName(sDownloadPath))

                If BIxPressUtil.ShowUpdateDialog(sServerVer, sAppVer, sDownloadPath, sFullPath, sChangeLog, sFileSize, sMD5Hash, Me.AdditionalInfo, bUseCustomCredDialog, custDlgType) Then
                    Process.Start(sFullPath)
                    InstallingUpdates = True
                    RaiseEvent OnInfo(Me, "New update installing...")
                    RaiseEvent OnAppTerminate(Me)
                End If


            Else
                RaiseEvent OnInfo(Me, "No newer version! No updates found...")
                My.Settings.RemindMeDays = 1
                My.Settings.Save()
                If bForceCheck Then
                    BIxPressUtil.ShowMessage("No newer version! No updates found...", GlobalDeclare.STR_NoNewerVersion, MessageBoxButtons.OK, MessageBoxIcon.Information, Nothing)
                End If
            End If


        Catch ex As Exception
            Try
                If bForceCheck Then
                    RaiseEvent OnError(Me, My.Resources.ERR_UPDATECHECK & ex.Message)
                End If
            Catch exc As Exception

            End Try
        End Try

        Return InstallingUpdates
    End Function


    ''' <summary>
    ''' take update version as string with format x.x.x.x and app current version to compare if any update available
    ''' </summary>
    ''' <param name="sVersionToVerify">A String on this format "9.4.1.2".</param>
    ''' <returns><b>True</b> if Update Version number is higher than current
    ''' application version number, <b>False</b> otherwise.</returns>
    Private Function ValidateVersion(ByVal sVersionToVerify As String, ByVal iAppMajor As Integer, ByVal iAppMinor As Integer, ByVal iAppBuild As Integer, ByVal iAppRev As Integer) As Boolean
        Dim _VersionToVerify() As String = Split(sVersionToVerify, "|")

        Dim VersionToVerifyMajor As Integer = _VersionToVerify(0)
        Dim VersionToVerifyMinor As Integer = _VersionToVerify(1)
        Dim VersionToVerifyBuild As Integer = _VersionToVerify(2)
        Dim VersionToVerifyRevision As Integer = _VersionToVerify(3)


        If (VersionToVerifyMajor > iAppMajor) Then
            Return True
        End If

        If (VersionToVerifyMinor > iAppMinor) And (VersionToVerifyMajor >= iAppMajor) Then
            Return True
        End If

        If (VersionToVerifyBuild > iAppBuild) And (VersionToVerifyMajor >= iAppMajor) And (VersionToVerifyMinor >= iAppMinor) Then
            Return True
        End If

        If (VersionToVerifyRevision > iAppRev) And (VersionToVerifyMajor >= iAppMajor) And (VersionToVerifyMinor >= iAppMinor) And _
        (VersionToVerifyBuild >= iAppBuild) Then
            Return True
        End If

        Return False
    End Function

End Class
