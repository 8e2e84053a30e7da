' Part of the Visual Studio stand-in (host.exe): the IDE's windows. The Solution Explorer is a tool window; a
' project item opens in a document window, a package (.dtsx) in the package designer: a designer host whose
' IComponentNavigator service is the editor window holding the package, as BIDS has it. Opening, activating and
' closing windows raises the WindowEvents the add-in listens to.

Imports System.ComponentModel.Design
Imports Microsoft.DataWarehouse.Design
Imports Microsoft.DataTransformationServices.Design

''' <summary>
''' The IDE's windows (EnvDTE.Windows), 1-based.
''' </summary>
Partial Public Class HostWindows
    Implements EnvDTE.Windows

    Public Const ViewKindAny As String = "{FFFFFFFF-FFFF-FFFF-FFFF-FFFFFFFFFFFF}"
    Public Const ViewKindPrimary As String = "{00000000-0000-0000-0000-000000000000}"
    Public Const ViewKindDesigner As String = "{7651A702-06E5-11D1-8EBD-00A0C90F26EA}"
    Public Const ViewKindTextView As String = "{7651A703-06E5-11D1-8EBD-00A0C90F26EA}"

    Private m_dte As HostDTE
    Private m_active As HostWindow
    Public ReadOnly List As New List(Of HostWindow)

    Public Sub New(ByVal dte As HostDTE)
        m_dte = dte
        AddHandler DesignUtils.PackageMarkedDirty, AddressOf OnPackageMarkedDirty
    End Sub

    Public ReadOnly Property ActiveWindow() As HostWindow
        Get
            Return m_active
        End Get
    End Property

    Friend Sub Add(ByVal w As HostWindow)
        List.Add(w)
        m_dte.RaiseWindowCreated(w)
    End Sub

    Friend Sub Activate(ByVal w As HostWindow)
        If m_active Is w Then Return
        Dim lostFocus As HostWindow = m_active
        m_active = w
        m_dte.RaiseWindowActivated(w, lostFocus)
    End Sub

    ''' <summary>
    ''' Raises WindowClosing while the window is still there, then removes it; the first remaining window becomes active.
    ''' </summary>
    Friend Sub Remove(ByVal w As HostWindow)
        m_dte.RaiseWindowClosing(w)
        List.Remove(w)
        If m_active Is w Then
            m_active = Nothing
            If List.Count > 0 Then Activate(List(0))
        End If
    End Sub

    ''' <summary>
    ''' The document window of this item in this view; Nothing, an empty string, the primary view and
    ''' vsViewKindAny match any window of the item.
    ''' </summary>
    Public Function FindDocumentWindow(ByVal item As ProjectItem, ByVal viewKind As String) As HostWindow
        For Each w As HostWindow In List
            If w.HostProjectItem IsNot item Then Continue For
            If String.IsNullOrEmpty(viewKind) OrElse String.Equals(viewKind, ViewKindAny, StringComparison.OrdinalIgnoreCase) _
               OrElse String.Equals(viewKind, ViewKindPrimary, StringComparison.OrdinalIgnoreCase) _
               OrElse String.Equals(viewKind, w.ObjectKind, StringComparison.OrdinalIgnoreCase) Then Return w
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Opens a document window for the item: the package designer for a package, a text view for other files.
    ''' </summary>
    Friend Function OpenDocumentWindow(ByVal item As ProjectItem) As HostWindow
        Dim package As Object = Nothing
        Dim designerHost As IDesignerHost = Nothing
        Dim viewKind As String = ViewKindTextView
        If item.Name.EndsWith(".dtsx", StringComparison.OrdinalIgnoreCase) Then
            viewKind = ViewKindDesigner
            Try
                package = PackageFiles.Load(item.Path)
            Catch ex As Exception
                Console.WriteLine("host: package " & item.Name & " not loaded: " & ex.Message)
            End Try
            designerHost = CreatePackageDesigner(package)
        End If
        Dim w As New HostWindow(m_dte, item.Name, EnvDTE.vsWindowType.vsWindowTypeDocument, viewKind, designerHost, item)
        w.SetDocument(New HostDocument(m_dte, w, item, package))
        Add(w)
        Return w
    End Function

    ''' <summary>
    ''' The package designer: an editor window with the Control Flow, Data Flow and Event Handlers views, reached
    ''' through the designer host's IComponentNavigator service.
    ''' </summary>
    Private Function CreatePackageDesigner(ByVal package As Object) As IDesignerHost
        Dim editor As New EditorWindow(package, New DtsBasePackageDesigner(String.Empty))
        editor.Views.Add(New EditorWindow.EditorView("Control Flow", New Panel()))
        editor.Views.Add(New EditorWindow.EditorView("Data Flow", New Panel()))
        Dim eventHandlersView As New Panel()
        eventHandlersView.Controls.Add(New Microsoft.DataTransformationServices.Design.Controls.EventHandlersComboBox())
        editor.Views.Add(New EditorWindow.EditorView("Event Handlers", eventHandlersView))
        editor.Views(0).Selected = True

        Dim surface As New DesignSurface()
        DirectCast(surface.GetService(GetType(IServiceContainer)), IServiceContainer).AddService(GetType(Microsoft.DataWarehouse.ComponentModel.IComponentNavigator), editor)
        Return DirectCast(surface.GetService(GetType(IDesignerHost)), IDesignerHost)
    End Function

    ''' <summary>
    ''' A package changed outside its designer: its document becomes unsaved.
    ''' </summary>
    Private Sub OnPackageMarkedDirty(ByVal package As Object)
        For Each w As HostWindow In List
            If w.HostDocument IsNot Nothing AndAlso w.HostDocument.Package IsNot Nothing AndAlso w.HostDocument.Package Is package Then w.HostDocument.Saved = False
        Next
    End Sub

    Public ReadOnly Property Count() As Integer Implements EnvDTE.Windows.Count
        Get
            Return List.Count
        End Get
    End Property

    ''' <summary>
    ''' By 1-based position, by object kind (a GUID) or by caption.
    ''' </summary>
    Public Function Item(ByVal index As Object) As EnvDTE.Window Implements EnvDTE.Windows.Item
        If TypeOf index Is String Then
            For Each w As HostWindow In List
                If String.Equals(w.ObjectKind, CStr(index), StringComparison.OrdinalIgnoreCase) OrElse String.Equals(w.Caption, CStr(index), StringComparison.OrdinalIgnoreCase) Then Return w
            Next
            Throw New ArgumentException("No window " & CStr(index))
        End If
        Return List(CInt(index) - 1)
    End Function

    Public Function GetEnumerator() As IEnumerator Implements EnvDTE.Windows.GetEnumerator, IEnumerable.GetEnumerator
        Return List.ToArray().GetEnumerator()
    End Function

    Public ReadOnly Property DTE() As EnvDTE.DTE Implements EnvDTE.Windows.DTE
        Get
            Return m_dte
        End Get
    End Property

    Public ReadOnly Property Parent() As EnvDTE.DTE Implements EnvDTE.Windows.Parent
        Get
            Return m_dte
        End Get
    End Property
End Class

''' <summary>
''' A tool or document window (EnvDTE.Window).
''' </summary>
Partial Public Class HostWindow
    Implements EnvDTE.Window

    Private m_dte As HostDTE
    Private m_caption As String
    Private m_type As EnvDTE.vsWindowType
    Private m_objectKind As String
    Private m_object As Object
    Private m_projectItem As ProjectItem
    Private m_document As HostDocument
    Private m_visible As Boolean

    Public Sub New(ByVal dte As HostDTE, ByVal caption As String, ByVal type As EnvDTE.vsWindowType, ByVal objectKind As String, ByVal windowObject As Object, ByVal item As ProjectItem)
        m_dte = dte
        m_caption = caption
        m_type = type
        m_objectKind = objectKind
        m_object = windowObject
        m_projectItem = item
    End Sub

    Friend Sub SetDocument(ByVal document As HostDocument)
        m_document = document
    End Sub

    Public ReadOnly Property HostProjectItem() As ProjectItem
        Get
            Return m_projectItem
        End Get
    End Property

    Public ReadOnly Property HostDocument() As HostDocument
        Get
            Return m_document
        End Get
    End Property

    Public Property Caption() As String Implements EnvDTE.Window.Caption
        Get
            Return m_caption
        End Get
        Set(ByVal value As String)
            m_caption = value
        End Set
    End Property

    ''' <summary>
    ''' "Document" or "Tool".
    ''' </summary>
    Public ReadOnly Property Kind() As String Implements EnvDTE.Window.Kind
        Get
            Return If(m_type = EnvDTE.vsWindowType.vsWindowTypeDocument, "Document", "Tool")
        End Get
    End Property

    ''' <summary>
    ''' The GUID of the tool window, or of the view that a document window shows.
    ''' </summary>
    Public ReadOnly Property ObjectKind() As String Implements EnvDTE.Window.ObjectKind
        Get
            Return m_objectKind
        End Get
    End Property

    ''' <summary>
    ''' The Solution Explorer's UIHierarchy, or a package designer's designer host; Nothing for a text view.
    ''' </summary>
    Public ReadOnly Property [Object]() As Object Implements EnvDTE.Window.Object
        Get
            Return m_object
        End Get
    End Property

    Public ReadOnly Property ProjectItem() As EnvDTE.ProjectItem Implements EnvDTE.Window.ProjectItem
        Get
            Return m_projectItem
        End Get
    End Property

    Public ReadOnly Property Project() As EnvDTE.Project Implements EnvDTE.Window.Project
        Get
            If m_projectItem Is Nothing Then Return Nothing
            Return m_projectItem.ContainingProject
        End Get
    End Property

    Public ReadOnly Property Document() As EnvDTE.Document Implements EnvDTE.Window.Document
        Get
            Return m_document
        End Get
    End Property

    Public Property Visible() As Boolean Implements EnvDTE.Window.Visible
        Get
            Return m_visible
        End Get
        Set(ByVal value As Boolean)
            m_visible = value
        End Set
    End Property

    Public Sub Activate() Implements EnvDTE.Window.Activate
        m_visible = True
        m_dte.HostWindows.Activate(Me)
    End Sub

    ''' <summary>
    ''' Closes the window; with vsSaveChangesYes its document is saved first.
    ''' </summary>
    Public Sub Close(Optional ByVal SaveChanges As EnvDTE.vsSaveChanges = EnvDTE.vsSaveChanges.vsSaveChangesNo) Implements EnvDTE.Window.Close
        If SaveChanges = EnvDTE.vsSaveChanges.vsSaveChangesYes AndAlso m_document IsNot Nothing Then m_document.Save()
        m_dte.HostWindows.Remove(Me)
    End Sub

    Public ReadOnly Property Collection() As EnvDTE.Windows Implements EnvDTE.Window.Collection
        Get
            Return m_dte.HostWindows
        End Get
    End Property

    Public ReadOnly Property DTE() As EnvDTE.DTE Implements EnvDTE.Window.DTE
        Get
            Return m_dte
        End Get
    End Property
