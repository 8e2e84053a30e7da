' Shared UI helpers for a package-processing tool. They fill a log viewer tree from log entries
' and run one wizard action over each package listed under the viewer's root node. They also wrap
' tree list, combo box and MRU controls, show message and dialog forms, and read and write
' settings under a per-user registry key. LoadSummaryPage builds the root node and one
' ListItem-tagged node per selected item, and ProcessPackageAction then walks the root's children,
' hands each to the engine and hangs the engine's log entries under it through AddLogViewerEntry.
' The profile path is read from the registry once and cached in a module field, and CurrentProfile
' and LoadProfile share one lazily created settings object loaded from that path.
Imports ZENMEFEN.Common
Imports ZENMEFEN.Common.WrapperGlobalDef
Imports System.Collections.ObjectModel
Imports System.IO
Imports System.Reflection
Imports Microsoft.Win32

Public Module BIxPressUtil
    ''' <summary>
    ''' Module-level copies of global values; GetAutoUpdateURL joins the folder and the prefix to
    ''' build the update address.
    ''' </summary>
    Public AUTO_UPDATE_FILE_PREFIX As String = GlobalDeclare.AUTO_UPDATE_FILE_PREFIX
    Public AUTO_UPDATE_URL_FOLDER As String = GlobalDeclare.AUTO_UPDATE_URL_FOLDER
    Public DB_PLACEHOLDER = GlobalDeclare.DB_PLACEHOLDER
    ''' <summary>
    ''' Start of a UNC path (\\server\share\...).
    ''' </summary>
    Public Const UNC_PREFIX As String = "\\"


    ''' <summary>
    ''' Relative to HKEY_CURRENT_USER. Every registry helper below opens this key through
    ''' RegistryBasePath, and PluginRegistryPath adds a per-type subkey beneath it.
    ''' </summary>
    Public Const REGISTRY_BASE_PATH As String = "SOFTWARE\Northwind Tools\BIxPress"
    ''' <summary>
    ''' Stays Nothing until CurrentProfile is first read, which creates an empty settings object.
    ''' </summary>
    Private m_CurrentProfileAppSettings As BIxPressAppSettings
    ''' <summary>
    ''' An empty string means the path has not been resolved yet; the CurrentProfilePath getter
    ''' fills it from the registry on first read.
    ''' </summary>
    Private m_CurrentProfilePath As String = ""

    ''' <summary>
    ''' Copies the saved MRU servers into the shared BIObjectConnection list only when that list is
    ''' Nothing or empty, so a list already filled this session is kept. A Nothing list in the
    ''' settings leaves the shared list untouched.
    ''' </summary>
    Public Sub LoadConnectionServerListIfNotLoaded(ByVal oAppSettings As SSISAppSettings)

        If Not oAppSettings.MRUServers Is Nothing AndAlso _
           (BIObjectConnection.MRUServers Is Nothing OrElse BIObjectConnection.MRUServers.Count <= 0) Then
            BIObjectConnection.MRUServers = oAppSettings.MRUServers
        End If
    End Sub

    ''' <summary>
    ''' Appends a node for the entry under oParentNode, or as a root when oParentNode is Nothing,
    ''' then recurses into the child entries. Returns the new node, or Nothing when the entry is
    ''' filtered out.
    ''' </summary>
    Public Function AddLogViewerEntry(ByVal lv As LogViewer, ByVal oParentNode As DevExpress.XtraTreeList.Nodes.TreeListNode, _
                                      ByVal oLogEntry As ZENMEFEN.Common.LogEntry, Optional ByVal bShowDetail As Boolean = False) As DevExpress.XtraTreeList.Nodes.TreeListNode
        With lv.ItemList
            ' A leaf entry is dropped unless bShowDetail is set or its icon is error, success, log
            ' or info. An entry that has children is always shown so that its subtree has a node
            ' to hang from.
            If oLogEntry.ChildLogEntries.Count <= 0 AndAlso ((Not bShowDetail) And _
                (Not oLogEntry.IconType = enumIconType.ICON_ERROR And _
                 Not oLogEntry.IconType = enumIconType.ICON_SUCCESS And _
                 Not oLogEntry.IconType = enumIconType.ICON_LOG And _
                 Not oLogEntry.IconType = enumIconType.ICON_INFO)) Then
                'don't show this log entry
                Return Nothing
            End If

            ' A parent id of -1 makes AppendNode add the node at the root level.
            Dim parentID As Integer = -1
            If Not oParentNode Is Nothing Then parentID = oParentNode.Id

            Dim nodeValues As Object
            ' The message fills the first column and the other three columns stay blank.
            nodeValues = New Object() {oLogEntry.Message, "", "", ""}

            Dim ImageIdx As Integer
            ImageIdx = lv.GetImageIndex(oLogEntry.IconType)

            ' The same image index is used for the normal, selected and state images.
            Dim oNode As DevExpress.XtraTreeList.Nodes.TreeListNode = _
                .AppendNode(nodeValues, parentID, ImageIdx, ImageIdx, ImageIdx)
            oNode.Tag = Nothing

            ' An error entry expands its parent and grandparent so the error is visible without
            ' manual expanding; ancestors further up keep their current state.
            If oLogEntry.IconType = enumIconType.ICON_ERROR Then

                If Not oNode.ParentNode Is Nothing Then
                    oNode.ParentNode.Expanded = True
                    If Not oNode.ParentNode.ParentNode Is Nothing Then
                        oNode.ParentNode.ParentNode.Expanded = True
                    End If
                End If
            End If
            ' Children are added with the same bShowDetail flag. A filtered child returns Nothing,
            ' which is ignored, and the loop moves on to the next child.
            Dim oChildLogEntry As ZENMEFEN.Common.LogEntry
            'Add child entries
            For Each oChildLogEntry In oLogEntry.ChildLogEntries
                AddLogViewerEntry(lv, oNode, oChildLogEntry, bShowDetail)
            Next

            Return oNode
        End With
    End Function

    ''' <summary>
    ''' Runs oAction on every package node under the log viewer's first root node, in order. Each
    ''' node's Tag must be a ListItem whose Value is the package file path, as LoadSummaryPage
    ''' builds it. Returns True unless a package ended in Error, a package threw, or setup threw.
    ''' oCurrentItemNode is ByRef so the caller can see which node was processed last.
    ''' </summary>
    Public Function ProcessPackageAction(ByVal oAction As ZENMEFEN.Common.IWizardAction, _
                                         ByVal oEngine As ZENMEFEN.Common.IPackageManagerFramework, _
                                         ByVal oLogViewer As LogViewer, _
                                         ByVal oPkgConnInfo As ZENMEFEN.Common.ConnectionInfo, _
                                         ByRef oCurrentItemNode As DevExpress.XtraTreeList.Nodes.TreeListNode, _
                                         Optional ByVal CurrentPackage As Object = Nothing) As Boolean

        'returns true if succesful
        Dim bFailed As Boolean
        ' The engine takes a collection of actions; this one holds only the single action, reused
        ' for every package.
        Dim actionArray As New Collection(Of ZENMEFEN.Common.IWizardAction)

        Try
            actionArray.Add(oAction)
            ' Paired with UnInitialize in the Finally, which also runs on the early Return False
            ' below.
            oEngine.Initialize()

            Dim oParentNode As DevExpress.XtraTreeList.Nodes.TreeListNode = Nothing
            ' With no root node there is nothing to process. The Finally still restores the
            ' buttons and uninitializes the engine before False is returned.
            If oLogViewer.ItemList.Nodes.Count > 0 Then
                oParentNode = oLogViewer.ItemList.Nodes(0)
            Else
                Return False
            End If

            With oLogViewer
                ' Start is disabled and Stop enabled for the whole run; the Finally restores both.
                .cmdStart.Enabled = False
                .cmdStop.Enabled = True

                Dim oNode As DevExpress.XtraTreeList.Nodes.TreeListNode

                ' Each package node goes back to UNKNOWN and loses the log children of a previous
                ' run, so a rerun starts clean.
                For Each oNode In oParentNode.Nodes
                    .SetProcessStatus(enumProcessStatus.UNKNOWN, oNode, Nothing, Nothing, True)
                    oNode.Nodes.Clear()
                Next

                ' Lets the UI repaint the reset nodes before the long loop begins.
                Application.DoEvents()
                ' The progress maximum is the package count. The value is set to i + 1 per
                ' package, so the third of five packages shows 3.
                .ucProgressIndicator.StartProgress("Initializing package(s)...", True, True, oParentNode.Nodes.Count)

                Dim openedProject As Object

                Dim i As Integer
                For i = 0 To oParentNode.Nodes.Count - 1
                    Try
                        ' Cancel is checked only at the start of each package, so a running
                        ' package always finishes first. Yes leaves the loop, and the remaining
                        ' nodes stay UNKNOWN. No clears both cancel flags and carries on with this
                        ' package.
                        If .ucProgressIndicator.CancelFlag Or oEngine.ProcessCancelled Then
                            If BIxPressUtil.ShowMessage("User cancelled the process!" & vbNewLine & vbNewLine & "Do you want to stop the process?", "Cancel Process", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                                Exit For
                            Else
                                oEngine.ProcessCancelled = False
                                .ucProgressIndicator.CancelFlag = False
                            End If
                        End If

                        .ucProgressIndicator.ProgressBarValue = i + 1

                        ' The ByRef output is updated before the work starts, so after an
                        ' exception it still points at the package that failed.
                        oCurrentItemNode = oParentNode.Nodes.Item(i)

                        ' A Tag that is not a ListItem makes CType throw; the per-package Catch
                        ' then marks the node as Error and the loop continues.
                        Dim oListItem As ZENMEFEN.Common.ListItem = CType(oCurrentItemNode.Tag, ZENMEFEN.Common.ListItem)

                        .SetProcessStatus(enumProcessStatus.RUNNING, oCurrentItemNode, Now, Nothing, False)
                        Application.DoEvents()

                        ' The full path is split into file name and folder for the engine; for
                        ' example, "C:\pk\a.dtsx" becomes "a.dtsx" and "C:\pk".
                        Dim strPkgFile As String = CType(oListItem.Value, String)

                        ' Cleared per package so that the log read further down holds only this
                        ' package's entries.
                        oEngine.LogEntries.Clear()
                        ' The status is set to RUNNING before the call and read back through
                        ' ProcessStatus(False) afterwards to decide the node's final state.
                        oEngine.ProcessStatus(True) = enumProcessStatus.RUNNING

                        ' Reset so the previous package's object is never passed for this one.
                        openedProject = Nothing
                        Dim projNodeItem As IProjectItem = Nothing

                        ' The package object comes from the node's project item when the ListItem
                        ' carries one. An error while fetching it is only printed, and the engine
                        ' then gets Nothing. CurrentPackage is used only when the Tag is Nothing
                        ' and exactly one package is listed.
                        If Not oListItem.Tag Is Nothing Then
                            projNodeItem = TryCast(oListItem.Tag, IProjectItem)
                            If Not projNodeItem Is Nothing Then
                                Try
                                    openedProject = projNodeItem.GetPackageFromNode
                                Catch ex As Exception
                                    Debug.Print("[BIxPressUtil.ProcessPackageAction] error retrieving package associated with node: " & ex.Message)
                                End Try
                            End If
                        ElseIf Not CurrentPackage Is Nothing AndAlso oParentNode.Nodes.Count = 1 Then
                            openedProject = CurrentPackage
                        End If

                        oEngine.ProcessPackageActions(oPkgConnInfo, _
                                                        Path.GetFileName(strPkgFile), _
                                                        Path.GetDirectoryName(strPkgFile), _
                                                        actionArray, _
                                                        openedProject)
                        ' The engine neither saves nor unloads a package taken from its node, so
                        ' the designer that holds it is told the package changed.
                        If Not projNodeItem Is Nothing AndAlso Not openedProject Is Nothing Then
                            projNodeItem.MarkPackageDirty()
                        End If
                        ' Only the children of the engine's first log entry are shown, each one
                        ' added under the package node with full detail.
                        If oEngine.LogEntries.Count > 0 Then
                            Dim oEntry As ZENMEFEN.Common.LogEntry
                            For Each oEntry In oEngine.LogEntries(0).ChildLogEntries
                                BIxPressUtil.AddLogViewerEntry(oLogViewer, oCurrentItemNode, oEntry, True)
                            Next
                        End If

                        ' Records the engine's final status and the end time on the package node.
                        .SetProcessStatus(oEngine.ProcessStatus(False), oCurrentItemNode, Nothing, Now, False)

                        If oEngine.ProcessStatus(False) = enumProcessStatus.Error Then
                            ' An Error status reported by the engine counts as failure for
                            ' the return value, as does an exception caught below. A run
                            ' stopped by the user returns True unless an earlier package failed.
                            bFailed = True
                        End If
                        Application.DoEvents()

                    Catch ex As Exception
                        ' An exception from one package marks only that node as Error and does not
                        ' stop the loop.
                        .SetProcessStatus(enumProcessStatus.Error, oCurrentItemNode, Nothing, Now, False)
                        bFailed = True
                    End Try
                Next
            End With

        Catch ex As Exception
            ' Failures outside the per-package loop, such as in engine initialization, are shown
            ' in a message box and make the result False.
            ShowErrorMessage(ex.Message)
            bFailed = True
        Finally
            With oLogViewer
                .cmdStart.Enabled = True
                .cmdStop.Enabled = False
                .ucProgressIndicator.StopProgress()
            End With
            oEngine.UnInitialize()
        End Try

        If bFailed Then
            Return False
        Else
            Return True
        End If

    End Function

    ''' <summary>
    ''' Any exception while attaching the handler is ignored.
    ''' </summary>
    Public Sub EnableTreeListExpandCollapseOnKeyPress(ByVal tv As DevExpress.XtraTreeList.TreeList)

        Try
            AddHandler tv.KeyDown, AddressOf OnTreeListKeyDown
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Without Ctrl, Left collapses and Right expands the focused node. With Ctrl, Left and Right
    ''' move focus to the previous or next visible column. Handled is set so the list does not also
    ''' run its own arrow handling. Exceptions are swallowed.
    ''' </summary>
    Private Sub OnTreeListKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

        Try
            Dim tv As DevExpress.XtraTreeList.TreeList = TryCast(sender, DevExpress.XtraTreeList.TreeList)

            If tv.FocusedNode Is Nothing Then Return

            If e.Control Then
                If tv.FocusedColumn Is Nothing Then Return
                Dim colIdx As Integer = tv.FocusedColumn.VisibleIndex
                If e.KeyCode = System.Windows.Forms.Keys.Left Then
                    ' At the first column, Ctrl+Left changes nothing but still consumes the key.
                    If colIdx > 0 Then
                        tv.FocusedColumn = tv.GetColumnByVisibleIndex(colIdx - 1)
                    End If
                    e.Handled = True
                ElseIf e.KeyCode = System.Windows.Forms.Keys.Right Then
                    Dim col As DevExpress.XtraTreeList.Columns.TreeListColumn
                    ' Past the last visible column no column is returned, so focus stays where it
                    ' is.
                    col = tv.GetColumnByVisibleIndex(colIdx + 1)
                    If Not col Is Nothing Then
                        tv.FocusedColumn = col

                    End If
                    e.Handled = True
                End If

            Else
                If e.KeyCode = System.Windows.Forms.Keys.Left Then
                    tv.FocusedNode.Expanded = False
                    e.Handled = True
                ElseIf e.KeyCode = System.Windows.Forms.Keys.Right Then
                    tv.FocusedNode.Expanded = True
                    e.Handled = True
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Walks ParentNode links up to the root and prepends each ancestor's ColID column text. For
    ''' example, root "Server", child "Folder" and leaf "Pkg" give "Server\Folder\Pkg".
    ''' </summary>
    Public Function GetNodePath_DevX(ByVal oNode As DevExpress.XtraTreeList.Nodes.TreeListNode, _
                                      Optional ByVal ColID As Integer = 0, _
                                      Optional ByVal sSeperator As String = "\") As String
        Dim oParentNode As DevExpress.XtraTreeList.Nodes.TreeListNode = oNode.ParentNode
        Dim sPath As String

        sPath = oNode.Item(ColID)
        While Not oParentNode Is Nothing
            sPath = oParentNode.Item(ColID) & sSeperator & sPath
            oParentNode = oParentNode.ParentNode
        End While
        Return sPath
    End Function

    ''' <summary>
    ''' The Finish button is read by reflection from a non-public instance field of the wizard. The
    ''' field's name comes from GlobalDeclare, so this relies on the control keeping a field of that
    ''' name.
    ''' </summary>
    Public Sub SetFinishButtonState(ByVal wiz As DevExpress.XtraWizard.WizardControl, _
                                    ByVal state As Boolean)
        Dim fiFinishBtn As FieldInfo = _
              GetType(DevExpress.XtraWizard.WizardControl).GetField(GlobalDeclare.XTRAWIZARD_FIELD_FINISHBTN, _
                    BindingFlags.Instance Or _
                    BindingFlags.NonPublic) ' Avoids accessibility issues
        Dim oFinishBtn As DevExpress.XtraWizard.WizardButton = _
           DirectCast(fiFinishBtn.GetValue(wiz), DevExpress.XtraWizard.WizardButton)
        oFinishBtn.Enabled = state
    End Sub

    ''' <summary>
    ''' Rebuilds the log viewer tree for the summary page. It creates one root node for the chosen
    ''' location (a folder, a file name or a server) and one node per selected item. The Open button
    ''' is enabled only for file system, FTP and web file locations.
    ''' </summary>
    Public Sub LoadSummaryPage(ByVal ucBiObjectSelection As BIObjectSelection, _
                               ByVal ucLogViewer As LogViewer)
        Try
            Dim bChangeStartBtn As Boolean = False
            With ucLogViewer
                ' Node changes are bracketed by Begin and EndUnboundLoad. EndUnboundLoad sits in
                ' the Finally so the list leaves load mode even when building fails.
                .ItemList.BeginUnboundLoad()

                .ItemList.Nodes.Clear()
                Dim sIconType As ZENMEFEN.Common.enumIconType
                Dim strPath As String


                Select Case ucBiObjectSelection.ucLocation.LocationType
                    Case enumConnectionLocationType.FILESYSTEM
                        strPath = ucBiObjectSelection.ucConnection.Path
                        sIconType = enumIconType.ICON_FOLDER_CLOSED
                        bChangeStartBtn = True
                    ' For FTP and web files only the file-name part of the path is shown.
                    Case enumConnectionLocationType.File_FTP, enumConnectionLocationType.File_Web
                        strPath = Path.GetFileName(ucBiObjectSelection.ucConnection.Path)
                        sIconType = enumIconType.ICON_SSIS_PACKAGE
                        bChangeStartBtn = True
                    Case enumConnectionLocationType.SQLServer
                        strPath = ucBiObjectSelection.ucConnection.Server
                        sIconType = enumIconType.ICON_SQL_SERVER
                    Case enumConnectionLocationType.SSISSTORE
                        strPath = ucBiObjectSelection.ucConnection.Server
                        sIconType = enumIconType.ICON_SSIS_SERVER
                    Case Else
                        strPath = ucBiObjectSelection.ucConnection.Path
                        sIconType = enumIconType.ICON_FOLDER_CLOSED
                End Select

                Dim oLogEntry As DevExpress.XtraTreeList.Nodes.TreeListNode
                ' Nodes were cleared just above, so this is the first root node, which
                ' ProcessPackageAction reads as Nodes(0).
                oLogEntry = .AppendNode(strPath, sIconType, Nothing, Nothing, -1, True, Nothing)

                Dim lstItem As ZENMEFEN.Common.ListItem
                Dim oSumarryNode As DevExpress.XtraTreeList.Nodes.TreeListNode
                Dim iImageIndex As Integer
                For Each lstItem In ucBiObjectSelection.ucItemSelection.lstSelected.Items
                    ' Each selected item is stored as the node's Tag. ProcessPackageAction casts
                    ' it back to a ListItem and uses its Value as the package path.
                    oSumarryNode = .AppendNode(lstItem.Text, enumIconType.ICON_SSIS_PACKAGE, Nothing, Nothing, iImageIndex, False, lstItem)
                    oSumarryNode.Tag = lstItem
                Next
                ' Expands the root so the selected items are visible at once.
                oLogEntry.Expanded = True

                .cmdOpen.Enabled = bChangeStartBtn
            End With
        Catch ex As Exception
            ' Rethrown to the caller after the Finally has ended the unbound load.
            Throw ex
        Finally
            ucLogViewer.ItemList.EndUnboundLoad()
        End Try
    End Sub


    ''' <summary>
    ''' Wraps XtraMessageBox. The prompt is converted with CStr, and the defaults give an
    ''' "Information" title, an OK button and an information icon.
    ''' </summary>
    Public Function ShowMessage(ByVal prompt As Object, _
                   Optional ByVal title As String = "Information", _
                   Optional ByVal buttons As MessageBoxButtons = MessageBoxButtons.OK, _
                   Optional ByVal icon As MessageBoxIcon = MessageBoxIcon.Information, _
                   Optional ByVal Owner As System.Windows.Forms.IWin32Window = Nothing) As DialogResult

        Return DevExpress.XtraEditors.XtraMessageBox.Show(Owner, CStr(prompt), title, buttons, icon)
    End Function

    ''' <summary>
    ''' Errors from showing the box are swallowed. A Nothing prompt makes ToString throw, which is
    ''' caught, so no box appears.
    ''' </summary>
    Public Sub ShowErrorMessage(ByVal prompt As Object, _
                                               Optional ByVal bLogToFile As Boolean = False, _
                                            Optional ByVal title As String = "Error", _
                                            Optional ByVal Owner As System.Windows.Forms.IWin32Window = Nothing)

        Try
            DevExpress.XtraEditors.XtraMessageBox.Show(Owner, prompt.ToString, title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Catch ex As Exception

        End Try

    End Sub


    ''' <summary>
    ''' Returns the current status bar text.
    ''' </summary>
    Public Function ShowStatusMessage() As String
        Return WrapperGlobalDef.StatusLable
    End Function

    ''' <summary>
    ''' Shows the message as the status bar text.
    ''' </summary>
    Public Sub ShowStatusMessage(ByVal sMessage As String)
        WrapperGlobalDef.SetStatusMessage(sMessage)
    End Sub

    ''' <summary>
    ''' Expects the TextEdit's first child control to be its inner mask box; autocomplete is set on
    ''' that inner box. A different first child makes CType throw.
    ''' </summary>
    Public Sub SetAutoCompleteMode(ByVal txtEdit As DevExpress.XtraEditors.TextEdit, ByVal iAutoCompleteSource As System.Windows.Forms.AutoCompleteSource, ByVal iAutoCompleteMode As System.Windows.Forms.AutoCompleteMode)
        Dim txtMaskBox As DevExpress.XtraEditors.TextBoxMaskBox = CType(txtEdit.Controls(0), DevExpress.XtraEditors.TextBoxMaskBox)
        txtMaskBox.AutoCompleteMode = iAutoCompleteMode
        txtMaskBox.AutoCompleteSource = iAutoCompleteSource
    End Sub

    ''' <summary>
    ''' Builds a plain-text dump of the tree. The default header carries the current date and time
    ''' followed by three line breaks, and a blank line follows each root subtree.
    ''' </summary>
    Public Function GetTreeListText(ByVal tv As DevExpress.XtraTreeList.TreeList, Optional ByVal sHeader As String = "") As String
        Dim oNode As DevExpress.XtraTreeList.Nodes.TreeListNode
        Dim sText As String

        If sHeader = "" Then
            sText = "EXECUTOR LOG DETAILS - " & Now() & vbCrLf & vbCrLf & vbCrLf
        Else
            sText = sHeader & vbCrLf & vbCrLf
        End If
        For Each oNode In tv.Nodes
            AppendTreeListNodeText(sText, oNode, oNode.Level)
            sText = sText & vbCrLf
        Next
        Return sText
    End Function

    Public Sub AppendTreeListNodeText(ByRef sFileContent As String, ByVal oNode As DevExpress.XtraTreeList.Nodes.TreeListNode, ByVal iLevel As Integer)
        ' Indents by one space per level, so a level-2 node "Step" becomes "  Step". The recursion
        ' passes each child's own Level, so the indent always matches the node's depth, and the
        ' ByRef string accumulates the whole text.
        sFileContent = sFileContent & ControlsHelper.GetNChar(" ", iLevel) & oNode(0) & vbCrLf

        If oNode.Nodes.Count > 0 Then
            For Each ocNode As DevExpress.XtraTreeList.Nodes.TreeListNode In oNode.Nodes
                AppendTreeListNodeText(sFileContent, ocNode, ocNode.Level)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Returns the typed text on OK and an empty string otherwise, so a cancel looks the same as an
    ''' empty entry.
    ''' </summary>
    Public Function GetInputValue(ByVal sPrompt As String, Optional ByVal sDefaultVal As String = "", Optional ByVal sTitle As String = "Input") As String
        Dim frm As New frmInput
        frm.lblCaption.Text = sPrompt
        frm.txtValue.Text = sDefaultVal
        frm.Text = sTitle
        If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Return frm.txtValue.Text
        Else
            Return ""
        End If
    End Function

#Region " Wrapper methods "

    ''' <summary>
    ''' Selects the first item whose text matches. The case-insensitive mode compares upper-cased
    ''' strings. With no match, the current selection stays as it is.
    ''' </summary>
    Public Sub SetComboItemByText_DevX(ByVal lst As DevExpress.XtraEditors.ComboBoxEdit, ByVal sText As String, Optional ByVal bCaseSensetive As Boolean = True)
        Dim i As Integer
        For i = 0 To lst.Properties.Items.Count - 1
            If bCaseSensetive Then
                If lst.Properties.Items(i).ToString = sText Then
                    lst.SelectedIndex = i
                    Return
                End If
            Else
                If lst.Properties.Items(i).ToString.ToUpper = sText.ToUpper Then
                    lst.SelectedIndex = i
                    Return
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' A Nothing value returns at once. The case-insensitive mode compares upper-cased ToString
    ''' text, and the default mode compares each item's Value to oVal with =. The first match is
    ''' selected, and with no match the selection is unchanged.
    ''' </summary>
    Public Sub SetImageComboItemByValue_DevX(ByVal lst As DevExpress.XtraEditors.ImageComboBoxEdit, ByVal oVal As Object, Optional ByVal bCaseSensetive As Boolean = True)
        If oVal Is Nothing Then Return
        Dim i As Integer
        Dim lstItem As DevExpress.XtraEditors.Controls.ImageComboBoxItem
        For i = 0 To lst.Properties.Items.Count - 1
            lstItem = lst.Properties.Items(i)
            If Not bCaseSensetive Then
                If Not lstItem Is Nothing AndAlso CType(lstItem, DevExpress.XtraEditors.Controls.ComboBoxItem).Value.ToString.ToUpper = oVal.ToString.ToUpper Then
                    lst.SelectedIndex = i
                    Return
                End If
            Else
                If Not lstItem Is Nothing AndAlso CType(lstItem, DevExpress.XtraEditors.Controls.ComboBoxItem).Value = oVal Then
                    lst.SelectedIndex = i
                    Return
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Sets Checked on every node of oParentNodes and on all their descendants, depth first. Once
    ''' bCancelOperation is True, no further nodes are changed. Exceptions are swallowed, which can
    ''' leave the tree partly updated.
    ''' </summary>
    Public Sub SetTreeViewItemChecked_DevX(ByVal tv As DevExpress.XtraTreeList.TreeList, ByVal bCheck As Boolean, ByVal oNodeSelected As DevExpress.XtraTreeList.Nodes.TreeListNode, ByVal oParentNodes As DevExpress.XtraTreeList.Nodes.TreeListNodes, Optional ByRef bCancelOperation As Boolean = False)
        If oParentNodes Is Nothing Then
            Return
        End If
        Dim oNode As DevExpress.XtraTreeList.Nodes.TreeListNode
        Try
            For Each oNode In oParentNodes
                If bCancelOperation Then Exit For
                oNode.Checked = bCheck
                SetTreeViewItemChecked_DevX(tv, bCheck, oNodeSelected, oNode.Nodes, bCancelOperation)

            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' A Nothing collection means the whole tree from tv.Nodes. The recursion passes each node's
    ''' child collection, so every descendant gets the same Checked value.
    ''' </summary>
    Public Sub SetTreeViewItemChecked_DevX(ByVal tv As DevExpress.XtraTreeList.TreeList, _
                                           ByVal oNodeCollection As DevExpress.XtraTreeList.Nodes.TreeListNodes, _
                                  ByVal bCheck As Boolean)
        If oNodeCollection Is Nothing Then
            oNodeCollection = tv.Nodes
        End If
        Dim oNode As DevExpress.XtraTreeList.Nodes.TreeListNode

        For Each oNode In oNodeCollection
            oNode.Checked = bCheck
            SetTreeViewItemChecked_DevX(tv, oNode.Nodes, bCheck)
        Next
    End Sub

    ''' <summary>
    ''' Collects every node in the subtree whose Checked equals bCheck, each parent ahead of its
    ''' descendants. Passing False collects the unchecked nodes, and a Nothing collection starts at
    ''' the tree's roots.
    ''' </summary>
    Public Function GetTreeViewItems_DevX(ByVal tv As DevExpress.XtraTreeList.TreeList, _
                                          ByVal oParentNodes As DevExpress.XtraTreeList.Nodes.TreeListNodes, _
                                          Optional ByVal bCheck As Boolean = True) As ArrayList
        Dim oNode As DevExpress.XtraTreeList.Nodes.TreeListNode
        Dim lstArr As New System.Collections.ArrayList
        If oParentNodes Is Nothing Then
            oParentNodes = tv.Nodes
        End If
        For Each oNode In oParentNodes
            If oNode.Checked = bCheck Then
                lstArr.Add(oNode)
            End If
            lstArr.AddRange(GetTreeViewItems_DevX(tv, oNode.Nodes, bCheck))
        Next
        Return lstArr
    End Function

    ''' <summary>
    ''' Replaces the MRU items with at most MaxItm strings from arr, in order; for example, 20
    ''' entries with the default 15 keep the first 15. The limit is checked after each add, so a
    ''' MaxItm of 0 or less still adds the first entry. Errors are swallowed.
    ''' </summary>
    Public Sub SetMRU_DevX(ByVal arr As ArrayList, ByVal mru As DevExpress.XtraEditors.MRUEdit, Optional ByVal MaxItm As Integer = 15)

        Try
            mru.Properties.Items.Clear()
            Dim o As Object

            Dim i As Integer
            For Each o In arr
                mru.Properties.Items.Add(o.ToString)
                i += 1
                If i >= MaxItm Then
                    Exit For
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Reads at most MaxItm item strings back in display order. On an error, the list gathered so
    ''' far is returned.
    ''' </summary>
    Public Function GetMRU_DevX(ByVal mru As DevExpress.XtraEditors.MRUEdit, _
                                Optional ByVal MaxItm As Integer = 15) As ArrayList
        Dim arr As New ArrayList
        Try

            Dim o As Object
            Dim i As Integer
            For Each o In mru.Properties.Items
                arr.Add(o.ToString)
                i += 1
                If i >= MaxItm Then
                    Exit For
                End If
            Next
        Catch ex As Exception

        End Try
        Return arr
    End Function
#End Region

#Region " Registry functions "

    ''' <summary>
    ''' CreateSubKey opens the key under HKEY_CURRENT_USER, creating it when absent, and returns it
    ''' writable. An error box is shown only if no key comes back.
    ''' </summary>
    Public Sub SetSettingToReg(ByVal sSettingName As String, ByVal value As String)
        Dim key As RegistryKey = Registry.CurrentUser.CreateSubKey(BIxPressUtil.RegistryBasePath)
        If Not key Is Nothing Then
            key.SetValue(sSettingName, value)
            key.Close()
        Else
            ShowErrorMessage("Could not find " & RegistryBasePath & " used to store registry settings for this application!")
        End If
    End Sub

    ''' <summary>
    ''' A non-empty sCurrentValue is returned as is, without touching the registry. Otherwise the
    ''' stored value is read, and a missing or empty one is replaced by sDefaultValue, which is also
    ''' written back. A missing key or an exception shows an error and returns the default.
    ''' </summary>
    Public Function GetSettingFromReg(ByVal sSettingName As String, ByVal sCurrentValue As String, ByVal sDefaultValue As String) As String
        If String.IsNullOrEmpty(sCurrentValue) Then
            Try
                Dim key As RegistryKey = Registry.CurrentUser.CreateSubKey(BIxPressUtil.RegistryBasePath)
                If Not key Is Nothing Then
                    Dim s As String = key.GetValue(sSettingName, "")
                    If String.IsNullOrEmpty(s) Then
                        key.SetValue(sSettingName, sDefaultValue)
                        sCurrentValue = sDefaultValue
                    Else
                        sCurrentValue = s
                    End If
                    key.Close()
                Else
                    ShowErrorMessage("Could not find " & RegistryBasePath & " used to store registry settings for this application!")
                    sCurrentValue = sDefaultValue
                End If
            Catch ex As Exception
                ShowErrorMessage("Error occured while reading " & sSettingName & " setting from registry!" & ex.Message)
                sCurrentValue = sDefaultValue
            End Try
            Return sCurrentValue
        Else
            Return sCurrentValue
        End If
    End Function

    ''' <summary>
    ''' Cached after the first read. The stored path is used only if that directory exists;
    ''' otherwise a warning is shown and the default under AppPath replaces it in both the cache and
    ''' the registry. The setter updates the cache and the registry without checking that the folder
    ''' exists.
    ''' </summary>
    Public Property CurrentProfilePath() As String
        Get
            If String.IsNullOrEmpty(m_CurrentProfilePath) Then
                ' Computed up front because every fallback branch below uses it.
                Dim sDefaultProfilePath As String = Path.Combine(FileFodersHelper.AppPath, GlobalDeclare.STR_ProfileDefault_Path)
                Try
                    Dim key As RegistryKey = Registry.CurrentUser.CreateSubKey(BIxPressUtil.RegistryBasePath)
                    If Not key Is Nothing Then
                        Dim s As String = key.GetValue(GlobalDeclare.REGKEY_PROFILE_PATH_SSIS, "")
                        If String.IsNullOrEmpty(s) Then
                            key.SetValue(GlobalDeclare.REGKEY_PROFILE_PATH_SSIS, sDefaultProfilePath)
                            m_CurrentProfilePath = sDefaultProfilePath
                        Else
                            If Directory.Exists(s) Then
                                m_CurrentProfilePath = s
                            Else
                                ShowErrorMessage("SSIS Profile path (" & s & ") from registry does not exist or cannot be accessed! Change the profile folder from SSIS Settings menu.")
                                m_CurrentProfilePath = sDefaultProfilePath
                                key.SetValue(GlobalDeclare.REGKEY_PROFILE_PATH_SSIS, sDefaultProfilePath)
                            End If
                        End If
                        key.Close()
                    Else
                        ShowErrorMessage("Could not find " & RegistryBasePath & " used to store registry settings for this application!")
                        m_CurrentProfilePath = sDefaultProfilePath
                    End If
                Catch ex As Exception
                    ShowErrorMessage("Error occured while reading SSIS profile path setting from registry!" & ex.Message)
                    m_CurrentProfilePath = sDefaultProfilePath
                End Try
                Return m_CurrentProfilePath
            Else
                Return m_CurrentProfilePath
            End If
        End Get
        Set(ByVal value As String)
            m_CurrentProfilePath = value
            Dim key As RegistryKey = Registry.CurrentUser.CreateSubKey(BIxPressUtil.RegistryBasePath)
            If Not key Is Nothing Then
                key.SetValue(GlobalDeclare.REGKEY_PROFILE_PATH_SSIS, value)
                key.Close()
            Else
                ShowErrorMessage("Could not find " & RegistryBasePath & " used to store registry settings for this application!")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Lazily creates an empty settings object. Setting Nothing makes the next Get create a fresh
    ''' one.
    ''' </summary>
    Public Property CurrentProfile() As BIxPressAppSettings
        Get
            If m_CurrentProfileAppSettings Is Nothing Then m_CurrentProfileAppSettings = New BIxPressAppSettings
            Return m_CurrentProfileAppSettings
        End Get
        Set(ByVal value As BIxPressAppSettings)
            m_CurrentProfileAppSettings = value
        End Set
    End Property
    ''' <summary>
    ''' Loads the SSIS settings from CurrentProfilePath when none are loaded yet, or reloads them
    ''' when bSkipIfLoaded is False. Other profile types do nothing.
    ''' </summary>
    Public Sub LoadProfile(ByVal iProfileType As ZENMEFEN.Common.enumProfileType, ByVal bSkipIfLoaded As Boolean)
        If iProfileType = ZENMEFEN.Common.enumProfileType.SSIS Or iProfileType = ZENMEFEN.Common.enumProfileType.SSIS Then
            If BIxPressUtil.CurrentProfile.SSISSettings Is Nothing Or _
                (Not BIxPressUtil.CurrentProfile.SSISSettings Is Nothing AndAlso Not bSkipIfLoaded) Then
                BIxPressUtil.CurrentProfile.LoadSettings(BIxPressUtil.CurrentProfilePath, enumProfileType.SSIS)
            End If
        End If
    End Sub

    Public ReadOnly Property RegistryBasePath() As String
        Get
            Return REGISTRY_BASE_PATH
        End Get
    End Property
    ''' <summary>
    ''' For a type named "Foo" this gives RegistryBasePath &amp; "\Plugin\Foo".
    ''' </summary>
    Public Function PluginRegistryPath(ByVal t As System.Type) As String
        Return BIxPressUtil.RegistryBasePath & "\Plugin\" & t.Name
    End Function

#End Region
    ''' <summary>
    ''' The custom dialog type is used only when the flag is set and a type is given. That type
    ''' needs a parameterless constructor, must implement IProductUpdateDialog and must be a Form,
    ''' or the casts fail. The dialog runs modally, and the result is its DownloadSuccessful flag.
    ''' </summary>
    Public Function ShowUpdateDialog(ByVal sVersionAvailable As String, _
                             ByVal sAppVersion As String, _
                             ByVal sFileURL As String, _
                             ByVal sTempFilePath As String, _
                             ByVal sVersionHistory As String, _
                             ByVal sMoreInfoURL As String, _
                             ByVal sDownloadType As String, _
                             Optional ByVal sAdditionalInfo As String = "", _
                             Optional ByVal bUseCustomCredDialog As Boolean = False, _
                             Optional ByVal custDlgType As System.Type = Nothing) As Boolean

        Dim frm As ZENMEFEN.Common.IProductUpdateDialog
        If bUseCustomCredDialog AndAlso Not custDlgType Is Nothing Then
            frm = CType(Activator.CreateInstance(custDlgType), ZENMEFEN.Common.IProductUpdateDialog)
        Else
            frm = New frmUpdate
        End If
        frm.VersionHistory = sVersionHistory
        frm.DownloadURL = sFileURL
        frm.AvailabelVersion = sVersionAvailable
        frm.CurrentVersion = sAppVersion
        frm.TempFilePath = sTempFilePath
        frm.MoreInfoURL = sMoreInfoURL
        frm.DownloadType = sDownloadType
        frm.AdditionalMessage = sAdditionalInfo
        CType(frm, Form).ShowDialog()
        Return frm.DownloadSuccessful
    End Function
    ''' <summary>
    ''' On OK, sNewDBName receives the name typed in the dialog and the form's m_Success is
    ''' returned. On any other result, sNewDBName is left unchanged and False is returned.
    ''' </summary>
    Public Function ShowNewDBDialog(ByVal sDBName As String, _
                            ByVal sDBPath As String, _
                            ByVal oConnInfo As ZENMEFEN.Common.ConnectionInfo, _
                            ByVal sTableScript As String, _
                            ByRef sNewDBName As String) As Boolean
        Dim frm As New frmNewDB(sDBName, sDBPath, oConnInfo, sTableScript)
        If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
            sNewDBName = frm.txtDBName.Text
            Return frm.m_Success
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Returns the form's m_Success whatever button closed the dialog.
    ''' </summary>
    Public Function ShowExecuteSQLDialog(ByVal sSqlScript As String, _
                                        ByVal oConnInfo As ZENMEFEN.Common.ConnectionInfo, _
                                        ByVal sDBName As String) As Boolean
        Dim frm As New frmExecuteSQLScript(sDBName, oConnInfo, sSqlScript)
        frm.ShowDialog()
        Return frm.m_Success
    End Function
    Public Function GetAutoUpdateURL() As String
        Return AUTO_UPDATE_URL_FOLDER & AUTO_UPDATE_FILE_PREFIX & "XML.htm"
    End Function

    ''' <summary>
    ''' Appends a node under oParentNode, or at the root when it is Nothing. Image indices come from
    ''' the icon keys when SelectImageList is set; an empty or identical selected key reuses the
    ''' normal index. With no image list, both indices stay 0.
    ''' </summary>
    Public Function AddTreeListNode(ByVal tv As DevExpress.XtraTreeList.TreeList, _
                                    ByVal oParentNode As DevExpress.XtraTreeList.Nodes.TreeListNode, _
                                ByVal oValues As Object, _
                                ByVal oTag As Object, _
                                ByVal sIconKey As String, _
                                ByVal sIconSelectedKey As String, _
                                Optional ByVal bChecked As Boolean = False, _
                                Optional ByVal bExpanded As Boolean = False) As DevExpress.XtraTreeList.Nodes.TreeListNode

        Dim itemImageIndex As Integer
        Dim itemSelectedImageIndex As Integer
        Dim parentID As Integer

        If oParentNode Is Nothing Then
            parentID = -1
        Else
            parentID = oParentNode.Id
        End If


        'assign images to tree items
        If Not tv.SelectImageList Is Nothing Then
            If Not String.IsNullOrEmpty(sIconKey) Then
                itemImageIndex = ControlsHelper.GetImageIndexFromKey(tv.SelectImageList, sIconKey)
            End If
            If Not String.IsNullOrEmpty(sIconSelectedKey) AndAlso sIconKey <> sIconSelectedKey Then
                itemSelectedImageIndex = ControlsHelper.GetImageIndexFromKey(tv.SelectImageList, sIconSelectedKey)
            Else
                itemSelectedImageIndex = itemImageIndex
            End If
        End If
        Dim oNode As DevExpress.XtraTreeList.Nodes.TreeListNode
        ' The last argument sets the state image index to 0.
        oNode = tv.AppendNode(oValues, parentID, itemImageIndex, itemSelectedImageIndex, 0)

        oNode.Tag = oTag
        oNode.Checked = bChecked
        oNode.Expanded = bExpanded

        Return oNode
    End Function

    Public Function AddTreeListNode(ByVal tv As DevExpress.XtraTreeList.TreeList, _
                                    ByVal oParentNode As DevExpress.XtraTreeList.Nodes.TreeListNode, _
                                ByVal sText As String, _
                                ByVal oTag As Object, _
                                ByVal sIconKey As String, _
                                ByVal sIconSelectedKey As String, _
                                Optional ByVal bChecked As Boolean = False, _
                                Optional ByVal bExpanded As Boolean = False) As DevExpress.XtraTreeList.Nodes.TreeListNode
        ' Single-column form: the text becomes the node's only column value.
        Return AddTreeListNode(tv, oParentNode, New Object() {sText}, oTag, sIconKey, sIconSelectedKey, bChecked, bExpanded)
    End Function

    ''' <summary>
    ''' Any exception while attaching the handler is ignored.
    ''' </summary>
    Public Sub EnableTreeListOpenCloseFolder(ByVal tv As DevExpress.XtraTreeList.TreeList)

        Try
            AddHandler tv.GetSelectImage, AddressOf GetSelectedImage
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Acts only on nodes whose select image is one of the two folder images, and swaps between
    ''' them by expansion state, so an expanded folder shows the open icon. Other nodes keep their
    ''' own image.
    ''' </summary>
    Private Sub GetSelectedImage(ByVal sender As Object, _
                                 ByVal e As DevExpress.XtraTreeList.GetSelectImageEventArgs)
        If Not (e.Node.SelectImageIndex = ImgIdx_ClosedFolder OrElse e.Node.SelectImageIndex = ImgIdx_OpenFolder) Then
            Return
        End If
        If e.Node.Expanded Then
            e.NodeImageIndex = ImgIdx_OpenFolder
        Else
            e.NodeImageIndex = ImgIdx_ClosedFolder
        End If
    End Sub

    ''' <summary>
    ''' Each option is applied independently. A Nothing image list leaves the tree's current
    ''' SelectImageList in place.
    ''' </summary>
    Public Sub SetupTreeList(ByVal tv As DevExpress.XtraTreeList.TreeList, _
                             ByVal imglist As ImageList, _
                             ByVal bEnableExpandCollapseOnKeyPress As Boolean, _
                             ByVal bEnableOpenCloseFolder As Boolean)
        'setup tree list
        If Not imglist Is Nothing Then
            tv.SelectImageList = imglist
        End If

        If (bEnableExpandCollapseOnKeyPress) Then
            BIxPressUtil.EnableTreeListExpandCollapseOnKeyPress(tv)
        End If

        If (bEnableOpenCloseFolder) Then
            BIxPressUtil.EnableTreeListOpenCloseFolder(tv)
        End If
    End Sub

    ''' <summary>
    ''' Adding an item can move SelectedIndex, so the earlier index is put back afterwards.
    ''' Items.Add returns the new item's index, which is then selected only when bSelected is True.
    ''' </summary>
    Public Sub AddImageComboItem(ByVal cmb As DevExpress.XtraEditors.ImageComboBoxEdit, _
                                ByVal sText As String, _
                                ByVal oVal As Object, _
                                ByVal imgIdx As Integer, _
                                ByVal bSelected As Boolean)
        Dim lstItem As New DevExpress.XtraEditors.Controls.ImageComboBoxItem
        lstItem.Description = sText
        lstItem.Value = oVal
        lstItem.ImageIndex = imgIdx
        Dim tmpSelIdx As Integer = cmb.SelectedIndex
        Dim i As Integer = cmb.Properties.Items.Add(lstItem)

        If tmpSelIdx <> cmb.SelectedIndex Then
            cmb.SelectedIndex = tmpSelIdx
        End If

        If bSelected Then
            cmb.SelectedIndex = i
        End If

    End Sub
End Module
