' Part of the Visual Studio stand-in (host.exe): the members of the EnvDTE interfaces that the add-in does not
' call. Each one throws NotSupportedException. The members the add-in calls are in the other files of this folder.

Partial Public Class HostDTE
    Public ReadOnly Property [FileName]() As String Implements Global.EnvDTE80.DTE2.[FileName], Global.EnvDTE.DTE.[FileName]
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public ReadOnly Property [AddIns]() As Global.EnvDTE.AddIns Implements Global.EnvDTE80.DTE2.[AddIns], Global.EnvDTE.DTE.[AddIns]
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public ReadOnly Property [MainWindow]() As Global.EnvDTE.Window Implements Global.EnvDTE80.DTE2.[MainWindow], Global.EnvDTE.DTE.[MainWindow]
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public Property [DisplayMode]() As Global.EnvDTE.vsDisplay Implements Global.EnvDTE80.DTE2.[DisplayMode], Global.EnvDTE.DTE.[DisplayMode]
        Get
            Throw New NotSupportedException()
        End Get
        Set(ByVal value As Global.EnvDTE.vsDisplay)
            Throw New NotSupportedException()
        End Set
    End Property
    Public ReadOnly Property [Properties](ByVal [Category] As String, ByVal [Page] As String) As Global.EnvDTE.Properties Implements Global.EnvDTE80.DTE2.[Properties], Global.EnvDTE.DTE.[Properties]
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public ReadOnly Property [CommandLineArguments]() As String Implements Global.EnvDTE80.DTE2.[CommandLineArguments], Global.EnvDTE.DTE.[CommandLineArguments]
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public ReadOnly Property [IsOpenFile](ByVal [ViewKind] As String, ByVal [FileName] As String) As Boolean Implements Global.EnvDTE80.DTE2.[IsOpenFile], Global.EnvDTE.DTE.[IsOpenFile]
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public ReadOnly Property [LocaleID]() As Integer Implements Global.EnvDTE80.DTE2.[LocaleID], Global.EnvDTE.DTE.[LocaleID]
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public ReadOnly Property [WindowConfigurations]() As Global.EnvDTE.WindowConfigurations Implements Global.EnvDTE80.DTE2.[WindowConfigurations], Global.EnvDTE.DTE.[WindowConfigurations]
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    ''' <summary>
    ''' In Visual Studio, Documents returns the collection of open documents, which is simply empty
    ''' when no file is open. Here the getter throws NotSupportedException instead of returning an
    ''' empty collection.
    ''' </summary>
    Public ReadOnly Property [Documents]() As Global.EnvDTE.Documents Implements Global.EnvDTE80.DTE2.[Documents], Global.EnvDTE.DTE.[Documents]
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public ReadOnly Property [Globals]() As Global.EnvDTE.Globals Implements Global.EnvDTE80.DTE2.[Globals], Global.EnvDTE.DTE.[Globals]
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    ''' <summary>
    ''' Visual Studio's DTE.FullName returns the full path of the running IDE executable, but this
    ''' getter always throws NotSupportedException, so nothing can read the host's path through it.
    ''' </summary>
    Public ReadOnly Property [FullName]() As String Implements Global.EnvDTE80.DTE2.[FullName], Global.EnvDTE.DTE.[FullName]
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public Property [UserControl]() As Boolean Implements Global.EnvDTE80.DTE2.[UserControl], Global.EnvDTE.DTE.[UserControl]
        Get
            Throw New NotSupportedException()
        End Get
        Set(ByVal value As Boolean)
            Throw New NotSupportedException()
        End Set
    End Property
    Public ReadOnly Property [ObjectExtenders]() As Global.EnvDTE.ObjectExtenders Implements Global.EnvDTE80.DTE2.[ObjectExtenders], Global.EnvDTE.DTE.[ObjectExtenders]
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public ReadOnly Property [Find]() As Global.EnvDTE.Find Implements Global.EnvDTE80.DTE2.[Find], Global.EnvDTE.DTE.[Find]
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    ''' <summary>
    ''' Visual Studio reports design or debug mode through Mode, but this getter throws
    ''' NotSupportedException, so callers cannot tell which mode the host is in.
    ''' </summary>
    Public ReadOnly Property [Mode]() As Global.EnvDTE.vsIDEMode Implements Global.EnvDTE80.DTE2.[Mode], Global.EnvDTE.DTE.[Mode]
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public ReadOnly Property [UndoContext]() As Global.EnvDTE.UndoContext Implements Global.EnvDTE80.DTE2.[UndoContext], Global.EnvDTE.DTE.[UndoContext]
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public ReadOnly Property [Macros]() As Global.EnvDTE.Macros Implements Global.EnvDTE80.DTE2.[Macros], Global.EnvDTE.DTE.[Macros]
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public ReadOnly Property [ActiveSolutionProjects]() As Object Implements Global.EnvDTE80.DTE2.[ActiveSolutionProjects], Global.EnvDTE.DTE.[ActiveSolutionProjects]
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public ReadOnly Property [MacrosIDE]() As Global.EnvDTE.DTE Implements Global.EnvDTE80.DTE2.[MacrosIDE], Global.EnvDTE.DTE.[MacrosIDE]
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public ReadOnly Property [RegistryRoot]() As String Implements Global.EnvDTE80.DTE2.[RegistryRoot], Global.EnvDTE.DTE.[RegistryRoot]
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public ReadOnly Property [Application]() As Global.EnvDTE.DTE Implements Global.EnvDTE80.DTE2.[Application], Global.EnvDTE.DTE.[Application]
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public ReadOnly Property [ContextAttributes]() As Global.EnvDTE.ContextAttributes Implements Global.EnvDTE80.DTE2.[ContextAttributes], Global.EnvDTE.DTE.[ContextAttributes]
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public ReadOnly Property [SourceControl]() As Global.EnvDTE.SourceControl Implements Global.EnvDTE80.DTE2.[SourceControl], Global.EnvDTE.DTE.[SourceControl]
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public Property [SuppressUI]() As Boolean Implements Global.EnvDTE80.DTE2.[SuppressUI], Global.EnvDTE.DTE.[SuppressUI]
        Get
            Throw New NotSupportedException()
        End Get
        Set(ByVal value As Boolean)
            Throw New NotSupportedException()
        End Set
    End Property
    ''' <summary>
    ''' Visual Studio returns its Debugger automation object here even when nothing is being
    ''' debugged; this getter throws NotSupportedException instead.
    ''' </summary>
    Public ReadOnly Property [Debugger]() As Global.EnvDTE.Debugger Implements Global.EnvDTE80.DTE2.[Debugger], Global.EnvDTE.DTE.[Debugger]
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public ReadOnly Property [Edition]() As String Implements Global.EnvDTE80.DTE2.[Edition], Global.EnvDTE.DTE.[Edition]
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    ''' <summary>
    ''' In Visual Studio, Quit closes the environment. Here it throws NotSupportedException and the
    ''' host process keeps running.
    ''' </summary>
    Public Sub [Quit]() Implements Global.EnvDTE80.DTE2.[Quit], Global.EnvDTE.DTE.[Quit]
        Throw New NotSupportedException()
    End Sub
    Public Function [GetObject](ByVal [Name] As String) As Object Implements Global.EnvDTE80.DTE2.[GetObject], Global.EnvDTE.DTE.[GetObject]
        Throw New NotSupportedException()
    End Function
    Public Function [OpenFile](ByVal [ViewKind] As String, ByVal [FileName] As String) As Global.EnvDTE.Window Implements Global.EnvDTE80.DTE2.[OpenFile], Global.EnvDTE.DTE.[OpenFile]
        Throw New NotSupportedException()
    End Function
    ''' <summary>
    ''' Visual Studio runs the named command and raises an error only for unknown or unavailable
    ''' commands. This stub throws NotSupportedException for every command name, and CommandArgs is
    ''' never looked at.
    ''' </summary>
    Public Sub [ExecuteCommand](ByVal [CommandName] As String, Optional ByVal [CommandArgs] As String = "") Implements Global.EnvDTE80.DTE2.[ExecuteCommand], Global.EnvDTE.DTE.[ExecuteCommand]
        Throw New NotSupportedException()
    End Sub
    Public Function [LaunchWizard](ByVal [VSZFile] As String, ByRef [ContextParams] As Object()) As Global.EnvDTE.wizardResult Implements Global.EnvDTE80.DTE2.[LaunchWizard], Global.EnvDTE.DTE.[LaunchWizard]
        Throw New NotSupportedException()
    End Function
    Public Function [SatelliteDllPath](ByVal [Path] As String, ByVal [Name] As String) As String Implements Global.EnvDTE80.DTE2.[SatelliteDllPath], Global.EnvDTE.DTE.[SatelliteDllPath]
        Throw New NotSupportedException()
    End Function
    Public Function [GetThemeColor](ByVal [Element] As Global.EnvDTE80.vsThemeColors) As UInteger Implements Global.EnvDTE80.DTE2.[GetThemeColor]
        Throw New NotSupportedException()
    End Function
