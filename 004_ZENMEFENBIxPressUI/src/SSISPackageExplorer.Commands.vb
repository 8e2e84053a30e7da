' Runs the command side of the package explorer user control: toolbar buttons, context menu items,
' keyboard and mouse events on the tree view tv, and the remote-path inputs. Most click handlers
' wrap a private worker (CutPackages, CopyPackages, PastePackages, DeleteSelectedPackages,
' NewFolder) in a Try block that passes exception messages to ShowErrorMessage, and each worker
' re-checks its toolbar button's Enabled flag before acting. SetSSISToolBarButtonStatus works out
' those Enabled flags from the checked package nodes, the clipboard and the selected node, and
' RefreshContextMenu copies them to the menu, so both the menu and the workers depend on that
' method having run after the last selection change. Cut and copy fill the shared m_SSISClipboard
' with this control as source, and paste names this control as target and hands both to
' TransferPackages. While bLoading is set, the remote-path and location handlers return at once.
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports ZENMEFEN.Controls.ReportViewer
Imports System.IO
Imports ZENMEFEN.Common
Partial Public Class SSISPackageExplorer
    Inherits DevExpress.XtraEditors.XtraUserControl
    ''' <summary>
    ''' Set to True when Escape is pressed on the tree or the control; nothing here sets it back to
    ''' False.
    ''' </summary>
    Private bCancelLoading As Boolean
    ''' <summary>
    ''' When True, the remote-path check box, shared-folder, drive, file-system and location change
    ''' handlers return without reloading anything.
    ''' </summary>
    Private bLoading As Boolean


    ''' <summary>
    ''' Picks the tool assembly and class that match Version and creates the object through
    ''' reflection. Any Version other than SQL_V_90 or SQL_V_100 yields Nothing, so a caller must
    ''' check the result before using its members late-bound.
    ''' </summary>
    Private Function CreateSSISToolsInstance() As Object
        If Version = ZENMEFEN.Common.WrapperGlobalDef.enumSqlVersion.SQL_V_90 Then
            Return ZENMEFEN.Common.ReflectionHelper.GetAssemblyObjectInstance(SSIS90ToolAssemblyFullPath, SSIS90ToolAssemblyClass, False, False)
        ElseIf Version = ZENMEFEN.Common.WrapperGlobalDef.enumSqlVersion.SQL_V_100 Then
            Return ZENMEFEN.Common.ReflectionHelper.GetAssemblyObjectInstance(SSIS100ToolAssemblyFullPath, SSIS100ToolAssemblyClass, False, False)
        Else
            Return Nothing
        End If
    End Function
    ''' <summary>
    ''' Asks for confirmation and passes the given list to ProcessDeleteAll; any answer other than
    ''' Yes returns before anything is deleted. Unlike DeleteSelectedPackages it does not check the
    ''' Delete button state, recompute the toolbar or raise SettingsChanged.
    ''' </summary>
    Public Sub DeleteSelectedFilesFolder(ByVal arrSelectedPkgs As ArrayList)


        Const conCONFIRM_DELETE_PACKAGE As String = _
        "Do you really want to delete the selected package (s)?"

        Dim oSSISPackage As Object


        Dim response As DialogResult

        response = MessageBox.Show(conCONFIRM_DELETE_PACKAGE, _
            My.Resources.CaptionMessageBox, _
            MessageBoxButtons.YesNo, _
            MessageBoxIcon.Question)

        If response <> Windows.Forms.DialogResult.Yes Then Exit Sub

        ProcessDeleteAll(arrSelectedPkgs)

    End Sub

    ''' <summary>
    ''' Gets the last selected file path when selecting package from File System.
    ''' </summary>
    ''' <remarks>Not used in Selecting Package or Deployment Mode.</remarks>
    <Browsable(False)> _
    Public Property LastSelectedFilePath() As String
        Get
            ' Delegates to ctConnection; this control keeps no copy of the path.
            Return ctConnection.RecentFileSystemPath
        End Get
        Set(ByVal Value As String)
            ctConnection.RecentFileSystemPath = Value
        End Set
    End Property



    ''' <summary>
    ''' Gets the last selected path when selecting package from SQL Server DB.
    ''' </summary>
    ''' <remarks> Not used in Selecting Package or Deployment Mode.</remarks>
    Public Property LastSelectedSSISPath() As String
        Get
            ' Delegates to ctConnection in the same way as LastSelectedFilePath, but for the MSDB
            ' path.
            Return ctConnection.RecentMSDBPath
        End Get
        Set(ByVal Value As String)
            ctConnection.RecentMSDBPath = Value
        End Set
    End Property
    ''' <summary>
    ''' Public wrapper that only assigns PackageLocation, so any side effects come from that
    ''' property's setter.
    ''' </summary>
    Public Sub SetPackageLocation(ByVal iPkgLocation As ZENMEFEN.Common.WrapperGlobalDef.enumConnectionLocationType)
        Me.PackageLocation = iPkgLocation
    End Sub

    ''' <summary>
    ''' Checks every tree item through ControlsHelper. No Handles clause attaches this handler or
    ''' the Unselect All handler below.
    ''' </summary>
    Private Sub cmdToolsSSISSelectAll_Click(ByVal sender As Object, ByVal e As EventArgs)
        Try
            ControlsHelper.SetTreeViewItemChecked(tv, Nothing, True)
        Catch ex As Exception
            ShowErrorMessage(ex.Message)
        End Try
    End Sub

    Private Sub cmdToolsSSISUnselectAll_Click(ByVal sender As Object, ByVal e As EventArgs)
        Try
            ControlsHelper.SetTreeViewItemChecked(tv, Nothing, False)
        Catch ex As Exception
            ShowErrorMessage(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Passes no node, so OnReload_SSIS rescans the folder that holds the currently selected node.
    ''' </summary>
    Private Sub cmdToolsSSISReload_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdToolsSSISReload.Click
        Try
            OnReload_SSIS(True, Nothing)
        Catch ex As Exception
            ShowErrorMessage(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Recomputes the toolbar when the tree loses focus, so the buttons match the checks and
    ''' selection left in the tree.
    ''' </summary>
    Private Sub tv_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles tv.LostFocus
        SetSSISToolBarButtonStatus()
    End Sub
    ''' <summary>
    ''' Copy, Cut and Delete need at least one checked package node, and Paste needs a non-empty
    ''' clipboard and a selected node. The folder buttons need the selected node to resolve to a
    ''' folder and to carry a non-empty Tag, and on the file system only child folders are allowed.
    ''' Example: two checked packages, an empty clipboard, a FileSystem location and a tagged folder
    ''' selected give Copy, Cut and Delete on, Paste off, Add Child on and Add Sibling off.
    ''' </summary>
    Private Sub SetSSISToolBarButtonStatus()
        Dim SelectedNodes As ArrayList
        SelectedNodes = SelectedPackageNodes
        ' Updates lblTotalPkgs as a side effect before the button states are set.
        GetTotalSelectedPackages()
        If SelectedNodes.Count > 0 Then
            cmdToolsSSISCopy.Enabled = True
            cmdToolsSSISCut.Enabled = True
            cmdToolsSSISDelete.Enabled = True
        Else
            cmdToolsSSISCopy.Enabled = False
            cmdToolsSSISCut.Enabled = False
            cmdToolsSSISDelete.Enabled = False
        End If

        ' Not (A OrElse B) means Paste is enabled only when the clipboard holds something and a
        ' node is selected.
        cmdToolsSSISPaste.Enabled = Not (m_SSISClipboard.IsEmpty OrElse tv.SelectedNode Is Nothing)

        If Not GetFolderNode(tv.SelectedNode) Is Nothing Then
            ' This tests the selected node's own Tag, not the Tag of the folder node that
            ' GetFolderNode returned.
            If String.IsNullOrEmpty(tv.SelectedNode.Tag) Then
                cmdToolsSSISAddFolderChild.Enabled = False
                cmdToolsSSISAddFolderSibling.Enabled = False
            Else
                cmdToolsSSISAddFolderChild.Enabled = True
                If PackageLocation = WrapperGlobalDef.enumConnectionLocationType.FileSystem Then
                    cmdToolsSSISAddFolderSibling.Enabled = False
                Else
                    cmdToolsSSISAddFolderSibling.Enabled = True
                End If
            End If
        Else
            cmdToolsSSISAddFolderChild.Enabled = False
            cmdToolsSSISAddFolderSibling.Enabled = False
        End If
        If Me.PackageLocation = WrapperGlobalDef.enumConnectionLocationType.SQLSERVER Then
            ' On SQL Server an empty server name disables Reload; the other locations can always
            ' reload.
            cmdToolsSSISReload.Enabled = Not (ctConnection.Server = "")

        Else
            cmdToolsSSISReload.Enabled = True

        End If

        cmdToolsSSISOpenExplorer.Enabled = IsRightClickOpenExplorer()

    End Sub
    Public Sub RefreshContextMenu()
        ' The context menu copies the toolbar's Enabled states, so it is only as current as the
        ' last SetSSISToolBarButtonStatus call. Open Explorer is the exception and is recomputed
        ' here.
        mnuAddFolderSibling.Enabled = cmdToolsSSISAddFolderSibling.Enabled
        mnuAddUnder.Enabled = cmdToolsSSISAddFolderChild.Enabled
        mnuCopy.Enabled = cmdToolsSSISCopy.Enabled
        mnuPaste.Enabled = cmdToolsSSISPaste.Enabled
        mnuCut.Enabled = cmdToolsSSISCut.Enabled
        mnuDelete.Enabled = cmdToolsSSISDelete.Enabled
        mnuReload.Enabled = cmdToolsSSISReload.Enabled
        mnuOpenExplorer.Enabled = IsRightClickOpenExplorer()
    End Sub
    ''' <summary>
    ''' True only for a file-system location with a selected node, so SQL Server locations never
    ''' offer Open Explorer.
    ''' </summary>
    Private Function IsRightClickOpenExplorer() As Boolean
        If PackageLocation = WrapperGlobalDef.enumConnectionLocationType.FileSystem AndAlso tv.SelectedNode IsNot Nothing Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' The Cut, Copy, Paste, Delete and Add Folder toolbar handlers share this shape: call the
    ''' worker and show any exception's message.
    ''' </summary>
    Private Sub cmdToolsSSISCut_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdToolsSSISCut.Click
        Try
            CutPackages()
        Catch ex As Exception
            ShowErrorMessage(ex.Message)
        End Try
    End Sub

    Private Sub cmdToolsSSISCopy_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdToolsSSISCopy.Click
        Try
            CopyPackages()
        Catch ex As Exception
            ShowErrorMessage(ex.Message)
        End Try
    End Sub

    Private Sub cmdToolsSSISPaste_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdToolsSSISPaste.Click
        Try
            PastePackages()
        Catch ex As Exception
            ShowErrorMessage(ex.Message)
        Finally
        End Try
    End Sub

    Private Sub cmdToolsSSISDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdToolsSSISDelete.Click
        Try
            DeleteSelectedPackages()
        Catch ex As Exception
            ShowErrorMessage(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' True asks for a child of the selected folder; the sibling handler below passes False.
    ''' </summary>
    Private Sub cmdToolsSSISAddFolderChild_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdToolsSSISAddFolderChild.Click
        Try
            NewFolder(True)
        Catch ex As Exception
            ShowErrorMessage(ex.Message)
        End Try
    End Sub

    Private Sub cmdToolsSSISAddFolderSibling_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdToolsSSISAddFolderSibling.Click
        Try
            NewFolder(False)
        Catch ex As Exception
            ShowErrorMessage(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Checks the typed label before the tree commits it.
    ''' </summary>
    Private Sub tv_AfterLabelEdit(ByVal sender As Object, ByVal e As NodeLabelEditEventArgs) Handles tv.AfterLabelEdit
        ValidateNodeLabel(Me, e)
    End Sub

    ''' <summary>
    ''' An empty tree is left alone; otherwise node fonts are reset before the toolbar is
    ''' recomputed.
    ''' </summary>
    Private Sub RefreshTreeStatus()
        If tv.Nodes.Count > 0 Then
            ResetFonts(Nothing)
            SetSSISToolBarButtonStatus()
        End If
    End Sub

    ''' <summary>
    ''' iCount is not read; the toolbar is recomputed only if the load produced at least one root
    ''' node.
    ''' </summary>
    Private Sub OnTreeNodesLoaded(ByVal iCount As Integer)
        If tv.Nodes.Count > 0 Then SetSSISToolBarButtonStatus()
    End Sub

    ''' <summary>
    ''' e.Label is Nothing when the user cancels the edit without changing the text, and then
    ''' nothing happens. A non-empty label without any of \ / &lt; &gt; : " * ? | is accepted and
    ''' label editing is switched off on the explorer. An empty or illegal label cancels the edit
    ''' and reopens the editor on the same node. Example: "Sales:Q1" contains ':' and is rejected.
    ''' </summary>
    Private Sub ValidateNodeLabel(ByVal oExplorer As SSISPackageExplorer, ByVal e As NodeLabelEditEventArgs)
        If e.Label IsNot Nothing Then
            If e.Label.Length > 0 Then
                If e.Label.IndexOfAny(New Char() {"\"c, "/"c, "<"c, ">"c, ":"c, """"c, "*"c, "?"c, "|"c}) = -1 Then
                    e.Node.EndEdit(False)
                Else
                    e.CancelEdit = True
                    ShowErrorMessage("", False, "", Nothing)
                    e.Node.BeginEdit()
                    Return
                End If
            Else
                e.CancelEdit = True
                ShowErrorMessage("", False, "", Nothing)
                e.Node.BeginEdit()
                Return
            End If
            ' Reached only for an accepted label, because both rejection paths return before this
            ' line.
            oExplorer.LabelEdit = False
        End If
    End Sub

    ''' <summary>
    ''' The Enabled check makes menu calls follow the same rule as the toolbar: at least one checked
    ''' package. After the deletion the toolbar is recomputed and SettingsChanged is raised with an
    ''' empty string.
    ''' </summary>
    Private Sub DeleteSelectedPackages()
        Try
            If cmdToolsSSISDelete.Enabled = False Then Exit Sub
            Dim SelectedNodes As ArrayList
            SelectedNodes = SelectedPackageNodes
            ProcessDeleteAll(SelectedNodes)
            SetSSISToolBarButtonStatus()
            RaiseEvent SettingsChanged("")
        Catch ex As Exception
            ShowErrorMessage(ex.Message)
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Registers this control as the clipboard source, clears earlier entries and adds each checked
    ''' node with the current connection info, painting it red on light gray to mark it as cut.
    ''' </summary>
    Private Sub CutPackages()
        If cmdToolsSSISCut.Enabled = False Then Exit Sub
        Dim SelectedNodes As ArrayList
        SelectedNodes = SelectedPackageNodes
        SSISClipboard.SourceObject = Me
        ResetFonts(Nothing)
        ' With nothing checked but a node selected, the selected node alone is cut.
        If Not SelectedNode Is Nothing AndAlso SelectedNodes.Count <= 0 Then SelectedNodes.Add(SelectedNode)
        m_SSISClipboard.Clear()
        For Each oNode As TreeNode In SelectedNodes
            m_SSISClipboard.AddObjectToCutList(oNode, GetConnectionInfo())
            oNode.ForeColor = Color.Red
            oNode.BackColor = Color.LightGray
        Next
    End Sub

    ''' <summary>
    ''' Same flow as CutPackages, but records copy entries, stores the connection info as
    ''' SourceConnectionInfo and paints the nodes blue. With nothing checked, the selected node is
    ''' added in their place.
    ''' </summary>
    Private Sub CopyPackages()
        If cmdToolsSSISCopy.Enabled = False Then Exit Sub
        Dim SelectedNodes As ArrayList
        SelectedNodes = SelectedPackageNodes
        SSISClipboard.SourceObject = Me
        ResetFonts(Nothing)
        If SelectedNodes.Count <= 0 Then SelectedNodes.Add(SelectedNode)
        m_SSISClipboard.Clear()
        ' One ConnectionInfo is shared by the clipboard and every copy entry, whereas CutPackages
        ' fetches a fresh one for each node.
        Dim oConnInfo As ConnectionInfo = GetConnectionInfo()
        m_SSISClipboard.SourceConnectionInfo = oConnInfo
        For Each oNode As TreeNode In SelectedNodes
            m_SSISClipboard.AddObjectToCopyList(oNode, oConnInfo)
            oNode.ForeColor = Color.Blue
            oNode.BackColor = Color.LightGray
        Next
    End Sub

    ''' <summary>
    ''' Starts a process on the folder node's Tag, which holds a path, as the comparison of root
    ''' Tags with RemotePath below shows. The menu offers this only for file-system locations.
    ''' </summary>
    Private Sub OpenInExplorer()
        If tv.SelectedNode IsNot Nothing Then

            Dim oFolderNode As TreeNode = GetFolderNode(tv.SelectedNode)
            Process.Start(oFolderNode.Tag)
        End If
    End Sub

    ''' <summary>
    ''' This control becomes the target. The clipboard's LastAction carries the last cut or copy to
    ''' TransferPackages, along with the transfer buttons, progress indicator, tools instance and
    ''' deploy settings it drives. DeployComplete is raised once TransferPackages returns.
    ''' </summary>
    Private Sub PastePackages()
        If cmdToolsSSISPaste.Enabled = False Then Exit Sub
        Dim oTargetNode As TreeNode = GetFolderNode(SelectedNode)
        SSISClipboard.TargetObject = Me
        m_SSISClipboard.TargetConnectionInfo = GetConnectionInfo()
        TransferPackages(SSISClipboard.SourceObject, SSISClipboard.TargetObject, m_SSISClipboard.LastAction, LeftToRightButton, RightToLeftButton, StopButton, Me.ProgressIndicator, m_SSISToolsInstance, ShowLogAfterTransfer, SSISClipboard, DeployConfigSettings, Version)
        RaiseEvent DeployComplete()
    End Sub

    ''' <summary>
    ''' Sets Version to SQL_V_90, takes the folder to scan from oNode when one is given and from the
    ''' selected node otherwise, builds a late-bound tools instance with the remote server settings
    ''' and calls ScanSSISPackage with it. Exceptions from the scan are caught and not shown to the
    ''' user.
    ''' </summary>
    Public Sub OnReload_SSIS(Optional ByVal bReload As Boolean = False, _
    Optional ByVal oNode As TreeNode = Nothing)


        Dim oFolderNode As TreeNode
        Version = ZENMEFEN.Common.WrapperGlobalDef.enumSqlVersion.SQL_V_90
        oFolderNode = GetFolderNode(SelectedNode)
        If Not oNode Is Nothing Then
            oFolderNode = GetFolderNode(oNode)
        End If


        Dim oTargetSSISToolsInstance As Object
        Dim oTargetConnInfo As ConnectionInfo = GetConnectionInfo()
        Dim bTargetSSISServerRemote As Boolean = UseRemotePath
        ' With UseRemotePath set, the server text is server\share. For example, RemoteServer
        ' "srv01" and RemoteSharedFolder "pkgs" give "srv01\pkgs"; otherwise it is an empty
        ' string.
        Dim sTargetSSISServer As String = _
               IIf(UseRemotePath _
               , RemoteServer & "\" & (RemoteSharedFolder), "")
        Dim iTargetSSISServerAuthType As Integer = UseWinAuth
        Dim sTargetSSISServerUserName As String = UserName
        Dim sTargetSSISServerPassword As String = Password
        If Version = WrapperGlobalDef.enumSqlVersion.SQL_V_90 Then
            oTargetSSISToolsInstance = ZENMEFEN.Common.ReflectionHelper.GetAssemblyObjectInstance(SSIS90ToolAssemblyFullPath, SSIS90ToolAssemblyClass)
        Else
            oTargetSSISToolsInstance = ZENMEFEN.Common.ReflectionHelper.GetAssemblyObjectInstance(SSIS100ToolAssemblyFullPath, SSIS100ToolAssemblyClass)
        End If
        ' These assignments are late-bound on Object, so a missing member fails only at run time,
        ' and that failure happens outside the Try block.
        oTargetSSISToolsInstance.UseRemoteServer = bTargetSSISServerRemote
        oTargetSSISToolsInstance.RemoteSSISServerName = sTargetSSISServer
        oTargetSSISToolsInstance.RemoteSSISServerAuthType = iTargetSSISServerAuthType
        oTargetSSISToolsInstance.RemoteSSISUserName = sTargetSSISServerUserName
        oTargetSSISToolsInstance.RemoteSSISPassword = sTargetSSISServerPassword
        oTargetSSISToolsInstance.FolderNode = Nothing
        Try
            ScanSSISPackage(oFolderNode, PackageLocation, ctConnection.GetConnection(), Version, RemotePath, Me, True, oTargetSSISToolsInstance)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Maps the option text to an enum; any text other than the two known option strings falls back
    ''' to SKIP_IF_EXIST.
    ''' </summary>
    Public Function GetOverwriteOption(ByVal sOption As String) As WrapperGlobalDef.enumOverwriteOption
        Select Case sOption
            Case WrapperGlobalDef.OverwriteSomeOption
                Return WrapperGlobalDef.enumOverwriteOption.PROMPT_IF_EXIST
            Case WrapperGlobalDef.OverwriteAllOption
                Return WrapperGlobalDef.enumOverwriteOption.ALWAYS_OVERWRITE
            Case Else
                Return WrapperGlobalDef.enumOverwriteOption.SKIP_IF_EXIST
        End Select
    End Function

    ''' <summary>
    ''' Shows the name dialog modally, and cancelling beeps and returns. On the file system
    ''' AddFolderFS receives only the selected node and not bChild, which matches the toolbar: only
    ''' Add Child is enabled there.
    ''' </summary>
    Private Sub NewFolder(ByVal bChild As Boolean)
        Dim frmAdd As New frmNewFolder
        Dim sNewName As String

        frmAdd.ShowDialog()
        If frmAdd.IsCancelled = False Then
            sNewName = frmAdd.txtName.Text
        Else
            My.Computer.Audio.PlaySystemSound(System.Media.SystemSounds.Beep)
            Exit Sub
        End If
        If PackageLocation = WrapperGlobalDef.enumConnectionLocationType.FileSystem Then
            AddFolderFS(SelectedNode, sNewName)
        Else
            AddFolderSQL(SelectedNode, sNewName, bChild)
        End If
    End Sub


    ''' <summary>
    ''' This function is used to Return the current Computer Name
    ''' (Machine Name) if the strInput is (local)
    ''' </summary>
    Private Function ConvertToMachineName(ByVal strInput As String) As String

        ' Only the input is upper-cased, so a match needs the three constants to be upper-case.
        ' Or, unlike OrElse, evaluates all three comparisons, and any match returns the local
        ' computer name.
        If strInput.ToUpper = winLOCAL Or _
            strInput.ToUpper = LOCAL_MACHINE Or _
            strInput.ToUpper = MACHINE_NAME Then
            Return My.Computer.Name
        Else
            Return strInput
        End If
    End Function

    ''' <summary>
    ''' When package nodes are checked, the label shows their total from GetTotalPackageNode;
    ''' otherwise it shows the size of SelectedPackages. The Integer reaches Text through implicit
    ''' conversion.
    ''' </summary>
    Private Sub GetTotalSelectedPackages()
        If Not SelectedPackageNodes Is Nothing AndAlso SelectedPackageNodes.Count > 0 Then
            lblTotalPkgs.Text = GetTotalPackageNode(SelectedPackageNodes)
        Else
            lblTotalPkgs.Text = SelectedPackages.Count
        End If
    End Sub

    ''' <summary>
    ''' Hidden from the designer so the tree's edit state is not serialized. ValidateNodeLabel turns
    ''' it off after an accepted rename.
    ''' </summary>
    <DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> <Browsable(False)> _
    Public Property LabelEdit() As Boolean
        Get
            Return tv.LabelEdit
        End Get
        Set(ByVal Value As Boolean)
            tv.LabelEdit = Value
        End Set
    End Property

    ''' <summary>
    ''' Worker methods use this property and tv.SelectedNode interchangeably; both refer to the same
    ''' node.
    ''' </summary>
    <Browsable(False), _
    DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property SelectedNode() As TreeNode
        Get
            Return tv.SelectedNode
        End Get
        Set(ByVal value As TreeNode)
            tv.SelectedNode = value
        End Set
    End Property

    Public ReadOnly Property Nodes() As TreeNodeCollection
        Get
            Return tv.Nodes
        End Get
    End Property

    ''' <summary>
    ''' When IsRemotePath(True) reports False, the tree is reloaded with Reload(Nothing). Otherwise
    ''' the parameterless chkUseRemotePath_CheckedChanged overload does the remote reload.
    ''' </summary>
    Private Sub chkUseRemotePath_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkUseRemotePath.CheckedChanged
        Try
            If bLoading Then Exit Sub
            If Not IsRemotePath(True) Then
                Reload(Nothing)
            Else
                chkUseRemotePath_CheckedChanged()
            End If
        Catch ex As Exception
            ShowErrorMessage(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Unmaps the drives held by m_oNetworkDrives and disposes the package manager through
    ''' IDisposable. Exceptions are swallowed so disposal never throws from here.
    ''' </summary>
    Private Sub SSISPackageExplorer_Disposed(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Disposed
        Try
            m_oNetworkDrives.UnMapAll()
            If PackageManagerInstance IsNot Nothing Then CType(PackageManagerInstance, IDisposable).Dispose()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Handles Escape from both the tree and the control. DoEvents pumps pending messages so the
    ''' cleared loading label is painted at once.
    ''' </summary>
    Private Sub SSISPackageExplorer_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles tv.KeyDown, Me.KeyDown
        Try
            If e.KeyCode = Keys.Escape Then
                bCancelLoading = True
                lblLoadingMsg.Text = ""
                System.Windows.Forms.Application.DoEvents()
            End If
        Catch ex As Exception
            ShowErrorMessage(ex.Message)
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' The implicit return value stays False unless both checks pass: a server name is present (or
    ''' shared-folder mode is on) and RemotePath is non-empty. An exception also leaves the result
    ''' False.
    ''' </summary>
    Private Function IsRemotePathValid(ByVal bShowMessage As Boolean) As Boolean
        Try
            If Not UseSharedFolderAsRemotePath AndAlso String.IsNullOrEmpty(RemoteServer) Then
                If bShowMessage Then ShowErrorMessage("")
                Exit Function
            End If
            If String.IsNullOrEmpty(RemotePath) Then
                If bShowMessage Then ShowErrorMessage("")
                Exit Function
            End If
            IsRemotePathValid = True
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Acts only in shared-folder mode. It skips the reload when the first root's Tag already
    ''' equals RemotePath, ignoring case, so validating an unchanged path does not rescan.
    ''' </summary>
    Private Sub txtSharedFolder_Validated(ByVal sender As Object, ByVal e As EventArgs) Handles txtSharedFolder.Validated
        Try
            If bLoading Then Exit Sub
            If UseSharedFolderAsRemotePath Then
                If tv.Nodes.Count > 0 AndAlso tv.Nodes(0).Tag.ToString.ToLower = RemotePath.ToLower Then Exit Sub
                chkUseRemotePath_CheckedChanged()
            End If
        Catch ex As Exception
            ShowErrorMessage(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Matches the shared-folder handler but for drive mode, so it acts only when
    ''' UseSharedFolderAsRemotePath is False.
    ''' </summary>
    Private Sub cmbRemoteDrive_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbRemoteDrive.SelectedIndexChanged
        Try
            If bLoading Then Exit Sub
            If Not UseSharedFolderAsRemotePath Then
                If tv.Nodes.Count > 0 AndAlso tv.Nodes(0).Tag.ToString.ToLower = RemotePath.ToLower Then Exit Sub
                chkUseRemotePath_CheckedChanged()
            End If
        Catch ex As Exception
            ShowErrorMessage(ex.Message)
        End Try
    End Sub

    Private Sub rgRemoteFileSystem_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rgRemoteFileSystem.SelectedIndexChanged
        If bLoading Then Exit Sub
    End Sub

    ''' <summary>
    ''' Reads the location from ctPkgLocation.LocationType rather than from NewLocation and applies
    ''' it through Accessors.SetPackageLocation.
    ''' </summary>
    Private Sub ctPkgLocation_OnBIObjectLocationChanged(ByVal NewLocation As ZENMEFEN.Common.WrapperGlobalDef.enumConnectionLocationType) Handles ctPkgLocation.OnBIObjectLocationChanged
        If bLoading Then Exit Sub
        Accessors.SetPackageLocation(Me, ctPkgLocation.LocationType)
    End Sub

    ''' <summary>
    ''' Makes one of the SQL connection control and the file-system panel visible and hides the
    ''' other. Any other location leaves both as they were.
    ''' </summary>
    Private Sub ShowLocationPanels(ByVal iLocation As ZENMEFEN.Common.WrapperGlobalDef.enumConnectionLocationType)
        If iLocation = WrapperGlobalDef.enumConnectionLocationType.SQLSERVER Then
            ctConnection.Visible = True
            pnlFileSys.Visible = False
        ElseIf iLocation = WrapperGlobalDef.enumConnectionLocationType.FileSystem Then
            pnlFileSys.Visible = True
            ctConnection.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' A right click selects the node under the pointer before the context menu reads the
    ''' selection, so menu actions apply to the clicked node. Over empty space GetNodeAt returns
    ''' Nothing, and that clears the selection.
    ''' </summary>
    Private Sub tv_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tv.MouseUp
        Dim objMouse As MouseButtons = MouseButtons.None
        Try

            If e.Button = MouseButtons.Right Then
                Dim pt As Point = New Point(e.X, e.Y)
                Dim selectedNode As TreeNode = tv.GetNodeAt(pt)
                If tv.SelectedNode IsNot selectedNode Then
                    tv.SelectedNode = selectedNode
                End If
                Refresh()
                System.Windows.Forms.Application.DoEvents()

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the toolbar states to the menu each time it opens; errors are ignored so the menu
    ''' still opens.
    ''' </summary>
    Private Sub ContextMenuStrip1_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
        Try
            RefreshContextMenu()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' One handler for every menu item, dispatched on the sender's Name. Menu Reload passes the
    ''' selected node, while toolbar Reload passes Nothing. Both scan the same folder, because
    ''' OnReload_SSIS falls back to the selected node.
    ''' </summary>
    Private Sub mnuSSIS_Click(ByVal sender As Object, ByVal e As EventArgs) _
    Handles mnuAddFolderSibling.Click, _
            mnuAddUnder.Click, _
            mnuCopy.Click, mnuPaste.Click, _
            mnuCut.Click, mnuReload.Click, _
            mnuDelete.Click, mnuOpenExplorer.Click, mnuViewSelectedPackages.Click


        Try
            Select Case CType(sender, ToolStripItem).Name
                Case mnuAddFolderSibling.Name
                    NewFolder(False)
                Case mnuAddUnder.Name
                    NewFolder(True)
                Case mnuCopy.Name
                    CopyPackages()
                Case mnuCut.Name
                    CutPackages()
                Case mnuDelete.Name
                    DeleteSelectedPackages()
                Case mnuPaste.Name
                    PastePackages()
                Case mnuReload.Name
                    OnReload_SSIS(True, tv.SelectedNode)
                Case mnuOpenExplorer.Name
                    OpenInExplorer()
                Case mnuViewSelectedPackages.Name
                    ViewPackages()
            End Select
        Catch ex As Exception
            ShowErrorMessage(ex.Message)
        End Try

    End Sub
    Private Sub cmdToolViewPackages_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdToolViewPackages.Click
        Try
            ViewPackages()
        Catch ex As Exception
            ShowErrorMessage(ex.Message)
        End Try
    End Sub
    Private Sub cmdToolRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdToolRemove.Click
        Try
            RemoveSelectedPackages(False)
        Catch ex As Exception
            ShowErrorMessage(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Unlike the other toolbar handlers, this one and the two sort handlers discard exceptions
    ''' without a message.
    ''' </summary>
    Private Sub cmdToolRemoveAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdToolRemoveAll.Click
        Try
            RemoveSelectedPackages(True)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmdToolSortAsc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdToolSortAsc.Click
        Try
            SortSelectedPackages()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmdToolSortDesc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdToolSortDesc.Click
        Try
            SortDescending()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Sets the list's sort order directly, while ascending sort goes through SortSelectedPackages.
    ''' </summary>
    Private Sub SortDescending()
        lstSelectedPackagesList.SortOrder = SortOrder.Descending
    End Sub

    ''' <summary>
    ''' Collects each list item's text in the list's current order. It passes the names and Version
    ''' to the helper, with a temp folder name made from a shared prefix and this control's
    ''' upper-cased Name, so controls with different names pass different folder names.
    ''' </summary>
    Private Sub ViewPackages()
        Dim oPackageNames As New ArrayList
        For Each oItem As Object In lstSelectedPackagesList.Items
            oPackageNames.Add(oItem.ToString)
        Next
        ZENMEFEN.Common.FileFodersHelper.ViewPackagesInVisualStudio(oPackageNames, Version, "", WrapperGlobalDef.conSSISSelectedPackagesTempFolderName & Me.Name.ToUpper, True, True, Nothing)

    End Sub

End Class
