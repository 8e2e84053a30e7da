' Holds the property surface and tree-population logic of the package explorer control. The
' control shows SSIS folders from a SQL Server or store connection, or drives and folders from the
' file system, in a checkable tree, and mirrors checked package nodes into a selected-packages
' list. Connection, server and remote-path settings are read and written through Accessors. For
' server locations, the tree is filled by the package manager object supplied through
' PackageManagerInstance. File-system branches are filled lazily by BuildTreeFS when a node is
' checked, selected or walked by SelectPath. The shared m_bInProcess flag keeps tree events raised
' by this code from re-entering the handlers, and m_bAbortLoading lets a long load stop between
' items.
Imports System.IO
Imports System.ComponentModel
Imports ZENMEFEN.Common

Partial Public Class SSISPackageExplorer
    Inherits DevExpress.XtraEditors.XtraUserControl

    Private m_ePackageSubSystem As enumPackageSubSystem = enumPackageSubSystem.SSIS
    ''' <summary>
    ''' Checked before each folder and file in BuildTreeFS so a long load can stop early. It is
    ''' cleared whenever the loading panel goes from hidden to shown, and it is passed to
    ''' ControlsHelper.SetTreeViewItemChecked during check propagation.
    ''' </summary>
    Private m_bAbortLoading As Boolean
    ''' <summary>
    ''' Network drive references held by this control; CleanUp hands them to
    ''' NetworkHelper.RemoveNeworkReferences.
    ''' </summary>
    Private m_oNetworkDrives As ZENMEFEN.Common.NetworkDriveCollection = New ZENMEFEN.Common.NetworkDriveCollection()
    ''' <summary>
    ''' Re-entrancy guard, set while code in this file changes the tree, so the AfterCheck,
    ''' AfterSelect and BeforeSelect handlers ignore the events that code raises. SelectPath and
    ''' BuildTreeFS save and restore the previous value, so nested calls don't clear an outer
    ''' caller's setting.
    ''' </summary>
    Private m_bInProcess As Boolean
    Private m_ePackageLocation As WrapperGlobalDef.enumConnectionLocationType = WrapperGlobalDef.enumConnectionLocationType.FILESYSTEM
    Private m_ePackageType As WrapperGlobalDef.enumPackageType = WrapperGlobalDef.enumPackageType.SSIS

#Region " Constructors / Destructors "

    ''' <summary>
    ''' Creates a new instance for the SSISPackageExplorer control.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        MyBase.New()
        Try
            ' Starts uninitialized, so OnAfterSelect and LoadWithRemoteSource do nothing until a
            ' caller sets Initialized to True.
            Me.Initialized = False

            Me.InitializeComponent()

            ' The ImageKey values that BuildTreeFS assigns to nodes refer to keys in this shared
            ' image list.
            Me.tv.ImageList = ControlsHelper.SmallImageList

            Me.ctConnection.LocationType = WrapperGlobalDef.enumConnectionLocationType.SQLSERVER

            ' Keeps the selected node highlighted when focus moves to another control, so the
            ' current folder stays visible.
            Me.tv.HideSelection = False
            Me.tv.Margin = New Padding(0)
            Me.tv.ShowPlusMinus = False
        Catch ex As Exception
            ' Construction errors are shown in a message box rather than thrown, so the control is
            ' still created.
            BIxPressUtil.ShowErrorMessage(ex.Message, False, My.Resources.global_title_reporttools, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Controls the cleanup of the SSISPackageExplorer. (call before setting object to nothing)
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub CleanUp()
        'UnRegister the SSIS clipboard
        If Me.m_SSISClipboard IsNot Nothing Then
            ' Detaching the handler stops the clipboard manager from calling into this control
            ' after cleanup.
            RemoveHandler Me.m_SSISClipboard.ClipboardChanged, AddressOf OnScriptClipboardChanged

        End If

        ' Remove network drive references
        NetworkHelper.RemoveNeworkReferences(Me.m_oNetworkDrives)

    End Sub
#End Region

#Region " Properties "
    ''' <summary>
    ''' Get/Set DeployConfiguration object (can be null)
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Property DeployConfigSettings() As ZENMEFEN.Common.DeployConfiguration
        Get
            ' Settings are keyed by the machine name, the Windows-auth flag and the user name
            ' concatenated. For example, machine BUILD01 with True and an empty user name gives
            ' the key BUILD01True. A new DeployConfiguration is the fallback when nothing is
            ' stored under the key.
            Return ConfigurationManager.GetSetting(Of DeployConfiguration)((Environment.MachineName & Me.UseWinAuth & Me.UserName), New DeployConfiguration())
        End Get
        Set(ByVal value As ZENMEFEN.Common.DeployConfiguration)
            ' Stores under the same composed key as the getter, so changing UseWinAuth or UserName
            ' afterwards makes the getter look up a different entry.
            ConfigurationManager.Set(Of DeployConfiguration)(value, Environment.MachineName & Me.UseWinAuth & Me.UserName)
        End Set
    End Property

    ''' <summary>
    ''' Gets/Sets if the Package Explorer is initialized or not (Initialized with connections).
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Initialized() As Boolean

    ''' <summary>
    ''' Backing field for UseRemotePath; its value is passed to Accessors.LoadDrives when the tree
    ''' is filled from a remote source.
    ''' </summary>
    Private m_UsePackageRemotePath As Boolean = False
    ''' <summary>
    ''' Get usage or set usage of remote source for tree population (aka. mapping a source)
    ''' </summary>
    ''' <param name="bReload">Force reload if value changed, defaults to True</param>
    ''' <remarks></remarks>
    <Browsable(False)> _
    Public Property UseRemotePath(Optional ByVal bReload As Boolean = True) As Boolean
        Get
            Return Me.m_UsePackageRemotePath
        End Get
        Set(ByVal value As Boolean)
            ' Only a real change triggers a reload, so setting the same value twice does not
            ' rebuild the tree. Callers changing several settings can pass bReload as False and
            ' call Reload once afterwards.
            If value <> Me.m_UsePackageRemotePath Then
                Me.m_UsePackageRemotePath = value
                'Reload
                If bReload Then
                    Reload()
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Gets/Sets the remote server where the share resides.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Browsable(False)> _
    Public Property RemoteServer() As String
        Get
            ' Stored and read through Accessors rather than in a field of this partial class, like
            ' the other remote settings below.
            Return Accessors.GetRemoteServer(Me)
        End Get
        Set(ByVal value As String)
            Accessors.SetRemoteServer(Me, value)
        End Set
    End Property

    <Browsable(False)> _
    Public Property UseSharedFolderAsRemotePath() As Boolean
        Get
            Return Accessors.GetUseSharedFolderAsRemotePath(Me)
        End Get
        Set(ByVal value As Boolean)
            Accessors.SetUseSharedFolderAsRemotePath(Me, value)
        End Set
    End Property

    ''' <summary>
    ''' Gets the full remote path (IE \\ServerName\SharedFolder\SubFolder -or- X:\SubFolder)
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Browsable(False)> _
    Public ReadOnly Property RemotePath() As String
        Get
            ' Read-only here; the value comes from Accessors.GetRemotePath and is handed to
            ' Accessors.LoadDrives by LoadWithRemoteSource.
            Return Accessors.GetRemotePath(Me)
        End Get
    End Property

    ''' <summary>
    ''' Gets/Set the remote drive where the share is mapped.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Browsable(False)> _
    Public Property RemoteDrive() As String
        Get
            Return Accessors.GetRemoteDrive(Me)
        End Get
        Set(ByVal value As String)
            Accessors.SetRemoteDrive(Me, value)
        End Set
    End Property

    ''' <summary>
    ''' Gets/Sets the remote shared folder as mapped at the remote drive.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Browsable(False)> _
    Public Property RemoteSharedFolder() As String
        Get
            Return Accessors.GetSharedFolder(Me)
        End Get
        Set(ByVal value As String)
            Accessors.SetSharedFolder(Me, value)
        End Set
    End Property

    Public Property Title() As String
        Get
            Return Me._DBTitle
        End Get
        Set(ByVal value As String)
            Me._DBTitle = value
        End Set
    End Property

    ''' <summary>
    ''' Late-bound package manager. LoadWithLocalConnection sets its SSISFolder, FilterSelected,
    ''' CategoryName and ShowServerLoginLink members and calls PopulateTreeForSSISFolder on it, so
    ''' any object assigned here must expose those members.
    ''' </summary>
    Private _PackageManager As Object
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Property PackageManagerInstance() As Object
        Get
            Return Me._PackageManager
        End Get
        Set(ByVal value As Object)
            Me._PackageManager = value
            ' Each assignment is also passed to Accessors.SetSSISTools.
            Accessors.SetSSISTools(Me, value)

        End Set
    End Property

    ''' <summary>
    ''' Declared WithEvents and created together with the control; CleanUp removes the
    ''' ClipboardChanged handler from it.
    ''' </summary>
    Private WithEvents m_SSISClipboard As New ZENMEFEN.Common.ClipboardManager
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Browsable(False)> _
    Public Property SSISClipboard() As ZENMEFEN.Common.ClipboardManager
        Get
            Return Me.m_SSISClipboard
        End Get
        Set(ByVal value As ZENMEFEN.Common.ClipboardManager)

        End Set
    End Property

    ''' <summary>
    ''' Shadows the base property and forwards it to the tree; the check-driven selection in
    ''' OnAfterCheck depends on this being True.
    ''' </summary>
    Public Shadows Property CheckBoxes() As Boolean
        Get
            Return Me.tv.CheckBoxes
        End Get
        Set(ByVal value As Boolean)
            Me.tv.CheckBoxes = value
        End Set
    End Property

    <Browsable(False)> _
    Public Property SelectedImageIndex() As Integer
        Get
            Return Me._SelectedTreeNodeImageIndex
        End Get
        Set(ByVal value As Integer)
            ' Only stored; unlike SelectedImageKey, this value is not pushed to the tree here.
            Me._SelectedTreeNodeImageIndex = value
        End Set
    End Property

    <Browsable(False)> _
    Public Property SelectedImageKey() As String
        Get
            Return Me.m_SelectedTreeNodeImageKey
        End Get
        Set(ByVal value As String)
            Me.m_SelectedTreeNodeImageKey = value
            ' Sets the tree-wide default image. Nodes built by BuildTreeFS set their own
            ' SelectedImageKey, which takes precedence over this default.
            Me.tv.SelectedImageKey = Me.m_SelectedTreeNodeImageKey
        End Set
    End Property

    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Browsable(False)> _
    Public Property Version() As WrapperGlobalDef.enumSqlVersion
        Get
            Return Me.m_SqlVersion
        End Get
        Set(ByVal value As WrapperGlobalDef.enumSqlVersion)
            ' Decides which assembly InstantiatePackageManager loads, so set it before calling
            ' that function.
            Me.m_SqlVersion = value

        End Set
    End Property

    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Browsable(False)> _
    Public Property LastSelectedFolderNode() As TreeNode
        Get
            Return Me._LastSelectedFolderNode
        End Get
        Set(ByVal value As TreeNode)
            Me._LastSelectedFolderNode = value
        End Set
    End Property

    ''' <summary>
    ''' Shadows the base Server member and passes the optional flag to Accessors for both get and
    ''' set. LoadWithLocalConnection reads this property with the default True.
    ''' </summary>
    Public Shadows Property Server(Optional ByVal bReturnWithInstance As Boolean = True) As String
        Get
            Return Accessors.GetServer(Me, bReturnWithInstance)
        End Get
        Set(ByVal value As String)
            Accessors.SetServer(Me, bReturnWithInstance, value)
        End Set
    End Property

    <Browsable(False)> _
    Public Property UserName() As String
        Get
            Return Accessors.GetUserName(Me)

        End Get
        Set(ByVal value As String)
            Accessors.SetUserName(Me, value)
        End Set
    End Property

    <Browsable(False)> _
    Public Property Password() As String
        Get
            Return Accessors.GetPassword(Me)

        End Get
        Set(ByVal value As String)
            Accessors.SetPassword(Me, value)
        End Set
    End Property

    <Browsable(False)> _
    Public Property UseWinAuth() As Boolean
        Get
            ' Also part of the key that DeployConfigSettings uses.
            Return Accessors.GetUseWinAuth(Me)

        End Get
        Set(ByVal value As Boolean)
            Accessors.SetUseWinAuth(Me, value)
        End Set
    End Property

    ''' <summary>
    ''' Gets/Sets if the control should display files or not.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Browsable(False)> _
    Public Property ShowFiles() As Boolean
        Get
            ' BuildTreeFS filters files by FilExtList and does not read this flag.
            Return m_bShowFiles
        End Get
        Set(ByVal value As Boolean)
            Me.m_bShowFiles = value

        End Set
    End Property

    ''' <summary>
    ''' Gets/Sets the file extensions to load (Ex: *.dtsx, *.xls, ...)
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Browsable(False)> _
    Public Property FilExtList() As String
        Get
            Return Me.m_tvFileExtList
        End Get
        Set(ByVal value As String)
            ' BuildTreeFS reads this as upper-case extensions without dots, separated by the
            ' directory separator followed by a pipe, for example DTSX\|ISPAC on Windows.
            Me.m_tvFileExtList = value
        End Set
    End Property

#Region " Loading "

    ''' <summary>
    ''' Shadows DesignMode because the base value is true only for the directly sited control.
    ''' Walking up the parent chain also detects this control nested inside another control that is
    ''' open in a designer.
    ''' </summary>
    Protected Shadows ReadOnly Property DesignMode() As Boolean
        Get
            If MyBase.DesignMode Then Return True
            Dim cc As Control = Me.Parent
            While cc IsNot Nothing
                If cc.Site IsNot Nothing AndAlso cc.Site.DesignMode Then Return True
                cc = cc.Parent
            End While
            Return False

        End Get
    End Property

