' Shared Windows Forms helpers for tree views, checked lists, combo boxes, link labels and
' drag-and-drop into text boxes, kept as module members so any form can call them without an
' instance. The tree helpers recurse over TreeNodeCollection objects to gather or set checked
' states, to dump a tree as indented text, and to build nodes from LogEntry objects, whose icon
' type GetIconName maps to an image key. Two module fields are created lazily on first read and
' then shared: the 16x16 image list and the loading form. The drag region turns a screen point
' into a character index and widens it to a span between guillemets. DragOverTextBox highlights
' that span, and DragDropOnTextBox replaces the same span, because both use CharIndexFromPoint.
Imports System.Windows.Forms
Imports System.Drawing

Partial Public Module ControlsHelper

    ''' <summary>
    ''' Image keys of the explorer trees (004). The folder keys are the ones IsFolderOrDriveNode
    ''' knows, the package key the one IsPackageNode knows.
    ''' </summary>
    Public Const FOLDER_KEY As String = UIStrings.FolderImageKey
    Public Const FOLDER_OPEN_KEY As String = UIStrings.FolderOpenImageKey
    ''' <summary>
    ''' The check-state keys are literal strings, unlike the folder keys, which take their values
    ''' from UIStrings.
    ''' </summary>
    Public Const CONST_CHECKED_IMAGE_KEY As String = "checked"
    Public Const CONST_UNCHECKED_IMAGE_KEY As String = "unchecked"

    ''' <summary>
    ''' FolderClosed and FolderOpen hold the same values as FOLDER_KEY and FOLDER_OPEN_KEY, so
    ''' either spelling matches the same image.
    ''' </summary>
    Public NotInheritable Class ImageKey
        Public Const FolderClosed As String = UIStrings.FolderImageKey
        Public Const FolderOpen As String = UIStrings.FolderOpenImageKey
        Public Const DtsxFile As String = UIStrings.PackSimpleIconKey
        Public Const ExcelFile As String = "excelfile"
        Public Const IspacFile As String = "ispacfile"
    End Class

    ''' <summary>
    ''' The regular font of tree nodes, e.g. to undo a bold highlight.
    ''' </summary>
    Public ReadOnly Property StandardFont() As Font
        Get
            ' Nothing is cached in the module; each read goes to SystemFonts.
            Return SystemFonts.DefaultFont
        End Get
    End Property

    ''' <summary>
    ''' Two 32-bit integers in declaration order, the layout of a Win32 POINT.
    ''' </summary>
    Public Structure POINTAPI
        Public X As Int32
        Public Y As Int32
    End Structure

    ' Gets the text from the selected dialog control, and if its a directory, preload it to the dialog
    ' when displayed, otherwise, leave it as is.  After the user makes his selection, set the text in the control
    ' in the same manner.  Returns BLANK if the user cancels the action.
    Public Function ShowFolderBrowse(ByVal fb As FolderBrowserDialog, ByVal txt As Control) As String
        ' The path is preloaded only when the control's text names an existing directory.
        ' Otherwise the dialog keeps whatever SelectedPath the passed instance already had.
        Try
            If Not String.IsNullOrEmpty(txt.Text) Then
                If IO.Directory.Exists(txt.Text) Then
                    fb.SelectedPath = txt.Text
                End If
            End If
            ' On OK, both the control's text and the return value take the chosen path. A cancel
            ' and an exception both give an empty string, so a caller sees the same result for
            ' either.
            If fb.ShowDialog() = Windows.Forms.DialogResult.OK Then
                txt.Text = fb.SelectedPath
                Return fb.SelectedPath
            Else
                Return ""
            End If
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Walks the tree depth-first, parents before children, and collects nodes whose Checked equals
    ''' bCheck, so False collects the unchecked ones. With bReturnTagList, each node's Tag is added
    ''' instead, including Nothing tags. Example: root A checked, with child B checked and child C
    ''' unchecked, gives [A, B].
    ''' </summary>
    Public Function GetTreeViewItems(ByVal tv As TreeView, ByVal oParentNodes As TreeNodeCollection, Optional ByVal bCheck As Boolean = True, Optional ByVal bReturnTagList As Boolean = False) As ArrayList
        Dim checkedItems As New ArrayList
        If oParentNodes Is Nothing Then
            ' Only the first call uses tv; the recursive calls pass child collections, which are
            ' never Nothing.
            oParentNodes = tv.Nodes
        End If
        For Each nd As TreeNode In oParentNodes
            'If any node is checked in the specified parent node then add it to the checkeditems list
            If nd.Checked = bCheck Then
                If bReturnTagList Then
                    checkedItems.Add(nd.Tag)
                Else
                    checkedItems.Add(nd)
                End If
            End If
            'Call this function again for the child nodes of the node
            checkedItems.AddRange(GetTreeViewItems(tv, nd.Nodes, bCheck, bReturnTagList))
        Next
        Return checkedItems
    End Function

    ''' <summary>
    ''' Pumps the message queue so long loops keep the UI painting; other event handlers may run
    ''' during this call.
    ''' </summary>
    Public Sub DoEvents()
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Sets each node under oParentNodes to bCheck, depth-first. Unlike the other overload, a
    ''' Nothing collection returns at once instead of falling back to tv.Nodes. oNodeSelected is
    ''' passed down but not read.
    ''' </summary>
    Public Sub SetTreeViewItemChecked(ByVal tv As TreeView, ByVal bCheck As Boolean, ByVal oNodeSelected As TreeNode, ByVal oParentNodes As TreeNodeCollection, Optional ByRef bCancelOperation As Boolean = False)
        If oParentNodes Is Nothing Then
            Exit Sub
        End If

        ' Any exception is swallowed, leaving the nodes set so far in their new state.
        Try
            For Each nd As TreeNode In oParentNodes
                ' bCancelOperation is passed by reference to every level, so once it is True each
                ' loop still running stops before its next node.
                If (bCancelOperation) Then Exit For
                nd.Checked = bCheck
                Call SetTreeViewItemChecked(tv, bCheck, oNodeSelected, nd.Nodes, bCancelOperation)
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Nothing here means the whole tree. There is no cancel flag or exception handling, so an
    ''' exception raised by a check event reaches the caller.
    ''' </summary>
    Public Sub SetTreeViewItemChecked(ByVal tv As TreeView, ByVal oNodeCollection As TreeNodeCollection, ByVal bCheck As Boolean)
        If oNodeCollection Is Nothing Then
            oNodeCollection = tv.Nodes
        End If

        For Each nd As TreeNode In oNodeCollection
            nd.Checked = bCheck
            SetTreeViewItemChecked(tv, nd.Nodes, bCheck)
        Next
    End Sub

    Public Sub SetListItemChecked(ByVal lst As CheckedListBox, ByVal bCheck As Boolean)
        For n As Integer = 0 To lst.Items.Count - 1
            lst.SetItemChecked(n, bCheck)
        Next
    End Sub

    ''' <summary>
    ''' Selects the first item whose ToString matches and returns; with no match the selection is
    ''' left as it was. Case-insensitive mode compares upper-cased copies of both strings.
    ''' </summary>
    Public Sub SetComboItemByText(ByVal lst As ComboBox, ByVal sText As String, Optional ByVal bCaseSensetive As Boolean = True)
        For n As Integer = 0 To lst.Items.Count - 1
            If bCaseSensetive Then
                If lst.Items(n).ToString = sText Then
                    lst.SelectedIndex = n
                    Return
                End If
            Else
                If lst.Items(n).ToString.ToUpper = sText.ToUpper Then
                    lst.SelectedIndex = n
                    Return
                End If
            End If
        Next
    End Sub

    Public Sub SetListItemChecked(ByVal lst As CheckedListBox, ByVal sText As String, ByVal bCheck As Boolean)
        For n As Integer = 0 To lst.Items.Count - 1
            ' Unlike SetComboItemByText, this keeps scanning after a hit, so every item with the
            ' same text is set, and the comparison is case-sensitive.
            If lst.Items(n).ToString = sText Then
                If (TypeOf lst Is CheckedListBox) Then
                    DirectCast(lst, CheckedListBox).SetItemChecked(n, bCheck)
                Else
                    DirectCast(lst, ListBox).SetSelected(n, bCheck)
                End If
            End If
        Next
    End Sub

    Public Sub SetListItemCheckedFromDelimitedList(ByVal lst As CheckedListBox, ByVal sDelimitedList As String, ByVal bCheck As Boolean, Optional ByVal sDelimiter As String = ";", Optional ByVal bTrueFalseList As Boolean = False)
        'bTrueFalseList = True, is means that the sDelimitedList contains True or False strings which are used
        'to directly set the list items checked status accoriding to their position in the list.

        Dim n = 0
        ' Split on the delimiter string; for example "a;b" gives {"a", "b"}.
        Dim items As String() = Split(sDelimitedList, sDelimiter)
        ' Positional mode: item n takes ParseBoolean of token n, and the bCheck argument is
        ' overwritten. Extra tokens are ignored, and items past the last token keep their state.
        ' Example: "True;False" on three items checks item 0, unchecks item 1 and leaves item 2.
        If (bTrueFalseList) Then
            For n = 0 To lst.Items.Count - 1
                If n > (items.Length - 1) Then Exit For
                bCheck = WrapperGlobalDef.ParseBoolean(items(n))
                lst.SetItemChecked(n, bCheck)
            Next
        Else
            ' Name mode: each item equal to any token is set to bCheck. The item object is
            ' compared to the token directly, without ToString.
            For Each item As String In items
                For n = 0 To lst.Items.Count - 1
                    If lst.Items(n) = item Then
                        lst.SetItemChecked(n, bCheck)
                    End If
                Next
            Next
        End If
    End Sub

    ''' <summary>
    ''' Scans only the checked indices and compares case-insensitively, so an unchecked item with
    ''' matching text gives False.
    ''' </summary>
    Public Function IsListItemChecked(ByVal lst As CheckedListBox, ByVal sText As String) As Boolean
        For Each n As Integer In lst.CheckedIndices
            If sText.ToUpper = lst.Items(n).ToString.ToUpper Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' True only when iIndex is among the checked indices; an out-of-range index simply gives
    ''' False.
    ''' </summary>
    Public Function IsListItemChecked(ByVal lst As CheckedListBox, ByVal iIndex As Integer) As Boolean
        For Each n As Integer In lst.CheckedIndices
            If n = iIndex Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' First case-insensitive text match, or -1 when no item matches.
    ''' </summary>
    Public Function GetListItemIndex(ByVal lst As CheckedListBox, ByVal sText As String) As Integer
        For n As Integer = 0 To lst.Items.Count - 1
            If sText.ToUpper = lst.Items(n).ToString.ToUpper Then
                Return n
            End If
        Next
        Return -1
    End Function

    ''' <summary>
    ''' The header line defaults to "Log created on:" plus the current date and time. After it, each
    ''' root subtree is written through AppendTreeNodeText and followed by an extra line break.
    ''' </summary>
    Public Function GetTreeViewText(ByVal tv As TreeView, Optional ByVal sHeader As String = "") As String
        Dim sText As String
        If sHeader = "" Then
            sText = "Log created on: " & Now & vbCrLf
        Else
            sText = sHeader & vbCrLf
        End If

        For Each nd As TreeNode In tv.Nodes
            ' Roots have Level 0, so they get no indent.
            AppendTreeNodeText(sText, nd, nd.Level)
            sText &= vbCrLf
        Next
        Return sText
    End Function

    ''' <summary>
    ''' Scrolls to the first root, then searches only the root level for an exact text match. Each
    ''' match becomes the top and selected node and the tree takes focus, so with duplicate texts
    ''' the last match wins.
    ''' </summary>
    Public Sub ShowTreeNode(ByVal tv As TreeView, ByVal sNodeText As String)
        If tv.Nodes.Count > 0 Then
            tv.TopNode = tv.Nodes(0)
        End If
        For Each nd As TreeNode In tv.Nodes
            If nd.Text = sNodeText Then
                tv.TopNode = nd
                tv.SelectedNode = nd
                tv.Select()
            End If
        Next
    End Sub

    Public Sub ShowFirstNode(ByVal tv As TreeView)
        If tv.Nodes.Count > 0 Then
            tv.TopNode = tv.Nodes(0)
        End If
    End Sub

    ''' <summary>
    ''' Appends one line per node to the ByRef string, indented by IndentText repeated Level times.
    ''' Folder and collection-folder icons get their own text prefixes. Example: a node at level 2
    ''' gets IndentText twice before its text.
    ''' </summary>
    Public Function AppendTreeNodeText(ByRef sFileContent As String, ByVal oNode As TreeNode, ByVal iLevel As Integer) As Object
        If oNode.ImageKey = UIStrings.FolderIconKey Then
            sFileContent &= GetNChar(UIStrings.IndentText, iLevel) & UIStrings.FolderTextPrefix & oNode.Text & UIStrings.LineEnd
        ElseIf (oNode.ImageKey = UIStrings.CollectionFolderIconKey) Then
            sFileContent &= GetNChar(UIStrings.IndentText, iLevel) & UIStrings.CollectionTextPrefix & oNode.Text & UIStrings.LineEnd
        Else
            sFileContent &= GetNChar(UIStrings.IndentText, iLevel) & oNode.Text & UIStrings.LineEnd
        End If
        If oNode.Nodes.Count > 0 Then
            For Each nd As TreeNode In oNode.Nodes
                ' Each child is indented by its own Level, not by iLevel + 1, so the caller's
                ' iLevel affects only the node passed in.
                AppendTreeNodeText(sFileContent, nd, nd.Level)
            Next
        End If
    End Function

    ''' <summary>
    ''' Concatenates sChar nTimes; zero or a negative count gives an empty string. Example: ("ab",
    ''' 3) gives "ababab".
    ''' </summary>
    Public Function GetNChar(ByVal sChar As String, ByVal nTimes As Integer) As String
        Dim str As String = ""
        Dim n As Integer
        For n = 0 To nTimes - 1
            str = str & sChar
        Next
        Return str
    End Function

    Public Sub SetLinkLabelURL(ByVal ctlLink As LinkLabel, ByVal URL As String, ByVal ClickEventHandler As LinkLabelLinkClickedEventHandler, Optional ByVal Text As String = "")
        If Not String.IsNullOrEmpty(Text) Then ctlLink.Text = Text
        ' AddHandler runs on each call, so calling this twice with the same handler makes it run
        ' twice per click.
        If Not ClickEventHandler Is Nothing Then AddHandler ctlLink.LinkClicked, ClickEventHandler
        ' With a non-empty URL, the old links are replaced by one link starting at character 0
        ' that carries the URL as LinkData. It spans Text.Length characters when Text is given,
        ' otherwise URL.Length characters. An empty URL just clears the links.
        If Not String.IsNullOrEmpty(URL) Then
            ctlLink.Links.Clear()
            If Text = "" Then
                ctlLink.Links.Add(0, URL.Length, URL)
            Else
                ctlLink.Links.Add(0, Text.Length, URL)
            End If
        Else
            ctlLink.Links.Clear()
        End If
    End Sub

    Public Function IsFolderOrDriveNode(ByVal nd As TreeNode) As Boolean
        Return ControlsHelper.IsFolderOrDriveNode(nd.ImageKey, nd.Text)
    End Function

    ''' <summary>
    ''' The image key is lower-cased before the comparison, so the drive and folder key constants
    ''' must be lower case to match.
    ''' </summary>
    Public Function IsFolderOrDriveNode(ByVal ndImageKey As String, ByVal ndText As String) As Boolean
        ndImageKey = ndImageKey.ToLower
        If ndImageKey = UIStrings.DriveIconKey Or ndImageKey = UIStrings.FolderImageKey Or ndImageKey = UIStrings.FolderOpenImageKey Then Return True
        ' Fallback on the node text: IndexOf must be greater than 0, so a marker found at the very
        ' start of the upper-cased text does not count.
        If ndText.ToUpper.IndexOf(UIStrings.DriveTextMarker) > 0 Then Return True
        Return False
    End Function

    Public Function IsPackageNode(ByVal nd As TreeNode) As Boolean
        Return ControlsHelper.IsPackageNode(nd.ImageKey, nd.Text)
    End Function

    ''' <summary>
    ''' Same lower-casing as IsFolderOrDriveNode; ndText is not used.
    ''' </summary>
    Public Function IsPackageNode(ByVal ndImageKey As String, ByVal ndText As String) As Boolean
        ndImageKey = ndImageKey.ToLower
        If ndImageKey = UIStrings.PackSimpleIconKey Or ndImageKey = UIStrings.PackageCreationIconKey Or ndImageKey = UIStrings.ContentClipboardIconKey Then Return True
        Return False
    End Function

    ''' <summary>
    ''' Both ADD_FILE variants and any unlisted value map to the file key.
    ''' </summary>
    Public Function GetIconName(ByVal iIconType As enumIconType) As String
        Select Case iIconType
            Case enumIconType.ICON_PACKAGE_CREATION : Return UIStrings.PackageCreationIconKey
            Case enumIconType.ICON_FOLDER_CLOSED : Return UIStrings.FolderIconKey
            Case enumIconType.ICON_ADD_FILE : Return UIStrings.FileIconKey
            Case enumIconType.ICON_ADD_FILE_I : Return UIStrings.FileIconKey
            Case enumIconType.ICON_SSIS_PACKAGE : Return UIStrings.PackSimpleIconKey
            Case enumIconType.ICON_PACK_SMART : Return UIStrings.PackSmartIconKey
            Case enumIconType.ICON_PACK_SLICED_SMART : Return UIStrings.PackSlicedSmartIconKey
            Case enumIconType.ICON_PACK_SLICED_SIMPLE : Return UIStrings.PackSlicedSimpleIconKey
            Case enumIconType.ICON_SECRET_EXPORTED
                Return UIStrings.SecretExportedIconKey
            Case enumIconType.ICON_COLLECTION_FOLDER_SIMPLE : Return UIStrings.CollectionFolderIconKey
            Case enumIconType.ICON_CHANGE_LOG : Return UIStrings.ChangeLogIconKey
            Case enumIconType.ICON_INFO : Return UIStrings.InfoIconKey
            Case enumIconType.ICON_WARNING_CRITICAL : Return UIStrings.WarningCriticalIconKey
            Case enumIconType.ICON_WARNING : Return UIStrings.WarningIconKey
            Case enumIconType.ICON_SSIS_CONFIG : Return UIStrings.ConfigIconKey
            Case enumIconType.ICON_SPECIAL_ATTENTION : Return UIStrings.SpecialAttentionIconKey
            Case enumIconType.ICON_ERROR : Return UIStrings.ErrorIconKey
            Case enumIconType.ICON_OPEN_TARGET_FOLDER : Return UIStrings.OpenTargetFolderIconKey
            Case enumIconType.ICON_OPEN_SOURCE_FOLDER : Return UIStrings.OpenSourceFolderIconKey
            Case enumIconType.ICON_DRIVE : Return UIStrings.DriveIconKey
            Case enumIconType.ICON_CONTENT_CLIPBOARD : Return UIStrings.ContentClipboardIconKey
            Case Else
                Return UIStrings.FileIconKey
        End Select
    End Function

    Public Function AddLogToTreeView(ByVal oNodeCollection As TreeNodeCollection, ByVal oLogEntry As LogEntry, Optional ByVal bShowDetail As Boolean = False) As TreeNode
        Dim nd As TreeNode
        Dim oEntry As LogEntry
        ' A leaf entry is skipped, returning Nothing, unless bShowDetail is set or its icon is
        ' error, warning, critical warning or special attention. An entry with children is added
        ' regardless of its icon.
        If oLogEntry.ChildLogEntries.Count <= 0 Then
            If Not bShowDetail And oLogEntry.IconType <> enumIconType.ICON_ERROR And oLogEntry.IconType <> enumIconType.ICON_WARNING And _
                    oLogEntry.IconType <> enumIconType.ICON_WARNING_CRITICAL And oLogEntry.IconType <> enumIconType.ICON_SPECIAL_ATTENTION Then
                Return Nothing
            End If
        End If
        nd = New TreeNode
        nd.Text = oLogEntry.Message
        nd.SelectedImageKey = ControlsHelper.GetIconName(oLogEntry.IconType)
        nd.ImageKey = ControlsHelper.GetIconName(oLogEntry.IconType)
        nd.Tag = oLogEntry
        ' The node joins the collection before EnsureVisible, which needs a node that is already
        ' in a TreeView.
        oNodeCollection.Add(nd)
        ' Errors are shown in red; errors and the three warning kinds are expanded and scrolled
        ' into view.
        If oLogEntry.IconType = enumIconType.ICON_ERROR Then
            nd.ForeColor = Color.Red
            nd.EnsureVisible()
        ElseIf (oLogEntry.IconType = enumIconType.ICON_WARNING) Or (oLogEntry.IconType = enumIconType.ICON_WARNING_CRITICAL) Or (oLogEntry.IconType = enumIconType.ICON_SPECIAL_ATTENTION) Then
            nd.EnsureVisible()
        End If

        ' Children go through the same filter, so a parent can appear with none of its children
        ' shown.
        For Each oEntry In oLogEntry.ChildLogEntries
            AddLogToTreeView(nd.Nodes, oEntry, bShowDetail)
        Next
        Return nd
    End Function

    ''' <summary>
    ''' Writes a header line of the column texts, then one line per item from its subitems; the
    ''' first subitem is the item's own text. Each field is followed by the separator, so every line
    ''' ends with one. Fields are not quoted. Example: columns "A","B" with a tab separator give
    ''' "A\tB\t".
    ''' </summary>
    Public Function GetListViewContentCSV(ByVal lv As ListView, Optional ByVal fieldSap As String = vbTab) As String
        Dim sb As New System.Text.StringBuilder
        Dim sLine As String = ""
        For Each hd As ColumnHeader In lv.Columns
            sLine &= hd.Text & fieldSap
        Next
        sb.AppendLine(sLine)

        For Each li As ListViewItem In lv.Items
            sLine = ""
            For Each lis As ListViewItem.ListViewSubItem In li.SubItems
                sLine &= lis.Text & fieldSap
            Next
            sb.AppendLine(sLine)
        Next
        Return sb.ToString
    End Function

    ''' <summary>
    ''' IndexOfKey gives -1 for an unknown key; the Catch also turns exceptions, such as a Nothing
    ''' image list, into -1.
    ''' </summary>
    Public Function GetImageIndexFromKey(ByVal imgLst As System.Windows.Forms.ImageList, ByVal key As String) As Integer
        Try
            Return imgLst.Images.IndexOfKey(key)
        Catch ex As Exception
            Return -1
        End Try
    End Function

    ''' <summary>
    ''' Uses the outer Width and Height. CInt rounds halves to even, so a parent 101 wide and a
    ''' control 50 wide give 51 / 2 = 25.5, which becomes Left 26.
    ''' </summary>
    Public Sub CenterControl(ByVal oParent As Control, ByVal oControl As Control)
        oControl.Left = CInt((oParent.Width - oControl.Width) / 2)
        oControl.Top = CInt((oParent.Height - oControl.Height) / 2)
    End Sub

    ''' <summary>
    ''' Follows Parent links to the outermost control; a control with no parent returns itself.
    ''' </summary>
    Public Function GetParentRecursive(ByVal c As Control) As Control
        If c.Parent Is Nothing Then
            Return c
        Else
            Return ControlsHelper.GetParentRecursive(c.Parent)
        End If
    End Function

    Private mSharedImageList As SharedImageList
    Public ReadOnly Property SmallImageList As ImageList
        Get
            ' Created on first read and then shared by every caller of SmallImageList.
            If mSharedImageList Is Nothing Then mSharedImageList = New SharedImageList
            Return mSharedImageList.ImageList_16x16
        End Get
    End Property

    Private mImageList As ImageList

    Private mSimpleLoadingForm As frmSimpleLoading
    Public ReadOnly Property SimpleLoadingForm As frmSimpleLoading
        Get
            ' One loading form is created on first read and handed to all callers.
            If mSimpleLoadingForm Is Nothing Then mSimpleLoadingForm = New frmSimpleLoading
            Return mSimpleLoadingForm
        End Get
    End Property

    Public Function AddTreeNode(ByVal tvNodes As Windows.Forms.TreeNodeCollection, _
       ByVal text As String, ByVal tag As Object, ByVal imagekey As String, ByVal selectedimagekey As String, _
       Optional ByVal key As String = "") As TreeNode

        Dim oAdded As TreeNode

        ' An empty key adds an unnamed node. Otherwise Add(key, text) sets the node's Name to key,
        ' which lets the collection's Find and ContainsKey locate it.
        If String.IsNullOrEmpty(key) Then
            oAdded = New TreeNode(text)
            tvNodes.Add(oAdded)
        Else
            oAdded = tvNodes.Add(key, text)
        End If
        oAdded.ImageKey = imagekey
        oAdded.SelectedImageKey = selectedimagekey
        oAdded.Tag = tag

        Return oAdded
    End Function

    Public Function AddTreeNode(ByVal ndParent As TreeNode, _
        ByVal text As String, ByVal tag As Object, ByVal imagekey As String, ByVal selectedimagekey As String, _
        Optional ByVal key As String = "", Optional ByVal bAddAttheTop As Boolean = False) As TreeNode

        Dim tvNodes As TreeNodeCollection = ndParent.Nodes
        Dim oAdded As TreeNode

        If String.IsNullOrEmpty(key) Then
            oAdded = New TreeNode(text)
            ' bAddAttheTop inserts at index 0 instead of appending; the two key branches mirror
            ' each other.
            If bAddAttheTop Then
                tvNodes.Insert(0, oAdded)
            Else
                tvNodes.Add(oAdded)
            End If
        Else
            If bAddAttheTop Then
                oAdded = tvNodes.Insert(0, key, text)
            Else
                oAdded = tvNodes.Add(key, text)
            End If
        End If
        oAdded.ImageKey = imagekey
        oAdded.SelectedImageKey = selectedimagekey
        oAdded.Tag = tag

        Return oAdded
    End Function

    Public Function AddTreeNode(ByVal tvNodes As Windows.Forms.TreeNodeCollection, _
        ByVal text As String, ByVal tag As Object, ByVal imagekey As String, ByVal selectedimagekey As String, _
        ByVal key As String, ByVal selected As Boolean, ByVal checked As Boolean) As TreeNode

        Dim oAdded As TreeNode

        ' Delegates to the collection overload, then applies selection and checking through
        ' oAdded.TreeView, so tvNodes must belong to a TreeView.
        oAdded = AddTreeNode(tvNodes, text, CObj(tag), imagekey, selectedimagekey, key)

        oAdded.SelectedImageKey = selectedimagekey

        If selected Then
            oAdded.TreeView.SelectedNode = oAdded
        End If

        ' The checked state is applied only when the tree shows check boxes; otherwise the
        ' argument is ignored.
        If oAdded.TreeView.CheckBoxes Then
            oAdded.Checked = checked
        End If

        Return oAdded
    End Function

#Region "Function to fix Missing CLR Iterator on DragOver TextBox event"
    ''' <summary>
    ''' Win32 SendMessage, declared for the edit-control messages below.
    ''' </summary>
    Public Declare Auto Function SendMessage Lib "user32" (ByVal hWnd As IntPtr, ByVal msg As Integer, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As IntPtr

    Public Const EM_CHARFROMPOS = &HD7
    Public Const EM_LINEINDEX = &HBB
    Public Const EM_POSFROMCHAR = &HD6

    ''' <summary>
    ''' Single-line form: the point's vertical position is ignored.
    ''' </summary>
    Private Function CharIndexFromPoint(ByVal editBox As TextBoxBase, ByVal X As Int32, ByVal Y As Int32, ByRef length As Integer) As Integer
        Return CharIndexFromPoint(editBox, X, Y, False, length)
    End Function

    ''' <summary>
    ''' Character index under the screen point (X, Y) of a drag over editBox. When that character lies
    ''' in a span marked with « », the span's start is returned and length is set to the span's length;
    ''' otherwise length is 0. bMultiline: the point may fall on any line of the box.
    ''' </summary>
    Private Function CharIndexFromPoint(ByVal editBox As TextBoxBase, ByVal X As Int32, ByVal Y As Int32, ByVal bMultiline As Boolean, ByRef length As Integer) As Integer
        ' Screen coordinates from the drag event are turned into client coordinates of the box.
        Dim pt As Point = editBox.PointToClient(New Point(X, Y))
        ' In single-line mode Y is forced to 1, so any height over the box maps to the first line.
        If Not bMultiline Then pt.Y = 1
        Dim CharIndex As Integer = editBox.GetCharIndexFromPosition(pt)
        ' Past the last character the box reports the last one, so the drop goes to the end.
        If CharIndex = editBox.TextLength - 1 AndAlso pt.X > editBox.GetPositionFromCharIndex(CharIndex).X Then CharIndex = editBox.TextLength
        length = 0
        ' A negative index gives position 0 with length 0.
        If Not IsValideCharIndex(CharIndex) Then Return 0
        Dim startPos As Integer
        ' The span lookup runs only for an index inside the text; an index at TextLength, the end,
        ' is returned as is.
        If CharIndex < editBox.TextLength AndAlso GetWordFromIndex(editBox.Text, CharIndex, startPos, length) Then Return startPos
        Return CharIndex
    End Function
    ''' <summary>
    ''' Puts hiWord in the upper 16 bits and the low 16 bits of loWord below. Example: lo 5, hi 2
    ''' gives 131077.
    ''' </summary>
    Private Function MakeLParam(ByVal loWord As Integer, ByVal hiWord As Integer) As Integer
        Return (hiWord << 16) Or (loWord And 65535)
    End Function

    Private Function IsValideCharIndex(ByVal index As Integer) As Boolean
        Return (index >= 0)
    End Function

    ''' <summary>
    ''' Keeps the low 16 bits; for example, 65537 gives 1.
    ''' </summary>
    Private Function GetCppCharIndex(ByVal CharIndex As Integer) As Int32
        Return (CharIndex And 65535)
    End Function

    ''' <summary>
    ''' Searches forward from CharIndex for the closing guillemet, whose next position becomes the
    ''' span end. It then searches back from CharIndex for the opening guillemet. Example: in "ab
    ''' «xy» c" at index 4 (x), the closing mark is at 6, so the end is 7, and the opening mark is
    ''' at 3, so startPos is 3 and Length is 4.
    ''' </summary>
    Private Function GetWordFromIndex(ByVal Sentense As String, ByVal CharIndex As Integer, ByRef startPos As Integer, ByRef Length As Integer) As Boolean
        Dim sStartIdx, sEndIdx As Integer
        Dim foundEndIdx As Integer
        startPos = CharIndex
        Length = 0
        sStartIdx = startPos
        sEndIdx = startPos
        ' Text of one character skips the forward search, so sEndIdx stays at CharIndex and no
        ' span is found.
        If (Sentense.Length > 1) Then
            foundEndIdx = Sentense.IndexOf("»"c, CharIndex)
            If foundEndIdx <> -1 Then
                sEndIdx = foundEndIdx + 1
            End If
        End If
        If sEndIdx > CharIndex Then
            Dim foundStartIdx As Boolean = False
            For s As Integer = CharIndex To 0 Step -1
                If Sentense(s) = ChrW(171) Then
                    sStartIdx = s
                    foundStartIdx = True
                    Exit For
                End If
            Next
            If foundStartIdx Then
                startPos = sStartIdx
                Length = sEndIdx - sStartIdx
                Return True
            End If
        End If
        Return False
    End Function

    ''' <summary>
    ''' Selects the span under the point, or places the caret there when length is 0, so the user
    ''' sees where a drop will land.
    ''' </summary>
    Public Sub DragOverTextBox(ByVal editBox As TextBoxBase, ByVal X As Int32, ByVal Y As Int32, ByVal bMultiline As Boolean)
        Dim length As Integer = 0
        Dim CharIndex As Integer
        If Not editBox Is Nothing Then
            CharIndex = ControlsHelper.CharIndexFromPoint(editBox, X, Y, bMultiline, length)
            editBox.Select(CharIndex, length)
        End If
    End Sub

    ''' <summary>
    ''' An empty box just takes the dragged string, selected. Otherwise the span under the point is
    ''' removed, and the string is inserted with DropSeparator only on the sides that lack one. The
    ''' new selection covers only the dropped string.
    ''' </summary>
    Public Sub DragDropOnTextBox(ByVal editBox As TextBoxBase, ByVal draggingString As String, ByVal X As Int32, ByVal Y As Int32, ByVal bMultiline As Boolean)
        Dim txt As String
        Dim CharIndex, length As Integer
        If Not editBox Is Nothing Then
            ' place the text instead of the highlighted text or at the mouse position 
            txt = editBox.Text
            If txt.Length = 0 Then
                ' the text is empty, we will set the text and then return
                editBox.Text = draggingString
                editBox.Select(0, draggingString.Length)
            Else
                length = 0
                CharIndex = ControlsHelper.CharIndexFromPoint(editBox, X, Y, bMultiline, length)
                ' After the removal, CharIndex is the former span start. Example: "ab «xy» c"
                ' dropped on x becomes "ab  c", with the insert at index 3.
                If (length > 0) Then
                    ' Remove the text in the selection
                    txt = txt.Substring(0, CharIndex) & txt.Substring(CharIndex + length)
                End If
                ' At the start, the string and one trailing separator are put in front.
                If (CharIndex = 0) Then
                    txt = txt.Insert(CharIndex, draggingString & UIStrings.DropSeparator)
                    editBox.Text = txt
                    editBox.Select(CharIndex, draggingString.Length)
                ElseIf (CharIndex = txt.Length) Then
                    txt = txt & UIStrings.DropSeparator & draggingString
                    editBox.Text = txt
                    editBox.Select(CharIndex + 1, draggingString.Length)
                ElseIf (txt.Substring(CharIndex - 1, 1) <> UIStrings.DropSeparator AndAlso _
                        txt.Substring(CharIndex, 1) <> UIStrings.DropSeparator) Then
                    txt = txt.Insert(CharIndex, UIStrings.DropSeparator & draggingString & UIStrings.DropSeparator)
                    editBox.Text = txt
                    editBox.Select(CharIndex + 1, draggingString.Length)
                ElseIf (txt.Substring(CharIndex - 1, 1) = UIStrings.DropSeparator) Then
                    txt = txt.Insert(CharIndex, draggingString & UIStrings.DropSeparator)
                    editBox.Text = txt
                    editBox.Select(CharIndex, draggingString.Length)
                ElseIf (txt.Substring(CharIndex, 1) = UIStrings.DropSeparator) Then
                    txt = txt.Insert(CharIndex, UIStrings.DropSeparator & draggingString)
                    editBox.Text = txt
                    editBox.Select(CharIndex + 1, draggingString.Length)
                Else
                    txt = txt.Insert(CharIndex, draggingString)
                    editBox.Text = txt
                    editBox.Select(CharIndex, draggingString.Length)
                End If
            End If
        End If
    End Sub
#End Region
End Module
