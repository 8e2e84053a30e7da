' Hosts a package-explorer user control: how the tree accepts label edits, how the remote-path
' option is enabled, normalised and applied, how the package location is switched, and which list
' toolbar buttons are enabled. Toggling the remote-path option refreshes the remote controls and
' then reloads packages only if the remote path is valid. Switching location first clears the UI
' and then assigns the new location, under a flag that drops nested calls until the switch ends.
' Toolbar state follows the selected-packages list and the current location.
Imports DevExpress.XtraEditors
Imports ZENMEFEN.Common
Imports ZENMEFEN.SSISCommon

Partial Public Class SSISPackageExplorer
    Inherits XtraUserControl


#Region "Events"

    Public Delegate Sub DeployCompleteEventHandler()

    Public Delegate Sub InformationEventHandler(ByVal msg As String)

    Public Delegate Sub LoadingFinishEventHandler()

    Public Delegate Sub LoadingStartEventHandler()

    Public Delegate Sub SettingsChangedEventHandler(ByVal sSettingName As String)

#End Region


#Region "Tree"

    Public WriteOnly Property TreeLabelEdit() As Boolean
        Set(ByVal value As Boolean)
            tv.LabelEdit = value
        End Set
    End Property

#End Region


#Region "Setting changed"

    Public Sub chkUseRemotePath_CheckedChanged()

        ' Nothing happens while the remote-path option is off.
        If IsRemotePath(True) Then

            RefreshRemoteOption()

            ' The reload runs only after the refresh, so it sees the rewritten RemoteServer value.
            If IsRemotePathValid(True) Then
                'Try to reload package if apply.
                Reload(Nothing)
            End If

        End If

    End Sub

    Private Sub RefreshRemoteOption()

        Dim bShowRemoteTextbox As Boolean
        Dim oColor As Color = Color.LightYellow
        Dim oBackColor As Color = Color.WhiteSmoke

        ' The remote-path option and its text boxes are enabled only for the file-system location.
        ' For every other location they are disabled.
        If Me.PackageLocation = WrapperGlobalDef.enumConnectionLocationType.FILESYSTEM Then

            chkUseRemotePath.Enabled = True
            bShowRemoteTextbox = True

        Else

            chkUseRemotePath.Enabled = False
            bShowRemoteTextbox = False

        End If

        txtSharedFolder.Enabled = bShowRemoteTextbox
        txtRemoteServer.Enabled = bShowRemoteTextbox

        chkUseRemotePath.Enabled = bShowRemoteTextbox

        If IsRemotePath(True) Then

            ' A leading "." stands for the local machine. Replace swaps every "." for the machine
            ' name, so ".\share" on MYPC becomes "MYPC\share". If the machine name then appears
            ' past the start, only the text before it is kept.
            If RemoteServer.Trim.StartsWith(".") Then

                Dim psr As String = RemoteServer.Replace(".", Environment.MachineName)

                Dim sServer As String = psr.Trim("\"c)
                If sServer.IndexOf(Environment.MachineName) > 0 Then
                    sServer = sServer.Substring(0, sServer.IndexOf(Environment.MachineName))
                End If

                RemoteServer = sServer

            End If

        End If

    End Sub

#End Region


#Region "Package location selection screen"

#Region "Location states"

    Private Sub PackageLocationState(ByVal location As WrapperGlobalDef.enumConnectionLocationType)

        ' Calls made while m_bChangingLocation is set return without changing anything.
        If m_bChangingLocation Then
            Return
        End If

        Try

            ' The flag is set before CleanUp, so any nested call made during the switch returns at
            ' the guard above.
            m_bChangingLocation = True

            CleanUp()      ' Need to clean-up the UI here first before setting the new location

            PackageLocation = location

        Catch ex As Exception
            ' An exception is shown to the user and is not rethrown. The location may then remain
            ' unchanged.
            BIxPressUtil.ShowErrorMessage(MyFrameworkMessage.FC + ex.Message, False, MyFrameworkMessage.CT, Nothing)
        Finally
            ' Clearing the flag in Finally keeps an exception from blocking every later location
            ' change.
            m_bChangingLocation = False
        End Try

    End Sub

#End Region

#End Region


#Region "Controls"

#Region "Toolbar buttons"

    Private Sub SetListToolBarButtonStatus()

        Me.cmdToolRemoveAll.Enabled = (Me.lstSelectedPackagesList.Items.Count > 0)
        ' Remove needs a selection, while remove-all and both sorts need only a non-empty list.
        Me.cmdToolRemove.Enabled = (Me.lstSelectedPackagesList.SelectedItems.Count > 0)

        Me.cmdToolSortAsc.Enabled = Me.cmdToolRemoveAll.Enabled

        Me.cmdToolSortDesc.Enabled = Me.cmdToolRemoveAll.Enabled

        Select Case PackageLocation
            Case WrapperGlobalDef.enumConnectionLocationType.FILESYSTEM, WrapperGlobalDef.enumConnectionLocationType.SSISSTORE
                ' View packages is not supported for these locations
                Me.cmdToolViewPackages.Enabled = False

            Case Else    ' These are supported locations
                ' For the other locations, View packages follows the same non-empty-list rule as
                ' remove-all.
                Me.cmdToolViewPackages.Enabled = Me.cmdToolRemoveAll.Enabled

        End Select

    End Sub

#End Region

#End Region

End Class
