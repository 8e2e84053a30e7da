' Part of the Visual Studio stand-in (host.exe): the IDE's automation object (EnvDTE80.DTE2) with its add-in,
' status bar, events and item operations.

''' <summary>
''' The IDE (EnvDTE80.DTE2) with one open solution.
''' </summary>
Partial Public Class HostDTE
    Implements EnvDTE80.DTE2

    Private m_solution As SolutionClass
    Private m_commands As HostCommands
    Private m_commandBars As HostCommandBarsState
    Private m_windows As HostWindows
    Private m_solutionExplorer As HostUIHierarchy
    Private m_toolWindows As HostToolWindows
    Private m_statusBar As HostStatusBar
    Private m_events As HostEvents
    Private m_selectedItems As HostSelectedItems
    Private m_itemOperations As HostItemOperations

    ''' <summary>
    ''' Starts the IDE with the solution of this folder (or this .sln) open and the Solution Explorer active.
    ''' </summary>
    Public Sub New(ByVal solutionPath As String)
        m_events = New HostEvents(Me)
        m_windows = New HostWindows(Me)
        m_statusBar = New HostStatusBar(Me)
        m_commands = New HostCommands(Me)
        m_commandBars = New HostCommandBarsState()
        m_solution = New SolutionClass(Me, solutionPath)
        m_solutionExplorer = New HostUIHierarchy(Me, m_solution)
        m_toolWindows = New HostToolWindows(Me, m_solutionExplorer)
        m_selectedItems = New HostSelectedItems(Me, m_solutionExplorer)
        m_itemOperations = New HostItemOperations(Me)
        m_windows.Add(m_solutionExplorer.Window)
        m_solutionExplorer.Window.Activate()
    End Sub

    Public ReadOnly Property HostWindows() As HostWindows
        Get
            Return m_windows
        End Get
    End Property

    Public ReadOnly Property HostCommands() As HostCommands
        Get
            Return m_commands
        End Get
    End Property

    Public ReadOnly Property HostCommandBars() As HostCommandBarsState
        Get
            Return m_commandBars
        End Get
    End Property

    Public ReadOnly Property HostSolutionExplorer() As HostUIHierarchy
        Get
            Return m_solutionExplorer
        End Get
    End Property

    Friend Sub RaiseWindowCreated(ByVal w As HostWindow)
        For Each ev As HostWindowEvents In m_events.WindowEventsList.ToArray()
            ev.RaiseWindowCreated(w)
        Next
    End Sub

    Friend Sub RaiseWindowActivated(ByVal gotFocus As HostWindow, ByVal lostFocus As HostWindow)
        For Each ev As HostWindowEvents In m_events.WindowEventsList.ToArray()
            ev.RaiseWindowActivated(gotFocus, lostFocus)
        Next
    End Sub

    Friend Sub RaiseWindowClosing(ByVal w As HostWindow)
        For Each ev As HostWindowEvents In m_events.WindowEventsList.ToArray()
            ev.RaiseWindowClosing(w)
        Next
    End Sub

    Public ReadOnly Property Name() As String Implements EnvDTE80.DTE2.Name, EnvDTE.DTE.Name
        Get
            Return "Microsoft Visual Studio"
        End Get
    End Property

    Public ReadOnly Property Version() As String Implements EnvDTE80.DTE2.Version, EnvDTE.DTE.Version
        Get
            ' A fixed "9.0", whereas Visual Studio reports the version that is actually running.
            Return "9.0"
        End Get
    End Property

    Public ReadOnly Property Solution() As EnvDTE.Solution Implements EnvDTE80.DTE2.Solution, EnvDTE.DTE.Solution
        Get
            Return m_solution
        End Get
    End Property

    ''' <summary>
    ''' The command bars (Microsoft.VisualStudio.CommandBars.CommandBars).
    ''' </summary>
    Public ReadOnly Property CommandBars() As Object Implements EnvDTE80.DTE2.CommandBars, EnvDTE.DTE.CommandBars
        Get
            Return m_commandBars.Bars
        End Get
    End Property

    Public ReadOnly Property Commands() As EnvDTE.Commands Implements EnvDTE80.DTE2.Commands, EnvDTE.DTE.Commands
        Get
            Return m_commands
        End Get
    End Property

    Public ReadOnly Property Windows() As EnvDTE.Windows Implements EnvDTE80.DTE2.Windows, EnvDTE.DTE.Windows
        Get
            Return m_windows
        End Get
    End Property

    Public ReadOnly Property ActiveWindow() As EnvDTE.Window Implements EnvDTE80.DTE2.ActiveWindow, EnvDTE.DTE.ActiveWindow
        Get
            Return m_windows.ActiveWindow
        End Get
    End Property

    ''' <summary>
    ''' The document of the active window, Nothing when a tool window is active.
    ''' </summary>
    Public ReadOnly Property ActiveDocument() As EnvDTE.Document Implements EnvDTE80.DTE2.ActiveDocument, EnvDTE.DTE.ActiveDocument
        Get
            If m_windows.ActiveWindow Is Nothing Then Return Nothing
            Return m_windows.ActiveWindow.Document
        End Get
    End Property

    Public ReadOnly Property ToolWindows() As EnvDTE80.ToolWindows Implements EnvDTE80.DTE2.ToolWindows
        Get
            Return m_toolWindows
        End Get
    End Property

    Public ReadOnly Property SelectedItems() As EnvDTE.SelectedItems Implements EnvDTE80.DTE2.SelectedItems, EnvDTE.DTE.SelectedItems
        Get
            Return m_selectedItems
        End Get
    End Property

    Public ReadOnly Property StatusBar() As EnvDTE.StatusBar Implements EnvDTE80.DTE2.StatusBar, EnvDTE.DTE.StatusBar
        Get
            Return m_statusBar
        End Get
    End Property

    Public ReadOnly Property Events() As EnvDTE.Events Implements EnvDTE80.DTE2.Events, EnvDTE.DTE.Events
        Get
            Return m_events
        End Get
    End Property

    Public ReadOnly Property ItemOperations() As EnvDTE.ItemOperations Implements EnvDTE80.DTE2.ItemOperations, EnvDTE.DTE.ItemOperations
        Get
            Return m_itemOperations
        End Get
    End Property

    Public ReadOnly Property DTE() As EnvDTE.DTE Implements EnvDTE80.DTE2.DTE, EnvDTE.DTE.DTE
        Get
            Return Me
        End Get
    End Property
