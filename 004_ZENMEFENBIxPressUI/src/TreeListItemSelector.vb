' A DevExpress user control for picking items from a flat tree list. A second list box,
' lstSelected, is kept in step with the tree's checkboxes. RefreshListItems can first refill Items
' from the source that ConnectionControl describes, then builds one node per ListItem and links
' the node and the item through Tag and ControlItem. Checking a node adds its item to lstSelected,
' and removing an entry from lstSelected unchecks its node. _bTreeListSelectionLock stops the
' AfterCheckNode handler from repeating this sync during bulk changes. A Contains filter on the
' first column, fed by the search box, hides nodes, and RefreshFilterMessage updates the count
' labels after each change.
Imports ZENMEFEN.Common
Imports ZENMEFEN.Common.XMLHelper
Imports ZENMEFEN.Common.FileFodersHelper

Public Class TreeListItemSelector
    Inherits DevExpress.XtraEditors.XtraUserControl

#Region "Constructors"

#End Region

#Region "Properties"
    ''' <summary>
    ''' LoadingStart is raised only after any reload from the source has finished. LoadingFinish is
    ''' raised from RefreshListItems' Finally block, so it follows even a failed rebuild.
    ''' </summary>
    Public Event LoadingStart()
    Public Event LoadingFinish()
    ''' <summary>
    ''' Carries progress text while nodes are built; RefreshListItems raises it once every 50 items.
    ''' </summary>
    Public Event Information(ByVal msg As String)

    ''' <summary>
    ''' Supplies the location type, path, version, recursion flag and credentials that the Load
    ''' methods read, so it must be set before RefreshListItems runs with bReLoadFromSource True.
    ''' </summary>
    <System.ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden), _
    System.ComponentModel.Browsable(False)> _
    Public Property ConnectionControl() As BIObjectConnection

    ''' <summary>
    ''' Setting this refreshes the count labels straight away.
    ''' </summary>
    <System.ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden), _
    System.ComponentModel.Browsable(False)> _
    Public Property Control() As Windows.Forms.Control
        Get
            Return _control
        End Get
        Set(ByVal Value As Windows.Forms.Control)
            _control = Value
            RefreshFilterMessage()
        End Set
    End Property