End Class

Partial Public Class HostAddIn
    Public ReadOnly Property [Collection]() As Global.EnvDTE.AddIns Implements Global.EnvDTE.AddIn.[Collection]
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public ReadOnly Property [SatelliteDllPath]() As String Implements Global.EnvDTE.AddIn.[SatelliteDllPath]
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public Sub [Remove]() Implements Global.EnvDTE.AddIn.[Remove]
        Throw New NotSupportedException()
    End Sub
End Class

Partial Public Class HostCommands
    Public Sub [Add](ByVal [Guid] As String, ByVal [ID] As Integer, ByRef [Control] As Object) Implements Global.EnvDTE80.Commands2.[Add], Global.EnvDTE.Commands.[Add]
        Throw New NotSupportedException()
    End Sub
    Public Sub [Raise](ByVal [Guid] As String, ByVal [ID] As Integer, ByRef [CustomIn] As Object, ByRef [CustomOut] As Object) Implements Global.EnvDTE80.Commands2.[Raise], Global.EnvDTE.Commands.[Raise]
        Throw New NotSupportedException()
    End Sub
    Public Sub [CommandInfo](ByVal [CommandBarControl] As Object, ByRef [Guid] As String, ByRef [ID] As Integer) Implements Global.EnvDTE80.Commands2.[CommandInfo], Global.EnvDTE.Commands.[CommandInfo]
        Throw New NotSupportedException()
    End Sub
    Public Function [AddCommandBar](ByVal [Name] As String, ByVal [Type] As Global.EnvDTE.vsCommandBarType, Optional ByVal [CommandBarParent] As Object = Nothing, Optional ByVal [Position] As Integer = 1) As Object Implements Global.EnvDTE80.Commands2.[AddCommandBar], Global.EnvDTE.Commands.[AddCommandBar]
        Throw New NotSupportedException()
    End Function
    Public Sub [RemoveCommandBar](ByVal [CommandBar] As Object) Implements Global.EnvDTE80.Commands2.[RemoveCommandBar], Global.EnvDTE.Commands.[RemoveCommandBar]
        Throw New NotSupportedException()
    End Sub
    Public Sub [UpdateCommandUI](ByVal [PerformImmediately] As Boolean) Implements Global.EnvDTE80.Commands2.[UpdateCommandUI]
        Throw New NotSupportedException()
    End Sub
