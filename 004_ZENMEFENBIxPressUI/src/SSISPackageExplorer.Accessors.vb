' Manages the explorer's list of selected packages and exposes the control's state through shared
' get/set helpers that take the owning control as an untyped object and cast it. The
' m_ExecutingChecks flag is raised around list, tree and checkbox changes made in code, so the
' list's selection-change handler skips toolbar refreshes while that work runs. SetPackageLocation
' is the main loading path. It clears the tree, raises the loading and information events, loads
' from the file system or from a server connection, restores the selected node and re-adds the
' remembered package paths, and it raises the finish event even when loading fails. LoadDrives
' fills a tree with either one root for a resolved remote path or one node per ready local drive,
' and it expands toward a requested path. SelectNode reuses these paths by reassigning
' PackageLocation or by replaying the after-select handler.
Imports System.IO

Imports ZENMEFEN.Common

Partial Public Class SSISPackageExplorer
    Inherits DevExpress.XtraEditors.XtraUserControl

    ''' <summary>
    ''' Raised while code changes the list, tree checks or remote-path checkbox, so the selection
    ''' handler can tell those changes from user actions. Each method here that raises it lowers it
    ''' again in a Finally, so an exception cannot leave it set.
    ''' </summary>
    Private m_ExecutingChecks As Boolean

    ''' <summary>
    ''' Removes entries from the selected list and unchecks the tree node each entry points to
    ''' through ControlItem, so tree checkboxes and list stay in step. With removeAll, every item is
    ''' unchecked and the list is cleared; otherwise only the selected indices go. Errors are shown
    ''' to the user rather than thrown.
    ''' </summary>
    Private Sub RemoveSelectedPackages(ByVal removeAll As Boolean)
        Try
            ' Raised before any node is unchecked, so selection changes caused by the removal do
            ' not refresh the toolbar part-way through. Both toolbars are refreshed once after the
            ' list has settled.
            m_ExecutingChecks = True
            If removeAll Then
                For Each itm As ZENMEFEN.Common.ListItem In lstSelectedPackagesList.Items
                    ' Each item's ControlItem must be a TreeNode. Any other type makes CType
                    ' throw, and the error is shown with the earlier items already unchecked.
                    CType(itm.ControlItem, TreeNode).Checked = False
                Next
                lstSelectedPackagesList.Items.Clear()
            Else
                ' Walks backwards so RemoveAt does not shift indices still to be visited. For
                ' example, with items 0 to 4 and indices 1 and 3 selected, removing 3 first leaves
                ' index 1 still naming the same item.
                For i As Integer = lstSelectedPackagesList.Items.Count - 1 To 0 Step -1
                    If lstSelectedPackagesList.SelectedIndices.Contains(i) Then
                        Dim itm As ZENMEFEN.Common.ListItem = CType(lstSelectedPackagesList.Items(i), ZENMEFEN.Common.ListItem)
                        CType(itm.ControlItem, TreeNode).Checked = False
                        lstSelectedPackagesList.Items.RemoveAt(i)
                    End If
                Next
            End If
            SetSSISToolBarButtonStatus()
            SetListToolBarButtonStatus()
        Catch ex As Exception
            BIxPressUtil.ShowErrorMessage(ex.Message)
        Finally
            m_ExecutingChecks = False
        End Try
    End Sub

    Private Sub SortSelectedPackages()
        Me.lstSelectedPackagesList.SortOrder = System.Windows.Forms.SortOrder.Ascending
    End Sub

    ''' <summary>
    ''' Double-click removes only the selected entries. Any exception is swallowed so it cannot
    ''' escape the event.
    ''' </summary>
    Private Sub lstSelectedPackagesList_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstSelectedPackagesList.DoubleClick
        Try
            RemoveSelectedPackages(False)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub lstSelectedPackagesList_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles lstSelectedPackagesList.KeyDown
        Try
            ' Delete removes entries only while the remove toolbar button is enabled, so the key
            ' follows the same rule the toolbar state already encodes.
            If e.KeyCode = Keys.Delete Then
                If cmdToolRemove.Enabled Then
                    RemoveSelectedPackages(False)
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub lstSelectedPackagesList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstSelectedPackagesList.SelectedIndexChanged
        Try
            ' Skipped during changes made in code, so removal or reloading does not refresh the
            ' toolbar once per change.
            If m_ExecutingChecks Then Exit Sub
            RefreshListToolbar()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Public wrapper, so code outside this class can request the same refresh the selection
    ''' handler performs.
    ''' </summary>
    Public Sub RefreshListToolbar()
        Me.SetListToolBarButtonStatus()
    End Sub

    Partial Friend Class Accessors

        ''' <summary>
        ''' Each accessor takes the owning control as Object and casts it with CType, so an argument
        ''' that is not an SSISPackageExplorer throws InvalidCastException. Most accessors just read
        ''' or write a backing field or a child control property.
        ''' </summary>
        Friend Shared Function GetPackageSubSystem(ByVal owner As Object) As enumPackageSubSystem
            Return CType(owner, SSISPackageExplorer).m_PackageSubSystem
        End Function

        Friend Shared Sub SetPackageSubSystem(ByVal owner As Object, ByVal value As enumPackageSubSystem)
            CType(owner, SSISPackageExplorer).m_PackageSubSystem = value
        End Sub

        Friend Shared Function GetPackageLocation(ByVal owner As Object) As ZENMEFEN.Common.WrapperGlobalDef.enumConnectionLocationType
            Return CType(owner, SSISPackageExplorer).m_PackageLocation
        End Function

        Friend Shared Sub SetPackageLocation(ByVal owner As Object, ByVal value As ZENMEFEN.Common.WrapperGlobalDef.enumConnectionLocationType)
            ' Stores the new location before anything else, then, once the control is initialized,
            ' rebuilds the tree for that location and re-adds the remembered package paths to the
            ' selected list. Event delegates are copied into locals and invoked only when a
            ' handler is attached.
            Dim ctl As SSISPackageExplorer = CType(owner, SSISPackageExplorer)
            Dim selectPending As Boolean
            Dim count As Integer
            ctl.m_PackageLocation = value
            Dim selectedNode As TreeNode = Nothing
            Dim found As Boolean
            Dim loadingStart As LoadingStartEventHandler
            Dim information As InformationEventHandler
            Dim loadingFinish As LoadingFinishEventHandler

            ' Before initialization only the stored field changes; no tree is loaded and no events
            ' are raised.
            If Not ctl.Initialized Then Exit Sub

            Try
                Try
                    ' selectPending is True only when remembered paths exist but nothing is listed
                    ' or loaded yet; it is then passed to AddPackageToList. For example, three
                    ' remembered paths, an empty list and no loaded packages give True, while any
                    ' item already in the list gives False. An error while testing leaves it
                    ' False.
                    If ctl.m_oSelectedPackages IsNot Nothing AndAlso ctl.m_oSelectedPackages.Count > 0 AndAlso ctl.lstSelectedPackagesList.Items.Count = 0 AndAlso (ctl.m_LoadedPackages Is Nothing OrElse ctl.m_LoadedPackages.Count = 0) Then
                        selectPending = True
                    End If
                Catch ex As Exception
                End Try

                ' Layout is suspended and the tree cleared before loading. The Finally resumes
                ' layout, so an exception cannot leave the tree suspended.
                ctl.tv.SuspendLayout()
                ctl.tv.Nodes.Clear()
                ctl.ShowLoading = True
                loadingStart = ctl.LoadingStartEvent
                If loadingStart IsNot Nothing Then loadingStart.Invoke()

                ' The connection control and the location control are updated only when their
                ' location type differs from the new value.
                If ctl.ctConnection.LocationType <> value Then ctl.ctConnection.LocationType = value
                If value <> ctl.ctPkgLocation.LocationType Then ctl.ctPkgLocation.SetLocationType(value)

                ' m_IgnoreSelection stays raised while the location is applied and the tree
                ' reloaded. It is lowered only after the restored node has been selected.
                ctl.m_IgnoreSelection = True
                ctl.ApplyPackageLocation(value)

                ' FileSystem loads through LoadWithRemoteSource and then refreshes the remote
                ' options. SSISSTORE and SQLServer load through the local connection. Any other
                ' value throws; the outer Catch rethrows it after the Finally has raised the
                ' finish event.
                If value = ZENMEFEN.Common.WrapperGlobalDef.enumConnectionLocationType.FileSystem Then
                    If ctl.IsRemotePath(True) Then
                        information = ctl.InformationEvent
                        If information IsNot Nothing Then information.Invoke("" & ctl.Title & "")
                    Else
                        information = ctl.InformationEvent
                        If information IsNot Nothing Then information.Invoke("" & ctl.Title & "")
                    End If
                    selectedNode = ctl.LoadWithRemoteSource()
                    ctl.RefreshRemoteOption()
                ElseIf value = ZENMEFEN.Common.WrapperGlobalDef.enumConnectionLocationType.SSISSTORE Or value = ZENMEFEN.Common.WrapperGlobalDef.enumConnectionLocationType.SQLServer Then
                    If value = ZENMEFEN.Common.WrapperGlobalDef.enumConnectionLocationType.SSISSTORE Then
                        information = ctl.InformationEvent
                        If information IsNot Nothing Then information.Invoke("" & ctl.Title & "")
                    Else
                        information = ctl.InformationEvent
                        If information IsNot Nothing Then information.Invoke("" & ctl.Title & "")
                    End If
                    selectedNode = ctl.LoadWithLocalConnection()
                Else
                    Throw New Exception(value.ToString() & "")
                End If

                ' The node returned by the loader is selected only if it is still attached to a
                ' tree. Its Tag must hold the path string that is copied into txtSelectedPath.
                If selectedNode IsNot Nothing Then
                    If selectedNode.TreeView IsNot Nothing Then
                        selectedNode.TreeView.SelectedNode = selectedNode
                        ctl.txtSelectedPath.Text = CStr(selectedNode.Tag)
                        If ctl.tv.SelectedNode IsNot Nothing Then
                            ctl.tv.SelectedNode.Expand()
                            ' Remembers the folder node that holds the selection, so it can be
                            ' scrolled into view and expanded after the package list is rebuilt.
                            ctl.LastSelectedFolderNode = ctl.GetFolderNode(ctl.tv.SelectedNode)
                        End If
                    End If
                End If

                ' Raised before packages are re-added, so selection changes made by
                ' AddPackageToList skip toolbar refreshes. RefreshListToolbar is called directly
                ' once all paths are added.
                ctl.m_ExecutingChecks = True
                ctl.m_IgnoreSelection = False

                ' With no remembered paths, only the selected list is refreshed. Exit Sub still
                ' runs the Finally, so flags are reset and the finish event is raised.
                If ctl.m_oSelectedPackages Is Nothing Then
                    ctl.ShowLoading = False
                    ctl.RefreshSelectedList()
                    Exit Sub
                End If

                ' Created on first use and emptied on later loads, so each reload starts from an
                ' empty loaded collection.
                If ctl.m_LoadedPackages Is Nothing Then
                    ctl.m_LoadedPackages = New ArrayList()
                Else
                    ctl.m_LoadedPackages.Clear()
                End If

                ' Each remembered path is added on its own. Empty entries are skipped, and a
                ' failure on one path is only printed to debug output so the remaining paths still
                ' load.
                For Each packagePath As String In ctl.m_oSelectedPackages
                    count += 1
                    Try
                        If packagePath <> "" Then found = ctl.AddPackageToList(packagePath, Nothing, selectPending)
                    Catch ex As Exception
                        Debug.Print(ex.Message)
                    End Try
                Next

                ctl.RefreshSelectedList()
                ctl.RefreshListToolbar()

                ' With no restored node, the first root is expanded. Otherwise the remembered
                ' folder node is scrolled into view and expanded.
                If selectedNode Is Nothing Then
                    If ctl.tv.Nodes.Count > 0 Then ctl.tv.Nodes(0).Expand()
                Else
                    If ctl.LastSelectedFolderNode IsNot Nothing Then
                        ctl.LastSelectedFolderNode.EnsureVisible()
                        ctl.LastSelectedFolderNode.Expand()
                    End If
                End If
            Catch ex As Exception
                Throw ex
            Finally
                ' Runs on success, early exit and failure. It resumes layout, resets the flags,
                ' hides the loading indicator and raises the finish event, so any listener that
                ' received LoadingStart also receives LoadingFinish.
                ctl.tv.ResumeLayout(False)
                ctl.m_ExecutingChecks = False
                ctl.ShowLoading = False
                ' Leaves m_IgnoreSelection True after each reload, even though the body lowered it
                ' to False.
                ctl.m_IgnoreSelection = True
                loadingFinish = ctl.LoadingFinishEvent
                If loadingFinish IsNot Nothing Then loadingFinish.Invoke()
            End Try
        End Sub

        Friend Shared Function GetDeployConfigSettings(ByVal owner As Object) As ZENMEFEN.Common.DeployConfiguration
            Return CType(owner, SSISPackageExplorer).m_DeployConfigSettings
        End Function

        Friend Shared Sub SetDeployConfigSettings(ByVal owner As Object, ByVal value As ZENMEFEN.Common.DeployConfiguration)
            CType(owner, SSISPackageExplorer).m_DeployConfigSettings = value
        End Sub

        Friend Shared Function GetIsDirty(ByVal owner As Object) As Boolean
            Return CType(owner, SSISPackageExplorer).m_IsDirty
        End Function

        Friend Shared Sub SetIsDirty(ByVal owner As Object, ByVal value As Boolean)
            CType(owner, SSISPackageExplorer).m_IsDirty = value
        End Sub

        ''' <summary>
        ''' Reads the checkbox directly; the notify argument does not affect the result.
        ''' </summary>
        Friend Shared Function GetUseRemotePath(ByVal owner As Object, ByVal notify As Boolean) As Boolean
            Return CType(owner, SSISPackageExplorer).chkUseRemotePath.Checked
        End Function

        ''' <summary>
        ''' With notify, the checkbox is set while m_ExecutingChecks keeps its current value.
        ''' Otherwise the flag is raised around the assignment, so code that reads it treats the
        ''' change as made in code. Exceptions in that branch are swallowed.
        ''' </summary>
        Friend Shared Sub SetUseRemotePath(ByVal owner As Object, ByVal notify As Boolean, ByVal value As Boolean)
            Dim ctl As SSISPackageExplorer = CType(owner, SSISPackageExplorer)
            If notify Then
                ctl.chkUseRemotePath.Checked = value
            Else
                Try
                    ctl.m_ExecutingChecks = True
                    ctl.chkUseRemotePath.Checked = value
                Catch ex As Exception
                Finally
                    ctl.m_ExecutingChecks = False
                End Try
            End If
        End Sub

        Friend Shared Function GetRemoteServer(ByVal owner As Object) As String
            Return CType(owner, SSISPackageExplorer).txtRemoteServer.Text
        End Function

        Friend Shared Sub SetRemoteServer(ByVal owner As Object, ByVal value As String)
            CType(owner, SSISPackageExplorer).txtRemoteServer.Text = value
        End Sub

        Friend Shared Function GetUseSharedFolderAsRemotePath(ByVal owner As Object) As Boolean
            Dim ctl As SSISPackageExplorer = CType(owner, SSISPackageExplorer)
            Dim result As Boolean
            ' Maps radio index 0 to False and 1 to True. Any other index, including -1 for no
            ' selection, returns False because result starts as False.
            If ctl.rgRemoteFileSystem.SelectedIndex = 0 Then
                result = False
            ElseIf ctl.rgRemoteFileSystem.SelectedIndex = 1 Then
                result = True
            End If
            Return result
        End Function

        Friend Shared Sub SetUseSharedFolderAsRemotePath(ByVal owner As Object, ByVal value As Boolean)
            Dim ctl As SSISPackageExplorer = CType(owner, SSISPackageExplorer)
            ' True always selects index 1. False selects index 0 only when the group is not
            ' already there. For example, index -1 with False sets 0, while index 0 with False
            ' assigns nothing.
            If value OrElse ctl.rgRemoteFileSystem.SelectedIndex <> 0 Then
                If value Then
                    ctl.rgRemoteFileSystem.SelectedIndex = 1
                Else
                    ctl.rgRemoteFileSystem.SelectedIndex = 0
                End If
            End If
        End Sub

        Friend Shared Function GetRemotePath(ByVal owner As Object) As String
            Dim ctl As SSISPackageExplorer = CType(owner, SSISPackageExplorer)
            ' When the shared-folder option is chosen, the remote path is the shared folder text;
            ' otherwise it is the remote drive combo text.
            If ctl.UseSharedFolderAsRemotePath Then
                Return ctl.txtSharedFolder.Text
            Else
                Return ctl.cmbRemoteDrive.Text
            End If
        End Function

        Friend Shared Function GetRemoteDrive(ByVal owner As Object) As String
            Return CType(owner, SSISPackageExplorer).cmbRemoteDrive.Text
        End Function

        Friend Shared Sub SetRemoteDrive(ByVal owner As Object, ByVal value As String)
            ' Null or empty values are ignored, so the combo keeps its previous text instead of
            ' being blanked.
            If Not String.IsNullOrEmpty(value) Then CType(owner, SSISPackageExplorer).cmbRemoteDrive.Text = value
        End Sub

        Friend Shared Function GetSharedFolder(ByVal owner As Object) As String
            Return CType(owner, SSISPackageExplorer).txtSharedFolder.Text
        End Function

        Friend Shared Sub SetSharedFolder(ByVal owner As Object, ByVal value As String)
            CType(owner, SSISPackageExplorer).txtSharedFolder.Text = value
        End Sub

        Friend Shared Function GetCaption(ByVal owner As Object) As String
            Return CType(owner, SSISPackageExplorer).lblCaption.Text
        End Function

        Friend Shared Sub SetCaption(ByVal owner As Object, ByVal value As String)
            CType(owner, SSISPackageExplorer).lblCaption.Text = value
        End Sub

        Friend Shared Function GetSSISTools(ByVal owner As Object) As Object
            Return CType(owner, SSISPackageExplorer).m_SSISToolsInstance
        End Function

        Friend Shared Sub SetSSISTools(ByVal owner As Object, ByVal value As Object)
            ' The value is cast to ISSISTools on assignment, so an object of any other type throws
            ' here.
            CType(owner, SSISPackageExplorer).m_SSISToolsInstance = CType(value, ZENMEFEN.Common.ISSISTools)
        End Sub

        Friend Shared Function GetSSISClipboard(ByVal owner As Object) As ZENMEFEN.Common.ClipboardManager
            Return CType(owner, SSISPackageExplorer).m_SSISClipboard
        End Function

        Friend Shared Sub SetSSISClipboard(ByVal owner As Object, ByVal value As ZENMEFEN.Common.ClipboardManager)
            CType(owner, SSISPackageExplorer).m_SSISClipboard = value
        End Sub

        Friend Shared Function GetCheckBoxes(ByVal owner As Object) As Boolean
            Return CType(owner, SSISPackageExplorer).tv.CheckBoxes
        End Function

        Friend Shared Sub SetCheckBoxes(ByVal owner As Object, ByVal value As Boolean)
            CType(owner, SSISPackageExplorer).tv.CheckBoxes = value
        End Sub

        Friend Shared Function GetSelectedImageIndex(ByVal owner As Object) As Integer
            Return CType(owner, SSISPackageExplorer).tv.SelectedImageIndex
        End Function

        Friend Shared Sub SetSelectedImageIndex(ByVal owner As Object, ByVal value As Integer)
            CType(owner, SSISPackageExplorer).tv.SelectedImageIndex = value
        End Sub

        Friend Shared Function GetSelectedImageKey(ByVal owner As Object) As String
            Return CType(owner, SSISPackageExplorer).tv.SelectedImageKey
        End Function

        Friend Shared Sub SetSelectedImageKey(ByVal owner As Object, ByVal value As String)
            CType(owner, SSISPackageExplorer).tv.SelectedImageKey = value
        End Sub

        Friend Shared Function GetSqlVersion(ByVal owner As Object) As ZENMEFEN.Common.WrapperGlobalDef.enumSqlVersion
            Return CType(owner, SSISPackageExplorer).m_SqlVersion
        End Function

        Friend Shared Sub SetSqlVersion(ByVal owner As Object, ByVal value As ZENMEFEN.Common.WrapperGlobalDef.enumSqlVersion)
            Dim ctl As SSISPackageExplorer = CType(owner, SSISPackageExplorer)
            ' A changed version discards the current application object and builds a new one
            ' through CreateSSISApplication. An unchanged version builds one only if none exists,
            ' so setting the same version again keeps the existing instance.
            Dim versionChanged As Boolean = ctl.m_SqlVersion <> value
            ctl.m_SqlVersion = value
            If versionChanged Then
                ctl.m_SSISApplication = Nothing
                ctl.m_SSISApplication = ctl.CreateSSISApplication()
            Else
                If ctl.m_SSISApplication Is Nothing Then ctl.m_SSISApplication = ctl.CreateSSISApplication()
            End If
        End Sub

        Friend Shared Function GetSelectedNode(ByVal owner As Object) As TreeNode
            Return CType(owner, SSISPackageExplorer).m_SelectedNode
        End Function

        Friend Shared Sub SetSelectedNode(ByVal owner As Object, ByVal value As TreeNode)
            Dim ctl As SSISPackageExplorer = CType(owner, SSISPackageExplorer)
            ' Records the node. When the node carries a Tag, that tag becomes the last selected
            ' path for the current location kind: SQLServer or SSISSTORE update
            ' LastSelectedSSISPath, and any other location updates LastSelectedFilePath. Assigning
            ' Nothing leaves both remembered paths as they were.
            ctl.m_SelectedNode = value
            If value IsNot Nothing AndAlso value.Tag IsNot Nothing Then
                If ctl.PackageLocation = ZENMEFEN.Common.WrapperGlobalDef.enumConnectionLocationType.SQLServer Or ctl.PackageLocation = ZENMEFEN.Common.WrapperGlobalDef.enumConnectionLocationType.SSISSTORE Then
                    ctl.LastSelectedSSISPath = CStr(value.Tag)
                Else
                    ctl.LastSelectedFilePath = CStr(value.Tag)
                End If
            End If
        End Sub

        Friend Shared Function GetServer(ByVal owner As Object, ByVal flag As Boolean) As String
            Dim ctl As SSISPackageExplorer = CType(owner, SSISPackageExplorer)
            ' Both branches read ctConnection.Server, so flag does not change the result;
            ' SetServer also ignores it.
            If flag Then
                Return ctl.ctConnection.Server
            Else
                Return ctl.ctConnection.Server
            End If
        End Function

        Friend Shared Sub SetServer(ByVal owner As Object, ByVal flag As Boolean, ByVal value As String)
            CType(owner, SSISPackageExplorer).ctConnection.Server = value
        End Sub

        Friend Shared Function GetUserName(ByVal owner As Object) As String
            Return CType(owner, SSISPackageExplorer).ctConnection.UserName
        End Function

        Friend Shared Sub SetUserName(ByVal owner As Object, ByVal value As String)
            CType(owner, SSISPackageExplorer).ctConnection.UserName = value
        End Sub

        Friend Shared Function GetPassword(ByVal owner As Object) As String
            Return CType(owner, SSISPackageExplorer).ctConnection.Password
        End Function

        Friend Shared Sub SetPassword(ByVal owner As Object, ByVal value As String)
            CType(owner, SSISPackageExplorer).ctConnection.Password = value
        End Sub

        Friend Shared Function GetUseWinAuth(ByVal owner As Object) As Boolean
            Return CType(owner, SSISPackageExplorer).ctConnection.UseWinAuth
        End Function

        Friend Shared Sub SetUseWinAuth(ByVal owner As Object, ByVal value As Boolean)
            CType(owner, SSISPackageExplorer).ctConnection.UseWinAuth = value
        End Sub

        Friend Shared Function GetIsSourceMode(ByVal owner As Object) As Boolean
            Return CType(owner, SSISPackageExplorer).m_IsSourceMode
        End Function

        Friend Shared Sub SetIsSourceMode(ByVal owner As Object, ByVal value As Boolean)
            CType(owner, SSISPackageExplorer).m_IsSourceMode = value
        End Sub

        Friend Shared Function GetFileFilter(ByVal owner As Object) As String
            Dim ctl As SSISPackageExplorer = CType(owner, SSISPackageExplorer)
            If String.IsNullOrEmpty(ctl.m_FileFilter) Then ctl.m_FileFilter = ""
            Return ctl.m_FileFilter
        End Function

        Friend Shared Sub SetFileFilter(ByVal owner As Object, ByVal value As String)
            CType(owner, SSISPackageExplorer).m_FileFilter = value
        End Sub

        ''' <summary>
        ''' Asks the network drive helper to unmap every drive it holds. Any exception is swallowed,
        ''' including a null reference when no helper exists.
        ''' </summary>
        Friend Shared Sub UnMapDrives(ByVal owner As Object)
            Try
                CType(owner, SSISPackageExplorer).m_oNetworkDrives.UnMapAll()
            Catch ex As Exception
            End Try
        End Sub

        ''' <summary>
        ''' Clears the tree before the Try, so an early return or a failed remote lookup leaves it
        ''' empty. The tree is then filled with one root for a remote path or one node per ready
        ''' local drive. When selectedPath starts with a node's Tag (compared case-insensitively),
        ''' BuildTreeFS expands that node toward the path.
        ''' </summary>
        Friend Shared Sub LoadDrives(ByVal owner As Object, ByVal tree As TreeView, ByVal selectedPath As String, ByVal useRemote As Boolean, ByVal serverName As String, ByVal remotePath As String)
            Dim ctl As SSISPackageExplorer = CType(owner, SSISPackageExplorer)
            Dim settingsChanged As Boolean
            Dim remoteDrive As String = Nothing
            Dim remoteShare As String = Nothing
            Dim driveCount As Integer
            tree.Nodes.Clear()
            Dim isSSIS As Boolean
            Dim rootNode As TreeNode
            Dim localPath As String
            Dim nodeText As String = Nothing
            Dim driveKind As DriveType
            Dim driveNode As TreeNode
            Dim settingsHandler As SettingsChangedEventHandler
            Dim information As InformationEventHandler

            Try
                ctl.m_ExecutingChecks = True
                ' Any location other than FileSystem counts as SSIS storage for the remote path
                ' lookup.
                If ctl.ctPkgLocation.LocationType = ZENMEFEN.Common.WrapperGlobalDef.enumConnectionLocationType.FileSystem Then
                    isSSIS = False
                Else
                    isSSIS = True
                End If

                If useRemote Then
                    Try
                        ctl.ProcessMessage = "" & ctl.RemotePath & "" & IIf(Not ctl.UseSharedFolderAsRemotePath, "" & ctl.RemoteServer, "")
                        ' The helper receives the mapped-drive list, the deploy settings and the
                        ' network-drive helper, and it returns the local path to browse.
                        ' settingsChanged is checked afterwards, and when it is True the
                        ' SettingsChanged event is raised.
                        localPath = ZENMEFEN.Common.NetworkHelper.GetRemotePath(ctl.m_MappedDrives, isSSIS, ctl.DeployConfigSettings, ctl.m_oNetworkDrives, serverName, remotePath, True, Type.GetType(""), remoteShare, remoteDrive, settingsChanged)
                        If settingsChanged Then
                            settingsHandler = ctl.SettingsChangedEvent
                            If settingsHandler IsNot Nothing Then settingsHandler.Invoke("")
                        End If
                        If remotePath.IndexOf("") > 0 Then
                            nodeText = remotePath & "" & serverName
                        Else
                            nodeText = remotePath
                        End If
                        ' With no local path the method returns, leaving the tree empty. A lookup
                        ' exception is shown to the user and also ends the method, and the Finally
                        ' still resets the flag.
                        If String.IsNullOrEmpty(localPath) Then
                            Exit Sub
                        End If
                    Catch ex As Exception
                        BIxPressUtil.ShowErrorMessage(ex.Message)
                        Exit Sub
                    End Try

                    rootNode = New TreeNode()
                    rootNode.Text = nodeText
                    rootNode.ImageKey = ""
                    ' The root's Tag holds the resolved local path while its text shows the remote
                    ' name, so selectedPath is matched against the local form.
                    rootNode.Tag = localPath
                    rootNode.SelectedImageKey = rootNode.ImageKey
                    tree.Nodes.Add(rootNode)
                    If Not String.IsNullOrEmpty(selectedPath) AndAlso selectedPath.ToUpper().StartsWith(rootNode.Tag.ToString().ToUpper()) Then
                        ctl.BuildTreeFS(rootNode, selectedPath)
                    End If
                    If rootNode.Parent Is Nothing Then rootNode.Expand()
                Else
                    ' For each drive, progress is reported through ProcessSubMessage and the
                    ' Information event, and DoEvents lets the UI repaint between drives. Drives
                    ' whose type cannot be read, or that are not ready, are skipped before they
                    ' are counted.
                    For Each drive As DriveInfo In My.Computer.FileSystem.Drives
                        Try
                            ctl.ProcessSubMessage = "" & drive.Name & ""
                            information = ctl.InformationEvent
                            If information IsNot Nothing Then information.Invoke(ctl.lblSubMessage.Text)
                            Application.DoEvents()
                            Try
                                driveKind = drive.DriveType
                            Catch ex As Exception
                                Continue For
                            End Try
                            If Not drive.IsReady Then
                                Continue For
                            End If
                        Catch ex As Exception
                            Continue For
                        End Try

                        ' Counts only drives that receive a node, so the first ready drive is the
                        ' one expanded. For example, if A: is not ready and C: is, C: gets count 1
                        ' and is expanded.
                        driveCount += 1
                        driveNode = New TreeNode()
                        If String.IsNullOrEmpty(drive.VolumeLabel) Then
                            driveNode.Text = drive.Name
                        Else
                            driveNode.Text = drive.Name & "" & drive.VolumeLabel & ""
                        End If

                        Select Case driveKind
                            Case DriveType.CDRom
                                driveNode.ImageKey = ""
                            Case DriveType.Fixed
                                driveNode.ImageKey = ""
                            Case DriveType.Network
                                driveNode.ImageKey = ""
                            Case DriveType.Removable
                                driveNode.ImageKey = ""
                            Case Else
                                driveNode.ImageKey = ""
                        End Select

                        ' The Tag holds the drive name from DriveInfo, which the selectedPath
                        ' prefix match below compares against.
                        driveNode.Tag = drive.Name
                        driveNode.SelectedImageKey = driveNode.ImageKey
                        tree.Nodes.Add(driveNode)

                        ' Before initialization or in the designer, the loop stops after the first
                        ' ready drive's node is added, so no subtree is built for it.
                        If Not ctl.Initialized Then Exit For
                        If ctl.DesignMode Then Exit For

                        If Not String.IsNullOrEmpty(selectedPath) AndAlso selectedPath.ToUpper().StartsWith(driveNode.Tag.ToString().ToUpper()) Then
                            ctl.BuildTreeFS(driveNode, selectedPath)
                        End If
                        If driveCount = 1 Then driveNode.Expand()
                    Next
                End If
            Catch ex As Exception
                Throw ex
            Finally
                ctl.lblSubMessage.Text = ""
                ctl.m_ExecutingChecks = False
            End Try
        End Sub

        Friend Shared Sub SelectNode(ByVal owner As Object, ByVal node As TreeNode)
            ' With no node, PackageLocation is reassigned its current value, which re-runs that
            ' property's setter. Otherwise OnAfterSelect is replayed with a TreeViewEventArgs for
            ' the node, as if it had just been selected.
            Dim ctl As SSISPackageExplorer = CType(owner, SSISPackageExplorer)
            If node Is Nothing Then
                ctl.PackageLocation = ctl.PackageLocation
            Else
                Dim e As New TreeViewEventArgs(node)
                ctl.OnAfterSelect(owner, e)
            End If
        End Sub

    End Class

End Class
