' Part of the Visual Studio stand-in (host.exe): the Solution Explorer. Its hierarchy has the solution at the top,
' the projects under it and the project items under them; each node's Object is the SolutionClass, Project or
' ProjectItem it shows. The selection is what the add-in reads through SelectedItems.

''' <summary>
''' The IDE's tool windows (EnvDTE80.ToolWindows); the add-in uses the Solution Explorer.
''' </summary>
Partial Public Class HostToolWindows
    Implements EnvDTE80.ToolWindows

    Private m_dte As HostDTE
    Private m_solutionExplorer As HostUIHierarchy

    Public Sub New(ByVal dte As HostDTE, ByVal solutionExplorer As HostUIHierarchy)
        m_dte = dte
        m_solutionExplorer = solutionExplorer
    End Sub

    Public ReadOnly Property SolutionExplorer() As EnvDTE.UIHierarchy Implements EnvDTE80.ToolWindows.SolutionExplorer
        Get
            Return m_solutionExplorer
        End Get
    End Property

    Public ReadOnly Property DTE() As EnvDTE.DTE Implements EnvDTE80.ToolWindows.DTE
        Get
            Return m_dte
        End Get
    End Property
End Class

''' <summary>
''' The Solution Explorer's tree (EnvDTE.UIHierarchy).
''' </summary>
Partial Public Class HostUIHierarchy
    Implements EnvDTE.UIHierarchy

    Public Const WindowKindSolutionExplorer As String = "{3AE79031-E1BC-11D0-8F78-00A0C9110057}"

    Private m_dte As HostDTE
    Private m_items As HostUIHierarchyItems
    Private m_window As HostWindow
    Public ReadOnly Selection As New List(Of HostUIHierarchyItem)

    Public Sub New(ByVal dte As HostDTE, ByVal solution As SolutionClass)
        m_dte = dte
        m_items = New HostUIHierarchyItems(dte, Me)
        m_window = New HostWindow(dte, "Solution Explorer", EnvDTE.vsWindowType.vsWindowTypeSolutionExplorer, WindowKindSolutionExplorer, Me, Nothing)

        ' The tree is built once, here, from the solution as it was opened, so projects or items
        ' added later never appear in it; the Solution Explorer in Visual Studio follows such
        ' changes.
        Dim solutionNode As New HostUIHierarchyItem(dte, Me, m_items, solution.Name, solution)
        m_items.List.Add(solutionNode)
        For Each prj As Project In solution.Projects
            Dim projectNode As New HostUIHierarchyItem(dte, Me, solutionNode.Children, prj.Name, prj)
            solutionNode.Children.List.Add(projectNode)
            For Each pi As ProjectItem In prj.ProjectItems
                projectNode.Children.List.Add(New HostUIHierarchyItem(dte, Me, projectNode.Children, pi.Name, pi))
            Next
        Next
    End Sub

    Public ReadOnly Property Window() As HostWindow
        Get
            Return m_window
        End Get
    End Property

    ''' <summary>
    ''' The first node, depth first, whose name, file name or file path is the one given; case is ignored.
    ''' </summary>
    Public Function Find(ByVal name As String) As HostUIHierarchyItem
        Return Find(m_items, name)
    End Function

    Private Function Find(ByVal items As HostUIHierarchyItems, ByVal name As String) As HostUIHierarchyItem
        For Each node As HostUIHierarchyItem In items.List
            Dim file As String = ""
            If TypeOf node.Object Is SolutionClass Then file = CType(node.Object, SolutionClass).FullName
            If TypeOf node.Object Is Project Then file = CType(node.Object, Project).FullName
            If TypeOf node.Object Is ProjectItem Then file = CType(node.Object, ProjectItem).Path
            If String.Equals(node.Name, name, StringComparison.OrdinalIgnoreCase) _
               OrElse String.Equals(System.IO.Path.GetFileName(file), name, StringComparison.OrdinalIgnoreCase) _
               OrElse String.Equals(file, System.IO.Path.GetFullPath(name), StringComparison.OrdinalIgnoreCase) Then Return node
            Dim found As HostUIHierarchyItem = Find(node.Children, name)
            If found IsNot Nothing Then Return found
        Next
        Return Nothing
    End Function

    Public ReadOnly Property UIHierarchyItems() As EnvDTE.UIHierarchyItems Implements EnvDTE.UIHierarchy.UIHierarchyItems
        Get
            Return m_items
        End Get
    End Property

    ''' <summary>
    ''' The selected nodes, as an array of UIHierarchyItem.
    ''' </summary>
    Public ReadOnly Property SelectedItems() As Object Implements EnvDTE.UIHierarchy.SelectedItems
        Get
            Return Selection.ToArray()
        End Get
    End Property

    ''' <summary>
    ''' The node at a path of names separated by backslashes, starting with the solution's name.
    ''' </summary>
    Public Function GetItem(ByVal Names As String) As EnvDTE.UIHierarchyItem Implements EnvDTE.UIHierarchy.GetItem
        Dim items As EnvDTE.UIHierarchyItems = m_items
        Dim node As EnvDTE.UIHierarchyItem = Nothing
        For Each name As String In Names.Split("\"c)
            node = items.Item(name)
            items = node.UIHierarchyItems
        Next
        Return node
    End Function

    Public ReadOnly Property Parent() As EnvDTE.Window Implements EnvDTE.UIHierarchy.Parent
        Get
            Return m_window
        End Get
    End Property

    Public ReadOnly Property DTE() As EnvDTE.DTE Implements EnvDTE.UIHierarchy.DTE
        Get
            Return m_dte
        End Get
    End Property
End Class

''' <summary>
''' The nodes under a node, or the top nodes (EnvDTE.UIHierarchyItems), 1-based.
''' </summary>
Partial Public Class HostUIHierarchyItems
    Implements EnvDTE.UIHierarchyItems

    Private m_dte As HostDTE
    Private m_parent As Object
    Private m_expanded As Boolean = True
    Public ReadOnly List As New List(Of HostUIHierarchyItem)

    Public Sub New(ByVal dte As HostDTE, ByVal parent As Object)
        m_dte = dte
        m_parent = parent
    End Sub

    Public ReadOnly Property Count() As Integer Implements EnvDTE.UIHierarchyItems.Count
        Get
            Return List.Count
        End Get
    End Property

    ''' <summary>
    ''' By 1-based position or by name.
    ''' </summary>
    Public Function Item(ByVal index As Object) As EnvDTE.UIHierarchyItem Implements EnvDTE.UIHierarchyItems.Item
        If TypeOf index Is String Then
            For Each node As HostUIHierarchyItem In List
                If String.Equals(node.Name, CStr(index), StringComparison.OrdinalIgnoreCase) Then Return node
            Next
            Throw New ArgumentException("No node named " & CStr(index))
        End If
        Return List(CInt(index) - 1)
    End Function

    Public Function GetEnumerator() As IEnumerator Implements EnvDTE.UIHierarchyItems.GetEnumerator, IEnumerable.GetEnumerator
        Return List.GetEnumerator()
    End Function

    ''' <summary>
    ''' Expanded is only a stored flag, true for every node at first, and it expands or collapses
    ''' nothing; in Visual Studio, setting it expands or collapses the node in the Solution Explorer
    ''' window.
    ''' </summary>
    Public Property Expanded() As Boolean Implements EnvDTE.UIHierarchyItems.Expanded
        Get
            Return m_expanded
        End Get
        Set(ByVal value As Boolean)
            m_expanded = value
        End Set
    End Property

    Public ReadOnly Property Parent() As Object Implements EnvDTE.UIHierarchyItems.Parent
        Get
            Return m_parent
        End Get
    End Property

    Public ReadOnly Property DTE() As EnvDTE.DTE Implements EnvDTE.UIHierarchyItems.DTE
        Get
            Return m_dte
        End Get
    End Property