End Class

Partial Public Class HostCommand
    Public Property [Bindings]() As Object Implements Global.EnvDTE.Command.[Bindings]
        Get
            Throw New NotSupportedException()
        End Get
        Set(ByVal value As Object)
            Throw New NotSupportedException()
        End Set
    End Property
End Class

Partial Public Class HostEvents
    Public ReadOnly Property [CommandBarEvents](ByVal [CommandBarControl] As Object) As Global.EnvDTE.CommandBarEvents Implements Global.EnvDTE.Events.[CommandBarEvents]
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public ReadOnly Property [CommandEvents](Optional ByVal [Guid] As String = "{00000000-0000-0000-0000-000000000000}", Optional ByVal [ID] As Integer = 0) As Global.EnvDTE.CommandEvents Implements Global.EnvDTE.Events.[CommandEvents]
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public ReadOnly Property [SelectionEvents]() As Global.EnvDTE.SelectionEvents Implements Global.EnvDTE.Events.[SelectionEvents]
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public ReadOnly Property [SolutionEvents]() As Global.EnvDTE.SolutionEvents Implements Global.EnvDTE.Events.[SolutionEvents]
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public ReadOnly Property [BuildEvents]() As Global.EnvDTE.BuildEvents Implements Global.EnvDTE.Events.[BuildEvents]
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public ReadOnly Property [OutputWindowEvents](Optional ByVal [Pane] As String = "") As Global.EnvDTE.OutputWindowEvents Implements Global.EnvDTE.Events.[OutputWindowEvents]
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public ReadOnly Property [FindEvents]() As Global.EnvDTE.FindEvents Implements Global.EnvDTE.Events.[FindEvents]
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public ReadOnly Property [TaskListEvents](Optional ByVal [Filter] As String = "") As Global.EnvDTE.TaskListEvents Implements Global.EnvDTE.Events.[TaskListEvents]
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public ReadOnly Property [DTEEvents]() As Global.EnvDTE.DTEEvents Implements Global.EnvDTE.Events.[DTEEvents]
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public ReadOnly Property [DocumentEvents](Optional ByVal [Document] As Global.EnvDTE.Document = Nothing) As Global.EnvDTE.DocumentEvents Implements Global.EnvDTE.Events.[DocumentEvents]
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public ReadOnly Property [SolutionItemsEvents]() As Global.EnvDTE.ProjectItemsEvents Implements Global.EnvDTE.Events.[SolutionItemsEvents]
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public ReadOnly Property [MiscFilesEvents]() As Global.EnvDTE.ProjectItemsEvents Implements Global.EnvDTE.Events.[MiscFilesEvents]
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public ReadOnly Property [TextEditorEvents](Optional ByVal [TextDocumentFilter] As Global.EnvDTE.TextDocument = Nothing) As Global.EnvDTE.TextEditorEvents Implements Global.EnvDTE.Events.[TextEditorEvents]
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public Function [GetObject](ByVal [Name] As String) As Object Implements Global.EnvDTE.Events.[GetObject]
        Throw New NotSupportedException()
    End Function
End Class

