Public Module NetworkHelper
  Public Const DRIVETYPE_FIXEDDRIVE As String = "fixeddrive"
  Public Const DRIVETYPE_NETWORKDRIVE As String = "networkdrive"
  Public Const DRIVETYPE_REMOVABLEDRIVE As String = "removabledrive"
  Public Const DRIVETYPE_CD As String = "cd"
  'allows a remote server path
  'translated from Deploysw\src\Utility\Readcfgfiles.cpp,Readdcfgfiles.h
  'see CComputerSettingObj::GetShare() and GetReg() for VBA port
  Public Function GetRemotePath(ByRef bRetDriveMapped As Boolean, _
                              ByVal bEditMachineName As Boolean, _
                              ByVal oDeployConfigSettings As DeployConfiguration, _
                              ByVal oNetworkDrives As NetworkDriveCollection, _
                              ByVal sServer As String, _
                              ByVal sPath As String, _
                              ByVal bUseCustomCredDialog As Boolean, _
                              Optional ByVal custDlgType As System.Type = Nothing, _
                              Optional ByRef sRetUser As String = "", _
                              Optional ByRef sRetPwd As String = "", _
                              Optional ByRef bRetRemember As Boolean = False) As String

    Dim sRemotePath As String = ""
    Try
      Dim PathWithLetter As String
      Dim FilesInPath() As String
      Dim NetDrive As NetworkDrive
      Dim bDriveMapped As Boolean

      PathWithLetter = FileFodersHelper.ParseAdminShare(sPath, sServer)   'this gets the path using the drive letter assuming the sPath is the local admin share
      Try    'Code added to deal with alternate methods of creating the final Settings Share
        ' The file list is not used; the call only proves that the path can be read with the
        ' current rights.
        FilesInPath = System.IO.Directory.GetFiles(PathWithLetter, "*" & PWConstants.PW_CFG_HEADER & "*")  'make sure we can see the path. That is, we have rights to see the directory
        bDriveMapped = False       'the drive is already mapped by windows. No need to map it below
        Return PathWithLetter 'stop processing since we have a valid path with drive letter
      Catch e As System.IO.DirectoryNotFoundException   'We already have the admin share path so there is nothing more to do here. The share doesn't exist !
        bDriveMapped = False
        MsgBox("NetworkHelper.GetRemotePath: Unable to locate path '" & PathWithLetter & "'. No further processing will be done with the path.", MsgBoxStyle.Critical)
        Return ""
      Catch e As UnauthorizedAccessException          'catch any errors here
        ' Access denied or a logon failure is not fatal: control falls through to mapping a drive
        ' letter with credentials.
        bDriveMapped = True
      Catch e As IO.IOException
        If Err.LastDllError = 1326 Then  'ERROR_LOGON_FAILURE: the user name or password is not accepted
          bDriveMapped = True
        Else
          Dim sErrMsg As String = "NetworkHelper: Unable to connect to '" & PathWithLetter & "'. " & e.Message & "."
          sErrMsg = sErrMsg & "  Do you wish to continue anyway?"
          If MsgBox(sErrMsg, MsgBoxStyle.Critical Or MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            bDriveMapped = True
          Else
            bDriveMapped = False
            Return ""
          End If
        End If
      Catch e As Exception
        Dim sErrMsg As String = "NetworkHelper: Unable to connect. " & e.Message & ".  Do you wish to continue anyway?"
        If MsgBox(sErrMsg, MsgBoxStyle.Critical Or MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
          bDriveMapped = True
        Else
          bDriveMapped = False
          Return ""
        End If
      End Try

      Dim sLetter As String = ZENMEFEN.Common.FileFodersHelper.NextAvailableDrive
      NetDrive = New NetworkDrive
      ' The drive is added to the caller's collection before mapping is tried, so it stays there
      ' even when mapping fails or the user cancels.
      oNetworkDrives.Add(NetDrive)

      NetDrive.LocalDrive = sLetter
      NetDrive.ShareName = PathWithLetter
      NetDrive.SaveCredentials = True

      'try to map the drive
      Try
        If oDeployConfigSettings.CredUseCurrent Then
          'use current credentials
          NetDrive.MapDrive()
        ElseIf Not String.IsNullOrEmpty(oDeployConfigSettings.CredDomainName) Then
          'add the domain to username
          NetDrive.MapDrive(oDeployConfigSettings.CredDomainName & "\" & oDeployConfigSettings.CredUserName, _
          oDeployConfigSettings.CredPassword)
        Else
          NetDrive.MapDrive(oDeployConfigSettings.CredUserName, oDeployConfigSettings.CredPassword)
        End If
      Catch ex As Exception
        'if did not get credentials from config, get them from the user
        If Not GetCredential(NetDrive, sServer, bEditMachineName, sRetUser, sRetPwd, bRetRemember, bUseCustomCredDialog, custDlgType) Then
          Return ""  'the user hit cancel so nothing more to do here
        End If
      End Try
      'if we get here, hopefully the drive is correctly mapped
      If System.IO.Directory.Exists(sLetter) Then
        bRetDriveMapped = True
      Else
        bRetDriveMapped = False
        Return ""
      End If

      sRemotePath = sLetter
      ' sRetUser is the name as passed to MapDrive, so it may already carry a "domain\" prefix.
      If bRetRemember Then
        oDeployConfigSettings.CredUseCurrent = False
        oDeployConfigSettings.CredPassword = sRetPwd
        Dim iSep As Integer = sRetUser.IndexOf("\"c)
        If iSep >= 0 Then
          oDeployConfigSettings.CredDomainName = sRetUser.Substring(0, iSep)
          oDeployConfigSettings.CredUserName = sRetUser.Substring(iSep + 1)
        Else
          oDeployConfigSettings.CredUserName = sRetUser
        End If
      End If
      Return sRemotePath

    Catch e As Exception
      ' Any unexpected error is shown and the call returns "".
      MsgBox(e.Message, MsgBoxStyle.Critical, "GetRemotePath Error")
    End Try
    Return ""

  End Function
  Private Function GetCredential(ByVal NetDrive As NetworkDrive, _
                                 ByRef sServer As String, _
                                 ByVal bEditMachineName As Boolean, _
                                 Optional ByRef sRetUser As String = "", _
                                 Optional ByRef sRetPwd As String = "", _
                                 Optional ByRef bRetRemember As Boolean = False, _
                                 Optional ByVal bUseCustomCredDialog As Boolean = False, _
                                 Optional ByVal custDlgType As System.Type = Nothing) As Boolean
    Dim sDomain As String
    Dim sPwd As String
    Dim sUser As String
    Try
      ' The caller's sRetUser is used as the starting user name for the dialog.
      sUser = sRetUser
      If WrapperGlobalDef.GetCredential(sUser, sPwd, sDomain, sServer, bEditMachineName, bUseCustomCredDialog, custDlgType, bRetRemember) Then
        NetDrive.SaveCredentials = True
        If Not String.IsNullOrEmpty(sDomain) Then
          sUser = sDomain & "\" & sUser
        End If
        NetDrive.MapDrive(sUser, sPwd)
        sRetUser = sUser
        sRetPwd = sPwd
        bRetRemember = bRetRemember
        Return True
      End If
      Return False
    Catch ex As Exception
      MsgBox(ex.Message, MsgBoxStyle.Critical)
      Return False
    End Try

  End Function
  ''' <summary>
  ''' Unmaps the drives GetRemotePath mapped into oNetworkDrives.
  ''' </summary>
  Public Sub RemoveNeworkReferences(ByVal oNetworkDrives As NetworkDriveCollection)
    If oNetworkDrives IsNot Nothing Then oNetworkDrives.UnMapAll()
  End Sub
  Public Function GetShareFromDriveLetter(ByVal DriveLetter As String) As String
    Const MAX_PATH As Integer = 260 '* Max path length

    ' The API fills this fixed buffer, and the unused trailing spaces are trimmed off afterwards.
    Dim sBuffer As String = New String(" "c, MAX_PATH)
    Dim iLenBuffer As Integer = MAX_PATH

    Try
      ' The API takes the local name without a trailing backslash, so "X:\" is passed as "X:".
      DriveLetter = DriveLetter.TrimEnd("\")
      WNetGetConnection(DriveLetter, sBuffer, iLenBuffer)
      ' Every "\\" pair is removed, not just the leading one, so "\\server\share" becomes
      ' "server\share".
      Dim sShare As String = sBuffer.Replace("\\", "")
      sBuffer = sShare.TrimEnd(New Char() {" "c, ChrW(0)})
      Return sBuffer

    Catch ex As Exception
      Return ""
    End Try
  End Function
  Public Declare Function WNetGetConnection Lib "mpr.dll" Alias "WNetGetConnectionA" ( _
     ByVal lpszLocalName As String, _
     ByVal lpszRemoteName As String, _
     ByRef cbRemoteName As Integer) As Integer

End Module
