' Provides the package explorer's connection settings, tree folder editing, cross-explorer package
' transfer and deletion. ConnectionInfo copies the control's credential, server, location and
' remote-path settings to and from one object, and TransferPackages reads that object from both a
' source and a target explorer before handing the selected nodes to the tools object. Folder and
' delete operations change the backing store first and then update the tree view. ProcessDeleteAll
' sets m_bHasChanged after each attempt, so the next read of SSISPackages or SSISPackageNodes
' reloads the file connections. isLoadingItems is raised while bulk settings change and is cleared
' in Finally blocks.
Imports ZENMEFEN.Common
Imports ZENMEFEN.Common.BIxPressEnum
Imports ZENMEFEN.Common.WrapperGlobalDef
Imports System.IO
Imports System.Xml
Imports Microsoft.Win32
Imports ZENMEFEN.Common.ReflGlobalDef
Imports DevExpress.Utils
Imports ZENMEFEN.Common.LogEntryGlobalDef
Imports ZENMEFEN.Controls.ReportViewer
Imports System.ComponentModel


Partial Public Class SSISPackageExplorer
    Inherits DevExpress.XtraEditors.XtraUserControl
    Implements ZENMEFEN.Common.IBIxPressControl


#Region " Properties "
#Region " IBIxPressControl Properties "
    <Browsable(False)> _
    Public Property ConnectionInfo() As ConnectionInfo _
        Implements ZENMEFEN.Common.IBIxPressControl.ConnectionInfo
        Get
            ' Before initialization the caller gets a fresh, unfilled ConnectionInfo rather than
            ' the control's current values.
            Dim connection As New ConnectionInfo
            If Not Me.Initialized Then Return connection
            connection.UserName = Me.UserName
            connection.Password = Me.Password
            connection.UseWindowsAuthentication = Me.UseWinAuth

            ' LastSelectedSSISPath goes into either SSISFolder or SSISStoreFolder, depending on
            ' the location. For FileSystem, neither folder field is set.
            If Me.PackageLocation = enumConnectionLocationType.SQLServer Then
                connection.SSISFolder = Me.LastSelectedSSISPath
            ElseIf Me.PackageLocation = enumConnectionLocationType.SSISSTORE Then
                connection.SSISStoreFolder = Me.LastSelectedSSISPath
            End If
            connection.IsRemoteFileSystem = Me.IsRemotePath(True)
            connection.RemoteServerName = Me.RemoteServer
            connection.RemoteDrive = Me.RemoteDrive
            connection.RemoteSharedFolder = Me.RemoteSharedFolder
            connection.UseSharedFolderAsRemotePath = Me.UseSharedFolderAsRemotePath
            connection.ConnectionLocationType = Me.PackageLocation
            connection.IsFileConnection = (Me.PackageLocation = enumConnectionLocationType.FileSystem)
            connection.DataSource = Me.Server(True)
            Return connection
        End Get
        Set(ByVal value As ConnectionInfo)
            ' isLoadingItems stays raised while the individual settings are assigned, and Finally
            ' clears it even if an assignment throws.
            Try
                isLoadingItems = True

                Me.UserName = value.UserName
                Me.Password = value.Password

                Me.Server(True) = value.DataSource
                Me.UseWinAuth = value.UseWindowsAuthentication

                If value.ConnectionLocationType = enumConnectionLocationType.SQLServer Then
                    Me.LastSelectedSSISPath = value.SSISFolder
                ElseIf value.ConnectionLocationType = enumConnectionLocationType.SSISSTORE Then
                    Me.LastSelectedSSISPath = value.SSISStoreFolder
                End If
                Me.IsRemotePath(True) = value.IsRemoteFileSystem
                Me.RemoteServer = value.RemoteServerName
                Me.RemoteDrive = value.RemoteDrive
                Me.RemoteSharedFolder = value.RemoteSharedFolder
                Me.UseSharedFolderAsRemotePath = value.UseSharedFolderAsRemotePath

            Catch ex As Exception
                Throw ex
            Finally
                isLoadingItems = False
            End Try
            ' PackageLocation is assigned only after isLoadingItems has been cleared, so the
            ' location change happens outside the loading window.
            Me.PackageLocation = value.ConnectionLocationType
        End Set
    End Property