#Region "Connections"
    ''' <summary>
    ''' Fills Me.Items in place from the SSISSTORE location; the progress indicator parameter is not
    ''' passed on to the helper.
    ''' </summary>
    Private Sub LoadFromSharedServices(ByVal oProgressIndicator As IProgressIndicator)
        ' The helper implementation is picked by ConnectionControl.Version through
        ' ReflectionHelper.
        Dim ss As ISSISTools = ReflectionHelper.GetSSISHelper(ConnectionControl.Version)
        ss.PopulatePackageList(Me.Items, WrapperGlobalDef.enumConnectionLocationType.SSISSTORE, True, ConnectionControl.GetConnection, ConnectionControl.Path, ConnectionControl.Recursive, True, ConnectionControl.UseWinAuth, ConnectionControl.UserName, ConnectionControl.Password)
    End Sub

    ''' <summary>
    ''' Same as LoadFromSharedServices, except the location type passed is SQLSERVER.
    ''' </summary>
    Private Sub LoadFromServer(ByVal oProgressIndicator As IProgressIndicator)
        Dim ss As ISSISTools = ReflectionHelper.GetSSISHelper(ConnectionControl.Version)
        ss.PopulatePackageList(Me.Items, WrapperGlobalDef.enumConnectionLocationType.SQLSERVER, True, ConnectionControl.GetConnection, ConnectionControl.Path, ConnectionControl.Recursive, True, ConnectionControl.UseWinAuth, ConnectionControl.UserName, ConnectionControl.Password)
    End Sub

    ''' <summary>
    ''' Fills Items with the solution's files whose extension matches FileExtenstion, reporting
    ''' through the given progress indicator.
    ''' </summary>
    Private Sub LoadFromVSIPSolution(ByVal oProgressIndicator As IProgressIndicator)
        PopulateFileListFromSolution(Me.Items, Me.ConnectionControl.Path, True, True, FileExtenstion, True, oProgressIndicator, True, ConnectionControl.GetConnection)
    End Sub

    ''' <summary>
    ''' Project version of LoadFromVSIPSolution, using the same extension filter and progress
    ''' reporting.
    ''' </summary>
    Private Sub LoadFromVSIPProject(ByVal oProgressIndicator As IProgressIndicator)
        PopulateFileListFromProject(Me.Items, Me.ConnectionControl.Path, True, True, FileExtenstion, True, oProgressIndicator, True, ConnectionControl.GetConnection)
    End Sub

    Private Sub LoadFromFolder(ByVal oProgressIndicator As IProgressIndicator)
        ' The search pattern is built from the extension, so the default ".dtsx" becomes "*.dtsx";
        ' ConnectionControl.Recursive decides whether subfolders are scanned.
        FileFodersHelper.PopulateFileList(Me.Items, Me.ConnectionControl.Path, "*" & FileExtenstion, Me.ConnectionControl.Recursive, True, True, FileExtenstion, True, oProgressIndicator, True, ConnectionControl.GetConnection)
    End Sub

    ''' <summary>
    ''' Only affects later loads from a solution, project or folder; changing it does not reload the
    ''' tree.
    ''' </summary>
    Public Property FileExtenstion() As String
        Get
            Return _sFileExtension
        End Get
        Set(ByVal Value As String)
            If _sFileExtension <> Value Then
                _sFileExtension = Value
            End If
        End Set
    End Property

    ' method to reload
    Public Sub RefreshListItems(Optional ByVal bLoadCheckedItems As Boolean = False, Optional ByVal bReLoadFromSource As Boolean = False)
        ' Rebuilds the tree from Items, optionally refilling Items from the source first. Any
        ' failure in the rebuild is only written to Debug output.
        Dim oItem As ZENMEFEN.Common.ListItem
        Dim oNode As DevExpress.XtraTreeList.Nodes.TreeListNode
        Dim i, iCount As Integer
        Dim sName, sPath As String
        Dim oProgress As IProgressIndicator

        Try
            ' With DEFAULT as the location type the method leaves before any event or tree change,
            ' so the existing nodes stay as they are.
            If bReLoadFromSource Then
                If ConnectionControl.LocationType = WrapperGlobalDef.enumConnectionLocationType.[DEFAULT] Then Exit Sub

                ' The public ProgressIndicator field is only a starting value; it is replaced by
                ' the wait form shown for the load.
                oProgress = Me.ProgressIndicator
                Try
                    oProgress = CType(WrapperGlobalDef.ShowWaitSingleThread("Loading " & ConnectionControl.Path, Me, True), IProgressIndicator)

                    ' A location type not listed here leaves Items unchanged, and the tree is then
                    ' rebuilt from the old contents.
                    Select Case ConnectionControl.LocationType
                        Case WrapperGlobalDef.enumConnectionLocationType.SSISSTORE
                            LoadFromSharedServices(oProgress)
                        Case WrapperGlobalDef.enumConnectionLocationType.SQLSERVER
                            LoadFromServer(oProgress)
                        Case WrapperGlobalDef.enumConnectionLocationType.VS_Solution
                            LoadFromVSIPSolution(oProgress)
                        Case WrapperGlobalDef.enumConnectionLocationType.VS_SSISProject
                            LoadFromVSIPProject(oProgress)
                        Case WrapperGlobalDef.enumConnectionLocationType.FileSystem
                            LoadFromFolder(oProgress)
                    End Select
                Catch exLoad As Exception
                    ' A load error is shown to the user, but the tree is still rebuilt from
                    ' whatever Items now holds.
                    BIxPressUtil.ShowErrorMessage(exLoad.Message, False, CAPTION, Nothing)
                Finally
                    ' The returned indicator is cast to Form here, so the wait object must be a
                    ' Form for it to close.
                    WrapperGlobalDef.HideWaitSingleThreaded(CType(oProgress, Form))
                End Try
            End If

            RaiseEvent LoadingStart()

            ' Bulk node changes are bracketed by BeginUnboundLoad here and EndUnboundLoad in the
            ' Finally block, so the tree redraws once.
            Me.tvItems.BeginUnboundLoad()
            ' Clearing the filter first makes every new node visible. Setting the search text also
            ' raises TextChanged, which calls ApplyFilter.
            ClearFilter()
            Me.tvItems.Nodes.Clear()

            iCount = Me.Items.Count
            For i = 0 To iCount - 1
                oItem = Me.Items(i)
                ' The name column takes the file name of Text, and the path column takes the
                ' folder of Value. For example, Value "C:\Pkgs\A.dtsx" gives the path "C:\Pkgs".
                sName = System.IO.Path.GetFileName(oItem.Text)
                sPath = System.IO.Path.GetDirectoryName(CStr(oItem.Value))
                ' A parent id of -1 appends at root level, so the tree is a flat list with one
                ' node per item.
                oNode = Me.tvItems.AppendNode(New Object() {sName, sPath}, -1, 0, 0, 0)
                ' Two-way link: the node's Tag points to the item and the item's ControlItem
                ' points to the node. Removal and re-checking rely on this link.
                oNode.Tag = oItem
                oItem.ControlItem = oNode

                ' i Mod 50 is zero at 0, 50, 100, and so on, so 120 items produce three messages.
                If i Mod 50 = 0 Then
                    RaiseEvent Information("Loading item " & i & " of " & iCount & "...")
                End If
            Next

            ' Re-checks nodes whose item Value matches an entry already in lstSelected, keeping an
            ' earlier selection across a reload.
            If bLoadCheckedItems Then CheckSelectedItems()
            RefreshFilterMessage()
        Catch ex As Exception
            Debug.WriteLine(ex.Message)
        Finally
            Me.tvItems.EndUnboundLoad()
            ' Reset here so later user checks sync with lstSelected, even if a bulk operation left
            ' the lock set.
            _bTreeListSelectionLock = False
            RaiseEvent LoadingFinish()
        End Try
    End Sub

#End Region

#Region "ListItemProperties"
    ' this object isn't really a listbox and does not implement List - so the items use a collection
    Public ReadOnly Property Items() As ListItemCollection
        Get
            Return _oListItems
        End Get
    End Property

    ''' <summary>
    ''' The backing collection that the Load methods fill and RefreshListItems turns into nodes.
    ''' </summary>
    Private _oListItems As ListItemCollection = New ListItemCollection

    ''' <summary>
    ''' Each call builds a new collection holding the same item objects as lstSelected, so adding to
    ''' or removing from it does not change the selection.
    ''' </summary>
    Public ReadOnly Property SelectedPackagesAsListItems() As ZENMEFEN.Common.ListItemCollection
        Get
            Dim oRet As New ZENMEFEN.Common.ListItemCollection
            Dim oPkg As ZENMEFEN.Common.ListItem
            For Each oPkg In Me.SelectedPackages
                oRet.Add(oPkg)
            Next
            Return oRet
        End Get
    End Property

    ''' <summary>
    ''' The getter returns lstSelected.Items itself. The setter appends without clearing or checking
    ''' for duplicates, then checks matching nodes if the tree is already filled; otherwise checking
    ''' waits for RefreshListItems(True).
    ''' </summary>
    <System.ComponentModel.Browsable(False), _
    System.ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property SelectedPackages() As System.Collections.IList
        Get
            Return lstSelected.Items
        End Get
        Set(ByVal Value As System.Collections.IList)
            ' can not assign from one list to another - iterate manually
            Dim obj As Object
            For Each obj In Value
                ' simply add
                lstSelected.Items.Add(obj)
            Next
            If tvItems.Nodes.Count > 0 Then
                CheckSelectedItems()
            End If
        End Set
    End Property

    Public Property SearchFilter() As String
        Get
            Return txtSearchFilter.Text
        End Get
        Set(ByVal Value As String)
            txtSearchFilter.Text = Value
        End Set
    End Property
    ''' <summary>
    ''' Relies on the Contains condition that the constructor adds as FilterConditions(0), which
    ''' filters the name column.
    ''' </summary>
    Public Sub ApplyFilter()
        CType(tvItems.FilterConditions(0), DevExpress.XtraTreeList.FilterCondition).Value1 = SearchFilter
        RefreshFilterMessage()
    End Sub

    ''' <summary>
    ''' Setting Text raises TextChanged, which already runs ApplyFilter before the explicit
    ''' assignment below.
    ''' </summary>
    Public Sub ClearFilter()
        txtSearchFilter.Text = ""
        CType(tvItems.FilterConditions(0), DevExpress.XtraTreeList.FilterCondition).Value1 = SearchFilter
        RefreshFilterMessage()
    End Sub

#End Region

#End Region

#Region "Other Properties"

#End Region

#Region "Variables"
    ' this will prevent lost selection when refreshing the lists
    Private _bListSelectionLock As Boolean
    ' this will prevent lost selection when refreshing the lists
    Private _bTreeListSelectionLock As Boolean
    Private _bFinishedLoadingFirstTime As Boolean
    ''' <summary>
    ''' Used as the initial progress object in RefreshListItems before the wait form replaces it.
    ''' </summary>
    Public ProgressIndicator As IProgressIndicator
    Private _control As Windows.Forms.Control
    Private _sListExportFormatDefaultFileName As String = "Packages.csv"
    Private _sFileExtension As String = ".dtsx"
    Private _oSelectedItemColor As Color = Color.LightGreen
    Private _oUnSelectedItemColor As Color = Color.White