#End Region


    ''' <summary>
    ''' Number of folders and matching files added during the current load. It is reset when the
    ''' loading panel is shown from hidden and is used to throttle progress messages.
    ''' </summary>
    Private m_lLastLoadingCount As Integer
    ''' <summary>
    ''' Progress text is refreshed every this many items, for example at counts 50, 100 and 150.
    ''' </summary>
    Private m_lLastLoadingMsgCount As Integer = 50

    Private Property ShowLoading() As Boolean
        Get
            Return Me.pnlLoadingMsg.Visible
        End Get
        Set(ByVal value As Boolean)
            ' The reset runs only when the panel goes from hidden to shown, so a nested load that
            ' sets ShowLoading to True again keeps the running count and the abort flag.
            Dim bWasHidden As Boolean = Not Me.lblLoadingMsg.Visible
            Me.pnlLoadingMsg.Visible = value
            If bWasHidden Then
                Me.m_lLastLoadingCount = 0
                Me.m_bAbortLoading = False
                Me.lblSubMessage.Text = ""
                Me.lblLoadingMsg.Text = My.Resources.wizard_page_infotext
                ' DoEvents lets the panel paint before the long synchronous load starts; it also
                ' lets other queued UI events run in the meantime.
                Application.DoEvents()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Gets/Sets the Processing message for loading of the configuration
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Property ProcessMessage() As String
        Get
            Return Me.lblLoadingMsg.Text
        End Get
        Set(ByVal value As String)
            Me.lblLoadingMsg.Text = value
            ' Pumps messages so the text paints during the synchronous load. ProcessSubMessage
            ' does not pump, so BuildTreeFS calls DoEvents itself after setting it.
            Application.DoEvents()
        End Set
    End Property


    ''' <summary>
    ''' Gets/Sets the Sub Processing message for loading of the configuration
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Property ProcessSubMessage() As String
        Get
            Return Me.lblSubMessage.Text
        End Get
        Set(ByVal value As String)
            Me.lblSubMessage.Text = value
        End Set
    End Property


#Region " Connection Info Handling "
    ''' <summary>
    ''' Populates the tree with the SSIS folders of the current connection
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function LoadWithLocalConnection() As TreeNode
        ' When the connection fields fail validation, nothing is cleared or loaded and the caller
        ' gets Nothing.
        If Me.ctConnection.ValidateFields() Then

            'clear current tree
            Me.tv.Nodes.Clear()

            ' SQL Server locations use the connection's SSISFolder; any other location uses
            ' SSISStoreFolder.
            If Me.PackageLocation = WrapperGlobalDef.enumConnectionLocationType.SQLSERVER Then
                Me._PackageManager.SSISFolder = Me.GetConnectionInfo.SSISFolder
            Else
                Me._PackageManager.SSISFolder = Me.GetConnectionInfo.SSISStoreFolder
            End If
            Me._PackageManager.FilterSelected = True
            ' CategoryName receives the location enum value itself.
            Me._PackageManager.CategoryName = Me.PackageLocation
            Me._PackageManager.ShowServerLoginLink = False

            ' The package manager fills tv.Nodes from the server with the current credentials, and
            ' its return value becomes the node to select. The call is late-bound, so member
            ' mismatches surface only at run time.
            Return Me._PackageManager.PopulateTreeForSSISFolder(Me.tv.Nodes, Nothing, Me.Server(), "", Me.UseWinAuth, Me.UserName, Me.Password)

        End If

        'Did not populate TreeView
        Return Nothing

    End Function


#End Region

#Region " Populate TreeView "

    Private Function LoadWithRemoteSource() As TreeNode
        ' Before initialization no drives are scanned, so a reload during setup leaves the tree
        ' untouched.
        If Not Me.Initialized Then Return Nothing

        ' Accessors.LoadDrives fills the tree using the last file path, the remote-mode flag, the
        ' remote server and the remote path.
        Call Accessors.LoadDrives(Me, _
            Me.tv, _
            Me.LastSelectedFilePath, _
            Me.UseRemotePath(), _
            Me.RemoteServer, _
            Me.RemotePath _
        )
        'Select first node if exists
        If Me.tv.SelectedNode Is Nothing AndAlso Me.tv.Nodes.Count > 0 Then
            ' Falls back to the first root node when the load left no selection. Returns Nothing
            ' when the tree is empty.
            Return Me.tv.Nodes(0)

        Else
            Return Me.tv.SelectedNode

        End If

    End Function

    Private Function SelectPath(ByVal sPath As String, ByVal oParentNode As TreeNode, ByVal bCheckFilters As Boolean) As Boolean
        ' Appends a trailing separator and upper-cases the path, making prefix tests
        ' case-insensitive and whole-segment. For example, C:\PKG\ is not a prefix of
        ' C:\PKGS\X.DTSX\, so folder PKG is not entered for that target.
        sPath &= IIf(sPath.EndsWith(System.IO.Path.DirectorySeparatorChar.ToString()), "", System.IO.Path.DirectorySeparatorChar.ToString())
        sPath = sPath.ToUpper()

        Dim oNodes As TreeNodeCollection
        If oParentNode Is Nothing Then
            'Top level
            oNodes = Me.tv.Nodes
        Else
            oNodes = oParentNode.Nodes
        End If

        ' Saves the guard's prior value so that a recursive call restores the outer call's setting
        ' instead of clearing it.
        Dim bCurrentSetting As Boolean = Me.m_bInProcess
        Me.m_bInProcess = True
        Try
            ' For file-system trees, an unfilled parent is filled by BuildTreeFS only when the
            ' target lies under it. Walking a path therefore loads only the branches along that
            ' path.
            If Me.PackageLocation = WrapperGlobalDef.enumConnectionLocationType.FILESYSTEM AndAlso oNodes.Count = 0 Then
                'Need to load only if nodes not already there
                Dim sParentTag As String = oParentNode.Tag.ToString().ToUpper()
                sParentTag &= IIf(sParentTag.EndsWith(System.IO.Path.DirectorySeparatorChar.ToString()), "", System.IO.Path.DirectorySeparatorChar.ToString())
                If sPath.StartsWith(sParentTag) Then
                    'Is tree branch ... Load all folders or Populate to the level of the sub folders
                    Call Me.BuildTreeFS(oParentNode)
                End If
            End If

            Dim RootNode As TreeNode
            Dim sCurrentNodePath As String
            For Each RootNode In oNodes
                If Not RootNode.Tag Is Nothing Then
                    ' Each child's tag is normalized the same way as sPath before the prefix test.
                    sCurrentNodePath = RootNode.Tag.ToString.ToUpper() & IIf(RootNode.Tag.ToString.ToUpper().EndsWith(System.IO.Path.DirectorySeparatorChar.ToString()), "", System.IO.Path.DirectorySeparatorChar.ToString())
                    If sPath.StartsWith(sCurrentNodePath) Then
                        'Path is part of the sub tree
                        If ControlsHelper.IsFolderOrDriveNode(RootNode) Then
                            If Me.SelectPath(sPath, RootNode, bCheckFilters) Then
                                'found and set
                                Return True
                            End If
                        Else
                            ' A package node matches only on the exact path, for example target
                            ' C:\A\B.DTSX\ against tag C:\A\B.DTSX plus the separator. Setting
                            ' Checked raises AfterCheck, which OnAfterCheck ignores while
                            ' m_bInProcess is set, unless m_bSkipSetCheckChildNodes is also set.
                            ' The node is then cached, and it is added to the list only when
                            ' bCheckFilters is True.
                            If sPath = sCurrentNodePath Then
                                'Check Path as the last node selected
                                RootNode.Checked = True
                                RootNode.EnsureVisible()
                                Me.m_oLocalNodeCache.Add(RootNode)
                                If bCheckFilters Then
                                    Me.AddNodeToList(RootNode)
                                End If
                                Return True
                            End If
                        End If
                    End If
                End If
            Next
        Catch ex As Exception
            Throw ex
        Finally
            Me.m_bInProcess = bCurrentSetting
        End Try

        ' False means that no node on this branch matched the path.
        Return False
    End Function

    ''' <summary>
    ''' Adds the FS directory content to the parent node.
    ''' </summary>
    ''' <param name="PreviousNode"></param>
    ''' <remarks></remarks>
    Private Sub BuildTreeFS(ByVal PreviousNode As TreeNode, Optional ByVal BuildToPath As String = "")
        Dim bCurrentSetting As Boolean = Me.m_bInProcess
        Me.m_bInProcess = True
        Try

            Dim bIsFile As Boolean
            Dim sChildAssetPath, sParentCompare As String
            Dim NewNode As TreeNode
            sParentCompare = PreviousNode.Tag.ToString() & IIf(PreviousNode.Tag.ToString().EndsWith(System.IO.Path.DirectorySeparatorChar.ToString()), "", System.IO.Path.DirectorySeparatorChar.ToString())
            ' BuildToPath gets a trailing separator for the per-folder prefix test below. With the
            ' default empty value it becomes just the separator, which no full folder path
            ' matches, so only one level is loaded.
            BuildToPath &= IIf(BuildToPath.EndsWith(System.IO.Path.DirectorySeparatorChar.ToString()), "", System.IO.Path.DirectorySeparatorChar.ToString())

            Dim oPreviousDir As New DirectoryInfo(CStr(PreviousNode.Tag))
            Dim oDir As System.IO.DirectoryInfo
            Dim oFile As System.IO.FileInfo
            Dim sFiles As String

            ' Brackets the list with separator-pipe markers at both ends so every extension,
            ' including the first and the last, is enclosed. For example, DTSX\|ISPAC becomes
            ' \|DTSX\|ISPAC\| on Windows.
            If Me.FilExtList.EndsWith((System.IO.Path.DirectorySeparatorChar.ToString() & "|")) Then
                sFiles = Me.FilExtList.ToUpper

            Else
                sFiles = Me.FilExtList.ToUpper() & (System.IO.Path.DirectorySeparatorChar.ToString() & "|")

            End If
            If sFiles.StartsWith((System.IO.Path.DirectorySeparatorChar.ToString() & "|")) Then
                sFiles = sFiles
            Else
                sFiles = (System.IO.Path.DirectorySeparatorChar.ToString() & "|") & sFiles
            End If

            ' Folders come first and are added regardless of the extension filter, each inheriting
            ' the parent's checked state. Only the top level is read here; deeper levels are
            ' filled on demand.
            For Each oDir In oPreviousDir.GetDirectories("*.*", SearchOption.TopDirectoryOnly)
                If Me.m_bAbortLoading Then Exit For

                NewNode = New System.Windows.Forms.TreeNode()
                NewNode.Text = oDir.Name
                NewNode.ImageKey = ControlsHelper.ImageKey.FolderClosed
                NewNode.SelectedImageKey = ControlsHelper.ImageKey.FolderOpen
                ' The full path in Tag is what SelectPath, ClickSelectedNode and later BuildTreeFS
                ' calls read back as the node's location.
                NewNode.Tag = oDir.FullName
                NewNode.Checked = PreviousNode.Checked
                PreviousNode.Nodes.Add(NewNode)

                sChildAssetPath = oDir.FullName & IIf(oDir.FullName.EndsWith(System.IO.Path.DirectorySeparatorChar.ToString()), "", System.IO.Path.DirectorySeparatorChar.ToString())
                ' When BuildToPath lies under this folder, the folder is filled recursively, and
                ' the exact match becomes the selected node. For example, BuildToPath C:\A\B\
                ' under root C:\ fills A, then B, and selects B.
                If BuildToPath.ToUpper.StartsWith(sChildAssetPath.ToUpper) Then
                    'Load the sub folder of this folder
                    Call Me.BuildTreeFS(NewNode, BuildToPath)
                    If BuildToPath.ToUpper = sChildAssetPath.ToUpper Then
                        ' Selecting raises AfterSelect, which OnAfterSelect skips because
                        ' m_bInProcess is set here.
                        NewNode.TreeView.SelectedNode = NewNode
                    End If
                End If

                Me.m_lLastLoadingCount += 1
                ' With the default interval of 50, the sub message is updated and messages are
                ' pumped when the count reaches 50, 100 and so on.
                If (Me.m_lLastLoadingCount Mod Me.m_lLastLoadingMsgCount) = 0 Then
                    Me.ProcessSubMessage = CStr(Me.m_lLastLoadingCount) & My.Resources.wizard_page_common_log_item_processing
                    Application.DoEvents()
                End If

            Next

            ' Files are read after folders, so folders come first among this node's children.
            For Each oFile In oPreviousDir.GetFiles("*.*", SearchOption.TopDirectoryOnly)
                If Me.m_bAbortLoading Then Exit For

                'Catering for the Thumbs.db... 
                bIsFile = sFiles.IndexOf((System.IO.Path.DirectorySeparatorChar.ToString() & "|") & oFile.Extension.Trim("."c).ToUpper() & (System.IO.Path.DirectorySeparatorChar.ToString() & "|")) >= 0

                If bIsFile Then
                    NewNode = New System.Windows.Forms.TreeNode()
                    NewNode.Text = oFile.Name

                    ' Determine the correct icon for the file type
                    If oFile.Name.ToUpper.EndsWith(".DTSX") Then
                        NewNode.ImageKey = ControlsHelper.ImageKey.DtsxFile
                    Else
                        If oFile.Name.ToUpper.EndsWith(".XLS") Then
                            NewNode.ImageKey = ControlsHelper.ImageKey.ExcelFile

                        ElseIf oFile.Name.ToUpper.EndsWith(".ISPAC") Then
                            NewNode.ImageKey = ControlsHelper.ImageKey.IspacFile

                        Else
                            If PackageLocation = WrapperGlobalDef.enumConnectionLocationType.SSISSTORE Or PackageLocation = WrapperGlobalDef.enumConnectionLocationType.SQLSERVER Then
                                NewNode.ImageKey = ControlsHelper.ImageKey.ExcelFile

                            Else
                                NewNode.ImageKey = ControlsHelper.ImageKey.DtsxFile

                            End If

                        End If

                    End If

                    ' The selected image is the same as the normal image, so a file's icon does
                    ' not change when it is selected.
                    NewNode.SelectedImageKey = NewNode.ImageKey


                    NewNode.Checked = PreviousNode.Checked
                    NewNode.Tag = oFile.FullName
                    PreviousNode.Nodes.Add(NewNode)

                    Me.m_lLastLoadingCount += 1
                    If (Me.m_lLastLoadingCount Mod Me.m_lLastLoadingMsgCount) = 0 Then
                        Me.ProcessSubMessage = CStr(Me.m_lLastLoadingCount) & My.Resources.wizard_page_common_log_item_processing
                        Application.DoEvents()
                    End If

                End If

            Next
        Catch ex As Exception
            Throw ex
        Finally
            Me.m_bInProcess = bCurrentSetting
        End Try

    End Sub

