' Shows a folder tree of snippet files and reports which snippet the user picks. LoadSnippets
' rebuilds the tree from the "SSIS Snippets" folder under SnippetPath and restores the last
' selection while doing so. Focus changes load the chosen snippet, show its details, raise
' OnSnippetChanged and record LastSelectedPath. A shared flag, m_bIgnoreSelection, keeps focus
' changes made while restoring a selection from being handled as user picks. ValidateSnippet
' checks the current snippet's script code against ScriptLanguage before the caller uses it.
Imports ZENMEFEN.Common
Imports ZENMEFEN.Common.WrapperGlobalDef
Imports ZENMEFEN.SSISCommon
Imports DevExpress.XtraTreeList.Nodes
Imports System.IO
Imports System.Collections.ObjectModel

Public Class SnippetBrowser
    Inherits DevExpress.XtraEditors.XtraUserControl

    ' Member constants for what's considered base folders
    Private Const SSIS_SNIPPETS As String = "SSIS Snippets"
    Private Const CONTROL_FLOW_SNIPPETS As String = "Control Flow Snippets"
    Private Const SCRIPT_SNIPPETS As String = "Script Snippets"
    Private Const PACKAGE_SNIPPETS As String = "Package Snippets"
    Private Const FAVORITE_SNIPPETS As String = "My Favorite Snippets"

    Private m_bIgnoreSelection As Boolean

    Public ParentWizard As ZENMEFEN.Common.IPackageWizard

    ''' <summary>
    ''' Errors while building the control are shown as a message instead of being thrown to the
    ''' designer or the host form.
    ''' </summary>
    Public Sub New()
        Try
            InitializeComponent()
            BIxPressUtil.SetupTreeList(tvExplorer, ControlsHelper.SmallImageList, True, True)
        Catch ex As Exception
            BIxPressUtil.ShowErrorMessage(ex.Message)
        End Try
    End Sub

#Region " Properties "
    Private m_sSnippetPath As String
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), System.ComponentModel.Browsable(False)> _
    Public Property SnippetPath() As String
        Get
            ' If the path was never set or was set to an empty string, the default is the
            ' SnippetRepository folder under the application path.
            If String.IsNullOrEmpty(m_sSnippetPath) Then
                Return Path.Combine(FileFodersHelper.AppPath(), "SnippetRepository")
            Else
                Return m_sSnippetPath
            End If
        End Get
        Set(ByVal value As String)
            m_sSnippetPath = value
        End Set
    End Property
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), System.ComponentModel.Browsable(False)> _
    Private m_sLastSelectedPath As String
    Public Property LastSelectedPath() As String
        Get
            Return m_sLastSelectedPath
        End Get
        Set(ByVal value As String)
            m_sLastSelectedPath = value
        End Set
    End Property
    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property SelectedSnippet() As Snippet
        Get
            ' Folder nodes hold a path string in Tag and the root holds nothing, so only nodes
            ' tagged with a Snippet return a value.
            If tvExplorer.Selection.Count > 0 AndAlso Not tvExplorer.Selection(0).Tag Is Nothing AndAlso TypeOf tvExplorer.Selection(0).Tag Is Snippet Then
                Dim oSnippet As Snippet = tvExplorer.Selection(0).Tag
                ' Physical snippets are loaded again each time this property is read, while other
                ' snippet types are returned as they are.
                If oSnippet.SnippetType = enumSnippetType.Physical Then
                    oSnippet.Load()
                End If
                Return oSnippet
            Else
                Return Nothing
            End If
        End Get
    End Property

    Private m_enuLang As enumLanguage
    Public Property ScriptLanguage() As enumLanguage
        Get
            Return m_enuLang
        End Get
        Set(ByVal value As enumLanguage)
            m_enuLang = value
        End Set
    End Property

    ''' <summary>
    ''' This is copied onto each Snippet when the tree is built, so changing it only affects nodes
    ''' created by a later LoadSnippets.
    ''' </summary>
    Public Version As enumSqlVersion