Partial Public Class HostStatusBar
    Public Sub [Animate](ByVal [On] As Boolean, ByVal [AnimationType] As Object) Implements Global.EnvDTE.StatusBar.[Animate]
        Throw New NotSupportedException()
    End Sub
    ''' <summary>
    ''' Visual Studio shows, updates or clears a progress meter in its status bar. This stub throws
    ''' NotSupportedException on every call, including a call that only turns progress off.
    ''' </summary>
    Public Sub [Progress](ByVal [InProgress] As Boolean, Optional ByVal [Label] As String = "", Optional ByVal [AmountCompleted] As Integer = 0, Optional ByVal [Total] As Integer = 0) Implements Global.EnvDTE.StatusBar.[Progress]
        Throw New NotSupportedException()
    End Sub
    Public Sub [SetXYWidthHeight](ByVal [X] As Integer, ByVal [Y] As Integer, ByVal [Width] As Integer, ByVal [Height] As Integer) Implements Global.EnvDTE.StatusBar.[SetXYWidthHeight]
        Throw New NotSupportedException()
    End Sub
    Public Sub [SetLineColumnCharacter](ByVal [Line] As Integer, ByVal [Column] As Integer, ByVal [Character] As Integer) Implements Global.EnvDTE.StatusBar.[SetLineColumnCharacter]
        Throw New NotSupportedException()
    End Sub
    Public Sub [Highlight](ByVal [Highlight_] As Boolean) Implements Global.EnvDTE.StatusBar.[Highlight]
        Throw New NotSupportedException()
    End Sub
    Public Function [ShowTextUpdates](ByVal [TextUpdates] As Boolean) As Boolean Implements Global.EnvDTE.StatusBar.[ShowTextUpdates]
        Throw New NotSupportedException()
    End Function
End Class

Partial Public Class HostWindows
    Public Function [CreateToolWindow](ByVal [AddInInst] As Global.EnvDTE.AddIn, ByVal [ProgID] As String, ByVal [Caption] As String, ByVal [GuidPosition] As String, ByRef [DocObj] As Object) As Global.EnvDTE.Window Implements Global.EnvDTE.Windows.[CreateToolWindow]
        Throw New NotSupportedException()
    End Function
    Public Function [CreateLinkedWindowFrame](ByVal [Window1] As Global.EnvDTE.Window, ByVal [Window2] As Global.EnvDTE.Window, ByVal [Link] As Global.EnvDTE.vsLinkedWindowType) As Global.EnvDTE.Window Implements Global.EnvDTE.Windows.[CreateLinkedWindowFrame]
        Throw New NotSupportedException()
    End Function
End Class

Partial Public Class HostWindow
    Public Property [Left]() As Integer Implements Global.EnvDTE.Window.[Left]
        Get
            Throw New NotSupportedException()
        End Get
        Set(ByVal value As Integer)
            Throw New NotSupportedException()
        End Set
    End Property
    Public Property [Top]() As Integer Implements Global.EnvDTE.Window.[Top]
        Get
            Throw New NotSupportedException()
        End Get
        Set(ByVal value As Integer)
            Throw New NotSupportedException()
        End Set
    End Property
    Public Property [Width]() As Integer Implements Global.EnvDTE.Window.[Width]
        Get
            Throw New NotSupportedException()
        End Get
        Set(ByVal value As Integer)
            Throw New NotSupportedException()
        End Set
    End Property
    Public Property [Height]() As Integer Implements Global.EnvDTE.Window.[Height]
        Get
            Throw New NotSupportedException()
        End Get
        Set(ByVal value As Integer)
            Throw New NotSupportedException()
        End Set
    End Property
    Public Property [WindowState]() As Global.EnvDTE.vsWindowState Implements Global.EnvDTE.Window.[WindowState]
        Get
            Throw New NotSupportedException()
        End Get
        Set(ByVal value As Global.EnvDTE.vsWindowState)
            Throw New NotSupportedException()
        End Set
    End Property
    Public ReadOnly Property [Type]() As Global.EnvDTE.vsWindowType Implements Global.EnvDTE.Window.[Type]
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public ReadOnly Property [LinkedWindows]() As Global.EnvDTE.LinkedWindows Implements Global.EnvDTE.Window.[LinkedWindows]
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public ReadOnly Property [LinkedWindowFrame]() As Global.EnvDTE.Window Implements Global.EnvDTE.Window.[LinkedWindowFrame]
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public ReadOnly Property [HWnd]() As Global.System.IntPtr Implements Global.EnvDTE.Window.[HWnd]
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public ReadOnly Property [DocumentData](Optional ByVal [bstrWhichData] As String = "") As Object Implements Global.EnvDTE.Window.[DocumentData]
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public ReadOnly Property [Selection]() As Object Implements Global.EnvDTE.Window.[Selection]
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public Property [Linkable]() As Boolean Implements Global.EnvDTE.Window.[Linkable]
        Get
            Throw New NotSupportedException()
        End Get
        Set(ByVal value As Boolean)
            Throw New NotSupportedException()
        End Set
    End Property
    Public Property [IsFloating]() As Boolean Implements Global.EnvDTE.Window.[IsFloating]
        Get
            Throw New NotSupportedException()
        End Get
        Set(ByVal value As Boolean)
            Throw New NotSupportedException()
        End Set
    End Property
    Public Property [AutoHides]() As Boolean Implements Global.EnvDTE.Window.[AutoHides]
        Get
            Throw New NotSupportedException()
        End Get
        Set(ByVal value As Boolean)
            Throw New NotSupportedException()
        End Set
    End Property
    Public ReadOnly Property [ContextAttributes]() As Global.EnvDTE.ContextAttributes Implements Global.EnvDTE.Window.[ContextAttributes]
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public Sub [SetFocus]() Implements Global.EnvDTE.Window.[SetFocus]
        ' Visual Studio moves keyboard focus to the window; this stub throws NotSupportedException
        ' instead.
        Throw New NotSupportedException()
    End Sub
    Public Sub [SetKind](ByVal [eKind] As Global.EnvDTE.vsWindowType) Implements Global.EnvDTE.Window.[SetKind]
        Throw New NotSupportedException()
    End Sub
    Public Sub [Detach]() Implements Global.EnvDTE.Window.[Detach]
        Throw New NotSupportedException()
    End Sub
    Public Sub [Attach](ByVal [lWindowHandle] As Global.System.IntPtr) Implements Global.EnvDTE.Window.[Attach]
        Throw New NotSupportedException()
    End Sub
    Public Sub [SetSelectionContainer](ByRef [Objects] As Object()) Implements Global.EnvDTE.Window.[SetSelectionContainer]
        Throw New NotSupportedException()
    End Sub
    Public Sub [SetTabPicture](ByVal [Picture] As Object) Implements Global.EnvDTE.Window.[SetTabPicture]
        Throw New NotSupportedException()
    End Sub