#End Region

#Region " Clicks & Check "

    ''' <summary>
    ''' True while OnAfterCheck propagates a check to child nodes. The AfterCheck events raised by
    ''' that propagation then only fill unloaded folders, instead of rerunning the whole selection
    ''' refresh.
    ''' </summary>
    Private m_bSkipSetCheckChildNodes As Boolean
    ''' <summary>
    ''' Set after a user check and cleared again at the end of RefreshSelectedList.
    ''' </summary>
    Private m_bPopulateOnSelected As Boolean

    Private Sub OnAfterCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tv.AfterCheck
        'Ignore check event in multiselect
        If Me.m_bSkipSetCheckChildNodes Then
            Try
                'Resorve with second wave of check for childeren node if expending
                If Me.PackageLocation = WrapperGlobalDef.enumConnectionLocationType.FILESYSTEM AndAlso e.Node.Nodes.Count <= 0 Then
                    If ControlsHelper.IsFolderOrDriveNode(e.Node) Then
                        Call Me.BuildTreeFS(e.Node)
                    End If
                End If
            Catch ex As Exception

            End Try
        Else
            ' Events raised while this file's own code works on the tree are ignored.
            If Me.m_bInProcess Then Exit Sub
            Try
                Me.m_bInProcess = True
                Me.ShowLoading = True
                RaiseEvent LoadingStart()
                ' Updates the path box and the last-selected path just as a click would.
                Me.ClickSelectedNode(Me, e)

                'Reload Views
                Me.m_bPopulateOnSelected = True

                'Resorve with second wave of check for childeren node if expending
                If Me.PackageLocation = WrapperGlobalDef.enumConnectionLocationType.FILESYSTEM AndAlso e.Node.Nodes.Count <= 0 Then
                    ' An unfilled folder is filled before the check is propagated, so its new
                    ' folders and files are included.
                    If ControlsHelper.IsFolderOrDriveNode(e.Node) Then
                        'Add folders and files if any to the node
                        Me.BuildTreeFS(e.Node)
                    End If
                End If

                'activating the multiselect
                Me.m_bSkipSetCheckChildNodes = True
                ' With the skip flag set, the AfterCheck events raised for each child take the
                ' short branch above; the abort flag is passed along.
                ControlsHelper.SetTreeViewItemChecked(Me.tv, e.Node.Checked, e.Node, e.Node.Nodes, Me.m_bAbortLoading)
                Me.LastSelectedFolderNode = Me.GetFolderNode(e.Node)

                ' Rebuilds the cache, SelectedPackages and the list from the checked state the
                ' propagation left behind.
                Me.RefreshSelectedList()

                Me.RefreshNodeFilterState()

            Catch ex As Exception
                BIxPressUtil.ShowErrorMessage(ex.Message, False, My.Resources.global_title_reporttools, Nothing)

            Finally
                ' The finally block resets the skip flag, the guard and the loading panel even on
                ' error, so the next user check is handled in full.
                Me.m_bSkipSetCheckChildNodes = False
                Me.tv.ResumeLayout()
                Me.m_bInProcess = False
                Me.ShowLoading = False
                RaiseEvent LoadingFinish()

            End Try
        End If
    End Sub

    Private Sub OnAfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tv.AfterSelect
        ' Ignored during this file's own tree updates, before initialization and inside any
        ' designer.
        If Me.m_bInProcess OrElse Not Me.Initialized OrElse Me.DesignMode Then Exit Sub
        Try
            Me.m_bInProcess = True

            'Define current selected node ... Even if we do not refresh the view, we want to keep track of the location in it.
            Me.LastSelectedFolderNode = Me.GetFolderNode(e.Node)

            Dim bIsFolder As Boolean = Me.ClickSelectedNode(Me, e)

            ' Nodes that already have children, and package nodes, need no loading.
            If e.Node.Nodes.Count > 0 OrElse ControlsHelper.IsPackageNode(e.Node) Then
                Exit Sub
            End If

            If bIsFolder Then
                ' A folder for which FileFodersHelper.HasFiles returns False is left without
                ' children.
                If Not ZENMEFEN.Common.FileFodersHelper.HasFiles(CStr(e.Node.Tag)) Then
                    'Skip population... No file extension associated...
                    Exit Sub

                End If
            End If

            If Me.PackageSubSystem = enumPackageSubSystem.DTS Then
                'Already tied to a .Net selected node... 
                Exit Sub

            End If

            Me.ShowLoading = True
            RaiseEvent LoadingStart()

            ' Clearing before rebuilding keeps a refill from duplicating children. The node's path
            ' is then recorded as the last file path.
            e.Node.Nodes.Clear()
            Me.BuildTreeFS(e.Node)
            Me.LastSelectedFilePath = CStr(e.Node.Tag)

        Catch ex As Exception
            'Do not throw exception


        Finally
            ' Runs even when one of the early Exit Sub statements inside the Try is taken.
            Me.m_bInProcess = False
            Me.ShowLoading = False
            RaiseEvent LoadingFinish()
        End Try

    End Sub

    ''' <summary>
    ''' Shows the node's path in the path box, or its text for nodes without a tag, and returns
    ''' whether the node is a folder or drive. For folders, it stores the folder path as the last
    ''' SSIS path for server and store locations, or as the last file path otherwise. Package nodes
    ''' and untagged nodes return False and leave both last paths unchanged.
    ''' </summary>
    Private Function ClickSelectedNode(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) As Boolean
        Dim bIsFolder As Boolean
        Me.RefreshNodeFilterState()
        Dim PresentlySelectedNode As TreeNode = Me.GetFolderNode(e.Node)
        If e.Node.Tag Is Nothing Then
            Me.txtSelectedPath.Text = e.Node.Text

        Else

            'Write to File path TextBox
            Me.txtSelectedPath.Text = CStr(e.Node.Tag)

            bIsFolder = ControlsHelper.IsFolderOrDriveNode(e.Node)
            If bIsFolder Then
                If Me.PackageLocation = WrapperGlobalDef.enumConnectionLocationType.SQLSERVER OrElse Me.PackageLocation = WrapperGlobalDef.enumConnectionLocationType.SSISSTORE Then
                    ' The sender must be this control type; both callers pass Me.
                    CType(sender, SSISPackageExplorer).LastSelectedSSISPath = CStr(PresentlySelectedNode.Tag)
                Else
                    CType(sender, SSISPackageExplorer).LastSelectedFilePath = CStr(PresentlySelectedNode.Tag)
                End If
            End If
        End If

        Return bIsFolder
    End Function

    Private Sub OnBeforeSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles tv.BeforeSelect
        ' Raises LoadingStart only for selections not made by this file's own code.
        If Me.m_bInProcess Then Exit Sub
        RaiseEvent LoadingStart()

    End Sub