#End Region
    ' this will let you set / get the checked items as a delimited list
    ' it also allows for custom delim list
    Public Sub SetListItemCheckedFromDelimitedList(ByVal sDelimitedList As String, ByVal bCheck As Boolean, Optional ByVal sDelimiter As String = ";")
        ' Each entry is matched to nodes by file name only, so "C:\A\P1.dtsx;P2.dtsx" affects
        ' every node named P1.dtsx or P2.dtsx. Empty entries, such as the one after a trailing
        ' delimiter, are skipped.
        Dim iNode As Integer = 0

        Try
            Dim arrItems As String() = Split(sDelimitedList, sDelimiter)
            Dim iMax As Integer = Me.tvItems.Nodes.Count - 1

            ' lstSelected is cleared here and rebuilt below from every checked node, so nodes
            ' checked before this call stay selected and nodes just unchecked drop out.
            Me.lstSelected.Items.Clear()
            Me.tvItems.BeginUnboundLoad()

            For Each sItem As String In arrItems
                If Not String.IsNullOrEmpty(sItem) Then
                    For iNode = 0 To iMax
                        If System.IO.Path.GetFileName(Me.tvItems.Nodes(iNode)(0).ToString) = System.IO.Path.GetFileName(sItem) Then
                            Me.tvItems.Nodes(iNode).Checked = bCheck
                        End If
                    Next
                End If
            Next

            For Each oCheckedNode As DevExpress.XtraTreeList.Nodes.TreeListNode In Me.tvItems.Nodes
                If oCheckedNode.Checked Then AddListItemFromChecked(oCheckedNode.Tag)
            Next
        Catch ex As Exception
            Debug.WriteLine(ex.Message)
        Finally
            Me.tvItems.EndUnboundLoad()
        End Try
    End Sub

    ''' <summary>
    ''' Joins the lstSelected entries in list order. For example, "C:\P\A.dtsx" and "B.dtsx" give
    ''' "A.dtsx;B.dtsx" when bFileNameOnly is True.
    ''' </summary>
    Public Function GetDelimitedListFromCheckedItems(Optional ByVal sDelimiter As String = ";", Optional ByVal bFileNameOnly As Boolean = True) As String
        Dim sRet As String = ""
        Dim oItem As ZENMEFEN.Common.ListItem

        For Each oItem In Me.lstSelected.Items
            If bFileNameOnly Then
                sRet = sRet & System.IO.Path.GetFileName(oItem.Text) & sDelimiter
            Else
                sRet = sRet & oItem.Text & sDelimiter
            End If
        Next

        ' Cuts the trailing delimiter by its full length, so multi-character delimiters also work;
        ' an empty selection returns "".
        If Not String.IsNullOrEmpty(sRet) Then
            sRet = sRet.Substring(0, sRet.Length - sDelimiter.Length)
        End If

        Return sRet
    End Function