End Class

''' <summary>
''' The loaded add-in (EnvDTE.AddIn).
''' </summary>
Partial Public Class HostAddIn
    Implements EnvDTE.AddIn

    Private m_dte As HostDTE
    Private m_progID As String
    Private m_object As Object
    Private m_connected As Boolean
    Private m_description As String = ""

    Public Sub New(ByVal dte As HostDTE, ByVal progID As String, ByVal addInObject As Object)
        m_dte = dte
        m_progID = progID
        m_object = addInObject
    End Sub

    Public ReadOnly Property ProgID() As String Implements EnvDTE.AddIn.ProgID
        Get
            Return m_progID
        End Get
    End Property

    Public ReadOnly Property Name() As String Implements EnvDTE.AddIn.Name
        Get
            ' Gives the ProgID, whereas in Visual Studio Name is the add-in's display name, which
            ' can differ from its ProgID.
            Return m_progID
        End Get
    End Property

    Public ReadOnly Property Guid() As String Implements EnvDTE.AddIn.Guid
        Get
            ' This stub always gives the empty GUID, whereas Visual Studio gives the add-in's own
            ' GUID.
            Return System.Guid.Empty.ToString("B")
        End Get
    End Property

    Public Property Description() As String Implements EnvDTE.AddIn.Description
        Get
            Return m_description
        End Get
        Set(ByVal value As String)
            m_description = value
        End Set
    End Property

    Public Property [Object]() As Object Implements EnvDTE.AddIn.Object
        Get
            Return m_object
        End Get
        Set(ByVal value As Object)
            m_object = value
        End Set
    End Property

    Public Property Connected() As Boolean Implements EnvDTE.AddIn.Connected
        Get
            Return m_connected
        End Get
        Set(ByVal value As Boolean)
            m_connected = value
        End Set
    End Property

    Public ReadOnly Property DTE() As EnvDTE.DTE Implements EnvDTE.AddIn.DTE
        Get
            Return m_dte
        End Get
    End Property
End Class

''' <summary>
''' The status bar (EnvDTE.StatusBar); its text is written to the console.
''' </summary>
Partial Public Class HostStatusBar
    Implements EnvDTE.StatusBar

    Private m_dte As HostDTE
    Private m_text As String = ""

    Public Sub New(ByVal dte As HostDTE)
        m_dte = dte
    End Sub

    Public Property Text() As String Implements EnvDTE.StatusBar.Text
        Get
            Return m_text
        End Get
        Set(ByVal value As String)
            m_text = value
            ' Each text that is set is also echoed to the console, which Visual Studio does not
            ' do.
            Console.WriteLine("[status bar] " & value)
        End Set
    End Property

    Public Sub Clear() Implements EnvDTE.StatusBar.Clear
        ' Only empties the stored text, and writes nothing to the console.
        m_text = ""
    End Sub

    Public ReadOnly Property DTE() As EnvDTE.DTE Implements EnvDTE.StatusBar.DTE
        Get
            Return m_dte
        End Get
    End Property

    Public ReadOnly Property Parent() As EnvDTE.DTE Implements EnvDTE.StatusBar.Parent
        Get
            Return m_dte
        End Get
    End Property