#End Region

    <Browsable(False)> _
    Private Property SSISPackages() As ArrayList
        Get
            If Me.Initialized Then
                ' The reload is triggered by a pending change or a missing node list. Both getters
                ' test m_SSISPackageNodes, and a single LoadFileConnections call refreshes both
                ' lists. Before initialization, the stored list is returned as it is.
                If m_bHasChanged Or m_SSISPackageNodes Is Nothing Then
                    LoadFileConnections(True)
                End If
            End If
            Return m_SSISPackages
        End Get
        Set(ByVal Value As ArrayList)
            ' Assigning a list counts as a fresh load, so the pending-change flag is cleared.
            m_SSISPackages = Value
            m_bHasChanged = False
        End Set
    End Property

    <Browsable(False)> _
    Private ReadOnly Property SSISPackageNodes() As ArrayList
        Get
            If Me.Initialized Then
                If m_bHasChanged Or m_SSISPackageNodes Is Nothing Then
                    LoadFileConnections(True)
                End If
            End If
            Return m_SSISPackageNodes
        End Get
    End Property

    <Browsable(False)> _
    Private ReadOnly Property TotalPackages() As Integer
        Get
            ' The count is parsed back from the label text, so it reflects whatever was last
            ' written to lblTotalPkgs.
            Return CType(lblTotalPkgs.Text, Integer)
        End Get
    End Property

    Public Property InfoText() As String
        Get
            Return m_InfoText
        End Get
        Set(ByVal value As String)
            m_InfoText = value
        End Set
    End Property

    Public Property InfoCaption() As String
        Get
            Return m_InfoCaption
        End Get
        Set(ByVal value As String)
            m_InfoCaption = value
        End Set
    End Property

#End Region

#Region "Declarations"

    'Private declarations
    Private m_SSISPackageNodes As ArrayList
    Private m_SSISPackages As ArrayList
    ''' <summary>
    ''' Set after a delete. While it is True, reading SSISPackages or SSISPackageNodes on an
    ''' initialized control reloads the lists.
    ''' </summary>
    Private m_bHasChanged As Boolean
    Private m_InfoText As String
    Private m_InfoCaption As String

#End Region

