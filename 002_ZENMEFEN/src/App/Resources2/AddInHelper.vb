' Reads the Visual Studio automation model's Solution Explorer tree, sorts its nodes into
' solution, project and project item, and packs them into UIHirarchyNodeInfo records and ListItem
' collections for add-in commands. GetItemType classifies a node from the runtime type name of its
' object. BuildNodeInfo uses GetItemType and ToProjectKind to fill a record. GetSelectedNodeInfo,
' CollectSelectedItems, CollectChildItems and ValidateSelection all build on BuildNodeInfo. The
' module-wide CurrentLogLevel decides which WriteLog calls reach the log file in the application
' folder, and MatchesProjectFilter and SetCommandBarVisible drive menu visibility from the clicked
' node.
Imports System.Reflection
Imports Microsoft.DataTransformationServices.Design
Imports Microsoft.DataWarehouse.Design
Imports System.Windows.Forms
Imports ZENMEFEN.Common
Imports ZENMEFEN.BIxPress.UI

Imports ZENMEFEN.BIxPress.BIDSAddIn
Imports ZENMEFEN.BIxPress.BIDSAddIn.GlobalDeclare

Namespace App.Resources2


    Friend Module AddInHelper

        Private Const cLogFileName As String = "AppLog_BIxPressAddin_2008.txt"

        ''' <summary>
        ''' Module-wide threshold shared by WriteLog and MatchesProjectFilter. Any message whose
        ''' level is numerically above it is dropped, so with the default Low only NONE and Low
        ''' messages are written.
        ''' </summary>
        Public CurrentLogLevel As enumLogDetailLevel = enumLogDetailLevel.Low


        ''' <summary>
        ''' The values are ordered numerically so that WriteLog can filter with "&gt;". For example,
        ''' with CurrentLogLevel = MEDIUM (2), a HIGH (3) message is skipped, while Low (1) and
        ''' MEDIUM (2) messages are written.
        ''' </summary>
        Public Enum enumLogDetailLevel
            [NONE] = 0
            Low = 1
            MEDIUM = 2
            HIGH = 3
        End Enum

        ''' <summary>
        ''' Only the item's first file name is checked: it is lowercased and tested for a
        ''' string-table suffix, and a Nothing item gives False. ValidateSelection passes the same
        ''' suffix as the extension filter when it gathers the children of a project or solution.
        ''' </summary>
        Public Function IsMatchingProjectItem(ByVal pi As EnvDTE.ProjectItem) As Boolean
            If pi Is Nothing Then Return False
            If pi.FileNames(0).ToLower.EndsWith(StringTable.DecodeAt10580Len10()) Then Return True
            Return False
        End Function

        ''' <summary>
        ''' Opens the item in the view named by the string-table value that ToViewKindName returns
        ''' for Designer. It then goes from the window's designer host to the editor window, and
        ''' reads a non-public field by reflection to reach the package designer that supplies the
        ''' password.
        ''' </summary>
        Public Function GetPackagePasswordFromItem(ByVal pi As EnvDTE.ProjectItem) As String
            Dim w As EnvDTE.Window = pi.Open(StringTable.DecodeAt4828Len76())

            Dim oComponentHost As System.ComponentModel.Design.IDesignerHost = TryCast(w.Object, System.ComponentModel.Design.IDesignerHost)
            ' A window whose object is not a designer host gives Nothing instead of a password, so
            ' callers must allow for a Nothing result.
            If oComponentHost Is Nothing Then Return Nothing

            ' CType is used here, not TryCast, so a service of any other type raises an
            ' InvalidCastException at this line instead of giving Nothing.
            Dim oEditorWindow As EditorWindow = CType(oComponentHost.GetService(GetType(Microsoft.DataWarehouse.ComponentModel.IComponentNavigator)), EditorWindow)

            ' The flags limit the lookup to a non-public instance field declared on EditorWindow
            ' itself, not an inherited one. If the field holds some other type, TryCast gives
            ' Nothing, and the next line turns that into an exception.
            Dim dtsBaseDesigner As DtsBasePackageDesigner = TryCast(GetType(EditorWindow).InvokeMember(StringTable.DecodeAt11136Len16(), BindingFlags.DeclaredOnly Or BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.GetField, Nothing, oEditorWindow, Nothing), DtsBasePackageDesigner)
            If dtsBaseDesigner Is Nothing Then Throw New Exception(StringTable.DecodeAt11648Len82())


            Return dtsBaseDesigner.GetPackagePassword()
        End Function

        ''' <summary>
        ''' Get the information of selected item in the UIHierarchyItem interface
        ''' </summary>
        ''' <param name="dte"></param>
        ''' <param name="item"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function BuildNodeInfo(ByVal dte As EnvDTE80.DTE2, ByVal item As EnvDTE.UIHierarchyItem, Optional ByVal bGetProjectInfoOnDemand As Boolean = True, Optional bGetSolutionInfoOnDemand As Boolean = True) As UIHirarchyNodeInfo
            ' The item is classified once, and only the fields that fit its kind are filled.
            ' Unknown kinds return Nothing, so every caller must check the result. The two
            ' optional flags let bulk callers skip the project and solution lookups, which cost
            ' extra automation calls per node.
            If item Is Nothing Then Return Nothing
            Dim oDTE As EnvDTE80.DTE2 = dte
            Dim iNode As EnvDTE.ProjectItem = Nothing
            Dim solution As EnvDTE.Solution
            Dim prj As EnvDTE.Project = Nothing


            Dim nodeInfo As New UIHirarchyNodeInfo
            Dim ItemType As enumVSHirerachyItemType = GetItemType(item)
            nodeInfo.ItemType = ItemType
            nodeInfo.UIHierItem = item
            ' For a project item, the saved state is read only when the path is non-empty and the
            ' item is open in the string-table view. An unopened item, or an open one with no
            ' Document, counts as saved, so only open, modified documents report unsaved changes.
            If ItemType = enumVSHirerachyItemType.PROJECT_ITEM Then
                iNode = item.Object
                nodeInfo.ItemPath = iNode.FileNames(0)
                If Not String.IsNullOrEmpty(nodeInfo.ItemPath) AndAlso iNode.IsOpen(StringTable.DecodeAt9620Len76()) Then
                    If iNode.Document Is Nothing Then
                        nodeInfo.ItemSaved = True
                    Else
                        nodeInfo.ItemSaved = iNode.Document.Saved
                    End If

                Else
                    nodeInfo.ItemSaved = True
                End If
                nodeInfo.ProjectItem = iNode
                If bGetProjectInfoOnDemand Then
                    prj = iNode.ContainingProject
                    nodeInfo.Project = prj
                    If Not prj Is Nothing Then
                        nodeInfo.ProjectPath = prj.FullName
                        nodeInfo.ProjectType = ToProjectKind(prj.Kind)
                    End If
                End If

                ' The solution path is looked up first through the project's parent item, used
                ' only when its name ends with a string-table suffix. Failing that, the first root
                ' node of Solution Explorer is used.
                If bGetSolutionInfoOnDemand Then
                    Dim solutionItem As EnvDTE.ProjectItem
                    ' When project info was not requested, prj is still Nothing at this point. It
                    ' is fetched here only for the solution lookup and is not stored in
                    ' nodeInfo.Project.
                    If nodeInfo.Project Is Nothing Then
                        prj = iNode.ContainingProject
                    End If

                    If Not prj Is Nothing Then
                        ' Reading ParentProjectItem can throw for some projects. The exception is
                        ' swallowed, and the Solution Explorer fallback below still gets its
                        ' chance.
                        Try
                            solutionItem = prj.ParentProjectItem
                        Catch ex As Exception
                        End Try
                        If Not solutionItem Is Nothing AndAlso solutionItem.Name.ToLower.EndsWith(StringTable.DecodeAt7306Len8()) Then
                            nodeInfo.SolutionPath = solutionItem.FileNames(0)
                        End If
                    End If

                    If String.IsNullOrEmpty(nodeInfo.SolutionPath) Then
                        Dim hie As EnvDTE.UIHierarchy = dte.ToolWindows.SolutionExplorer
                        ' UIHierarchyItems is 1-based in the automation model, so Item(1) is the
                        ' first root node. TryCast leaves solution as Nothing when that node is
                        ' not a Solution.
                        solution = TryCast(hie.UIHierarchyItems.Item(1).Object, EnvDTE.Solution)
                        If Not solution Is Nothing Then
                            nodeInfo.Solution = solution
                            nodeInfo.SolutionPath = solution.FullName
                        End If
                    End If
                End If
            ElseIf ItemType = enumVSHirerachyItemType.PROJECT Then
                ' For a project node, ItemPath and ProjectPath are both the project file's full
                ' name. ValidateSelection later hands ItemPath back as selPath.
                prj = item.Object
                If Not prj Is Nothing Then
                    nodeInfo.ItemPath = prj.FullName
                    nodeInfo.ProjectPath = nodeInfo.ItemPath
                    nodeInfo.ProjectType = ToProjectKind(prj.Kind)
                    nodeInfo.Project = prj
                    If bGetSolutionInfoOnDemand Then
                        Dim solutionItem As EnvDTE.ProjectItem
                        Try
                            solutionItem = prj.ParentProjectItem
                        Catch ex As Exception
                            solutionItem = Nothing
                        End Try

                        If Not solutionItem Is Nothing AndAlso solutionItem.Name.ToLower.EndsWith(StringTable.DecodeAt7306Len8()) Then
                            nodeInfo.SolutionPath = solutionItem.FileNames(0)
                        End If

                        If String.IsNullOrEmpty(nodeInfo.SolutionPath) Then
                            Dim hie As EnvDTE.UIHierarchy = dte.ToolWindows.SolutionExplorer
                            solution = TryCast(hie.UIHierarchyItems.Item(1).Object, EnvDTE.Solution)
                            If Not solution Is Nothing Then
                                nodeInfo.Solution = solution
                                nodeInfo.SolutionPath = solution.FullName
                            End If
                        End If
                    End If
                End If
            ElseIf ItemType = enumVSHirerachyItemType.SOLUTION Then
                ' For a solution node, ItemPath and SolutionPath are both the solution's full
                ' name, and ProjectPath stays empty.
                solution = item.Object
                nodeInfo.Solution = solution
                If Not solution Is Nothing Then
                    nodeInfo.ItemPath = solution.FullName
                    nodeInfo.SolutionPath = nodeInfo.ItemPath
                End If

            Else
                Return Nothing
            End If

            Return nodeInfo
        End Function

        ''' <summary>
        ''' Get the information of selected item in the UIHierarchyItem interface
        ''' </summary>
        ''' <param name="dte"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetSelectedNodeInfo(ByVal dte As EnvDTE80.DTE2, Optional ByVal bGetProjectInfoOnDemand As Boolean = True, Optional bGetSolutionInfoOnDemand As Boolean = True) As UIHirarchyNodeInfo
            ' Returns a record only when exactly one node is selected. No selection, or more than
            ' one selected node, gives Nothing, which is the same result as an unknown node kind
            ' from BuildNodeInfo.
            Dim hie As EnvDTE.UIHierarchy = dte.ToolWindows.SolutionExplorer


            If hie.SelectedItems.Length = 1 Then
                ' SelectedItems is a zero-based array, unlike the 1-based UIHierarchyItems
                ' collection.
                Dim item As EnvDTE.UIHierarchyItem = hie.SelectedItems.GetValue(0)
                Return BuildNodeInfo(dte, item, bGetProjectInfoOnDemand, bGetSolutionInfoOnDemand)
            Else
                Return Nothing
            End If
        End Function

        ''' <summary>
        ''' Check whether the designated project type exists in the solution
        ''' </summary>
        ''' <param name="dte"></param>
        ''' <param name="vsVSProjectKind"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function HasSolutionProjectOfKind(ByVal dte As EnvDTE80.DTE2, ByVal vsVSProjectKind As BIDSProjectKinds.enumProjectKinds) As Boolean
            ' Only two levels are searched: the root nodes, and the direct children of a root that
            ' is a solution. The method does not recurse, so a project nested any deeper is not
            ' examined. It returns True at the first project whose Kind maps to the requested
            ' kind.
            Dim hie As EnvDTE.UIHierarchy = dte.ToolWindows.SolutionExplorer
            Dim solutionItem As EnvDTE.UIHierarchyItem
            Dim iBidsProjectItem As EnvDTE.UIHierarchyItem
            Dim prjNode As EnvDTE.Project
            For Each solutionItem In hie.UIHierarchyItems
                Dim oType As enumVSHirerachyItemType = GetItemType(solutionItem)
                If oType = enumVSHirerachyItemType.SOLUTION Then
                    For Each iBidsProjectItem In solutionItem.UIHierarchyItems
                        oType = GetItemType(iBidsProjectItem)
                        If oType = enumVSHirerachyItemType.PROJECT Then
                            prjNode = iBidsProjectItem.Object
                            ' Kinds that ToProjectKind does not recognise map to UNKNOWN, so they
                            ' match only when the caller asks for UNKNOWN itself.
                            If vsVSProjectKind = ToProjectKind(prjNode.Kind) Then
                                Return True
                            End If
                        End If
                    Next
                ElseIf oType = enumVSHirerachyItemType.PROJECT Then
                    prjNode = solutionItem.Object
                    If vsVSProjectKind = ToProjectKind(prjNode.Kind) Then
                        Return True
                    End If
                End If
            Next
            Return False
        End Function

        Public Function ToProjectKind(ByVal strVSProjectKind As String) As BIDSProjectKinds.enumProjectKinds
            ' Maps a project Kind string to the enum by matching it against three string-table
            ' values. Any other string, including an empty one, gives UNKNOWN. ToProjectKindName
            ' below is the reverse mapping for those three kinds and gives "" for UNKNOWN, so a
            ' round trip holds only for the known kinds.
            Select Case strVSProjectKind
                Case StringTable.DecodeAt2550Len76()
                    Return BIDSProjectKinds.enumProjectKinds.SSIS
                Case StringTable.DecodeAt6898Len76()
                    Return BIDSProjectKinds.enumProjectKinds.SSRS
                Case StringTable.DecodeAt5016Len76()
                    Return BIDSProjectKinds.enumProjectKinds.SSAS
                Case Else
                    Return BIDSProjectKinds.enumProjectKinds.UNKNOWN
            End Select

        End Function

        Public Function ToProjectKindName(ByVal vsType As BIDSProjectKinds.enumProjectKinds) As String
            Select Case vsType
                Case BIDSProjectKinds.enumProjectKinds.SSIS
                    Return StringTable.DecodeAt2550Len76()
                Case BIDSProjectKinds.enumProjectKinds.SSRS
                    Return StringTable.DecodeAt6898Len76()
                Case BIDSProjectKinds.enumProjectKinds.SSAS
                    Return StringTable.DecodeAt5016Len76()
                Case Else
                    Return ""
            End Select

        End Function

        Public Function ToViewKindName(ByVal vsType As BIDSViewKinds.enumViewKinds) As String
            ' This is the reverse of ToViewKind. The Designer value is also the view that
            ' GetPackagePasswordFromItem opens.
            Select Case vsType
                Case BIDSViewKinds.enumViewKinds.Designer
                    Return StringTable.DecodeAt4828Len76()
                Case BIDSViewKinds.enumViewKinds.SolutionExplorer
                    Return StringTable.DecodeAt12160Len76()
                Case BIDSViewKinds.enumViewKinds.SSISVariableWindow
                    Return StringTable.DecodeAt4164Len76()
                Case Else
                    Return ""
            End Select
        End Function

        Public Function ToViewKind(ByVal strType As String) As BIDSViewKinds.enumViewKinds
            ' Any string that matches none of the three string-table values, including an empty
            ' one, gives UNKNOWN.
            Select Case strType
                Case StringTable.DecodeAt4828Len76()
                    Return BIDSViewKinds.enumViewKinds.Designer
                Case StringTable.DecodeAt12160Len76()
                    Return BIDSViewKinds.enumViewKinds.SolutionExplorer
                Case StringTable.DecodeAt4164Len76()
                    Return BIDSViewKinds.enumViewKinds.SSISVariableWindow
                Case Else
                    Return BIDSViewKinds.enumViewKinds.UNKNOWN
            End Select
        End Function

        Public Function GetItemType(ByVal item As EnvDTE.UIHierarchyItem) As enumVSHirerachyItemType
            ' VB's TypeName gives the runtime type name of item.Object, which is compared with
            ' string-table names. Two different names map to PROJECT and two to PROJECT_ITEM, and
            ' anything else is UNKNOWN. Every tree walk in this module branches on this result,
            ' and a Nothing item throws here.
            Dim strType As String = TypeName(item.Object)
            Select Case strType
                Case StringTable.DecodeAt3192Len26()
                    Return enumVSHirerachyItemType.SOLUTION
                Case StringTable.DecodeAt2402Len20(), StringTable.DecodeAt1462Len14()
                    Return enumVSHirerachyItemType.PROJECT
                Case StringTable.DecodeAt1860Len28(), StringTable.DecodeAt1860Len22()
                    Return enumVSHirerachyItemType.PROJECT_ITEM
                Case Else
                    Return enumVSHirerachyItemType.UNKNOWN
            End Select
        End Function

        Public Function GetSelectedItemType(ByVal dte As EnvDTE80.DTE2) As enumVSHirerachyItemType
            Dim hie As EnvDTE.UIHierarchy = dte.ToolWindows.SolutionExplorer
            ' Uses the same single-selection rule as GetSelectedNodeInfo but skips BuildNodeInfo,
            ' so only the node kind is computed.
            If hie.SelectedItems.Length = 1 Then
                Dim item As EnvDTE.UIHierarchyItem = hie.SelectedItems.GetValue(0)
                Return GetItemType(item)
            Else
                Return enumVSHirerachyItemType.UNKNOWN
            End If
        End Function

        ''' <summary>
        ''' Parse the solution explorer, get the selected nodes.
        ''' </summary>
        ''' <param name="dte"></param>
        ''' <param name="selItemType"></param>
        ''' <param name="selPath"></param>
        ''' <param name="bProjectOnly"></param>
        ''' <param name="bNeedSave"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function CollectSelectedItems(ByVal dte As EnvDTE80.DTE2, ByRef selItemType As enumVSHirerachyItemType, ByRef selPath As String, ByVal bProjectOnly As Boolean, ByRef bNeedSave As Boolean) As ListItemCollection
            ' Walks every selected node, in selection order. Each project item becomes a ListItem
            ' whose text is the file name, whose value is the full path and whose tag is its node
            ' record. A selected project or solution sets selItemType and selPath, and the last
            ' such node wins. With only items selected, selItemType stays UNKNOWN.
            Dim oList As New ListItemCollection
            Dim hie As EnvDTE.UIHierarchy = dte.ToolWindows.SolutionExplorer
            selItemType = enumVSHirerachyItemType.UNKNOWN
            Dim hieItem As EnvDTE.UIHierarchyItem
            Dim nodeInfo As UIHirarchyNodeInfo
            Dim itemType As enumVSHirerachyItemType
            bNeedSave = False
            If hie.SelectedItems.Length >= 1 Then
                For Each hieItem In hie.SelectedItems
                    itemType = GetItemType(hieItem)
                    Select Case itemType
                        Case enumVSHirerachyItemType.PROJECT_ITEM
                            ' selPath is not cleared on entry. The first project item seen while
                            ' selPath is empty gets full lookups and sets selPath to its project
                            ' path, and later items use the cheaper lookup. For example, with two
                            ' packages of project P selected and an empty selPath, the first sets
                            ' selPath to P's path.
                            If String.IsNullOrEmpty(selPath) Then
                                nodeInfo = BuildNodeInfo(dte, hieItem, True, True)
                                selPath = nodeInfo.ProjectPath
                                oList.Add(New ListItem(System.IO.Path.GetFileName(nodeInfo.ItemPath), nodeInfo.ItemPath, "", nodeInfo))
                            Else
                                nodeInfo = BuildNodeInfo(dte, hieItem, False, False)
                                oList.Add(New ListItem(System.IO.Path.GetFileName(nodeInfo.ItemPath), nodeInfo.ItemPath, "", nodeInfo))
                            End If
                            ' bNeedSave was reset to False on entry, so a single unsaved item is
                            ' enough to leave it True.
                            If nodeInfo.ItemSaved = False Then
                                bNeedSave = True
                            End If
                        Case enumVSHirerachyItemType.PROJECT
                            selItemType = enumVSHirerachyItemType.PROJECT
                            selPath = BuildNodeInfo(dte, hieItem, True, True).ProjectPath
                        Case enumVSHirerachyItemType.SOLUTION
                            selItemType = enumVSHirerachyItemType.SOLUTION
                            selPath = BuildNodeInfo(dte, hieItem, True, True).SolutionPath

                    End Select
                Next
            End If

            Return oList
        End Function

        ''' <summary>
        ''' A depth-first, pre-order walk below startItem; startItem itself is not added. A node of
        ''' known kind is added when there is no filter, or when its path ends with the filter,
        ''' compared in upper case. For example, with filter ".abc", a folder holding a.abc and
        ''' b.txt yields only a.abc.
        ''' </summary>
        Public Function CollectChildItems(ByVal dte As EnvDTE80.DTE2, ByVal startItem As EnvDTE.UIHierarchyItem, ByVal list As ListItemCollection, ByRef bNeedSave As Boolean, Optional ByVal extFilter As String = "") As ListItemCollection
            If list Is Nothing Then
                list = New ListItemCollection
            End If
            Dim hie As EnvDTE.UIHierarchy = dte.ToolWindows.SolutionExplorer
            Dim iBidsProjectItem As EnvDTE.UIHierarchyItem
            Dim nodeInfo As UIHirarchyNodeInfo

            For Each iBidsProjectItem In startItem.UIHierarchyItems
                nodeInfo = BuildNodeInfo(dte, iBidsProjectItem, False, False)
                If String.IsNullOrEmpty(extFilter) Then
                    If Not nodeInfo Is Nothing Then
                        list.Add(New ListItem(System.IO.Path.GetFileName(nodeInfo.ItemPath), nodeInfo.ItemPath, "", nodeInfo))
                    End If

                Else
                    ' Nodes of unknown kind give a Nothing record, so they are never added. Their
                    ' children are still visited by the recursive call below.
                    If Not nodeInfo Is Nothing AndAlso nodeInfo.ItemPath.ToUpper.EndsWith(extFilter.ToUpper) Then
                        list.Add(New ListItem(System.IO.Path.GetFileName(nodeInfo.ItemPath), nodeInfo.ItemPath, "", nodeInfo))
                    End If
                End If
                ' bNeedSave is only ever set to True here, never reset, so the caller must start
                ' it at False.
                If Not nodeInfo Is Nothing AndAlso nodeInfo.ItemType = enumVSHirerachyItemType.PROJECT_ITEM AndAlso Not nodeInfo.ItemSaved Then
                    bNeedSave = True
                End If

                ' Every level shares the same list instance, so the return value of the nested
                ' call is not needed. Each child is descended into whether or not it was added,
                ' which finds files nested inside folders.
                CollectChildItems(dte, iBidsProjectItem, list, bNeedSave, extFilter)
            Next
            Return list
        End Function

        ''' <summary>
        ''' Reflects all the UIHierarchyItem structure under the selected item
        ''' </summary>
        ''' <param name="dte"></param>
        ''' <param name="items"></param>
        ''' <remarks></remarks>
        Public Sub ShowItemTree(ByVal dte As EnvDTE80.DTE2, ByVal items As EnvDTE.UIHierarchyItems)
            ' When items is Nothing, the whole Solution Explorer tree is dumped. The text is shown
            ' in a message box after a string-table heading.
            Dim oDTE As EnvDTE80.DTE2 = dte
            Dim sb As New Text.StringBuilder
            If Not items Is Nothing Then
                AppendItemTree(items, 0, sb)
            Else
                AppendItemTree(oDTE.ToolWindows.SolutionExplorer.UIHierarchyItems, 0, sb)
            End If

            MsgBox(StringTable.DecodeAt8726Len102() & sb.ToString, MsgBoxStyle.OkOnly)
        End Sub

        Public Sub AppendItemTree(ByVal items As EnvDTE.UIHierarchyItems, ByVal nLevel As Integer, ByVal sb As Text.StringBuilder)
            Dim child As EnvDTE.UIHierarchyItem
            ' Each node gets one line, indented by 8 spaces per level, so a level-2 node starts
            ' with 16 spaces. Only the first name of each type-name pair gets a detail line. The
            ' second project and project-item names fall to Else, which prints the raw type name.
            For Each child In items
                ' Append(Char, count) with a count of 0 adds nothing, so root nodes are not
                ' indented.
                sb.Append(" "c, nLevel * 8)
                Dim strType As String = TypeName(child.Object)
                Select Case strType
                    Case StringTable.DecodeAt3192Len26()
                        sb.Append(child.Name & StringTable.DecodeAt10974Len28() & CType(child.Object, EnvDTE.Solution).FullName & StringTable.DecodeAt10512Len6())
                    Case StringTable.DecodeAt2402Len20()
                        sb.Append(child.Name & StringTable.DecodeAt4782Len26() & CType(child.Object, EnvDTE.Project).FullName & StringTable.DecodeAt10512Len6())
                    Case StringTable.DecodeAt1860Len28()
                        sb.Append(child.Name & StringTable.DecodeAt9030Len36() & CType(child.Object, EnvDTE.ProjectItem).Name & StringTable.DecodeAt10512Len6())
                    Case Else
                        sb.Append(child.Name & StringTable.DecodeAt1572Len4() & strType & StringTable.DecodeAt10512Len6())
                End Select
                AppendItemTree(child.UIHierarchyItems, nLevel + 1, sb)
            Next
        End Sub

        ''' <summary>
        ''' Despite the name, this reads the first root node of Solution Explorer, not the
        ''' selection. It returns the most general path it finds: the solution path, else the
        ''' project path, else the item path, else "". For example, with a loaded solution at the
        ''' root, the solution's full name is returned.
        ''' </summary>
        Public Function GetSelectedPath(ByVal dte As EnvDTE80.DTE2) As String
            ' An empty tree returns "" before Item(1) is read, because reading Item(1) on an empty
            ' collection would fail.
            If dte.ToolWindows.SolutionExplorer.UIHierarchyItems.Count = 0 Then
                Return ""
            End If
            Dim nodeInfo As UIHirarchyNodeInfo = BuildNodeInfo(dte, dte.ToolWindows.SolutionExplorer.UIHierarchyItems.Item(1), True, True)
            Dim retString As String
            If String.IsNullOrEmpty(nodeInfo.SolutionPath) Then
                If String.IsNullOrEmpty(nodeInfo.ProjectPath) Then
                    If String.IsNullOrEmpty(nodeInfo.ItemPath) Then
                        retString = ""
                    Else
                        retString = nodeInfo.ItemPath
                    End If
                Else
                    retString = nodeInfo.ProjectPath
                End If
            Else
                retString = nodeInfo.SolutionPath
            End If

            Return retString
        End Function

        ''' <summary>
        ''' Delete the log file
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub DeleteLogFile()
            Try
                ' Deletes the same file that WriteLog appends to. Any failure, such as a missing
                ' file, is ignored.
                IO.File.Delete(IO.Path.Combine(FileFodersHelper.AppPath(), StringTable.DecodeAt3134Len58()))
            Catch ex As Exception
            End Try
        End Sub

        Public Sub WriteLog(ByVal message As String, Optional ByVal bAddPreDefinedEndingFrame As Boolean = False, Optional ByVal bAddPreDefinedBeginingFrame As Boolean = True, Optional ByVal nDetailedLevel As enumLogDetailLevel = enumLogDetailLevel.Low)
            ' Any exception while writing is swallowed, so logging never interrupts the caller,
            ' even when the file is locked.
            Try
                Dim mss As String
                ' For example, with the default CurrentLogLevel of Low, a call at HIGH returns
                ' here without touching the file.
                If nDetailedLevel > CurrentLogLevel Then
                    Exit Sub
                End If
                If bAddPreDefinedBeginingFrame Then
                    ' The opening frame is a string-table prefix, the current time formatted by a
                    ' string-table pattern, and a separator. When the ending flag is set, another
                    ' string-table marker is placed before the message. IIf returns Object and
                    ' evaluates both branches, hence the ToString.
                    mss = StringTable.DecodeAt1980Len4() & String.Format(StringTable.DecodeAt1810Len50(), Now) & StringTable.DecodeAt532Len6() & IIf(bAddPreDefinedEndingFrame, StringTable.DecodeAt382Len22() & message, message).ToString
                Else
                    mss = IIf(bAddPreDefinedEndingFrame, StringTable.DecodeAt382Len22() & message, message).ToString
                End If
                mss = mss & StringTable.DecodeAt1064Len4()

                ' The True argument is passed so that each entry is added to the existing file, in
                ' the same folder and under the same name that DeleteLogFile uses.
                FileFodersHelper.SaveTextToFile(mss, IO.Path.Combine(FileFodersHelper.AppPath(), StringTable.DecodeAt3134Len58()), "", True)
            Catch ex As Exception

            End Try
        End Sub


        ''' <summary>
        ''' Enable/Disable the sub menu related to SSIS project, SSRS project or SSAS project.
        ''' </summary>
        ''' <param name="menuEnabled">True if the sub menu is enabled for the type, False otherwise</param>
        ''' <param name="cbpCollection"></param>
        ''' <param name="tagName">The type of project</param>
        ''' <remarks></remarks>
        Public Sub SetCommandBarVisible(ByVal menuEnabled As Boolean, ByVal cbpCollection As ObjectModel.Collection(Of Microsoft.VisualStudio.CommandBars.CommandBarPopup), ByVal tagName As String)
            Try
                'iterate all the sub menus until find the sub menu, pass the visible value to the
                'menuEnable variable.
                Dim oMatchingPopup As Microsoft.VisualStudio.CommandBars.CommandBarPopup = Nothing
                Dim cbp As Microsoft.VisualStudio.CommandBars.CommandBarPopup = Nothing
                For Each cbp In cbpCollection
                    ' The caption must equal tagName exactly. If no popup matches, all popups stay
                    ' unchanged, and only the first matching popup is changed.
                    If cbp.Caption = tagName Then
                        oMatchingPopup = cbp
                        Exit For
                    End If
                Next


                If Not oMatchingPopup Is Nothing Then
                    oMatchingPopup.Visible = menuEnabled
                End If
            Catch ex As Exception
                ' Failures are logged at Low, so they are recorded at the default log level.
                WriteLog(StringTable.DecodeAt8526Len34() & ex.Message, False, True, enumLogDetailLevel.Low)
            End Try

        End Sub

        ''' <summary>
        ''' Check if the current selected node of UIHierarchyItem in the solution explorer is interested or not.
        ''' Usually interested means the element is SSIS/SSRS/SSAS project or package element.
        ''' </summary>
        ''' <param name="hierarchyItem">Selected UIHierarchyItem</param>
        ''' <param name="cbpCollection">Sub menus whose visibility follows the result</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function MatchesProjectFilter(ByVal strFuncName As String, ByVal dte As EnvDTE80.DTE2, ByVal hierarchyItem As EnvDTE.UIHierarchyItem, _
                                        ByVal cbpCollection As ObjectModel.Collection(Of Microsoft.VisualStudio.CommandBars.CommandBarPopup), ByVal vsVSProjectKind As BIDSProjectKinds.enumProjectKinds, _
                                        ByVal extFilter As String, ByVal strMenuKey As String) As Boolean
            Try

                ' The call stack is built only at HIGH, so its cost is never paid when WriteLog
                ' would drop the message anyway.
                If CurrentLogLevel = enumLogDetailLevel.HIGH Then
                    WriteLog(StringTable.DecodeAt6974Len74() & strFuncName & StringTable.DecodeAt534Len4() & ReflectionHelper.GetCallStack(False), False, True, enumLogDetailLevel.HIGH)

                End If

                Dim menuEnable As Boolean = True
                '1 get the selected hierarch item type
                Dim uiHierNode As UIHirarchyNodeInfo = BuildNodeInfo(dte, hierarchyItem)
                If Not uiHierNode Is Nothing AndAlso uiHierNode.ItemType = enumVSHirerachyItemType.SOLUTION Then
                    ' A solution node enables the menu when any project of the requested kind sits
                    ' at the top two levels of the tree.
                    menuEnable = HasSolutionProjectOfKind(dte, vsVSProjectKind)
                ElseIf Not uiHierNode Is Nothing AndAlso uiHierNode.ItemType = enumVSHirerachyItemType.PROJECT Then
                    menuEnable = (uiHierNode.ProjectType = vsVSProjectKind)
                Else
                    ' Items and unknown nodes fall through to here. The path is upper-cased, but
                    ' extFilter is compared exactly as given, so only an upper-case filter can
                    ' match. A Nothing record gives False. Menu visibility is set only in this
                    ' branch, and only when a menu key is given.
                    menuEnable = Not uiHierNode Is Nothing AndAlso uiHierNode.ItemPath.ToUpper.EndsWith(extFilter)
                    If Not String.IsNullOrEmpty(strMenuKey) Then
                        SetCommandBarVisible(menuEnable, cbpCollection, strMenuKey)
                    End If


                End If
                Return menuEnable
            Catch ex As Exception
                ' The log line carries the caller's function name between string-table text, and
                ' the same line also goes to the debug output.
                Dim mss As String = StringTable.DecodeAt4954Len62() & strFuncName & StringTable.DecodeAt3394Len10() & ex.Message
                WriteLog(mss, False, True, enumLogDetailLevel.Low)
                Debug.Print(mss)
            End Try


        End Function

        ''' <summary>
        ''' Try to extract the Selected project/package under solution explorer window
        ''' </summary>
        ''' <param name="dte"></param>
        ''' <param name="bProjectOnly">If true, the package of the active document window is taken.
        ''' If false, the selection in the solution explorer is taken.</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function ValidateSelection(ByVal dte As EnvDTE80.DTE2, ByRef selected As ListItemCollection, ByRef selItemType As enumVSHirerachyItemType, ByRef selPath As String, Optional ByVal bProjectOnly As Boolean = False, Optional ByVal bNeedSave As Boolean = True) As Boolean
            ' Has two modes. With bProjectOnly set, it uses the active window's project item.
            ' Otherwise it uses the Solution Explorer selection. Both modes end with the same
            ' check for unsaved items.
            Dim bHasUnsavedItems As Boolean


            Dim hniCurrentClickedNode As New UIHirarchyNodeInfo
            ' Active-window mode adds one ListItem to the caller's list, creating the list if it
            ' is Nothing. An item with a containing project sets PROJECT and that project's path.
            ' Without one, it sets PROJECT_ITEM and an empty path.
            If bProjectOnly Then
                If selected Is Nothing Then
                    selected = New ListItemCollection
                End If


                If Not dte.ActiveWindow Is Nothing AndAlso Not dte.ActiveWindow.ProjectItem Is Nothing Then
                    Dim li As New ListItem

                    Dim piCurrent As EnvDTE.ProjectItem = dte.ActiveWindow.ProjectItem
                    If piCurrent.ContainingProject Is Nothing Then
                        selItemType = enumVSHirerachyItemType.PROJECT_ITEM
                        selPath = ""
                    Else
                        selItemType = enumVSHirerachyItemType.PROJECT
                        selPath = piCurrent.ContainingProject.FullName
                    End If

                    li.Value = piCurrent.FileNames(0)
                    li.Text = System.IO.Path.GetFileName(li.Value.ToString)
                    hniCurrentClickedNode.ItemPath = li.Value.ToString

                    hniCurrentClickedNode.ProjectItem = piCurrent

                    ' An item with no open document shows an error and returns False before
                    ' anything is added to the list.
                    If piCurrent.Document Is Nothing Then
                        BIxPressUtil.ShowErrorMessage(StringTable.DecodeAt12614Len64(), False, StringTable.DecodeAt874Len10(), Nothing)
                        Return False
                    End If
                    hniCurrentClickedNode.ItemSaved = piCurrent.Document.Saved
                    hniCurrentClickedNode.ItemType = enumVSHirerachyItemType.PROJECT_ITEM
                    hniCurrentClickedNode.ProjectPath = selPath

                    hniCurrentClickedNode.Project = piCurrent.ContainingProject

                    ' This is called only after the path, project item, saved flag, kind and
                    ' project are set on the node.
                    hniCurrentClickedNode.GetPackageFromNode()


                    li.Tag = hniCurrentClickedNode

                    selected.Add(li)
                    bHasUnsavedItems = Not hniCurrentClickedNode.ItemSaved

                Else
                    BIxPressUtil.ShowErrorMessage(StringTable.DecodeAt11086Len152(), False, StringTable.DecodeAt874Len10(), Nothing)
                    Return False
                End If
            Else
                hniCurrentClickedNode = GetSelectedNodeInfo(dte, True, True)

                ' A single selected project or solution is expanded into all of its descendants,
                ' filtered by the same suffix that IsMatchingProjectItem checks. Any other
                ' selection goes to CollectSelectedItems, which replaces the caller's list instead
                ' of appending to it.
                If Not hniCurrentClickedNode Is Nothing AndAlso (hniCurrentClickedNode.ItemType = enumVSHirerachyItemType.PROJECT Or hniCurrentClickedNode.ItemType = enumVSHirerachyItemType.SOLUTION) Then
                    selItemType = hniCurrentClickedNode.ItemType
                    selPath = hniCurrentClickedNode.ItemPath

                    ' bHasUnsavedItems starts False as a local variable, and CollectChildItems can
                    ' only raise it to True.
                    selected = CollectChildItems(dte, hniCurrentClickedNode.UIHierItem, selected, bHasUnsavedItems, StringTable.DecodeAt10580Len10())
                Else
                    selected = CollectSelectedItems(dte, selItemType, selPath, False, bHasUnsavedItems)
                End If

            End If

            ' The prompt appears only when saving is requested and an unsaved item was found. Only
            ' Yes returns True, while No or Cancel returns False. Nothing is saved here, and the
            ' answer is stored in the by-value parameter, which the caller never sees.
            If bNeedSave AndAlso bHasUnsavedItems Then
                bProjectOnly = BIxPressUtil.ShowMessage(StringTable.DecodeAt6384Len152(), StringTable.DecodeAt1754Len8(), MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation, Nothing) = DialogResult.Yes
                If Not bProjectOnly Then
                    Return False
                End If
            End If
            Return True
        End Function

        ''' <summary>
        ''' Display the BIDS IDE sub control menu into string for the debug purpose
        ''' </summary>
        ''' <param name="control"></param>
        ''' <param name="nLevel"></param>
        ''' <remarks></remarks>
        Public Sub DumpControlLayout(ByRef mss As String, ByVal control As System.Windows.Forms.Control, ByVal nLevel As Integer)
            ' Adds one line per child control, depth-first. Each line holds 5 spaces per level,
            ' the level number, string-table separators, the control's name, and its X and Y
            ' position. For example, a level-1 child starts with 5 spaces and then "1". mss is
            ' passed by reference, so all levels add to the caller's string.
            Dim child As System.Windows.Forms.Control
            For Each child In control.Controls
                mss &= Space(nLevel * 5) & nLevel & StringTable.DecodeAt2926Len8() & child.Name & StringTable.DecodeAt1574Len2() & child.Location.X & StringTable.DecodeAt270Len2() & child.Location.Y & StringTable.DecodeAt10512Len6()
                DumpControlLayout(mss, child, nLevel + 1)
            Next
        End Sub

    End Module

End Namespace
