' Options dialog for the add-in. On load it fills the plug-in list, lists the profile folders that
' sit beside the current profile, and shows the running version. Each profile is a folder under
' one parent directory, which is derived from the current profile path. A new profile copies the
' selected profile's files, and deleting one removes its XML files and then its folder. OK saves
' the plug-in selection, the elevation-warning flag and, only when the choice changed, the current
' profile, which is then reloaded.
#Region "Imports Statements"

Imports DevExpress.XtraEditors.Controls
Imports System.IO
Imports ZENMEFEN.Common
Imports App.Resources2

#End Region

Namespace ZENMEFEN.BIxPress.BIDSAddIn
  Public Class frmOptions

#Region "Public Instance Properties"

    ''' <summary>
    ''' Backing field for VSAddInCmdList. Nothing in this form reads or writes it apart from the
    ''' property.
    ''' </summary>
    Private m_VSAddInCmdList As ArrayList
    Public Property VSAddInCmdList() As ArrayList
      Get
        Return m_VSAddInCmdList
      End Get
      Set(ByVal Value As ArrayList)
        m_VSAddInCmdList = Value
      End Set
    End Property

#End Region


#Region "Component Events"

    ''' <summary>
    ''' Each step can throw. The Try covers all three, so a failure in the plug-in list skips the
    ''' profile list and the version label, and only shows the message.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
      Try
        BIxPressOptionsPage1.LoadPluginList()
        PopulateProfileList()
        DisplayCurrentBIxPressVersionInfo()
      Catch ex As Exception
        UI.BIxPressUtil.ShowErrorMessage(ex.Message, False, My.Resources.IDS_OBJECT_PROMPT, Nothing)
      End Try
    End Sub

    Private Sub PopulateProfileList()
      Try
        Dim li As ZENMEFEN.Common.ListItem
        Dim lidx As Integer
        Dim profileName As String

        Dim strProfPatDir As String
        strProfPatDir = GetProfilesPath()

        Dim curPrfPath As String
        curPrfPath = ZENMEFEN.BIxPress.UI.BIxPressUtil.CurrentProfilePath

        Me.lblProfilePath.Text = curPrfPath

        ' Every subfolder of the profiles parent becomes one list item: the folder name is its
        ' text and the full path is its value.
        For Each dir As String In Directory.GetDirectories(strProfPatDir)
          ' The suffix is appended so that only that suffix is stripped. A folder named My.Profile
          ' keeps its whole name instead of losing ".Profile" as if it were an extension.
          profileName = Path.GetFileNameWithoutExtension(dir & My.Resources.FILE_XML_EXTENSION)
          li = New ListItem(profileName, dir)
          lidx = ddlProfileList.Properties.Items.Add(li)
          ' The comparison ignores case so that the current profile is preselected even when the
          ' stored path differs in letter case from what the directory listing returns.
          If curPrfPath.ToUpper = dir.ToUpper Then
            ddlProfileList.SelectedIndex = lidx
          End If
        Next

        Dim bShouldEnable As Boolean

        bShouldEnable = VistaSecurity.IsVistaOrHigher
        Me.chkShowVistaUACWarning.Enabled = bShouldEnable
        Me.lblVistaWarning.Enabled = bShouldEnable
        Me.cmdVistaReLaunch.Enabled = bShouldEnable
        Me.chkShowVistaUACWarning.Checked = Connect.EnableElevationWarning

        ' An already elevated process has nothing to relaunch for, so the button is disabled even
        ' on systems where the UAC controls are otherwise enabled.
        If bShouldEnable AndAlso SecurityHelper.IsAdmin Then
          Me.cmdVistaReLaunch.Enabled = False
        End If
      Catch ex As Exception
        UI.BIxPressUtil.ShowErrorMessage(ex.Message, False, My.Resources.IDS_OBJECT_PROMPT, Nothing)
      End Try
    End Sub

    Private Sub DisplayCurrentBIxPressVersionInfo()
      Dim buildMajor As Integer = My.Application.Info.Version.Major
      Dim buildMinor As Integer = My.Application.Info.Version.Minor
      Dim buildRevision As Integer = My.Application.Info.Version.Build
      Dim buildBuildNumber As Integer = My.Application.Info.Version.Revision
      Me.lblCurVer.Text = String.Format(Me.lblCurVer.Text, buildMajor & My.Resources.PeriodText & buildMinor & My.Resources.PeriodText & buildRevision & My.Resources.PeriodText & buildBuildNumber)
    End Sub

    ''' <summary>
    ''' Returns the first tab page whose caption equals the given text, ignoring case, or Nothing
    ''' when no page matches.
    ''' </summary>
    Public Function GetTabByText(ByVal caption As String, ByVal tabctrl As DevExpress.XtraTab.XtraTabControl) As DevExpress.XtraTab.XtraTabPage
      For Each tpg As DevExpress.XtraTab.XtraTabPage In tabctrl.TabPages
        If tpg.Text.ToUpper = caption.ToUpper Then
          Return tpg
        End If
      Next
      Return Nothing
    End Function

    ''' <summary>
    ''' The steps run in order and Close comes last. If any save throws, the later saves are skipped
    ''' and the dialog stays open with the error shown.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click
      Try
        BIxPressOptionsPage1.SaveSelection()
        Connect.EnableElevationWarning = Me.chkShowVistaUACWarning.Checked
        SaveProfileData()
        Me.Close()
      Catch ex As Exception
        UI.BIxPressUtil.ShowErrorMessage(ex.Message, False, My.Resources.IDS_OBJECT_PROMPT, Nothing)
      End Try
    End Sub

    Private Sub SaveProfileData()
      Dim li As ZENMEFEN.Common.ListItem
      li = Nothing
      li = TryCast(ddlProfileList.SelectedItem, ListItem)
      If Not li Is Nothing Then
        ' The profile is switched and reloaded only when the chosen folder differs from the
        ' current one. Pressing OK without a change therefore does not reload it.
        If li.Value.ToString <> UI.BIxPressUtil.CurrentProfilePath Then
          UI.BIxPressUtil.CurrentProfilePath = li.Value.ToString
          UI.BIxPressUtil.LoadProfile(enumProfileType.SSIS, False)
        End If
      End If
    End Sub

    Private Sub tvlBIDSOptions_FocusedNodeChanged(ByVal sender As Object, ByVal e As DevExpress.XtraTreeList.FocusedNodeChangedEventArgs) Handles tvlBIDSOptions.FocusedNodeChanged
      Try
        ' The text in the focused node's first column picks the tab. When no tab matches, Nothing
        ' is assigned, and any exception is ignored.
        Me.XtraTabBIDSOptions.SelectedTabPage = GetTabByText(e.Node.Item(0).ToString, Me.XtraTabBIDSOptions)
      Catch ex As Exception

      End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClose.Click
      Try
        Me.Close()
      Catch ex As Exception

      End Try
    End Sub

    ''' <summary>
    ''' Appending the suffix makes the profile folder the file-name part, so GetDirectoryName
    ''' returns its parent. For example, C:\P\Default plus the suffix yields C:\P.
    ''' </summary>
    Private Function GetProfilesPath() As String
      Dim strProfilePath As String
      strProfilePath = Path.GetDirectoryName((ZENMEFEN.BIxPress.UI.BIxPressUtil.CurrentProfilePath & My.Resources.FILE_XML_EXTENSION))
      Return strProfilePath
    End Function

    Private Sub cmdNewProfile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdNewProfile.Click
      Dim lidx As Integer
      Try
        Dim li As New ZENMEFEN.Common.ListItem
        Dim defaultFilePath As String = Nothing

        Dim newProfileName As String
        newProfileName = ZENMEFEN.BIxPress.UI.BIxPressUtil.GetInputValue(My.Resources.IDS_NEW_PROFILE_NAME_INPUT_PROMPT, My.Resources.IDS_NEW_PROFILE_NAME_INPUT_DEFAULT_VALUE, My.Resources.IDS_NEW_PROFILE_NAME_INPUT_TITLE)
        ' An empty answer, or a cancelled input prompt that returns nothing, creates no folder.
        If String.IsNullOrEmpty(newProfileName) Then
          Exit Sub
        End If
        defaultFilePath = Path.Combine(GetProfilesPath, newProfileName)

        'Make a copy of existing profile.
        li = TryCast(ddlProfileList.SelectedItem, ZENMEFEN.Common.ListItem)
        'Create Directory
        Directory.CreateDirectory(defaultFilePath)
        ' Files are copied only when a profile is selected. File.Copy does not overwrite, so a
        ' name that matches an existing folder already holding those files throws, and the error
        ' is shown.
        If Not li Is Nothing Then
          Dim CopyFiles() As String = Directory.GetFiles(li.Value.ToString)
          For Each fl As String In CopyFiles
            File.Copy(fl, Path.Combine(defaultFilePath, Path.GetFileName(fl)))
          Next
        End If

        ' The new profile is only selected in the list. It becomes the current profile only when
        ' OK is pressed.
        li = New ListItem(newProfileName, defaultFilePath)
        lidx = ddlProfileList.Properties.Items.Add(li)
        ddlProfileList.SelectedIndex = lidx
      Catch ex As Exception
        UI.BIxPressUtil.ShowErrorMessage(ex.Message, False, My.Resources.IDS_OBJECT_PROMPT, Nothing)
      End Try
    End Sub

    Private Sub cmdDeleteProfile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDeleteProfile.Click
      Dim lidx As Integer
      Try
        If ddlProfileList.SelectedItem Is Nothing Then Exit Sub
        ' The default profile is recognised by comparing its upper-cased display text with the
        ' resource value, and it is refused before any confirmation is asked.
        If ddlProfileList.SelectedItem.ToString.ToUpper = My.Resources.DEFAULT_PROFILE_NAME Then
          UI.BIxPressUtil.ShowErrorMessage(My.Resources.IDS_NOT_ALLOWED_TO_DELETE_DEFAULT_PROFILE, False, My.Resources.IDS_OBJECT_PROMPT, Nothing)
          Exit Sub
        End If
        If UI.BIxPressUtil.ShowMessage(My.Resources.IDS_PONT_CONFIRM_TO_DELETE_PROFILE, My.Resources.IDS_PONT_CONFIRM_TO_DELETE_PROFILE_TITLE, Windows.Forms.MessageBoxButtons.YesNo, Windows.Forms.MessageBoxIcon.Question, Nothing) = Windows.Forms.DialogResult.Yes Then
          Dim li As ZENMEFEN.Common.ListItem
          li = TryCast(ddlProfileList.SelectedItem, ZENMEFEN.Common.ListItem)
          ' Only XML files are removed first. Directory.Delete without recursion throws if
          ' anything else is left in the folder, and that error is shown to the user.
          FileFodersHelper.DeleteFiles(li.Value.ToString, "*.xml", False)
          Directory.Delete(li.Value.ToString)

          lidx = ddlProfileList.SelectedIndex
          ' The selection is cleared before the item is removed, so the list never keeps pointing
          ' at a removed entry.
          ddlProfileList.SelectedIndex = -1
          ddlProfileList.Properties.Items.RemoveAt(lidx)
        End If
      Catch ex As Exception
        UI.BIxPressUtil.ShowErrorMessage(ex.Message, False, My.Resources.IDS_OBJECT_PROMPT, Nothing)
      End Try
    End Sub

    Private Sub lblProfilePath_OpenLink(ByVal sender As Object, ByVal e As DevExpress.XtraEditors.Controls.OpenLinkEventArgs) Handles lblProfilePath.OpenLink
      Try
        ' Starting the process with a folder path opens that folder in the shell. Failures are
        ' ignored.
        System.Diagnostics.Process.Start(Me.lblProfilePath.Text)
      Catch ex As Exception

      End Try
    End Sub

    Private Sub cmdVistaReLaunch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdVistaReLaunch.Click
      Try
        If UI.BIxPressUtil.ShowMessage(My.Resources.IDS_VISTA_RELAUNCH_PORMPT, My.Resources.IDS_VISTA_RELAUNCH_HEADER, MessageBoxButtons.YesNo, MessageBoxIcon.Warning, Nothing) = Windows.Forms.DialogResult.Yes Then
          ' The path that the add-in helper reports as selected is passed on, so the elevated
          ' instance restarts with it.
          Dim fileName As String = AddInHelper.GetSelectedPath(Connect._applicationObject)
          VistaSecurity.RestartElevated(fileName)
        End If
      Catch ex As Exception

      End Try
    End Sub

    Private Sub cmdCheckUpdate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCheckUpdate.Click
      Try
        CheckForUpdate(True)
      Catch ex As Exception
        UI.BIxPressUtil.ShowErrorMessage(ex.Message, False, My.Resources.IDS_OBJECT_PROMPT, Nothing)
      End Try
    End Sub

    ''' <summary>
    ''' The running version is passed in parts. The Options button passes True so the check runs
    ''' interactively.
    ''' </summary>
    Private Sub CheckForUpdate(ByVal bForceInteractive As Boolean)
      Dim updater As New ZENMEFEN.BIxPress.UI.AppUpdater

      Dim buildMajor As Integer = My.Application.Info.Version.Major
      Dim buildMinor As Integer = My.Application.Info.Version.Minor
      Dim buildRevision As Integer = My.Application.Info.Version.Build
      Dim buildBuildNumber As Integer = My.Application.Info.Version.Revision

      updater.CheckForAutoUpdate(buildMajor, buildMinor, buildRevision, buildBuildNumber, ZENMEFEN.BIxPress.UI.BIxPressUtil.GetAutoUpdateURL(), bForceInteractive, False, Nothing)
    End Sub

#End Region

  End Class
End Namespace