End Class

''' <summary>
''' A node of the Solution Explorer (EnvDTE.UIHierarchyItem).
''' </summary>
Partial Public Class HostUIHierarchyItem
    Implements EnvDTE.UIHierarchyItem

    Private m_dte As HostDTE
    Private m_hierarchy As HostUIHierarchy
    Private m_collection As HostUIHierarchyItems
    Private m_name As String
    Private m_object As Object
    Public ReadOnly Children As HostUIHierarchyItems

    Public Sub New(ByVal dte As HostDTE, ByVal hierarchy As HostUIHierarchy, ByVal collection As HostUIHierarchyItems, ByVal name As String, ByVal nodeObject As Object)
        m_dte = dte
        m_hierarchy = hierarchy
        m_collection = collection
        m_name = name
        m_object = nodeObject
        Children = New HostUIHierarchyItems(dte, Me)
    End Sub

    Public ReadOnly Property Name() As String Implements EnvDTE.UIHierarchyItem.Name
        Get
            Return m_name
        End Get
    End Property

    ''' <summary>
    ''' The solution, project or project item this node shows.
    ''' </summary>
    Public ReadOnly Property [Object]() As Object Implements EnvDTE.UIHierarchyItem.Object
        Get
            Return m_object
        End Get
    End Property

    Public ReadOnly Property UIHierarchyItems() As EnvDTE.UIHierarchyItems Implements EnvDTE.UIHierarchyItem.UIHierarchyItems
        Get
            Return Children
        End Get
    End Property

    Public ReadOnly Property Collection() As EnvDTE.UIHierarchyItems Implements EnvDTE.UIHierarchyItem.Collection
        Get
            Return m_collection
        End Get
    End Property

    Public ReadOnly Property IsSelected() As Boolean Implements EnvDTE.UIHierarchyItem.IsSelected
        Get
            Return m_hierarchy.Selection.Contains(Me)
        End Get
    End Property

    ''' <summary>
    ''' Select makes this node the only selected one, Toggle adds or removes it, Extend adds it.
    ''' </summary>
    Public Sub [Select](ByVal How As EnvDTE.vsUISelectionType) Implements EnvDTE.UIHierarchyItem.Select
        ' Other selection types, such as vsUISelectionTypeSetCaret, fall through and change
        ' nothing in this stub; for that type, Visual Studio moves the caret to the node.
        Select Case How
            Case EnvDTE.vsUISelectionType.vsUISelectionTypeSelect
                m_hierarchy.Selection.Clear()
                m_hierarchy.Selection.Add(Me)
            Case EnvDTE.vsUISelectionType.vsUISelectionTypeToggle
                If Not m_hierarchy.Selection.Remove(Me) Then m_hierarchy.Selection.Add(Me)
            Case EnvDTE.vsUISelectionType.vsUISelectionTypeExtend
                If Not m_hierarchy.Selection.Contains(Me) Then m_hierarchy.Selection.Add(Me)
        End Select
    End Sub

    Public ReadOnly Property DTE() As EnvDTE.DTE Implements EnvDTE.UIHierarchyItem.DTE
        Get
            Return m_dte
        End Get
    End Property
End Class

''' <summary>
''' The IDE's selection (EnvDTE.SelectedItems): the nodes selected in the Solution Explorer.
''' </summary>
Partial Public Class HostSelectedItems
    Implements EnvDTE.SelectedItems

    Private m_dte As HostDTE
    Private m_hierarchy As HostUIHierarchy

    Public Sub New(ByVal dte As HostDTE, ByVal hierarchy As HostUIHierarchy)
        m_dte = dte
        m_hierarchy = hierarchy
    End Sub

    Private Function Items() As List(Of HostSelectedItem)
        Return m_hierarchy.Selection.Select(Function(node) New HostSelectedItem(m_dte, Me, node)).ToList()
    End Function

    Public ReadOnly Property Count() As Integer Implements EnvDTE.SelectedItems.Count
        Get
            Return m_hierarchy.Selection.Count
        End Get
    End Property

    Public ReadOnly Property MultiSelect() As Boolean Implements EnvDTE.SelectedItems.MultiSelect
        Get
            Return m_hierarchy.Selection.Count > 1
        End Get
    End Property

    Public Function Item(ByVal index As Object) As EnvDTE.SelectedItem Implements EnvDTE.SelectedItems.Item
        Return Items()(CInt(index) - 1)
    End Function

    Public Function GetEnumerator() As IEnumerator Implements EnvDTE.SelectedItems.GetEnumerator, IEnumerable.GetEnumerator
        Return Items().GetEnumerator()
    End Function

    Public ReadOnly Property DTE() As EnvDTE.DTE Implements EnvDTE.SelectedItems.DTE
        Get
            Return m_dte
        End Get
    End Property

    Public ReadOnly Property Parent() As EnvDTE.DTE Implements EnvDTE.SelectedItems.Parent
        Get
            Return m_dte
        End Get
    End Property