#Region "Private Functions"

#Region "Selection"

    ''' <summary>
    ''' For each selected item, checks every unchecked node whose item Value matches, ignoring case.
    ''' Nodes that are already checked are skipped.
    ''' </summary>
    Private Sub CheckSelectedItems()
        ' lets check the items that are seleted

        Try
            ' if no items in tree - lets get out of here
            If Me.tvItems.Nodes.Count <= 0 Then Exit Sub

            Me.tvItems.BeginUnboundLoad()

            Dim oSelPkg As ZENMEFEN.Common.ListItem
            For Each oSelPkg In SelectedPackages
                Dim oNode As DevExpress.XtraTreeList.Nodes.TreeListNode
                For Each oNode In Me.tvItems.Nodes
                    If Not oNode.Checked Then
                        Dim oItem As ListItem = oNode.Tag
                        ' Case-insensitive, so "C:\PKG\A.DTSX" matches "c:\pkg\a.dtsx".
                        If oItem.Value.ToUpper = oSelPkg.Value.ToString.ToUpper Then
                            ' store a reference to the checked item in the tag
                            oSelPkg.ControlItem = oNode
                            ' The node's Tag is switched to the selected instance so that a later
                            ' uncheck removes the exact object that lstSelected contains.
                            oNode.Tag = oSelPkg
                            ' refresh the list view
                            oNode.Checked = True
                        End If
                    End If
                Next
            Next
        Catch ex As Exception
            Throw ex
        Finally
            Me.tvItems.EndUnboundLoad()
        End Try
    End Sub