End Class

''' <summary>
''' The document of an open item (EnvDTE.Document). For a package it holds the package the designer shows and
''' writes it back to the file when saved.
''' </summary>
Partial Public Class HostDocument
    Implements EnvDTE.Document

    Private m_dte As HostDTE
    Private m_window As HostWindow
    Private m_item As ProjectItem
    Private m_package As Object
    Private m_saved As Boolean = True

    Public Sub New(ByVal dte As HostDTE, ByVal window As HostWindow, ByVal item As ProjectItem, ByVal package As Object)
        m_dte = dte
        m_window = window
        m_item = item
        m_package = package
    End Sub

    Public ReadOnly Property Package() As Object
        Get
            Return m_package
        End Get
    End Property

    Public Property Saved() As Boolean Implements EnvDTE.Document.Saved
        Get
            Return m_saved
        End Get
        Set(ByVal value As Boolean)
            m_saved = value
        End Set
    End Property

    ''' <summary>
    ''' Writes the package to its file (or to the file named) and marks the document saved.
    ''' </summary>
    Public Function Save(Optional ByVal FileName As String = "") As EnvDTE.vsSaveStatus Implements EnvDTE.Document.Save
        If m_package IsNot Nothing Then PackageFiles.Save(If(String.IsNullOrEmpty(FileName), m_item.Path, FileName), m_package)
        m_saved = True
        Return EnvDTE.vsSaveStatus.vsSaveSucceeded
    End Function

    Public Sub Close(Optional ByVal Save As EnvDTE.vsSaveChanges = EnvDTE.vsSaveChanges.vsSaveChangesPrompt) Implements EnvDTE.Document.Close
        m_window.Close(Save)
    End Sub

    ''' <summary>
    ''' The document's object: the package for a package document.
    ''' </summary>
    Public Function [Object](Optional ByVal ModelKind As String = "") As Object Implements EnvDTE.Document.Object
        Return m_package
    End Function

    Public ReadOnly Property FullName() As String Implements EnvDTE.Document.FullName
        Get
            Return m_item.Path
        End Get
    End Property

    Public ReadOnly Property Name() As String Implements EnvDTE.Document.Name
        Get
            Return m_item.Name
        End Get
    End Property

    ''' <summary>
    ''' The folder of the file, ending with a separator.
    ''' </summary>
    Public ReadOnly Property Path() As String Implements EnvDTE.Document.Path
        Get
            Return System.IO.Path.GetDirectoryName(m_item.Path) & System.IO.Path.DirectorySeparatorChar
        End Get
    End Property

    Public ReadOnly Property ProjectItem() As EnvDTE.ProjectItem Implements EnvDTE.Document.ProjectItem
        Get
            Return m_item
        End Get
    End Property

    Public ReadOnly Property ActiveWindow() As EnvDTE.Window Implements EnvDTE.Document.ActiveWindow
        Get
            Return m_window
        End Get
    End Property

    Public ReadOnly Property DTE() As EnvDTE.DTE Implements EnvDTE.Document.DTE
        Get
            Return m_dte
        End Get
    End Property
End Class

''' <summary>
''' Loads and saves packages through the SSIS engine stand-in, late bound, so that the host builds without it.
''' </summary>
Friend Module PackageFiles
    Private Const ApplicationTypeName As String = "Microsoft.SqlServer.Dts.Runtime.Application, Microsoft.SqlServer.DTSRuntime.Stub"
    Private m_application As Object

    Private Function Engine() As Object
        If m_application Is Nothing Then m_application = Activator.CreateInstance(Type.GetType(ApplicationTypeName, True))
        Return m_application
    End Function

    Public Function Load(ByVal fileName As String) As Object
        Return Engine().LoadPackage(fileName, Nothing)
    End Function

    Public Sub Save(ByVal fileName As String, ByVal package As Object)
        Engine().SaveToXml(fileName, package, Nothing)
    End Sub
End Module