End Class

''' <summary>
''' One selected node (EnvDTE.SelectedItem): its project or project item.
''' </summary>
Partial Public Class HostSelectedItem
    Implements EnvDTE.SelectedItem

    Private m_dte As HostDTE
    Private m_collection As HostSelectedItems
    Private m_node As HostUIHierarchyItem

    Public Sub New(ByVal dte As HostDTE, ByVal collection As HostSelectedItems, ByVal node As HostUIHierarchyItem)
        m_dte = dte
        m_collection = collection
        m_node = node
    End Sub

    Public ReadOnly Property Name() As String Implements EnvDTE.SelectedItem.Name
        Get
            Return m_node.Name
        End Get
    End Property

    Public ReadOnly Property Project() As EnvDTE.Project Implements EnvDTE.SelectedItem.Project
        Get
            Return TryCast(m_node.Object, Project)
        End Get
    End Property

    Public ReadOnly Property ProjectItem() As EnvDTE.ProjectItem Implements EnvDTE.SelectedItem.ProjectItem
        Get
            Return TryCast(m_node.Object, ProjectItem)
        End Get
    End Property

    Public ReadOnly Property Collection() As EnvDTE.SelectedItems Implements EnvDTE.SelectedItem.Collection
        Get
            Return m_collection
        End Get
    End Property

    Public ReadOnly Property DTE() As EnvDTE.DTE Implements EnvDTE.SelectedItem.DTE
        Get
            Return m_dte
        End Get
    End Property
End Class