End Class

''' <summary>
''' The IDE's event sources (EnvDTE.Events): the debugger events and the window events.
''' </summary>
Partial Public Class HostEvents
    Implements EnvDTE.Events

    Private m_dte As HostDTE
    Private m_debuggerEvents As New HostDebuggerEvents()
    Friend ReadOnly WindowEventsList As New List(Of HostWindowEvents)

    Public Sub New(ByVal dte As HostDTE)
        m_dte = dte
    End Sub

    Public ReadOnly Property DebuggerEvents() As EnvDTE.DebuggerEvents Implements EnvDTE.Events.DebuggerEvents
        Get
            Return m_debuggerEvents
        End Get
    End Property

    ''' <summary>
    ''' A new source of window events, for all windows (Nothing) or for the one window given.
    ''' </summary>
    Public ReadOnly Property WindowEvents(Optional ByVal WindowFilter As EnvDTE.Window = Nothing) As EnvDTE.WindowEvents Implements EnvDTE.Events.WindowEvents
        Get
            Dim ev As New HostWindowEvents(WindowFilter)
            ' Every call adds a new source to this list, and the host's raise methods reach the
            ' source through it even if the caller drops its reference, unlike Visual Studio,
            ' where an unreferenced events object can be collected and stop raising events.
            WindowEventsList.Add(ev)
            Return ev
        End Get
    End Property
End Class