#End Region

    Public Sub LoadSnippets()
        ' The saved path is read before Clear, so that the matching node can be focused again once
        ' the tree is rebuilt.
        Dim sLast As String = Me.LastSelectedPath
        tvExplorer.Nodes.Clear()

        Dim parentNode As TreeListNode = BIxPressUtil.AddTreeListNode(tvExplorer, Nothing, SSIS_SNIPPETS, Nothing, ControlsHelper.FOLDER_KEY, ControlsHelper.FOLDER_OPEN_KEY)

        ' Snippet files get the control-flow image key, and the SSIS Snippets folder must exist
        ' under SnippetPath or GetDirectories throws to the caller.
        LoadTreeNodes(Path.Combine(Me.SnippetPath, SSIS_SNIPPETS), parentNode, CONTROL_FLOW_SNIPPETS, sLast)

    End Sub
    ''' <summary>
    ''' Returns False at the first script-code property that has code entries but none in
    ''' ScriptLanguage; a missing or empty code collection passes.
    ''' </summary>
    Public Function ValidateSnippet() As Boolean
        ' Validate the language of the snippet
        For Each oTask As SnippetTask In Me.SelectedSnippet.ScriptTasks
            For Each oProp As SnippetProperty In oTask.Properties
                ' Property names are compared in upper case, so the match ignores case as long as
                ' the constant itself is upper case.
                If oProp.Name.ToUpper = Constants.cVSTA_SCRIPT_CODE_PROPERTY Then
                    Dim colCodeElems As Collection(Of SnippetCode) = oProp.Value
                    If Not colCodeElems Is Nothing AndAlso colCodeElems.Count > 0 Then
                        Dim bFound As Boolean = False
                        For Each oNode As SnippetCode In colCodeElems
                            If oNode.Language = ScriptLanguage Then
                                bFound = True
                                Exit For
                            End If
                        Next
                        If Not bFound Then
                            BIxPressUtil.ShowErrorMessage("The selected Snippet contains script task(s) of a different langauge other than the one you selected. Please select a snippet with a compatible language. " & ScriptLanguage.ToString & " is the selected Script Language.")
                            Return False
                        End If

                    End If
                End If
            Next
        Next
        Return True
    End Function
#Region "Load Snippets"

    Public Sub PopulateMyFavorites( _
        ByVal oNode As DevExpress.XtraTreeList.Nodes.TreeListNode, _
        Optional ByVal sLastSelection As String = "")
    End Sub
    ''' <summary>
    ''' Builds the tree depth first: each subfolder's contents are added before this folder's own
    ''' snippet files.
    ''' </summary>
    Public Sub LoadTreeNodes(ByVal sPath As String, ByVal oParentNode As DevExpress.XtraTreeList.Nodes.TreeListNode, ByVal sIco As String, Optional ByVal sLastSelection As String = "")

        For Each sChildNode As String In IO.Directory.GetDirectories(sPath)
            ' Adding the snippet extension before stripping it keeps a dot in a folder name, so a
            ' folder named A.B shows as A.B instead of A.
            Dim oFolderNode As DevExpress.XtraTreeList.Nodes.TreeListNode = BIxPressUtil.AddTreeListNode(tvExplorer, oParentNode, IO.Path.GetFileNameWithoutExtension(sChildNode & Constants.cDOT_SNIPPET), sChildNode, ControlsHelper.FOLDER_KEY, ControlsHelper.FOLDER_OPEN_KEY)
            LoadTreeNodes(sChildNode, oFolderNode, sIco, sLastSelection)
        Next

        Dim fi() As String = IO.Directory.GetFiles(sPath, "*" & Constants.cDOT_SNIPPET)

        For Each sFileName As String In fi
            Dim oSnippet As New Snippet
            oSnippet.FilePath = sFileName
            oSnippet.Version = Version
            Dim oNode As DevExpress.XtraTreeList.Nodes.TreeListNode = BIxPressUtil.AddTreeListNode(tvExplorer, oParentNode, IO.Path.GetFileNameWithoutExtension(sFileName), sFileName, sIco, sIco)
            ' The file path passed above is replaced by a Snippet that has not been read yet;
            ' loading waits until the node gets focus or SelectedSnippet is read.
            oNode.Tag = oSnippet
            SelectNodeIfMatch(oNode, sFileName, sLastSelection)
        Next

        ' The folder is checked after its contents, so a saved folder path focuses that folder
        ' once its children are in place.
        SelectNodeIfMatch(oParentNode, sPath, sLastSelection)
    End Sub

    Public Sub SelectNodeIfMatch(ByVal oNode As DevExpress.XtraTreeList.Nodes.TreeListNode, ByVal s As String, ByVal sLastSelection As String)
        ' The match ignores case; for example, C:\Rep\X.snippet matches a saved c:\rep\x.SNIPPET.
        If Not String.IsNullOrEmpty(sLastSelection) AndAlso s.ToUpper = sLastSelection.ToUpper Then
            oNode.Expanded = True
            oNode.Visible = True
            ' This flag makes the focus handler skip this change, so no OnSnippetChanged is raised
            ' and LastSelectedPath stays the same; the details panel is filled directly instead.
            m_bIgnoreSelection = True
            Try
                oNode.TreeList.FocusedNode = oNode
                LoadSnippetInfo(Me.SelectedSnippet)
            Finally
                ' The flag is cleared even if loading fails, or every later user selection would
                ' be ignored.
                m_bIgnoreSelection = False
            End Try
        End If
    End Sub
