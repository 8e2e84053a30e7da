''' <summary>
''' Lets the user pick a folder, and optionally a package, from SSIS package storage on a SQL Server
''' instance or from the SSIS package service, and hands back its path. When the dialog is shown it
''' calls PopulateMSDBPackagesInfo once on the tree's top collection. That method calls itself for
''' each folder and stores a backslash-joined path in each node's Tag. SelectedPath does two jobs:
''' before showing it preselects the node whose Tag matches it, and afterwards it holds the Tag of
''' the node the user picked. ConnectionInfo must be set before showing, and PackageLocation,
''' ShowPackage and RootFolder decide what is listed.
''' </summary>
Public Class frmMSDBFolderList

#Region "private property"
    Private _packageLocation As ZENMEFEN.Common.WrapperGlobalDef.enumConnectionLocationType
    Private _showPackage As Boolean
    ''' <summary>
    ''' The setter stores this in upper case, so "msdb" is kept as "MSDB".
    ''' </summary>
    Private _rootFolder As String = ""
    Private _selectedPath As String
    Private _connInfo As ZENMEFEN.Common.ConnectionInfo
    ''' <summary>
    ''' Node to select once loading ends: either the node whose Tag matches _selectedPath, or the
    ''' SQLSERVER root node when no path was preset.
    ''' </summary>
    Private _selectedNode As TreeNode
    ''' <summary>
    ''' Makes sure the SQLSERVER root node is created only once, even though
    ''' PopulateMSDBPackagesInfo calls itself for every folder.
    ''' </summary>
    Private pbRootNodeAdded As Boolean
    Private _rootNode As TreeNode
    ''' <summary>
    ''' Makes the root node expand only the first time a call that found entries finishes.
    ''' </summary>
    Private _isRootNodePopulate As Boolean
    Private _packageImageKey As String = "mdb"
#End Region

#Region "public property"

    Public Property PackageLocation() As ZENMEFEN.Common.WrapperGlobalDef.enumConnectionLocationType
        Get
            Return _packageLocation
        End Get
        Set(ByVal Value As ZENMEFEN.Common.WrapperGlobalDef.enumConnectionLocationType)
            ' FILESYSTEM is rejected before it is stored.
            If Value = ZENMEFEN.Common.WrapperGlobalDef.enumConnectionLocationType.FILESYSTEM Then
                Throw New Exception(Common.StringConstants.CONST_ERROR_NOTSUPPORTEDPKGLOC)
            End If
            _packageLocation = Value
        End Set
    End Property

    Public Property ShowPackage() As Boolean
        Get
            Return _showPackage
        End Get
        Set(ByVal value As Boolean)
            _showPackage = value
        End Set
    End Property

    Public Property RootFolder() As String
        Get
            Return _rootFolder
        End Get
        Set(ByVal value As String)
            ' Accepts "MSDB" or "CATALOG" in any case, or an empty string, and throws for anything
            ' else. Because Or evaluates both sides, a Nothing value fails in ToUpper before the
            ' test is reached.
            If value.ToUpper = "MSDB" Or value.ToUpper = "CATALOG" Or value = "" Then _
                _rootFolder = value.ToUpper _
            Else _
                Throw New Exception(Common.StringConstants.CONST_ERROR_PACKAGEROOTFOLDER)
        End Set
    End Property

    Public Property SelectedPath() As String
        Get
            Return _selectedPath
        End Get
        Set(ByVal value As String)
            _selectedPath = value
        End Set
    End Property

    Public Property ConnectionInfo() As Common.ConnectionInfo
        Get
            Return _connInfo
        End Get
        Set(ByVal value As Common.ConnectionInfo)
            _connInfo = value
        End Set
    End Property

    ''' <summary>
    ''' Image key of the package nodes ("mdb" in this form's own list).
    ''' </summary>
    Public Property PackageImageKey() As String
        Get
            Return _packageImageKey
        End Get
        Set(ByVal value As String)
            _packageImageKey = value
        End Set
    End Property

    ''' <summary>
    ''' Setting this to True before the dialog is shown stops the SQLSERVER root node from being
    ''' created.
    ''' </summary>
    Public Property RootNodeAdded() As Boolean
        Get
            Return pbRootNodeAdded
        End Get
        Set(ByVal value As Boolean)
            pbRootNodeAdded = value
        End Set
    End Property