#End Region

#Region "List item Tracking"

    ''' <summary>
    ''' The Contains check prevents duplicates when a node is checked both by a bulk action and by
    ''' the AfterCheckNode handler.
    ''' </summary>
    Private Sub AddListItemFromChecked(ByVal oChildItem As ListItem)
        ' avoid duplicate entries
        If Not lstSelected.Items.Contains(oChildItem) Then
            lstSelected.Items.Add(oChildItem)
        End If
    End Sub

    ''' <summary>
    ''' With no argument, removes the entries highlighted in lstSelected and unchecks their nodes
    ''' under the lock. With an item, it only removes that item, because its node has already been
    ''' unchecked by the caller.
    ''' </summary>
    Private Sub RemoveSelectedListItemFromChecked(Optional ByVal oChildItem As ListItem = Nothing)
        If oChildItem Is Nothing Then
            Try
                _bTreeListSelectionLock = True

                ' Walks backwards so that RemoveAt only shifts entries already examined, leaving
                ' the lower indices valid for the SelectedIndices test.
                For i As Integer = lstSelected.Items.Count - 1 To 0 Step -1
                    oChildItem = CType(lstSelected.Items.Item(i), ListItem)
                    ' we should not remove if not selected
                    If CType(lstSelected, DevExpress.XtraEditors.BaseListBoxControl).SelectedIndices.Contains(i) Then
                        lstSelected.Items.RemoveAt(i)
                        ' refresh the list view
                        Dim oNode As DevExpress.XtraTreeList.Nodes.TreeListNode = oChildItem.ControlItem
                        ' The node is found through the item's ControlItem. The lock set above
                        ' keeps AfterCheckNode from handling this uncheck again.
                        If oNode IsNot Nothing Then tvItems.Nodes(oNode.Id).Checked = False
                    End If
                Next

            Catch ex As Exception
            Finally
                _bTreeListSelectionLock = False
            End Try
        Else
            If lstSelected.Items.Contains(oChildItem) Then
                lstSelected.Items.Remove(oChildItem)
            End If
        End If
    End Sub
#End Region

#Region "Selected Item Property"
    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property SelectedItemColor() As Color
        Get
            Return _oSelectedItemColor
        End Get
        Set(ByVal Value As Color)
            _oSelectedItemColor = Value
        End Set
    End Property

    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property UnSelectedItemColor() As Color
        Get
            Return _oUnSelectedItemColor
        End Get
        Set(ByVal Value As Color)
            _oUnSelectedItemColor = Value
        End Set
    End Property

#End Region

#Region "Export"

    ''' <summary>
    ''' Writes the ListView's contents as text, with fields separated by fieldSap (a tab by
    ''' default), to sFile through the helper methods.
    ''' </summary>
    Public Function ExportListView(ByVal sFile As String, ByVal lv As System.Windows.Forms.ListView, Optional ByVal fieldSap As String = vbTab) As Boolean
        Dim sListData As String = ControlsHelper.GetListViewContentCSV(lv, fieldSap)
        FileFodersHelper.SaveTextToFile(sListData, sFile, "", False)

        ' the function should return the status of the save file and eventually display errors
        Return True
    End Function

#End Region


    ''' <summary>
    ''' Sets up the name-column filter that ApplyFilter and ClearFilter later update.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows.Forms Form Designer.
        InitializeComponent()

        Me.tvItems.OptionsBehavior.EnableFiltering = True
        ' Contains condition on column 0 with an empty starting value; ApplyFilter and ClearFilter
        ' write its Value1.
        Me.tvItems.FilterConditions.Add(New DevExpress.XtraTreeList.FilterCondition(DevExpress.XtraTreeList.FilterConditionEnum.Contains, Me.tvItems.Columns(0), "", Nothing, False))

        'Add any initialization after the InitializeComponent() call.
        cmdFilter.Visible = False
        cmdClearFilter.Enabled = False
    End Sub

#Region "Remove All"
    ''' <summary>
    ''' Removes the highlighted entries and unchecks their nodes; it does nothing when nothing is
    ''' highlighted.
    ''' </summary>
    Private Sub cmdRemoveItemFromSelection_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRemoveItemFromSelection.Click
        Try
            If Not Me.lstSelected.SelectedItem Is Nothing Then
                RemoveSelectedListItemFromChecked()
                RefreshFilterMessage()
            End If
        Catch ex As Exception
            Debug.WriteLine(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' A double-click removes entries the same way as the remove button.
    ''' </summary>
    Private Sub lstSelected_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstSelected.DoubleClick
        cmdRemoveItemFromSelection_Click(Me, Nothing)
    End Sub

    Private Sub cmdClearSelected_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClearSelected.Click
        Try
            ClearAll()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub cmdUnSelectAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdUnSelectAll.Click
        Try
            ClearAll()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Highlights every entry and then reuses the selection-based removal, so all items leave
    ''' lstSelected and their nodes are unchecked.
    ''' </summary>
    Public Sub ClearAll()
        Try
            Dim iIndex As Integer
            _bTreeListSelectionLock = True
            lstSelected.BeginUpdate()
            For iIndex = Me.lstSelected.Items.Count - 1 To 0 Step -1
                Me.lstSelected.SetSelected(iIndex, True)
            Next
            RemoveSelectedListItemFromChecked()
            RefreshFilterMessage()
        Catch ex As Exception
            BIxPressUtil.ShowErrorMessage(ex.Message, False, CAPTION, Nothing)
        Finally
            Me.lstSelected.EndUpdate()
            _bTreeListSelectionLock = False
        End Try
    End Sub
