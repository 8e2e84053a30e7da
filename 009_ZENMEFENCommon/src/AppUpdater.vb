Imports System.IO

''' <summary>
''' Checks a remote text file for a newer release and lets the user accept it through the update
''' dialog. It then starts the downloaded installer, reports progress through OnInfo and OnError,
''' and asks the host to exit through OnAppTerminate.
''' </summary>
Public Class AppUpdater

    Private mDays As Integer
    Private mLastCheck As DateTime
    ''' <summary>
    ''' Reset to False at the start of each check and set True only after the installer has been
    ''' started, so a host can read it when handling OnAppTerminate.
    ''' </summary>
    Private _InstallingUpdates As Boolean
    Private _AdditionalInfo As String

    Public Event OnInfo(ByVal sender As Object, ByVal sMsg As String)
    Public Event OnError(ByVal sender As Object, ByVal sMsg As String)
    Public Event OnAppTerminate(ByVal sender As Object)

    Public Property AdditionalInfo() As String
        Get
            Return _AdditionalInfo
        End Get
        Set(ByVal value As String)
            _AdditionalInfo = value
        End Set
    End Property

    Public Property InstallingUpdates() As Boolean
        Get
            Return _InstallingUpdates
        End Get
        Set(ByVal value As Boolean)
            _InstallingUpdates = value
        End Set
    End Property

    ''' <summary>
    ''' Returns True only when an installer was launched; every other path leaves the default False.
    ''' The comparison uses the integer parameters, while sCurrentVersion, which is only shown in
    ''' the dialog, comes from this assembly's version.
    ''' </summary>
    Public Function CheckForAutoUpdate(ByVal iAppMajor As Integer, ByVal iAppMinor As Integer, ByVal iAppBuild As Integer, ByVal iAppRev As Integer, ByVal sAutoUpdateURL As String, Optional ByVal bForceCheck As Boolean = False, Optional ByVal bUseCustomCredDialog As Boolean = False, Optional ByVal custDlgType As Type = Nothing) As Boolean
        Dim arrParts() As String
        Dim wc As New System.Net.WebClient
        InstallingUpdates = False
        Dim sHeader, sReleaseNotes, sLatestVersion, sCurrentVersion, sDownloadUrl, sUpdateInfo, sExtraInfo, sLocalFile, sResponse As String
        Try
            RaiseEvent OnInfo(Me, "<checking for updates>")
            ' Unless forced, the check is skipped while LastUpdateRemindDate plus RemindMeDays is
            ' still after today, but the check date is recorded anyway. For example, a reminder on
            ' day 10 with RemindMeDays 3 gives day 13, so days 10 to 12 exit here.
            If Not bForceCheck AndAlso DateAdd(DateInterval.Day, My.Settings.RemindMeDays, My.Settings.LastUpdateRemindDate) > Today Then
                My.Settings.LastUpdateCheckDate = Today
                My.Settings.Save()
                Exit Function
            End If

            My.Settings.LastUpdateCheckDate = Today
            My.Settings.Save()

            ' The response is split into a header and release notes, and the header is then split
            ' into latest version, download URL, update info and optional extra info; if a part is
            ' missing, the indexing throws into the Catch below.
            sResponse = wc.DownloadString(sAutoUpdateURL)
            arrParts = Split(sResponse, "<response separator>")
            sHeader = arrParts(0)
            sReleaseNotes = arrParts(1)

            arrParts = Split(sHeader, "<header separator>")
            sLatestVersion = arrParts(0)
            sCurrentVersion = CStr(My.Application.Info.Version.Major) & "<version separator>" & _
                              CStr(My.Application.Info.Version.Minor) & "<version separator>" & _
                              CStr(My.Application.Info.Version.Build) & "<version separator>" & _
                              CStr(My.Application.Info.Version.Revision)
            sDownloadUrl = arrParts(1)
            sUpdateInfo = arrParts(2)
            If arrParts.Length >= 4 Then
                sExtraInfo = arrParts(3)
            Else
                sExtraInfo = ""
            End If

            If IsNewerVersion(sLatestVersion, iAppMajor, iAppMinor, iAppBuild, iAppRev) Then
                RaiseEvent OnInfo(Me, "<new version found: >" & sLatestVersion)
                ' The temp path reuses the URL's file name, so a URL ending in setup.exe gives
                ' setup.exe in the temp folder; the dialog receives this path, and Process.Start
                ' runs whatever is there.
                sLocalFile = Path.Combine(Path.GetTempPath(), Path.GetFileName(sDownloadUrl))
                If WrapperGlobalDef.ShowUpdateDialog(sLatestVersion, sCurrentVersion, sDownloadUrl, sLocalFile, sReleaseNotes, sUpdateInfo, sExtraInfo, AdditionalInfo, bUseCustomCredDialog, custDlgType) Then
                    ' The flag and return value are set before OnAppTerminate is raised, so
                    ' handlers that end the application already see InstallingUpdates as True.
                    Process.Start(sLocalFile)
                    InstallingUpdates = True
                    CheckForAutoUpdate = True
                    RaiseEvent OnInfo(Me, "<installing updates>")
                    RaiseEvent OnAppTerminate(Me)
                End If
            Else
                RaiseEvent OnInfo(Me, "<no updates found>")
                ' When the application is up to date, the reminder interval goes back to one day.
                My.Settings.RemindMeDays = 1
                My.Settings.Save()
                ' Only forced (manual) checks tell the user that nothing was found; automatic
                ' checks stay silent.
                If bForceCheck Then
                    MsgBox("<no updates found>", MsgBoxStyle.Information, "<update check title>")
                End If
            End If
        Catch ex As Exception
            ' Failures are reported only for forced checks and are otherwise discarded; the inner
            ' Try stops an exception thrown by an OnError handler from escaping.
            Try
                If bForceCheck Then
                    RaiseEvent OnError(Me, "<update check failed: >" & ex.Message)
                    Exit Function
                End If
            Catch ex2 As Exception
            End Try
        End Try
    End Function

    Private Function IsNewerVersion(ByVal sVersion As String, ByVal iMajor As Integer, ByVal iMinor As Integer, ByVal iBuild As Integer, ByVal iRev As Integer) As Boolean
        Dim iNewBuild, iNewMajor, iNewMinor, iNewRev As Integer
        Dim arrVer() As String = Split(sVersion, "<version separator>")
        iNewMajor = CInt(arrVer(0))
        iNewMinor = CInt(arrVer(1))
        iNewBuild = CInt(arrVer(2))
        iNewRev = CInt(arrVer(3))
        If iNewMajor > iMajor Then
            Return True
        ElseIf iNewMinor > iMinor And iNewMajor >= iMajor Then
            Return True
        ElseIf iNewBuild > iBuild And iNewMajor >= iMajor And iNewMinor >= iMinor Then
            Return True
        ElseIf iNewRev > iRev And iNewMajor >= iMajor And iNewMinor >= iMinor And iNewBuild >= iBuild Then
            Return True
        Else
            Return False
        End If
    End Function

End Class