End Class

Partial Public Class HostToolWindows
    Public ReadOnly Property [ToolBox]() As Global.EnvDTE.ToolBox Implements Global.EnvDTE80.ToolWindows.[ToolBox]
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public ReadOnly Property [CommandWindow]() As Global.EnvDTE.CommandWindow Implements Global.EnvDTE80.ToolWindows.[CommandWindow]
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public ReadOnly Property [OutputWindow]() As Global.EnvDTE.OutputWindow Implements Global.EnvDTE80.ToolWindows.[OutputWindow]
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public ReadOnly Property [TaskList]() As Global.EnvDTE.TaskList Implements Global.EnvDTE80.ToolWindows.[TaskList]
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public ReadOnly Property [ErrorList]() As Global.EnvDTE80.ErrorList Implements Global.EnvDTE80.ToolWindows.[ErrorList]
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public Function [GetToolWindow](ByVal [Name] As String) As Object Implements Global.EnvDTE80.ToolWindows.[GetToolWindow]
        Throw New NotSupportedException()
    End Function
End Class

Partial Public Class HostUIHierarchy
    Public Sub [SelectUp](ByVal [How] As Global.EnvDTE.vsUISelectionType, ByVal [Count] As Integer) Implements Global.EnvDTE.UIHierarchy.[SelectUp]
        Throw New NotSupportedException()
    End Sub
    Public Sub [SelectDown](ByVal [How] As Global.EnvDTE.vsUISelectionType, ByVal [Count] As Integer) Implements Global.EnvDTE.UIHierarchy.[SelectDown]
        Throw New NotSupportedException()
    End Sub
    Public Sub [DoDefaultAction]() Implements Global.EnvDTE.UIHierarchy.[DoDefaultAction]
        Throw New NotSupportedException()
    End Sub
End Class

Partial Public Class HostUIHierarchyItems
End Class

Partial Public Class HostUIHierarchyItem
End Class