''' <summary>
''' The debugger's events (EnvDTE.DebuggerEvents). The host never runs the debugger, so they are not raised.
''' </summary>
Partial Public Class HostDebuggerEvents
    Implements EnvDTE.DebuggerEvents

    Public Event OnEnterRunMode As EnvDTE._dispDebuggerEvents_OnEnterRunModeEventHandler Implements EnvDTE._dispDebuggerEvents_Event.OnEnterRunMode
    Public Event OnEnterDesignMode As EnvDTE._dispDebuggerEvents_OnEnterDesignModeEventHandler Implements EnvDTE._dispDebuggerEvents_Event.OnEnterDesignMode
    Public Event OnEnterBreakMode As EnvDTE._dispDebuggerEvents_OnEnterBreakModeEventHandler Implements EnvDTE._dispDebuggerEvents_Event.OnEnterBreakMode
    Public Event OnExceptionThrown As EnvDTE._dispDebuggerEvents_OnExceptionThrownEventHandler Implements EnvDTE._dispDebuggerEvents_Event.OnExceptionThrown
    Public Event OnExceptionNotHandled As EnvDTE._dispDebuggerEvents_OnExceptionNotHandledEventHandler Implements EnvDTE._dispDebuggerEvents_Event.OnExceptionNotHandled
    Public Event OnContextChanged As EnvDTE._dispDebuggerEvents_OnContextChangedEventHandler Implements EnvDTE._dispDebuggerEvents_Event.OnContextChanged
End Class

''' <summary>
''' Window events (EnvDTE.WindowEvents) for all windows or for one.
''' </summary>
Partial Public Class HostWindowEvents
    Implements EnvDTE.WindowEvents

    Private m_filter As EnvDTE.Window

    Public Event WindowCreated As EnvDTE._dispWindowEvents_WindowCreatedEventHandler Implements EnvDTE._dispWindowEvents_Event.WindowCreated
    Public Event WindowActivated As EnvDTE._dispWindowEvents_WindowActivatedEventHandler Implements EnvDTE._dispWindowEvents_Event.WindowActivated
    Public Event WindowClosing As EnvDTE._dispWindowEvents_WindowClosingEventHandler Implements EnvDTE._dispWindowEvents_Event.WindowClosing
    ''' <summary>
    ''' The host's windows have no place on a screen, so they never move.
    ''' </summary>
    Public Event WindowMoved As EnvDTE._dispWindowEvents_WindowMovedEventHandler Implements EnvDTE._dispWindowEvents_Event.WindowMoved

    Public Sub New(ByVal filter As EnvDTE.Window)
        m_filter = filter
    End Sub

    Private Function Watches(ByVal w As EnvDTE.Window) As Boolean
        Return m_filter Is Nothing OrElse m_filter Is w
    End Function

    Friend Sub RaiseWindowCreated(ByVal w As EnvDTE.Window)
        If Watches(w) Then RaiseEvent WindowCreated(w)
    End Sub

    Friend Sub RaiseWindowActivated(ByVal gotFocus As EnvDTE.Window, ByVal lostFocus As EnvDTE.Window)
        If Watches(gotFocus) OrElse Watches(lostFocus) Then RaiseEvent WindowActivated(gotFocus, lostFocus)
    End Sub

    Friend Sub RaiseWindowClosing(ByVal w As EnvDTE.Window)
        If Watches(w) Then RaiseEvent WindowClosing(w)
    End Sub
End Class

''' <summary>
''' File operations (EnvDTE.ItemOperations): opening a file of the solution opens its project item.
''' </summary>
Partial Public Class HostItemOperations
    Implements EnvDTE.ItemOperations

    Private m_dte As HostDTE

    Public Sub New(ByVal dte As HostDTE)
        m_dte = dte
    End Sub

    Public Function OpenFile(ByVal FileName As String, Optional ByVal ViewKind As String = "{00000000-0000-0000-0000-000000000000}") As EnvDTE.Window Implements EnvDTE.ItemOperations.OpenFile
        Dim item As EnvDTE.ProjectItem = m_dte.Solution.FindProjectItem(System.IO.Path.GetFullPath(FileName))
        ' Only a file that belongs to a project of the solution can be opened here, and any other
        ' path throws FileNotFoundException, whereas Visual Studio opens any file on disk.
        If item Is Nothing Then Throw New System.IO.FileNotFoundException("The file is not part of the solution.", FileName)
        Dim w As EnvDTE.Window = item.Open(ViewKind)
        w.Activate()
        Return w
    End Function

    Public Function IsFileOpen(ByVal FileName As String, Optional ByVal ViewKind As String = "{FFFFFFFF-FFFF-FFFF-FFFF-FFFFFFFFFFFF}") As Boolean Implements EnvDTE.ItemOperations.IsFileOpen
        Dim item As EnvDTE.ProjectItem = m_dte.Solution.FindProjectItem(System.IO.Path.GetFullPath(FileName))
        Return item IsNot Nothing AndAlso item.IsOpen(ViewKind)
    End Function

    Public ReadOnly Property DTE() As EnvDTE.DTE Implements EnvDTE.ItemOperations.DTE
        Get
            Return m_dte
        End Get
    End Property
End Class
