' Part of the Visual Studio stand-in (host.exe): the solution that the host opens, with its projects and project
' items. A solution folder holds a .sln; each project line of it names a project file (.dtproj) whose items (the
' elements with a FullPath, such as the packages under DTSPackages) become the project items.
' The class names (SolutionClass, Project, ProjectItem) are what the add-in reads with TypeName.

Imports System.IO
Imports System.Text.RegularExpressions

''' <summary>
''' The open solution (EnvDTE.Solution).
''' </summary>
Partial Public Class SolutionClass
    Implements EnvDTE.Solution

    Private Const SolutionFolderKind As String = "{2150e333-8fdc-42a3-9474-1a3956d46de8}"

    Private m_dte As HostDTE
    Private m_fullName As String
    Private m_projects As HostProjects

    ''' <summary>
    ''' Opens the .sln given, or the first .sln in the folder given.
    ''' </summary>
    Public Sub New(ByVal dte As HostDTE, ByVal solutionPath As String)
        m_dte = dte
        If Directory.Exists(solutionPath) Then
            Dim files() As String = Directory.GetFiles(solutionPath, "*.sln")
            If files.Length = 0 Then Throw New FileNotFoundException("No .sln file in " & solutionPath)
            Array.Sort(files)
            solutionPath = files(0)
        End If
        m_fullName = Path.GetFullPath(solutionPath)
        m_projects = New HostProjects(dte, Me)

        ' Project("{kind}") = "Name", "relative\path.dtproj", "{guid}"
        Dim projectLine As New Regex("^Project\(""(?<kind>[^""]*)""\)\s*=\s*""(?<name>[^""]*)""\s*,\s*""(?<path>[^""]*)""")
        For Each line As String In File.ReadAllLines(m_fullName)
            Dim m As Match = projectLine.Match(line)
            If Not m.Success OrElse m.Groups("kind").Value.ToLowerInvariant() = SolutionFolderKind Then Continue For
            Dim projectFile As String = Path.Combine(Path.GetDirectoryName(m_fullName), m.Groups("path").Value.Replace("\"c, Path.DirectorySeparatorChar))
            m_projects.List.Add(New Project(dte, m_projects, m.Groups("name").Value, Path.GetFullPath(projectFile), m.Groups("kind").Value.ToLowerInvariant()))
        Next
    End Sub

    Public ReadOnly Property Name() As String
        Get
            Return Path.GetFileNameWithoutExtension(m_fullName)
        End Get
    End Property

    Public ReadOnly Property FullName() As String Implements EnvDTE._Solution.FullName
        Get
            Return m_fullName
        End Get
    End Property

    Public ReadOnly Property FileName() As String Implements EnvDTE._Solution.FileName
        Get
            Return m_fullName
        End Get
    End Property

    Public ReadOnly Property IsOpen() As Boolean Implements EnvDTE._Solution.IsOpen
        Get
            Return True
        End Get
    End Property

    Public Property Saved() As Boolean Implements EnvDTE._Solution.Saved
        Get
            Return True
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property

    Public ReadOnly Property Projects() As EnvDTE.Projects Implements EnvDTE._Solution.Projects
        Get
            Return m_projects
        End Get
    End Property

    Public ReadOnly Property Count() As Integer Implements EnvDTE._Solution.Count
        Get
            Return m_projects.Count
        End Get
    End Property

    Public Function Item(ByVal index As Object) As EnvDTE.Project Implements EnvDTE._Solution.Item
        Return m_projects.Item(index)
    End Function

    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator, EnvDTE._Solution.GetEnumerator
        Return m_projects.GetEnumerator()
    End Function

    ''' <summary>
    ''' The project item of this file, in any project; Nothing when no project holds it.
    ''' </summary>
    Public Function FindProjectItem(ByVal FileName As String) As EnvDTE.ProjectItem Implements EnvDTE._Solution.FindProjectItem
        For Each prj As Project In m_projects.List
            For Each pi As ProjectItem In prj.Items.List
                If String.Equals(pi.Path, FileName, StringComparison.OrdinalIgnoreCase) OrElse String.Equals(pi.Name, FileName, StringComparison.OrdinalIgnoreCase) Then Return pi
            Next
        Next
        Return Nothing
    End Function

    Public ReadOnly Property DTE() As EnvDTE.DTE Implements EnvDTE._Solution.DTE
        Get
            Return m_dte
        End Get
    End Property

    Public ReadOnly Property Parent() As EnvDTE.DTE Implements EnvDTE._Solution.Parent
        Get
            Return m_dte
        End Get
    End Property
End Class

''' <summary>
''' The projects of the solution (EnvDTE.Projects), 1-based.
''' </summary>
Partial Public Class HostProjects
    Implements EnvDTE.Projects

    Private m_dte As HostDTE
    Private m_solution As SolutionClass
    Public ReadOnly List As New List(Of Project)

    Public Sub New(ByVal dte As HostDTE, ByVal solution As SolutionClass)
        m_dte = dte
        m_solution = solution
    End Sub

    Public ReadOnly Property Count() As Integer Implements EnvDTE.Projects.Count
        Get
            Return List.Count
        End Get
    End Property

    ''' <summary>
    ''' By 1-based position, or by name or unique name.
    ''' </summary>
    Public Function Item(ByVal index As Object) As EnvDTE.Project Implements EnvDTE.Projects.Item
        If TypeOf index Is String Then
            For Each prj As Project In List
                If String.Equals(prj.Name, CStr(index), StringComparison.OrdinalIgnoreCase) OrElse String.Equals(prj.UniqueName, CStr(index), StringComparison.OrdinalIgnoreCase) Then Return prj
            Next
            Throw New ArgumentException("No project named " & CStr(index))
        End If
        Return List(CInt(index) - 1)
    End Function

    Public Function GetEnumerator() As IEnumerator Implements EnvDTE.Projects.GetEnumerator, IEnumerable.GetEnumerator
        Return List.GetEnumerator()
    End Function

    Public ReadOnly Property DTE() As EnvDTE.DTE Implements EnvDTE.Projects.DTE
        Get
            Return m_dte
        End Get
    End Property

    Public ReadOnly Property Parent() As EnvDTE.DTE Implements EnvDTE.Projects.Parent
        Get
            Return m_dte
        End Get
    End Property
End Class

''' <summary>
''' A project of the solution (EnvDTE.Project), read from its project file.
''' </summary>
Partial Public Class Project
    Implements EnvDTE.Project

    Private m_dte As HostDTE
    Private m_collection As HostProjects
    Private m_name As String
    Private m_fullName As String
    Private m_kind As String
    Public ReadOnly Items As HostProjectItems

    Public Sub New(ByVal dte As HostDTE, ByVal collection As HostProjects, ByVal name As String, ByVal fullName As String, ByVal kind As String)
        m_dte = dte
        m_collection = collection
        m_name = name
        m_fullName = fullName
        m_kind = kind
        Items = New HostProjectItems(dte, Me, Me)

        ' Every element with a FullPath child names a file of the project, except the project's own
        ' database file directly under the root.
        Dim doc As XDocument = XDocument.Load(fullName)
        For Each element As XElement In doc.Root.Descendants()
            Dim fullPath As XElement = element.Elements().FirstOrDefault(Function(e) e.Name.LocalName = "FullPath")
            If fullPath Is Nothing OrElse element.Parent Is doc.Root Then Continue For
            Dim file As String = Path.GetFullPath(Path.Combine(Path.GetDirectoryName(fullName), fullPath.Value.Trim().Replace("\"c, Path.DirectorySeparatorChar)))
            Items.List.Add(New ProjectItem(dte, Items, Me, Path.GetFileName(file), file))
        Next
    End Sub

    Public Property Name() As String Implements EnvDTE.Project.Name
        Get
            Return m_name
        End Get
        Set(ByVal value As String)
            m_name = value
        End Set
    End Property

    Public ReadOnly Property FullName() As String Implements EnvDTE.Project.FullName
        Get
            Return m_fullName
        End Get
    End Property

    Public ReadOnly Property FileName() As String Implements EnvDTE.Project.FileName
        Get
            Return m_fullName
        End Get
    End Property

    Public ReadOnly Property UniqueName() As String Implements EnvDTE.Project.UniqueName
        Get
            Return Path.GetFileName(m_fullName)
        End Get
    End Property

    ''' <summary>
    ''' The project type GUID of the .sln line, in lower case.
    ''' </summary>
    Public ReadOnly Property Kind() As String Implements EnvDTE.Project.Kind
        Get
            Return m_kind
        End Get
    End Property

    Public ReadOnly Property ProjectItems() As EnvDTE.ProjectItems Implements EnvDTE.Project.ProjectItems
        Get
            Return Items
        End Get
    End Property

    ''' <summary>
    ''' A project at the top of the solution has no parent item.
    ''' </summary>
    Public ReadOnly Property ParentProjectItem() As EnvDTE.ProjectItem Implements EnvDTE.Project.ParentProjectItem
        Get
            Return Nothing
        End Get
    End Property

    Public Property Saved() As Boolean Implements EnvDTE.Project.Saved
        Get
            Return Items.List.All(Function(pi) pi.Saved)
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property

    Public ReadOnly Property Collection() As EnvDTE.Projects Implements EnvDTE.Project.Collection
        Get
            Return m_collection
        End Get
    End Property

    Public ReadOnly Property DTE() As EnvDTE.DTE Implements EnvDTE.Project.DTE
        Get
            Return m_dte
        End Get
    End Property
End Class

''' <summary>
''' The items of a project or of an item (EnvDTE.ProjectItems), 1-based.
''' </summary>
Partial Public Class HostProjectItems
    Implements EnvDTE.ProjectItems

    Private m_dte As HostDTE
    Private m_parent As Object
    Private m_project As Project
    Public ReadOnly List As New List(Of ProjectItem)

    Public Sub New(ByVal dte As HostDTE, ByVal parent As Object, ByVal project As Project)
        m_dte = dte
        m_parent = parent
        m_project = project
    End Sub

    Public ReadOnly Property Count() As Integer Implements EnvDTE.ProjectItems.Count
        Get
            Return List.Count
        End Get
    End Property

    ''' <summary>
    ''' By 1-based position or by name.
    ''' </summary>
    Public Function Item(ByVal index As Object) As EnvDTE.ProjectItem Implements EnvDTE.ProjectItems.Item
        If TypeOf index Is String Then
            For Each pi As ProjectItem In List
                If String.Equals(pi.Name, CStr(index), StringComparison.OrdinalIgnoreCase) Then Return pi
            Next
            Throw New ArgumentException("No item named " & CStr(index))
        End If
        Return List(CInt(index) - 1)
    End Function

    Public Function GetEnumerator() As IEnumerator Implements EnvDTE.ProjectItems.GetEnumerator, IEnumerable.GetEnumerator
        Return List.GetEnumerator()
    End Function

    Public ReadOnly Property Parent() As Object Implements EnvDTE.ProjectItems.Parent
        Get
            Return m_parent
        End Get
    End Property

    Public ReadOnly Property ContainingProject() As EnvDTE.Project Implements EnvDTE.ProjectItems.ContainingProject
        Get
            Return m_project
        End Get
    End Property

    Public ReadOnly Property DTE() As EnvDTE.DTE Implements EnvDTE.ProjectItems.DTE
        Get
            Return m_dte
        End Get
    End Property
End Class

''' <summary>
''' A file of a project (EnvDTE.ProjectItem). A package (.dtsx) opens in the package designer.
''' </summary>
Partial Public Class ProjectItem
    Implements EnvDTE.ProjectItem

    Private m_dte As HostDTE
    Private m_collection As HostProjectItems
    Private m_project As Project
    Private m_name As String
    Private m_path As String
    Private m_items As HostProjectItems

    Public Sub New(ByVal dte As HostDTE, ByVal collection As HostProjectItems, ByVal project As Project, ByVal name As String, ByVal filePath As String)
        m_dte = dte
        m_collection = collection
        m_project = project
        m_name = name
        m_path = filePath
        m_items = New HostProjectItems(dte, Me, project)
    End Sub

    Public ReadOnly Property Path() As String
        Get
            Return m_path
        End Get
    End Property

    Public Property Name() As String Implements EnvDTE.ProjectItem.Name
        Get
            Return m_name
        End Get
        Set(ByVal value As String)
            m_name = value
        End Set
    End Property

    ''' <summary>
    ''' The item's file; an item has one file, which index 0 and index 1 both give.
    ''' </summary>
    Public ReadOnly Property FileNames(ByVal index As Short) As String Implements EnvDTE.ProjectItem.FileNames
        Get
            If index < 0 OrElse index > 1 Then Throw New ArgumentException("The item has one file.")
            Return m_path
        End Get
    End Property

    Public ReadOnly Property FileCount() As Short Implements EnvDTE.ProjectItem.FileCount
        Get
            Return 1
        End Get
    End Property

    ''' <summary>
    ''' True when a window shows the item in this view (any view for vsViewKindAny).
    ''' </summary>
    Public ReadOnly Property IsOpen(Optional ByVal ViewKind As String = "{FFFFFFFF-FFFF-FFFF-FFFF-FFFFFFFFFFFF}") As Boolean Implements EnvDTE.ProjectItem.IsOpen
        Get
            Return m_dte.HostWindows.FindDocumentWindow(Me, ViewKind) IsNot Nothing
        End Get
    End Property

    ''' <summary>
    ''' Returns the window that shows the item, or opens the item in its own view (the package designer for a
    ''' package). The window is not activated.
    ''' </summary>
    Public Function Open(Optional ByVal ViewKind As String = "{00000000-0000-0000-0000-000000000000}") As EnvDTE.Window Implements EnvDTE.ProjectItem.Open
        Dim w As HostWindow = m_dte.HostWindows.FindDocumentWindow(Me, Nothing)
        If w Is Nothing Then w = m_dte.HostWindows.OpenDocumentWindow(Me)
        Return w
    End Function

    ''' <summary>
    ''' The open document of the item, Nothing when it is not open.
    ''' </summary>
    Public ReadOnly Property Document() As EnvDTE.Document Implements EnvDTE.ProjectItem.Document
        Get
            Dim w As HostWindow = m_dte.HostWindows.FindDocumentWindow(Me, Nothing)
            If w Is Nothing Then Return Nothing
            Return w.Document
        End Get
    End Property

    Public Property Saved() As Boolean Implements EnvDTE.ProjectItem.Saved
        Get
            Return Document Is Nothing OrElse Document.Saved
        End Get
        Set(ByVal value As Boolean)
            If Document IsNot Nothing Then Document.Saved = value
        End Set
    End Property

    Public ReadOnly Property ContainingProject() As EnvDTE.Project Implements EnvDTE.ProjectItem.ContainingProject
        Get
            Return m_project
        End Get
    End Property

    Public ReadOnly Property ProjectItems() As EnvDTE.ProjectItems Implements EnvDTE.ProjectItem.ProjectItems
        Get
            Return m_items
        End Get
    End Property

    Public ReadOnly Property Collection() As EnvDTE.ProjectItems Implements EnvDTE.ProjectItem.Collection
        Get
            Return m_collection
        End Get
    End Property

    Public ReadOnly Property DTE() As EnvDTE.DTE Implements EnvDTE.ProjectItem.DTE
        Get
            Return m_dte
        End Get
    End Property
End Class