Partial Public Class SolutionClass
    Public ReadOnly Property [Properties]() As Global.EnvDTE.Properties Implements Global.EnvDTE._Solution.[Properties]
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public Property [IsDirty]() As Boolean Implements Global.EnvDTE._Solution.[IsDirty]
        Get
            Throw New NotSupportedException()
        End Get
        Set(ByVal value As Boolean)
            Throw New NotSupportedException()
        End Set
    End Property
    Public ReadOnly Property [TemplatePath](ByVal [ProjectType] As String) As String Implements Global.EnvDTE._Solution.[TemplatePath]
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public ReadOnly Property [Globals]() As Global.EnvDTE.Globals Implements Global.EnvDTE._Solution.[Globals]
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public ReadOnly Property [AddIns]() As Global.EnvDTE.AddIns Implements Global.EnvDTE._Solution.[AddIns]
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public ReadOnly Property [Extender](ByVal [ExtenderName] As String) As Object Implements Global.EnvDTE._Solution.[Extender]
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public ReadOnly Property [ExtenderNames]() As Object Implements Global.EnvDTE._Solution.[ExtenderNames]
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public ReadOnly Property [ExtenderCATID]() As String Implements Global.EnvDTE._Solution.[ExtenderCATID]
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public ReadOnly Property [SolutionBuild]() As Global.EnvDTE.SolutionBuild Implements Global.EnvDTE._Solution.[SolutionBuild]
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public Sub [SaveAs](ByVal [FileName] As String) Implements Global.EnvDTE._Solution.[SaveAs]
        Throw New NotSupportedException()
    End Sub
    Public Function [AddFromTemplate](ByVal [FileName] As String, ByVal [Destination] As String, ByVal [ProjectName] As String, Optional ByVal [Exclusive] As Boolean = False) As Global.EnvDTE.Project Implements Global.EnvDTE._Solution.[AddFromTemplate]
        Throw New NotSupportedException()
    End Function
    Public Function [AddFromFile](ByVal [FileName] As String, Optional ByVal [Exclusive] As Boolean = False) As Global.EnvDTE.Project Implements Global.EnvDTE._Solution.[AddFromFile]
        Throw New NotSupportedException()
    End Function
    ''' <summary>
    ''' In Visual Studio, Solution.Open loads the named solution file. Here it throws
    ''' NotSupportedException whatever the path, and the host's solution state is left as it was.
    ''' </summary>
    Public Sub [Open](ByVal [FileName] As String) Implements Global.EnvDTE._Solution.[Open]
        Throw New NotSupportedException()
    End Sub
    Public Sub [Close](Optional ByVal [SaveFirst] As Boolean = False) Implements Global.EnvDTE._Solution.[Close]
        Throw New NotSupportedException()
    End Sub
    Public Sub [Remove](ByVal [proj] As Global.EnvDTE.Project) Implements Global.EnvDTE._Solution.[Remove]
        Throw New NotSupportedException()
    End Sub
    Public Sub [Create](ByVal [Destination] As String, ByVal [Name] As String) Implements Global.EnvDTE._Solution.[Create]
        Throw New NotSupportedException()
    End Sub
    Public Function [ProjectItemsTemplatePath](ByVal [ProjectKind] As String) As String Implements Global.EnvDTE._Solution.[ProjectItemsTemplatePath]
        Throw New NotSupportedException()
    End Function
End Class

Partial Public Class HostProjects
    Public ReadOnly Property [Properties]() As Global.EnvDTE.Properties Implements Global.EnvDTE.Projects.[Properties]
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public ReadOnly Property [Kind]() As String Implements Global.EnvDTE.Projects.[Kind]
        Get
            Throw New NotSupportedException()
        End Get
    End Property
End Class

Partial Public Class Project
    Public Property [IsDirty]() As Boolean Implements Global.EnvDTE.Project.[IsDirty]
        Get
            Throw New NotSupportedException()
        End Get
        Set(ByVal value As Boolean)
            Throw New NotSupportedException()
        End Set
    End Property
    Public ReadOnly Property [Properties]() As Global.EnvDTE.Properties Implements Global.EnvDTE.Project.[Properties]
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public ReadOnly Property [Object]() As Object Implements Global.EnvDTE.Project.[Object]
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public ReadOnly Property [Extender](ByVal [ExtenderName] As String) As Object Implements Global.EnvDTE.Project.[Extender]
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public ReadOnly Property [ExtenderNames]() As Object Implements Global.EnvDTE.Project.[ExtenderNames]
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public ReadOnly Property [ExtenderCATID]() As String Implements Global.EnvDTE.Project.[ExtenderCATID]
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public ReadOnly Property [ConfigurationManager]() As Global.EnvDTE.ConfigurationManager Implements Global.EnvDTE.Project.[ConfigurationManager]
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public ReadOnly Property [Globals]() As Global.EnvDTE.Globals Implements Global.EnvDTE.Project.[Globals]
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public ReadOnly Property [CodeModel]() As Global.EnvDTE.CodeModel Implements Global.EnvDTE.Project.[CodeModel]
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public Sub [SaveAs](ByVal [NewFileName] As String) Implements Global.EnvDTE.Project.[SaveAs]
        Throw New NotSupportedException()
    End Sub
    ''' <summary>
    ''' Visual Studio saves the project, to FileName when one is given. This stub throws
    ''' NotSupportedException, so nothing is written to disk.
    ''' </summary>
    Public Sub [Save](Optional ByVal [FileName] As String = "") Implements Global.EnvDTE.Project.[Save]
        Throw New NotSupportedException()
    End Sub
    Public Sub [Delete]() Implements Global.EnvDTE.Project.[Delete]
        Throw New NotSupportedException()
    End Sub
End Class