#End Region


    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK

        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel

        Me.Close()
    End Sub

    Private Sub frmMSDBFolderList_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        ' One Application object is created here and passed down, so every recursive call reuses
        ' it.
        Dim ssisApplication As New Microsoft.SqlServer.Dts.Runtime.Application
        Me.lblMsg.Visible = True
        ' DoEvents lets the message label paint before the blocking storage query starts.
        Application.DoEvents()
        ' RootFolder is the starting folder to list, and an empty string starts from the top of
        ' the store.
        Me.PopulateMSDBPackagesInfo(Me.tvMSDBFolderList.Nodes, ssisApplication, Me._connInfo.DataSource, Me.RootFolder, Me._connInfo.UseWindowsAuthentication, Me._connInfo.UserName, Me._connInfo.Password)

        Me.lblMsg.Visible = False
        Application.DoEvents()


        ' OK is enabled only when the listing produced at least one node; selecting a node later
        ' enables it anyway.
        Me.cmdOK.Enabled = (Me.tvMSDBFolderList.Nodes.Count > 0)

        ' Applies the remembered selection and gives the tree focus so the highlight can be seen.
        If Me.tvMSDBFolderList.Nodes.Count > 0 AndAlso Not Me._selectedNode Is Nothing Then
            Me.tvMSDBFolderList.SelectedNode = Me._selectedNode
            Me.tvMSDBFolderList.Select()

        End If
    End Sub

    ''' <summary>
    ''' Adds the entries of sqlFolder under tvNodes and returns _selectedNode, which may be Nothing.
    ''' A Nothing ssisApplication is replaced with a new one.
    ''' </summary>
    Public Function PopulateMSDBPackagesInfo(ByVal tvNodes As System.Windows.Forms.TreeNodeCollection, ByVal ssisApplication As Microsoft.SqlServer.Dts.Runtime.Application, ByVal sqlServer As String, ByVal sqlFolder As String, Optional ByVal bUseWinAuth As Boolean = True, Optional ByVal sqlUserName As String = "", Optional ByVal sqlPassword As String = "") As System.Windows.Forms.TreeNode
        Dim pkgInfo As Microsoft.SqlServer.Dts.Runtime.PackageInfo
        Dim pkgInfos As Microsoft.SqlServer.Dts.Runtime.PackageInfos
        Dim nodePkg As TreeNode
        Dim sSourcePath As String

        If ssisApplication Is Nothing Then ssisApplication = New Microsoft.SqlServer.Dts.Runtime.Application

        If sqlFolder <> "" Then
            Me.lblMsg.Text = "Connecting to folder " & sqlFolder & "..."
            Application.DoEvents()
        End If

        ' For SSISSTORE, packages are listed through the package service on the instance's
        ' machine, and no credentials are sent.
        If Me.PackageLocation = ZENMEFEN.Common.WrapperGlobalDef.enumConnectionLocationType.SSISSTORE Then
            pkgInfos = ssisApplication.GetDtsServerPackageInfos(sqlFolder, ZENMEFEN.Common.DatabaseHelper.GetMachineNameFromInstance(sqlServer))
        Else
            ' With Windows authentication the user name and password are cleared to Nothing.
            ' Recursive calls get these cleared values, so they stay cleared all the way down.
            If bUseWinAuth Then
                sqlUserName = Nothing
                sqlPassword = Nothing
            End If

            sSourcePath = sqlFolder

            pkgInfos = ssisApplication.GetPackageInfos(sSourcePath, sqlServer, sqlUserName, sqlPassword)
            ' Only for SQLSERVER, and only on the first call, a root node is added and the entries
            ' go under it. Its Tag is then set to "" so that children get paths like "\Maint"
            ' rather than "\LOCGPAckages\Maint".
            If Me.PackageLocation = ZENMEFEN.Common.WrapperGlobalDef.enumConnectionLocationType.SQLSERVER AndAlso Not Me.pbRootNodeAdded Then
                _rootNode = CType(Me.PopulateTreeNode(tvNodes, "LOCGPAckages", "closedfolder", "openfolder", True), System.Windows.Forms.TreeNode)
                _rootNode.Tag = ""
                tvNodes = _rootNode.Nodes
                Me.pbRootNodeAdded = True
                ' When no path is preset, the root node becomes the default selection.
                If String.IsNullOrEmpty(Me._selectedPath) Then
                    Me._selectedNode = _rootNode
                End If
            End If
        End If

        If pkgInfos.Count > 0 Then
            Dim pkgInfosEnum As Microsoft.SqlServer.Dts.Runtime.PackageInfoEnumerator = pkgInfos.GetEnumerator
            While (pkgInfosEnum.MoveNext)
                pkgInfo = pkgInfosEnum.Current
                ' Entries flagged Folder are added as folders and recursed into. This first pass adds
                ' only those, so under each parent all folders come before any package.
                If pkgInfo.Flags = Microsoft.SqlServer.Dts.Runtime.DTSPackageInfoFlags.Folder Then
                    nodePkg = New Windows.Forms.TreeNode(pkgInfo.Name)
                    nodePkg.ImageKey = "closedfolder"
                    nodePkg.SelectedImageKey = "openfolder"
                    tvNodes.Add(nodePkg)
                    ' Example: a top-level folder "A" gets the Tag "\A", and its child "B" gets
                    ' "\A\B". Because the node is added to the collection before this test, Parent
                    ' is already set here.
                    If nodePkg.Parent Is Nothing Then
                        nodePkg.Tag = "\" & pkgInfo.Name
                    Else
                        nodePkg.Tag = nodePkg.Parent.Tag & "\" & pkgInfo.Name
                    End If
                    If Not Me._selectedPath Is Nothing Then
                        ' The match with SelectedPath ignores case, so "\a\b" selects "\A\B".
                        If nodePkg.Tag.ToUpper = Me._selectedPath.ToUpper Then
                            nodePkg.EnsureVisible()
                            nodePkg.Expand()
                            Me._selectedNode = nodePkg
                        End If
                    End If
                    ' The recursion happens inside the folder pass, so a folder's whole subtree is
                    ' built before the packages of the current level are added. pbRootNodeAdded is
                    ' already True by then, so no second root node is made.
                    Me.PopulateMSDBPackagesInfo(nodePkg.Nodes, ssisApplication, sqlServer, System.IO.Path.Combine(pkgInfo.Folder, pkgInfo.Name), bUseWinAuth, sqlUserName, sqlPassword)
                End If
            End While

            'populate the package now
            Dim pkgInfosEnum1 As Microsoft.SqlServer.Dts.Runtime.PackageInfoEnumerator = pkgInfos.GetEnumerator
            While (pkgInfosEnum1.MoveNext)
                pkgInfo = pkgInfosEnum1.Current
                ' The second pass adds entries flagged Package, and only when ShowPackage is
                ' set. Other flag values are never shown.
                If pkgInfo.Flags = Microsoft.SqlServer.Dts.Runtime.DTSPackageInfoFlags.Package Then
                    If Me.ShowPackage Then
                        nodePkg = New Windows.Forms.TreeNode(pkgInfo.Name)
                        ' Package nodes use PackageImageKey for both states, while folders switch
                        ' between the closed and open folder images.
                        nodePkg.ImageKey = Me._packageImageKey
                        nodePkg.SelectedImageKey = Me._packageImageKey

                        tvNodes.Add(nodePkg)
                        If nodePkg.Parent Is Nothing Then
                            nodePkg.Tag = "\" & pkgInfo.Name
                        Else
                            nodePkg.Tag = nodePkg.Parent.Tag & "\" & pkgInfo.Name
                        End If
                        If Not Me._selectedPath Is Nothing Then
                            If nodePkg.Tag.ToUpper = Me._selectedPath.ToUpper Then
                                nodePkg.EnsureVisible()
                                nodePkg.Expand()
                                Me._selectedNode = nodePkg

                            End If
                        End If

                    End If
                End If
            End While
            ' _selectedNode may have been set by a deeper call, and every level that found entries
            ' expands it again.
            If Not Me._selectedNode Is Nothing Then
                Me._selectedNode.Expand()
            End If

            If (Not Me._rootNode Is Nothing AndAlso Not Me._isRootNodePopulate) Then
                Me._rootNode.Expand()
                Me._isRootNodePopulate = True
            End If
            Console.WriteLine()
        End If

        ' Returns the same shared _selectedNode at every recursion level, not a node specific to
        ' this call.
        Return _selectedNode

    End Function


    ''' <summary>
    ''' Builds a node whose Tag is "\" plus the label. bSetSelected only makes the node visible and
    ''' expanded; only a Tag match with _selectedPath records it in _selectedNode.
    ''' </summary>
    Private Overloads Function PopulateTreeNode(ByVal tvNodes As TreeNodeCollection, ByVal sLabel As String, Optional ByVal sClosedImage As String = "closedfolder", Optional ByVal sOpenImage As String = "openfolder", Optional ByVal bSetSelected As Boolean = False) As TreeNode
        Dim treeNode As New TreeNode(sLabel)
        treeNode.ImageKey = sClosedImage
        treeNode.SelectedImageKey = sOpenImage
        tvNodes.Add(treeNode)
        treeNode.Tag = "\" & sLabel
        If bSetSelected Then
            treeNode.EnsureVisible()
            treeNode.Expand()
        End If
        If Not Me._selectedPath Is Nothing Then
            If treeNode.Tag.ToUpper = Me._selectedPath.ToUpper Then
                treeNode.EnsureVisible()
                treeNode.Expand()
                Me._selectedNode = treeNode
            End If
        End If

        Return treeNode
    End Function

    Private Sub tvMSDBFolderList_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvMSDBFolderList.AfterSelect
        ' The picked node's Tag path becomes SelectedPath, which is the value the caller reads
        ' after OK.
        Me._selectedPath = e.Node.Tag
        Me.cmdOK.Enabled = True

    End Sub
End Class
