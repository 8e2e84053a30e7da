' Declares the controls and state of the SSIS package explorer user control, along with small
' helpers that hand work on to other members of the class. Loading depends on the package
' location: a file-system location uses the remote-source loader, and every other location uses
' the local-connection loader. A single file-system folder can be rescanned by clearing and
' reloading just that node; otherwise the location is applied again in full. The checked tree
' nodes feed both the package count label and the package lists, and the path list is built from
' the nodes' Tag values in the same order. Clipboard change events re-evaluate the SSIS toolbar.
Imports DevExpress.XtraEditors
Imports ZENMEFEN.Common
Imports ZENMEFEN.Common.WrapperGlobalDef

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class SSISPackageExplorer
        Inherits DevExpress.XtraEditors.XtraUserControl

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents pnlLoadingMsg As System.Windows.Forms.Panel
    Friend WithEvents lblSubMessage As System.Windows.Forms.Label
    Friend WithEvents lblLoadingMsg As System.Windows.Forms.Label
    Friend WithEvents ToolStrip2 As System.Windows.Forms.ToolStrip
    Friend WithEvents cmdToolsSSISAddFolderChild As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdToolsSSISAddFolderSibling As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdToolsSSISDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmdToolsSSISCut As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdToolsSSISCopy As System.Windows.Forms.ToolStripButton

    Friend WithEvents cmdToolsSSISPaste As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdToolsSSISReload As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' Holds the path of the last selected folder; ClearFoldersSelection empties it together with
    ''' LastSelectedFolderNode so the two stay in step.
    ''' </summary>
    Friend WithEvents txtSelectedPath As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents pnlFileSys As System.Windows.Forms.Panel
    ''' <summary>
    ''' Shows the checked-package count as text, written by RefreshNodeFilterState.
    ''' </summary>
    Friend WithEvents lblTotalPkgs As System.Windows.Forms.Label
    Friend WithEvents ctPkgLocation As BIObjectLocation
    Friend WithEvents lblSelectedPkgCaption As DevExpress.XtraEditors.LabelControl
    Friend WithEvents ctConnection As BIObjectConnection
    Friend WithEvents txtRemoteServer As DevExpress.XtraEditors.TextEdit
    Friend WithEvents cmbRemoteDrive As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents txtSharedFolder As DevExpress.XtraEditors.TextEdit
    Friend WithEvents rgRemoteFileSystem As DevExpress.XtraEditors.RadioGroup
    Friend WithEvents chkUseRemotePath As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents lblDrive As DevExpress.XtraEditors.LabelControl
    ''' <summary>
    ''' The package tree; its checked nodes are the source of SelectedPackageNodes, and
    ''' ScanSSISPackage clears and reloads folder nodes in it.
    ''' </summary>
    Friend WithEvents tv As System.Windows.Forms.TreeView
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuAddUnder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAddFolderSibling As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuReload As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuOpenExplorer As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmdToolsSSISOpenExplorer As System.Windows.Forms.ToolStripButton
    Friend WithEvents SplitContainerControl1 As DevExpress.XtraEditors.SplitContainerControl
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmdToolRemoveAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdToolRemove As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdToolSortAsc As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdToolSortDesc As System.Windows.Forms.ToolStripButton
    Friend WithEvents lstSelectedPackagesList As DevExpress.XtraEditors.ListBoxControl
    Friend WithEvents cmdToolViewPackages As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnuViewSelectedPackages As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblCaption As System.Windows.Forms.Label

    Private mPackageSubSystem As enumPackageSubSystem

    Private m_AllowLoad As Boolean
    Private m_IsLoading As Boolean
    Private m_AutoSnapToDB As Boolean

    Private m_LoadAttempt As Integer
    Private m_CurrentTV As Integer

    Public LeftToRightButton As System.Windows.Forms.Control
    Public RightToLeftButton As System.Windows.Forms.Control
    Public StopButton As System.Windows.Forms.Control
    Public ShowLogAfterTransfer As Boolean
    Public ProgressIndicator As ProgressIndicator

    Private m_remoteDriveCollection As ZENMEFEN.Common.NetworkDriveCollection
    Public Event LoadingStart As LoadingStartEventHandler
    Public Event LoadingFinish As LoadingFinishEventHandler
    Public Event SettingsChanged As SettingsChangedEventHandler
    Public Event Information As InformationEventHandler
    Public Event DeployComplete As DeployCompleteEventHandler
    Private OwnerForm As System.Windows.Forms.Form

    ''' <summary>
    ''' Typed as this same control class, so it refers to another SSISPackageExplorer instance.
    ''' </summary>
    Private m_ParentPkgExplorer As SSISPackageExplorer
    Private m_ParentNode As System.Windows.Forms.TreeNode
    Private m_AddFolder As Boolean

    Private m_ConnectionLocationType As enumConnectionLocationType
    Private m_ConnectionFile As String
    Private m_UseRemotePath As Boolean
    Private m_RemotePath As String

    Private m_oSelectedPathsList As ArrayList
    Private m_oPackageFiles As ArrayList
    Private m_PackagesLoaded As Boolean
    Private m_SqlVersion As enumSqlVersion
    Private m_PackageType As enumPackageType
    Private m_NoLocations As Boolean
    Private m_CurrentDeployConfiguration As DeployConfiguration
    Private m_DefaultDeployConfiguration As Object
    Private m_SSISToolsInstance As ISSISTools
    Private m_FTPConString As String

    Private m_ConnectionString As String 'For adding values into the connection mangaer


    ''' <summary>
    ''' Being Shared, this single list is common to every SSISPackageExplorer instance and is
    ''' created once, when the type is initialized.
    ''' </summary>
    Private Shared s_SSISPkgList As ArrayList = New ArrayList

    'Backing fields of the properties in the other pieces of this class
    Private _DBTitle As String
    Private _SelectedTreeNodeImageIndex As Integer
    Private m_SelectedTreeNodeImageKey As String
    Private _LastSelectedFolderNode As System.Windows.Forms.TreeNode
    Private m_bShowFiles As Boolean
    Private m_tvFileExtList As String
    Private m_LoadedPackages As ArrayList
    Private m_IgnoreSelection As Boolean
    Private m_DeployConfigSettings As DeployConfiguration
    Private m_IsDirty As Boolean
    Private m_SSISApplication As Object
    Private m_SelectedNode As System.Windows.Forms.TreeNode
    Private m_IsSourceMode As Boolean
    Private m_FileFilter As String
    Private m_MappedDrives As Boolean
    ''' <summary>
    ''' Set while PackageLocationState runs, so a nested call returns at once.
    ''' </summary>
    Private m_bChangingLocation As Boolean
    Private isLoadingItems As Boolean

    ''' <summary>
    ''' Gets/Sets the "use remote path" option (the check box). With bNotify False the change is
    ''' made without the check box handler acting on it.
    ''' </summary>
    Public Property IsRemotePath(ByVal bNotify As Boolean) As Boolean
        Get
            Return Accessors.GetUseRemotePath(Me, bNotify)
        End Get
        Set(ByVal value As Boolean)
            Accessors.SetUseRemotePath(Me, bNotify, value)
        End Set
    End Property

    ''' <summary>
    ''' The SSIS Application object of the tools engine (Nothing until the engine is set).
    ''' </summary>
    Private Function CreateSSISApplication() As Object
        ' With no tools engine assigned, the result is Nothing rather than an error, so callers
        ' must check for Nothing before using the application object.
        If Me.m_SSISToolsInstance Is Nothing Then Return Nothing
        Return Me.m_SSISToolsInstance.GetApplication()
    End Function

    Private Sub ApplyPackageLocation(ByVal iLocation As enumConnectionLocationType)
        ' Choosing a location only changes which panels are shown here; nothing is loaded at this
        ' point.
        Me.ShowLocationPanels(iLocation)
    End Sub

    ''' <summary>
    ''' Checks the tree node of a package path (selected before) and lists it when bSelect is set.
    ''' </summary>
    Private Function AddPackageToList(ByVal sPackagePath As String, ByVal oParentNode As System.Windows.Forms.TreeNode, ByVal bSelect As Boolean) As Boolean
        ' The result is whatever SelectPath returns, so the True/False meaning belongs to
        ' SelectPath.
        Return Me.SelectPath(sPackagePath, oParentNode, bSelect)
    End Function

    ''' <summary>
    ''' Loads the tree of the current location and returns the node to select.
    ''' </summary>
    Private Function LoadPaths() As System.Windows.Forms.TreeNode
        ' Only FILESYSTEM goes to the remote-source loader. For example, any other
        ' enumConnectionLocationType value falls through to LoadWithLocalConnection.
        If Me.PackageLocation = enumConnectionLocationType.FILESYSTEM Then
            Return Me.LoadWithRemoteSource()
        Else
            Return Me.LoadWithLocalConnection()
        End If
    End Function

    ''' <summary>
    ''' Loads the packages under oFolderNode again, or the whole location when no folder is given
    ''' (a server or store tree is always loaded whole).
    ''' </summary>
    Private Sub ScanSSISPackage(ByVal oFolderNode As System.Windows.Forms.TreeNode, ByVal iLocation As enumConnectionLocationType, ByVal oConnInfo As ConnectionInfo, _
                                ByVal iVersion As enumSqlVersion, ByVal sRemotePath As String, ByVal oExplorer As SSISPackageExplorer, _
                                ByVal bReload As Boolean, ByVal oSSISTools As Object)
        ' Takes the full-location path when no folder is given, or when the location is anything
        ' but FILESYSTEM, even if a folder node was passed. Setting the location through Accessors
        ' on the target explorer reloads it as a whole rather than one branch.
        If oFolderNode Is Nothing OrElse iLocation <> enumConnectionLocationType.FILESYSTEM Then
            Accessors.SetPackageLocation(oExplorer, iLocation)
        Else
            ' Removes the folder's existing children first, so the reload builds them fresh and
            ' does not add them beside the old ones.
            oFolderNode.Nodes.Clear()
            ' Clears the selection before the children are rebuilt, so no node that was just
            ' removed stays selected.
            oExplorer.tv.SelectedNode = Nothing
            ' Reloads on oExplorer, the explorer passed in, which need not be Me; only this
            ' folder's branch is rebuilt.
            oExplorer.Reload(oFolderNode)
        End If
    End Sub

    ''' <summary>
    ''' Fills the package lists (nodes and paths) from the checked tree nodes.
    ''' </summary>
    Private Sub LoadFileConnections(ByVal bForce As Boolean)
        ' Takes one snapshot of the checked nodes, so the node list and the path list built below
        ' describe the same set.
        Me.m_SSISPackageNodes = Me.SelectedPackageNodes
        ' A new list is created rather than the old one cleared, so any earlier reference to the
        ' previous path list keeps its old contents.
        Me.m_SSISPackages = New ArrayList
        For Each nd As System.Windows.Forms.TreeNode In Me.m_SSISPackageNodes
            ' Each node's Tag is added in loop order, keeping the lists parallel: with three
            ' checked nodes, path index 0, 1 and 2 match node index 0, 1 and 2.
            Me.m_SSISPackages.Add(nd.Tag)
        Next
        ' The lists now match the tree, so the changed flag is reset.
        Me.m_bHasChanged = False
    End Sub

    Private Sub ClearFoldersSelection()
        Me.LastSelectedFolderNode = Nothing
        Me.txtSelectedPath.Text = ""
    End Sub

    ''' <summary>
    ''' Because of Handles, m_SSISClipboard must be a WithEvents field. Every clipboard change
    ''' re-evaluates the toolbar buttons, so button states follow the clipboard contents.
    ''' </summary>
    Private Sub OnScriptClipboardChanged() Handles m_SSISClipboard.ClipboardChanged
        Me.SetSSISToolBarButtonStatus()
    End Sub

    ''' <summary>
    ''' Shows how many packages are checked in the tree.
    ''' </summary>
    Private Sub RefreshNodeFilterState()
        ' Recomputes the count from the current checked nodes on each call instead of keeping a
        ' running total, so it cannot drift from the tree.
        Me.lblTotalPkgs.Text = CStr(GetTotalPackageNode(Me.SelectedPackageNodes))
    End Sub

End Class