Partial Public Class HostProjectItems
    Public ReadOnly Property [Kind]() As String Implements Global.EnvDTE.ProjectItems.[Kind]
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public Function [AddFromFile](ByVal [FileName] As String) As Global.EnvDTE.ProjectItem Implements Global.EnvDTE.ProjectItems.[AddFromFile]
        Throw New NotSupportedException()
    End Function
    Public Function [AddFromTemplate](ByVal [FileName] As String, ByVal [Name] As String) As Global.EnvDTE.ProjectItem Implements Global.EnvDTE.ProjectItems.[AddFromTemplate]
        Throw New NotSupportedException()
    End Function
    Public Function [AddFromDirectory](ByVal [Directory] As String) As Global.EnvDTE.ProjectItem Implements Global.EnvDTE.ProjectItems.[AddFromDirectory]
        Throw New NotSupportedException()
    End Function
    Public Function [AddFolder](ByVal [Name] As String, Optional ByVal [Kind] As String = "{6BB5F8EF-4483-11D3-8BCF-00C04F8EC28C}") As Global.EnvDTE.ProjectItem Implements Global.EnvDTE.ProjectItems.[AddFolder]
        Throw New NotSupportedException()
    End Function
    Public Function [AddFromFileCopy](ByVal [FilePath] As String) As Global.EnvDTE.ProjectItem Implements Global.EnvDTE.ProjectItems.[AddFromFileCopy]
        Throw New NotSupportedException()
    End Function
End Class

Partial Public Class ProjectItem
    Public Property [IsDirty]() As Boolean Implements Global.EnvDTE.ProjectItem.[IsDirty]
        Get
            Throw New NotSupportedException()
        End Get
        Set(ByVal value As Boolean)
            Throw New NotSupportedException()
        End Set
    End Property
    Public ReadOnly Property [Properties]() As Global.EnvDTE.Properties Implements Global.EnvDTE.ProjectItem.[Properties]
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public ReadOnly Property [Kind]() As String Implements Global.EnvDTE.ProjectItem.[Kind]
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public ReadOnly Property [Object]() As Object Implements Global.EnvDTE.ProjectItem.[Object]
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public ReadOnly Property [Extender](ByVal [ExtenderName] As String) As Object Implements Global.EnvDTE.ProjectItem.[Extender]
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public ReadOnly Property [ExtenderNames]() As Object Implements Global.EnvDTE.ProjectItem.[ExtenderNames]
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public ReadOnly Property [ExtenderCATID]() As String Implements Global.EnvDTE.ProjectItem.[ExtenderCATID]
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public ReadOnly Property [ConfigurationManager]() As Global.EnvDTE.ConfigurationManager Implements Global.EnvDTE.ProjectItem.[ConfigurationManager]
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public ReadOnly Property [FileCodeModel]() As Global.EnvDTE.FileCodeModel Implements Global.EnvDTE.ProjectItem.[FileCodeModel]
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public ReadOnly Property [SubProject]() As Global.EnvDTE.Project Implements Global.EnvDTE.ProjectItem.[SubProject]
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public Function [SaveAs](ByVal [NewFileName] As String) As Boolean Implements Global.EnvDTE.ProjectItem.[SaveAs]
        Throw New NotSupportedException()
    End Function
    ''' <summary>
    ''' Visual Studio takes the item out of its project without deleting the file. This stub throws
    ''' NotSupportedException and the item stays in its collection.
    ''' </summary>
    Public Sub [Remove]() Implements Global.EnvDTE.ProjectItem.[Remove]
        Throw New NotSupportedException()
    End Sub
    Public Sub [ExpandView]() Implements Global.EnvDTE.ProjectItem.[ExpandView]
        Throw New NotSupportedException()
    End Sub
    Public Sub [Save](Optional ByVal [FileName] As String = "") Implements Global.EnvDTE.ProjectItem.[Save]
        Throw New NotSupportedException()
    End Sub
    Public Sub [Delete]() Implements Global.EnvDTE.ProjectItem.[Delete]
        Throw New NotSupportedException()
    End Sub
End Class

Partial Public Class HostSelectedItems
    Public ReadOnly Property [SelectionContainer]() As Global.EnvDTE.SelectionContainer Implements Global.EnvDTE.SelectedItems.[SelectionContainer]
        Get
            Throw New NotSupportedException()
        End Get
    End Property
End Class

Partial Public Class HostSelectedItem
    Public ReadOnly Property [InfoCount]() As Short Implements Global.EnvDTE.SelectedItem.[InfoCount]
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public ReadOnly Property [Info](ByVal [index] As Short) As Object Implements Global.EnvDTE.SelectedItem.[Info]
        Get
            Throw New NotSupportedException()
        End Get
    End Property
End Class