#Region "Folder methods"

    ''' <summary>
    ''' Returns the node itself if it is a folder or drive, otherwise its parent if that parent is
    ''' one. A package directly under folder F yields F. A node at the root, or one whose parent is
    ''' not a folder, yields Nothing.
    ''' </summary>
    Private Function GetLastFolderNode(ByVal node As TreeNode) As TreeNode
        If node Is Nothing Then
            Return Nothing
        ElseIf ControlsHelper.IsFolderOrDriveNode(node) Then
            Return node
        ElseIf node.Parent IsNot Nothing Then
            If ControlsHelper.IsFolderOrDriveNode(node.Parent) Then
                Return node.Parent
            Else
                Return Nothing
            End If
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Recursively restores the default colours across the whole subtree. Passing Nothing starts
    ''' from the tree's root nodes.
    ''' </summary>
    Private Sub ResetFonts(ByVal nodes As TreeNodeCollection)
        Dim node As TreeNode
        If nodes Is Nothing Then nodes = tv.Nodes
        For Each node In nodes
            node.ForeColor = Color.Black
            node.BackColor = tv.BackColor
            ResetFonts(node.Nodes)
        Next
    End Sub

    Private Sub AddSSISFolder(ByVal node As TreeNode, ByVal folderName As String, ByVal asChild As Boolean)
        Dim newNode As TreeNode
        Dim rootFolder As String

        ' The parent path comes from the selected node for a child folder and from its parent for
        ' a sibling. A top-level sibling gets an empty root, so its tag becomes the delimiter
        ' followed by the name.
        If asChild Then
            rootFolder = CStr(node.Tag)
        ElseIf node.Parent Is Nothing Then
            rootFolder = ""
        Else
            rootFolder = CStr(node.Parent.Tag)
        End If

        ' The folder is created in the store before the tree changes. If this call throws, no node
        ' is added.
        m_SSISToolsInstance.CreateSSISFolder( _
            rootFolder, folderName, Me.Server(True), Me.UserName, Me.Password, _
            Me.UseWinAuth, Me.PackageLocation _
            )

        If asChild Then
            newNode = node.Nodes.Add(folderName)
        ElseIf node.Parent Is Nothing Then
            newNode = tv.Nodes.Add(folderName)
        Else
            newNode = node.Parent.Nodes.Add(folderName)
        End If
        newNode.ImageKey = WrapperGlobalDef.FOLDER_CLOSE_IMAGEINDEX
        newNode.SelectedImageKey = WrapperGlobalDef.FOLDER_OPEN_IMAGEINDEX
        ' The tag holds the full folder path, and later operations such as AddSSISFolder and
        ' ProcessDeleteAll read it as the store path.
        newNode.Tag = rootFolder & WrapperGlobalDef.PATH_DELIMETER & folderName
        Me.tv.SelectedNode = newNode
        newNode.EnsureVisible()
    End Sub

    Private Sub AddFileFolder(ByVal node As TreeNode, ByVal folderName As String)
        Dim newNode As TreeNode
        Dim folderPath As String = CStr(node.Tag & WrapperGlobalDef.PATH_DELIMETER & folderName)
        Dim parentPath As String = CStr(node.Tag)

        ' An existing directory is reported and left alone. The tree is only changed after
        ' CreateDirectory succeeds.
        If Directory.Exists(folderPath) Then
            BIxPressUtil.ShowErrorMessage("" & folderName & "", False, ApplicationName, Nothing)
        Else
            Directory.CreateDirectory(folderPath)
            newNode = node.Nodes.Add(folderName)
            newNode.ImageKey = WrapperGlobalDef.FOLDER_CLOSE_IMAGEINDEX
            newNode.SelectedImageKey = WrapperGlobalDef.FOLDER_OPEN_IMAGEINDEX
            newNode.Tag = node.Tag & WrapperGlobalDef.PATH_DELIMETER & folderName
            Me.tv.SelectedNode = newNode
            newNode.EnsureVisible()
        End If
    End Sub

    Private Sub ChangePackageLocation(ByVal location As enumConnectionLocationType)
        Try
            isLoadingItems = True
            ctPkgLocation.LocationType = location
            ' Both cached lists and the tree are emptied before the new location is applied, so no
            ' nodes from the old location remain.
            m_SSISPackageNodes.Clear()
            m_SSISPackages.Clear()
            tv.Nodes.Clear()
            ClearFoldersSelection()
            Accessors.SetPackageLocation(Me, location)
            ' Remote-path options only apply to the file system, so they are refreshed only for
            ' that location.
            If location = enumConnectionLocationType.FileSystem Then Me.RefreshRemoteOption()
        Catch ex As Exception
        Finally
            isLoadingItems = False
        End Try
    End Sub

    ''' <summary>
    ''' Menu items copy the enabled state of their matching toolbar commands, so this is meaningful
    ''' only after that toolbar state has been set.
    ''' </summary>
    Private Sub UpdateContextMenu()
        mnuAddFolderSibling.Enabled = cmdToolsSSISAddFolderSibling.Enabled
        mnuAddUnder.Enabled = cmdToolsSSISAddFolderChild.Enabled
        mnuCopy.Enabled = cmdToolsSSISCopy.Enabled
        mnuCut.Enabled = cmdToolsSSISCut.Enabled
        mnuPaste.Enabled = cmdToolsSSISPaste.Enabled
        mnuDelete.Enabled = cmdToolsSSISDelete.Enabled
        mnuReload.Enabled = cmdToolsSSISReload.Enabled
        mnuOpenExplorer.Enabled = cmdToolsSSISOpenExplorer.Enabled
        mnuViewSelectedPackages.Enabled = cmdToolViewPackages.Enabled
    End Sub

    Private Sub ReloadFolder(ByVal force As Boolean, ByVal node As TreeNode)
        ' Without force, the reload runs only when the tree is empty.
        If force Or tv.Nodes.Count <= 0 Then
            Try
                ' With no node, the whole view is reset: the path text is cleared, the location is
                ' re-applied and the internal clipboard is emptied.
                If node Is Nothing Then
                    txtSelectedPath.Text = ""
                    Accessors.SetPackageLocation(Me, Me.PackageLocation)
                    m_SSISClipboard.Clear()
                Else
                    node.Nodes.Clear()
                    ' Clearing the selection first makes the reassignment a real selection change,
                    ' even when the node was already selected.
                    tv.SelectedNode = Nothing
                    tv.SelectedNode = node
                    LoadFileConnections(True)
                End If
            Catch ex As Exception
                Throw ex
            Finally
                ' The toolbar state is recomputed whether the reload succeeded or threw.
                SetSSISToolBarButtonStatus()
            End Try
        End If
    End Sub

#End Region

#Region "Transfer SSIS Package Logic"

    Public Shared Sub TransferPackages(ByVal source As SSISPackageExplorer, ByVal target As SSISPackageExplorer, _
        ByVal action As enumClipBoardAction, ByVal firstControl As Control, ByVal secondControl As Control, _
        ByVal stopControl As Control, ByVal progress As ProgressIndicator, ByVal tools As ISSISTools, _
        ByVal showLog As Boolean, ByVal clipboard As ClipboardManager, ByVal deployConfig As DeployConfiguration, _
        ByVal framework As enumSqlVersion)

        Dim configCopied As Boolean = False
        Dim packagesCopied As Boolean = False
        Dim nodes As ArrayList
        Dim targetConnection As ConnectionInfo
        Dim iconType As enumIconType
        Dim config As DeployConfiguration
        Dim logCollection As LogEntryCollection
        Dim entry As LogEntry
        Dim targetPath As String
        Dim targetServer As String
        Dim configPath As String
        Dim packagePath As String
        Dim sourceConnection As ConnectionInfo
        Dim driveRoot As String
        Dim shareName As String

        Try
            nodes = source.SelectedPackageNodes
            ' At least one selected node must be a package node. A selection made up only of
            ' folders is rejected.
            If Not (nodes.Count > 0 AndAlso GetTotalPackageNode(nodes) > 0) Then
                BIxPressUtil.ShowErrorMessage("", False, ApplicationName, Nothing)
                Exit Sub
            End If

            If WrapperGlobalDef.CurrentLicenseInfo Is Nothing Then
                BIxPressUtil.ShowErrorMessage("", False, ApplicationName, Nothing)
                Exit Sub
            End If

            ' Trial licences are limited to four packages per transfer. Only package nodes count,
            ' so folders in the selection do not use up the limit.
            If WrapperGlobalDef.CurrentLicenseInfo.IsTrial AndAlso GetTotalPackageNode(nodes) > 4 Then
                BIxPressUtil.ShowErrorMessage("" & CStr(4) & "", False, ApplicationName, Nothing)
                Exit Sub
            End If

            If deployConfig IsNot Nothing AndAlso deployConfig.CopyConfigFiles Then
                If target.PackageLocation = enumConnectionLocationType.FileSystem AndAlso Not target.IsRemotePath(True) _
                    AndAlso target.LastSelectedFolderNode.Tag IsNot Nothing AndAlso target.LastSelectedFolderNode.ImageKey = "" Then
                    driveRoot = Path.GetPathRoot(CStr(target.LastSelectedFolderNode.Tag))
                    shareName = NetworkHelper.GetShareFromDriveLetter(driveRoot)
                End If
            End If

            CleanTempFiles()

            ' The progress maximum is nodes.Count, which includes any folder nodes, not just
            ' packages.
            If progress IsNot Nothing Then progress.StartProgress("", True, True, nodes.Count)
            ' The two action controls are disabled and the stop control is enabled for the
            ' duration. Finally restores all three.
            If firstControl IsNot Nothing Then firstControl.Enabled = False
            If secondControl IsNot Nothing Then secondControl.Enabled = False
            If stopControl IsNot Nothing Then stopControl.Enabled = True
            Application.DoEvents()

            If source.LastSelectedFolderNode IsNot Nothing Then source.LastSelectedFolderNode.EnsureVisible()
            If target.LastSelectedFolderNode IsNot Nothing Then target.LastSelectedFolderNode.Expand()
            Application.DoEvents()

            entry = New LogEntry
            config = deployConfig
            logCollection = New LogEntryCollection
            logCollection.Clear()

            sourceConnection = source.GetConnectionInfo()
            targetConnection = target.GetConnectionInfo()

            If targetConnection.IsFileConnection Then
                targetPath = CStr(target.LastSelectedFolderNode.Tag)
                iconType = enumIconType.ICON_FOLDER_CLOSED
                If target.IsRemotePath(True) Then
                    ' For a remote file target, the displayed server is RemotePath alone when the
                    ' shared folder is used as the remote path. Otherwise it is RemotePath joined
                    ' with RemoteServer. A local file target shows the machine name, and database
                    ' targets show DataSource.
                    targetServer = CStr(IIf(target.UseSharedFolderAsRemotePath, target.RemotePath, target.RemotePath & "" & target.RemoteServer))
                Else
                    targetServer = My.Computer.Name
                End If
            Else
                targetPath = CStr(target.LastSelectedFolderNode.Tag)
                If targetConnection.ConnectionLocationType = enumConnectionLocationType.SQLServer Then
                    iconType = enumIconType.ICON_SQL_SERVER
                Else
                    iconType = enumIconType.ICON_SSIS_SERVER
                End If
                targetServer = targetConnection.DataSource
            End If

            If showLog Then entry = logCollection.Add("" & targetServer & "" & targetPath, iconType, "", Nothing, "")

            ' configCopied and packagesCopied are passed in so the tools call can report what it
            ' wrote. The entry collects log output only when showLog created it through
            ' logCollection.
            tools.TransferSSISPackages(sourceConnection, targetConnection, nodes, action, target.LastSelectedFolderNode, deployConfig, configCopied, packagesCopied, entry, Nothing, True)

            If showLog Then ShowProcessLog(logCollection, nodes, source.GetConnectionInfo(), framework)

            ' With no deploy configuration there is no offline deploy path.
            If config IsNot Nothing Then
                ' The offline folders are subfolders of the deployment configuration's
                ' OfflineDeployPath.
                configPath = Path.Combine(config.OfflineDeployPath, WrapperGlobalDef.OFFLINE_CONFIG_FOLDER)
                packagePath = Path.Combine(config.OfflineDeployPath, WrapperGlobalDef.OFFLINE_PACKAGE_FOLDER)
            End If

            ' After each kind of offline copy, a message is shown and the folder is opened. Any
            ' failure while opening it is ignored, so the transfer still completes.
            If configCopied Then
                Try
                    BIxPressUtil.ShowErrorMessage("" & configPath & "", False, ApplicationName, Nothing)
                    Process.Start(configPath)
                Catch ex As Exception
                End Try
            End If

            If packagesCopied Then
                Try
                    BIxPressUtil.ShowErrorMessage("" & packagePath & "", False, ApplicationName, Nothing)
                    Process.Start(packagePath)
                Catch ex As Exception
                End Try
            End If

            Application.DoEvents()

        Catch ex As Exception
            Throw ex
        Finally
            ' After a cut, the clipboard is emptied whether or not the transfer succeeded, so the
            ' same items cannot be pasted a second time.
            If action = enumClipBoardAction.Cut Then
                If clipboard IsNot Nothing Then clipboard.Clear()
            End If
            If firstControl IsNot Nothing Then firstControl.Enabled = True
            If secondControl IsNot Nothing Then secondControl.Enabled = True
            If stopControl IsNot Nothing Then stopControl.Enabled = False
            Application.DoEvents()
        End Try

    End Sub

#End Region

#Region "Delete SSIS Files methods"

    Private Sub ProcessDeleteAll(ByVal nodes As ArrayList)

        Dim index As Integer
        Dim node As TreeNode
        Dim msg As String
        Dim packagePath As String
        Dim dtsObject As Object

        ' The confirmation message includes the number of selected nodes. Answering No leaves
        ' everything untouched.
        If nodes.Count > 1 Then
            msg = "" & CStr(nodes.Count) & ""
        Else
            msg = "" & CStr(nodes.Count) & ""
        End If

        If BIxPressUtil.ShowMessage(msg, "", MessageBoxButtons.YesNo, MessageBoxIcon.Question, Nothing) = DialogResult.No Then
        Else
            Try

                ' The loop runs backwards, from the last index to the first, while nodes are
                ' removed from the tree.
                For index = nodes.Count - 1 To 0 Step -1

                    ' Each node has its own Try, so one failure shows a message and the loop moves
                    ' on to the rest.
                    Try
                        node = CType(nodes(index), TreeNode)
                        RaiseEvent Information(CStr(node.Tag & ""))

                        If Me.PackageLocation = enumConnectionLocationType.FileSystem Then
                            If File.Exists(CStr(node.Tag)) Then
                                File.Delete(CStr(node.Tag))
                                node.Remove()
                            ElseIf Directory.Exists(CStr(node.Tag)) Then
                                ' A directory is deleted only when it is the sole selection. In a
                                ' multi-selection, folders are skipped and only files are removed.
                                ' The Directory.Delete call removes only empty directories and
                                ' throws otherwise, which the per-node handler reports.
                                If nodes.Count = 1 Then
                                    Directory.Delete(CStr(node.Tag))
                                    node.Remove()
                                End If
                            End If
                        ElseIf (Me.PackageLocation = enumConnectionLocationType.SQLServer Or Me.PackageLocation = enumConnectionLocationType.SSISSTORE) And Me.PackageSubSystem <> enumPackageSubSystem.DTS Then
                            ' Store folders follow the same rule: a folder is deleted only when it
                            ' is the sole selection. Every other node is deleted as a package.
                            If ControlsHelper.IsFolderOrDriveNode(node) AndAlso nodes.Count = 1 Then
                                packagePath = CStr(node.Tag)
                                m_SSISToolsInstance.DeleteSSISFolder(packagePath, Me.Server(True), Me.UserName, Me.Password, Me.UseWinAuth, Me.PackageLocation)
                            Else
                                packagePath = CStr(node.Tag)
                                m_SSISToolsInstance.DeleteSSISPackage(packagePath, Me.Server(True), Me.UserName, Me.Password, Me.UseWinAuth, Me.PackageLocation)
                            End If
                            node.Remove()
                        ElseIf Me.PackageLocation = enumConnectionLocationType.SQLServer And Me.PackageSubSystem = enumPackageSubSystem.DTS Then
                            ' The DTS helper is created by reflection and called late-bound, and
                            ' the package is identified by its node text rather than its tag.
                            dtsObject = ReflectionHelper.GetAssemblyObjectInstance("", "", False, False)
                            dtsObject.DeleteDTSPackage(node.Text, Me.Server(True), Me.UserName, Me.Password, Me.UseWinAuth)
                            node.Remove()
                        End If

                        ' The flag is set after every attempted node, so the next read of the
                        ' package lists reloads them.
                        m_bHasChanged = True

                    Catch ex As Exception
                        BIxPressUtil.ShowErrorMessage(ex.Message, False, ApplicationName, Nothing)
                    End Try

                Next

            Catch ex As Exception
                BIxPressUtil.ShowErrorMessage(ex.Message, False, ApplicationName, Nothing)
            Finally
                ' LoadingFinish is raised once after the whole batch, even if an outer error
                ' occurred.
                RaiseEvent LoadingFinish()
            End Try
        End If

    End Sub

#End Region

#Region "Deploy SSIS Package Class"


    ''' <summary>
    ''' The log form opens modeless. The view-packages button is available only when the connection
    ''' is a file connection.
    ''' </summary>
    Private Shared Sub ShowProcessLog(ByVal logCollection As LogEntryCollection, ByVal ssisPackageList As ArrayList, ByVal currentConnection As ConnectionInfo, ByVal framework As enumSqlVersion)
        Dim processLogForm As New frmProcessLog

        processLogForm.ProcessReport1.CloseButton = True
        processLogForm.ProcessReport1.ViewPackagesButton = currentConnection.IsFileConnection
        processLogForm.ProcessReport1.SSISPackageList = ssisPackageList
        processLogForm.ProcessReport1.Framework = framework
        processLogForm.ProcessReport1.ShowProcessReport(logCollection, Nothing, True, -1)
        processLogForm.Show()
    End Sub

    ''' <summary>
    ''' Deletes the .xml files in both offline subfolders of the temporary deployment path before a
    ''' transfer. Any error is ignored, so cleanup never stops a transfer.
    ''' </summary>
    Private Shared Sub CleanTempFiles()
        Try
            Dim configPath As String = Path.Combine(SSISPackageExplorer.TempDeploymentPath, WrapperGlobalDef.OFFLINE_CONFIG_FOLDER)
            If Directory.Exists(configPath) Then
                FileFodersHelper.DeleteFiles(configPath, "*.xml", True)
            End If

            configPath = Path.Combine(SSISPackageExplorer.TempDeploymentPath, WrapperGlobalDef.OFFLINE_PACKAGE_FOLDER)
            If Directory.Exists(configPath) Then
                FileFodersHelper.DeleteFiles(configPath, "*.xml", True)
            End If
        Catch ex As Exception
        End Try

    End Sub

    Private Shared ReadOnly Property TempDeploymentPath() As String
        Get
            ' The temporary deployment folder sits under the application path, and its name is the
            ' temp folder constant with a "$" suffix.
            Return Path.Combine(FileFodersHelper.AppPath, WrapperGlobalDef.TEMP_SSIS_FOLDER & "$")
        End Get

    End Property


#End Region

#Region "Utility methods"

    ''' <summary>
    ''' Matches ignore case, so "yes" and "YES" behave the same. Any text that matches none of the
    ''' three labels falls back to PROMPT_IF_EXIST.
    ''' </summary>
    Private Function GetOveerwriteOption(ByVal v As String) As enumOverwriteOption
        If v.ToUpper = OverwritePromptLabel.ToUpper Then
            Return enumOverwriteOption.PROMPT_IF_EXIST
        ElseIf v.ToUpper = OverwriteTrueLabel.ToUpper Then
            Return enumOverwriteOption.ALWAYS_OVERWRITE

        ElseIf v.ToUpper = OverwriteFalseLabel.ToUpper Then
            Return enumOverwriteOption.SKIP_IF_EXIST
        Else
            Return enumOverwriteOption.PROMPT_IF_EXIST
        End If

    End Function

#Region " SSIS Store Methods "


    ''' <summary>
    ''' Counts only package nodes, so folder and drive nodes in the selection add nothing. A list
    ''' holding two packages and one folder gives 2.
    ''' </summary>
    Private Shared Function GetTotalPackageNode(ByVal nodes As ArrayList) As Integer
        Dim count As Integer = 0
        Dim node As TreeNode
        For Each node In nodes
            If ControlsHelper.IsPackageNode(node) Then
                count += 1
            End If
        Next
        Return count
    End Function


#End Region
#End Region

End Class