#End Region

#End Region

#Region " Methods "

    ''' <summary>
    ''' Selects the given node. When none is given, it reloads through LoadPaths and selects the
    ''' node that LoadPaths returns. Changing SelectedNode can raise AfterSelect, which fills a node
    ''' that has no children.
    ''' </summary>
    Public Sub Reload(Optional ByVal nd As TreeNode = Nothing)
        'Save state
        Dim ndSelected As TreeNode = nd

        If ndSelected Is Nothing Then
            'Reload
            ndSelected = Me.LoadPaths()

        End If
        If ndSelected IsNot Nothing Then
            Me.tv.SelectedNode = ndSelected
        End If

    End Sub

#Region " Connection Info "
    Public Sub SetConnectionInfo(ByVal oConn As ZENMEFEN.Common.ConnectionInfo)
        Me.ConnectionInfo = oConn
    End Sub

    Public Function GetConnectionInfo() As ZENMEFEN.Common.ConnectionInfo
        Return Me.ConnectionInfo
    End Function

#End Region


#Region " Package Selection "
#Region " Localise List Update "

    Private Sub RefreshSelectedList(Optional ByVal bForce As Boolean = True)
        ' The cache is replaced by what ControlsHelper.GetTreeViewItems returns for the whole
        ' tree.
        Me.m_oLocalNodeCache = ControlsHelper.GetTreeViewItems(Me.tv, Nothing, True)

        If Me.m_oSelectedPackages Is Nothing Then
            Me.m_oSelectedPackages = New ArrayList()
        End If
        Me.m_oSelectedPackages.Clear()

        ' An empty list with a non-empty cache forces a refill even when bForce is False.
        If Me.lstSelectedPackagesList.ItemCount = 0 AndAlso Me.m_oLocalNodeCache.Count > 0 Then
            bForce = True
        End If

        If bForce Then
            Me.lstSelectedPackagesList.Items.Clear()

        End If

        Dim ndTree As TreeNode
        For Each ndTree In Me.m_oLocalNodeCache
            ' Tags are added for every cached node, while AddNodeToList keeps only package nodes.
            ' SelectedPackages can therefore hold more entries than the list shows.
            Me.m_oSelectedPackages.Add(ndTree.Tag)
            If bForce Then
                Me.AddNodeToList(ndTree)

            End If

        Next

        Me.RefreshListToolbar()

        Me.m_bPopulateOnSelected = False

    End Sub

#Region " Update List "

    Private Sub AddNodeToList(ByVal nd As TreeNode)
        ' Only package nodes enter the list. Each item's text and value are the node's path, and
        ' ControlItem links back to the tree node.
        If ControlsHelper.IsPackageNode(nd) Then
            Dim lItm As New ListItem(CStr(nd.Tag), nd.Tag)
            lItm.ControlItem = nd
            Me.lstSelectedPackagesList.Items.Add(lItm)

        End If

    End Sub

#End Region

    Private m_oLocalNodeCache As ArrayList

#End Region

    Private m_oSelectedPackages As ArrayList
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Property SelectedPackages() As ArrayList
        Get
            ' Returns the list instance itself. RefreshSelectedList clears and refills that same
            ' instance, so callers holding it see its contents change.
            Return Me.m_oSelectedPackages
        End Get
        Set(ByVal value As ArrayList)
            Me.m_oSelectedPackages = value

        End Set
    End Property

    Public ReadOnly Property SelectedPackageNodes() As ArrayList
        Get
            ' Queries the tree on every call instead of returning the cache, so the result
            ' reflects checks made since the last refresh.
            Return ControlsHelper.GetTreeViewItems(Me.tv, Nothing, True)
        End Get
    End Property

    Public Sub AddFolderSQL(ByVal nd As TreeNode, Optional ByVal FolderName As String = "New Folder", Optional ByVal bAddChild As Boolean = True)
        Me.AddSSISFolder(nd, FolderName, bAddChild)
    End Sub

    Public ReadOnly Property SelectedPackageCount() As Integer
        Get
            ' Counts the list items, which include only package nodes.
            Return Me.lstSelectedPackagesList.ItemCount
        End Get
    End Property

    Public Function GetFolderNode(ByVal nd As TreeNode) As TreeNode
        Try
            ' Returns the node itself for folders and drives and its parent otherwise, which is
            ' Nothing for a root package node. Any exception yields Nothing.
            Dim bIsFolder As Boolean = ControlsHelper.IsFolderOrDriveNode(nd)
            If bIsFolder = False Then
                Return nd.Parent

            Else
                Return nd

            End If
        Catch ex As Exception
            Return Nothing

        End Try

    End Function

    Public Overloads Sub AddFolderFS(ByVal nd As TreeNode, Optional ByVal FolderName As String = "New Folder")
        Me.AddFileFolder(nd, FolderName)
    End Sub


    ''' <summary>
    '''     Return the package manager.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function InstantiatePackageManager() As Object
        ' Picks the assembly and type names from resources according to Version, with one pair for
        ' SQL_V_90 and another for SQL_V_100. Any other version returns Nothing.
        If Me.Version = WrapperGlobalDef.enumSqlVersion.SQL_V_90 Then
            Return ReflectionHelper.GetAssemblyObjectInstance(My.Resources.biPress_SSIS2005_component, My.Resources.biPress_SSIS2005_method, False, False)
        ElseIf Me.Version = WrapperGlobalDef.enumSqlVersion.SQL_V_100 Then
            Return ReflectionHelper.GetAssemblyObjectInstance(My.Resources.biPress_SSIS2008_component, My.Resources.biPress_SSIS2008_method, False, False)
        End If
        Return Nothing
    End Function

#End Region

#End Region


End Class