#End Region

    Private Sub cmdBrowseFolder_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdBrowseFolder.Click
        Try
            Dim sPath As String
            sPath = FileFodersHelper.BrowseForFolder(Me.SnippetPath)

            ' An empty result, as from a cancelled dialog, leaves both the path and the tree
            ' unchanged.
            If Not String.IsNullOrEmpty(sPath) Then
                Me.SnippetPath = sPath
                LoadSnippets()
            End If
        Catch ex As Exception
            BIxPressUtil.ShowErrorMessage(ex.Message)
        End Try
    End Sub
    Private Sub cmdRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click
        Try
            LoadSnippets()
        Catch ex As Exception
            BIxPressUtil.ShowErrorMessage(ex.Message)
        End Try
    End Sub

    Public Event OnSnippetChanged(ByVal oSnippet As Snippet)
    Private Sub tvExplorer_FocusedNodeChanged(ByVal sender As Object, ByVal e As DevExpress.XtraTreeList.FocusedNodeChangedEventArgs) Handles tvExplorer.FocusedNodeChanged
        Try
            ' Focus changes made while restoring the last selection are ignored, and so is the
            ' loss of focus when the tree is cleared.
            If m_bIgnoreSelection OrElse e.Node Is Nothing Then Exit Sub
            ' The event is raised before LastSelectedPath is updated, so handlers still see the
            ' previous path.
            If Not e.Node.Tag Is Nothing AndAlso TypeOf e.Node.Tag Is Snippet Then
                Dim oSnippet As Snippet = e.Node.Tag
                If Not oSnippet.Loaded Then
                    oSnippet.Load()
                End If
                ' Show snippet information
                LoadSnippetInfo(oSnippet)

                RaiseEvent OnSnippetChanged(oSnippet)

                Me.LastSelectedPath = oSnippet.FilePath
            ElseIf Not e.Node.Tag Is Nothing Then
                Me.LastSelectedPath = e.Node.Tag.ToString
                LoadSnippetInfo(Nothing)
            End If
        Catch ex As Exception
            BIxPressUtil.ShowErrorMessage(ex.Message)
        End Try
    End Sub

    Private Sub LoadSnippetInfo(ByVal oSnippet As Snippet)
        Try
            ' A null snippet clears both labels.
            If Not oSnippet Is Nothing Then
                Me.lblDescription.Text = 17 & oSnippet.Author & 72 & oSnippet.CreatedOn & 18 & oSnippet.ModifiedOn & 10 & oSnippet.Version
            Else
                Me.lblDescription.Text = ""
            End If
            If oSnippet Is Nothing Then
                Me.lblLongMsg.Text = ""
            ElseIf Not String.IsNullOrEmpty(oSnippet.LongDescription) Then
                Me.lblLongMsg.Text = oSnippet.LongDescription
            Else
                Me.lblLongMsg.Text = oSnippet.Description
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Failures to open the documentation page are ignored.
    ''' </summary>
    Private Sub HyperLinkEdit1_OpenLink(ByVal sender As Object, ByVal e As DevExpress.XtraEditors.Controls.OpenLinkEventArgs) Handles HyperLinkEdit1.OpenLink
        Try
            System.Diagnostics.Process.Start("http://BIxPress.codeplex.com/documentation")
        Catch ex As Exception
        End Try
    End Sub
End Class