Partial Public Class HostDocument
    Public ReadOnly Property [Kind]() As String Implements Global.EnvDTE.Document.[Kind]
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public ReadOnly Property [Collection]() As Global.EnvDTE.Documents Implements Global.EnvDTE.Document.[Collection]
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public Property [ReadOnly]() As Boolean Implements Global.EnvDTE.Document.[ReadOnly]
        Get
            Throw New NotSupportedException()
        End Get
        Set(ByVal value As Boolean)
            Throw New NotSupportedException()
        End Set
    End Property
    Public ReadOnly Property [Windows]() As Global.EnvDTE.Windows Implements Global.EnvDTE.Document.[Windows]
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public ReadOnly Property [Selection]() As Object Implements Global.EnvDTE.Document.[Selection]
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public ReadOnly Property [Extender](ByVal [ExtenderName] As String) As Object Implements Global.EnvDTE.Document.[Extender]
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public ReadOnly Property [ExtenderNames]() As Object Implements Global.EnvDTE.Document.[ExtenderNames]
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public ReadOnly Property [ExtenderCATID]() As String Implements Global.EnvDTE.Document.[ExtenderCATID]
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public ReadOnly Property [IndentSize]() As Integer Implements Global.EnvDTE.Document.[IndentSize]
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public Property [Language]() As String Implements Global.EnvDTE.Document.[Language]
        Get
            Throw New NotSupportedException()
        End Get
        Set(ByVal value As String)
            Throw New NotSupportedException()
        End Set
    End Property
    Public ReadOnly Property [TabSize]() As Integer Implements Global.EnvDTE.Document.[TabSize]
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public ReadOnly Property [Type]() As String Implements Global.EnvDTE.Document.[Type]
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public Sub [Activate]() Implements Global.EnvDTE.Document.[Activate]
        Throw New NotSupportedException()
    End Sub
    Public Function [NewWindow]() As Global.EnvDTE.Window Implements Global.EnvDTE.Document.[NewWindow]
        Throw New NotSupportedException()
    End Function
    Public Function [Redo]() As Boolean Implements Global.EnvDTE.Document.[Redo]
        Throw New NotSupportedException()
    End Function
    Public Function [Undo]() As Boolean Implements Global.EnvDTE.Document.[Undo]
        Throw New NotSupportedException()
    End Function
    Public Sub [PrintOut]() Implements Global.EnvDTE.Document.[PrintOut]
        Throw New NotSupportedException()
    End Sub
    Public Sub [ClearBookmarks]() Implements Global.EnvDTE.Document.[ClearBookmarks]
        Throw New NotSupportedException()
    End Sub
    Public Function [MarkText](ByVal [Pattern] As String, Optional ByVal [Flags] As Integer = 0) As Boolean Implements Global.EnvDTE.Document.[MarkText]
        Throw New NotSupportedException()
    End Function
    Public Function [ReplaceText](ByVal [FindText] As String, ByVal [ReplaceText_] As String, Optional ByVal [Flags] As Integer = 0) As Boolean Implements Global.EnvDTE.Document.[ReplaceText]
        Throw New NotSupportedException()
    End Function
End Class

Partial Public Class HostItemOperations
    Public ReadOnly Property [Parent]() As Global.EnvDTE.DTE Implements Global.EnvDTE.ItemOperations.[Parent]
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public ReadOnly Property [PromptToSave]() As Global.EnvDTE.vsPromptResult Implements Global.EnvDTE.ItemOperations.[PromptToSave]
        Get
            Throw New NotSupportedException()
        End Get
    End Property
    Public Function [NewFile](Optional ByVal [Item] As String = "General\Text File", Optional ByVal [Name] As String = "", Optional ByVal [ViewKind] As String = "{00000000-0000-0000-0000-000000000000}") As Global.EnvDTE.Window Implements Global.EnvDTE.ItemOperations.[NewFile]
        Throw New NotSupportedException()
    End Function
    Public Function [AddExistingItem](ByVal [FileName] As String) As Global.EnvDTE.ProjectItem Implements Global.EnvDTE.ItemOperations.[AddExistingItem]
        Throw New NotSupportedException()
    End Function
    Public Function [AddNewItem](Optional ByVal [Item] As String = "General\Text File", Optional ByVal [Name] As String = "") As Global.EnvDTE.ProjectItem Implements Global.EnvDTE.ItemOperations.[AddNewItem]
        Throw New NotSupportedException()
    End Function
    ''' <summary>
    ''' Visual Studio opens the URL in a browser window and returns that window. This stub throws
    ''' NotSupportedException for any URL and options, so no window is returned.
    ''' </summary>
    Public Function [Navigate](Optional ByVal [URL] As String = "", Optional ByVal [Options] As Global.EnvDTE.vsNavigateOptions = CType(0, Global.EnvDTE.vsNavigateOptions)) As Global.EnvDTE.Window Implements Global.EnvDTE.ItemOperations.[Navigate]
        Throw New NotSupportedException()
    End Function
End Class