#End Region

#Region "Select All"
    ''' <summary>
    ''' Only visible, unchecked nodes are checked, so while a filter is active just the matching
    ''' items are added. Each item is added directly while the lock is held.
    ''' </summary>
    Private Sub cmdSelectAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSelectAll.Click

        Dim oNode As DevExpress.XtraTreeList.Nodes.TreeListNode

        Try
            _bTreeListSelectionLock = True

            For Each oNode In Me.tvItems.Nodes
                If Not oNode.Checked AndAlso oNode.Visible Then
                    oNode.Checked = True
                    AddListItemFromChecked(oNode.Tag)
                End If
            Next
            RefreshFilterMessage()
        Catch ex As Exception
            BIxPressUtil.ShowErrorMessage(ex.Message, False, CAPTION, Nothing)
        Finally
            _bTreeListSelectionLock = False
        End Try
    End Sub
#End Region
#Region "TreeList Events"
    ''' <summary>
    ''' Syncs a single check change into lstSelected; it does nothing while a bulk operation holds
    ''' the lock.
    ''' </summary>
    Private Sub tvItems_AfterCheckNode(ByVal eventSender As System.Object, ByVal eventArgs As DevExpress.XtraTreeList.NodeEventArgs) Handles tvItems.AfterCheckNode
        If _bTreeListSelectionLock = True Then GoTo goX

        Try
            Dim bCheckChildren As Boolean = False

            If eventArgs.Node.Checked = True Then
                AddListItemFromChecked(eventArgs.Node.Tag)
            Else
                RemoveSelectedListItemFromChecked(eventArgs.Node.Tag)
            End If

            RefreshFilterMessage()

        Catch ex As Exception
            Throw ex
        End Try
goX:
    End Sub
#End Region

#Region "Search"
    ''' <summary>
    ''' Button indexes 1 (clear) and 0 (filter) match those tested in searchptn_ButtonClick.
    ''' </summary>
    Private ReadOnly Property cmdClearFilter() As DevExpress.XtraEditors.Controls.EditorButton
        Get
            Return txtSearchFilter.Properties.Buttons.Item(1)
        End Get
    End Property

    Private ReadOnly Property cmdFilter() As DevExpress.XtraEditors.Controls.EditorButton
        Get
            Return Me.txtSearchFilter.Properties.Buttons.Item(0)
        End Get
    End Property

    ''' <summary>
    ''' Shows visible over total nodes; for example, a filter leaving 12 of 40 gives "12 / 40". The
    ''' second label shows the number of selected items.
    ''' </summary>
    Private Sub RefreshFilterMessage()
        Me.lblTotal.Text = Me.tvItems.VisibleNodesCount & " / " & Me.tvItems.Nodes.Count
        Me.lblSelected.Text = Me.lstSelected.Items.Count

        If String.IsNullOrEmpty(txtSearchFilter.Text) Then
            cmdClearFilter.Enabled = False
        Else
            cmdClearFilter.Enabled = True
        End If

    End Sub

    Private Sub searchptn_ButtonClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles txtSearchFilter.ButtonClick
        Try
            If e.Button.Index = 0 Then
                ApplyFilter()
            ElseIf e.Button.Index = 1 Then
                ClearFilter()
            End If
        Catch ex As Exception
            Debug.WriteLine(ex.Message)
        End Try
    End Sub

    Private Sub searchptn_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSearchFilter.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ApplyFilter()
            End If
        Catch ex As Exception
            Debug.WriteLine(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The filter is applied on every keystroke, so Enter and the filter button only apply it
    ''' again.
    ''' </summary>
    Private Sub txtSearchFilter_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearchFilter.TextChanged
        Try
            ApplyFilter()
        Catch ex As Exception
            BIxPressUtil.ShowErrorMessage(ex.Message, False, CAPTION, Nothing)
        End Try
    End Sub
#End Region

#End Region

    ''' <summary>
    ''' A double-click on a cell only checks a node and never unchecks it. Clicks outside cells are
    ''' ignored, and AddListItemFromChecked's Contains test stops duplicates.
    ''' </summary>
    Private Sub tvItems_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tvItems.MouseDoubleClick
        Try
            Dim oTree As DevExpress.XtraTreeList.TreeList = TryCast(sender, DevExpress.XtraTreeList.TreeList)
            Dim hitInfo As DevExpress.XtraTreeList.TreeListHitInfo = oTree.CalcHitInfo(e.Location)

            If hitInfo.HitInfoType = DevExpress.XtraTreeList.HitInfoType.Cell Then
                If Not hitInfo.Node.Checked Then
                    hitInfo.Node.Checked = True
                    AddListItemFromChecked(hitInfo.Node.Tag)
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub


End Class
