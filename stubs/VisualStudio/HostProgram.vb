' Stand-in for Visual Studio / BIDS, the host of the add-in (host.exe). It opens a solution folder (a .sln with
' .dtproj projects and their .dtsx packages), builds the Solution Explorer, loads the add-in assembly and creates
' ZENMEFEN.BIxPress.BIDSAddIn.Connect, connects it as the IDE does (IDTExtensibility2.OnConnection), lists the
' commands and buttons it registered, selects the item named, asks the add-in for the named command's status
' (IDTCommandTarget.QueryStatus) and runs it (Exec), and disconnects the add-in at the end.
'
' Any window the add-in opens (a message box, a dialog) is echoed to the console as "[dialog] <type> '<title>': <text>"
' and closed after a few seconds, so that a run without a person at the screen does not wait for ever.
'
' Usage: host.exe [--addin <path of ZENMEFEN.BIxPress.BIDSAddIn.dll>] [--dialog-seconds N] <solution folder or .sln> [command] [item]
'   command: the command's full name, or its name without the add-in's ProgID (BIxCommandCommonOptions).
'   item:    a node of the Solution Explorer (its name, file name or file path); a package is also
'            opened in the package designer, as a double click in the Solution Explorer does.
'   --dialog-seconds N: how long a window the add-in opens stays open (default 2).

Imports System.IO
Imports System.Reflection

Public Module HostProgram

    Public Const AddInAssemblyFile As String = "ZENMEFEN.BIxPress.BIDSAddIn.dll"
    Public Const AddInProgID As String = "ZENMEFEN.BIxPress.BIDSAddIn.Connect"

    Private m_addInFolder As String
    Private m_dialogSeconds As Double = 2
    Private ReadOnly m_dialogsOpen As New Dictionary(Of Form, Date)

    <STAThread()>
    Public Function Main(ByVal args() As String) As Integer
        Dim addInPath As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, AddInAssemblyFile)
        Dim positional As New List(Of String)
        For i As Integer = 0 To args.Length - 1
            If args(i) = "--addin" AndAlso i + 1 < args.Length Then
                i += 1
                addInPath = args(i)
            ElseIf args(i) = "--dialog-seconds" AndAlso i + 1 < args.Length Then
                i += 1
                m_dialogSeconds = Double.Parse(args(i), Globalization.CultureInfo.InvariantCulture)
            Else
                positional.Add(args(i))
            End If
        Next
        If positional.Count = 0 Then
            Console.WriteLine("Usage: host.exe [--addin <path of " & AddInAssemblyFile & ">] [--dialog-seconds N] <solution folder or .sln> [command] [item]")
            Return 2
        End If

        Try
            Application.EnableVisualStyles()
            Dim dialogWatch As New Timer()
            dialogWatch.Interval = 200
            AddHandler dialogWatch.Tick, AddressOf WatchDialogs
            dialogWatch.Start()
            Dim dte As New HostDTE(positional(0))
            Console.WriteLine("Solution: " & dte.Solution.FullName)
            PrintTree(dte.HostSolutionExplorer.UIHierarchyItems, 1)

            Dim addIn As HostAddIn = LoadAddIn(dte, Path.GetFullPath(addInPath))
            Dim connect As Extensibility.IDTExtensibility2 = DirectCast(addIn.Object, Extensibility.IDTExtensibility2)
            Dim target As EnvDTE.IDTCommandTarget = DirectCast(addIn.Object, EnvDTE.IDTCommandTarget)
            Dim custom As Array = New Object() {}

            connect.OnConnection(dte, Extensibility.ext_ConnectMode.ext_cm_AfterStartup, addIn, custom)
            addIn.Connected = True
            PrintCommands(dte, "Commands registered by the add-in:")

            If positional.Count > 2 Then SelectItem(dte, positional(2))

            If positional.Count > 1 Then RunCommand(dte, target, positional(1))

            ' Shutting down: the documents close (WindowClosing), then the add-in is disconnected.
            connect.OnBeginShutdown(custom)
            For Each w As HostWindow In dte.HostWindows.List.ToArray()
                If w.HostProjectItem IsNot Nothing Then w.Close(EnvDTE.vsSaveChanges.vsSaveChangesNo)
            Next
            connect.OnDisconnection(Extensibility.ext_DisconnectMode.ext_dm_HostShutdown, custom)
            addIn.Connected = False
            PrintCommands(dte, "Commands left after OnDisconnection:")
            Return 0
        Catch ex As Exception
            Console.WriteLine("host: " & ex.ToString())
            Return 1
        End Try
    End Function

    ''' <summary>
    ''' Echoes each window the add-in has opened and closes it once it has been open for the set time. The timer
    ''' ticks in the modal loop of the dialog or message box.
    ''' </summary>
    Private Sub WatchDialogs(ByVal sender As Object, ByVal e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
            If Not m_dialogsOpen.ContainsKey(f) Then
                m_dialogsOpen(f) = Now
                Console.WriteLine("[dialog] " & f.GetType().FullName & " '" & f.Text & "': " & DialogText(f))
            ElseIf (Now - m_dialogsOpen(f)).TotalSeconds >= m_dialogSeconds Then
                f.Close()
            End If
        Next
        For Each f As Form In m_dialogsOpen.Keys.ToArray()
            If f.IsDisposed OrElse Not Application.OpenForms.Cast(Of Form)().Contains(f) Then m_dialogsOpen.Remove(f)
        Next
    End Sub

    ''' <summary>
    ''' The message of a message box (Mono's message box form keeps it in its msgbox_text field), else the texts of
    ''' the window's labels.
    ''' </summary>
    Private Function DialogText(ByVal f As Form) As String
        Dim message As Reflection.FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
        If message IsNot Nothing Then Return CStr(message.GetValue(f)).Replace(vbCrLf, " ").Replace(vbLf, " ")
        Dim texts As New List(Of String)
        AddLabelTexts(f, texts)
        Return String.Join(" | ", texts)
    End Function

    Private Sub AddLabelTexts(ByVal parent As Control, ByVal texts As List(Of String))
        For Each c As Control In parent.Controls
            If c.GetType().Name.Contains("Label") AndAlso Not String.IsNullOrEmpty(c.Text) Then texts.Add(c.Text.Replace(vbCrLf, " ").Replace(vbLf, " "))
            AddLabelTexts(c, texts)
        Next
    End Sub

    ''' <summary>
    ''' Loads the add-in assembly (its references resolve from its own folder) and creates its Connect object.
    ''' </summary>
    Private Function LoadAddIn(ByVal dte As HostDTE, ByVal addInPath As String) As HostAddIn
        m_addInFolder = Path.GetDirectoryName(addInPath)
        AddHandler AppDomain.CurrentDomain.AssemblyResolve, AddressOf ResolveFromAddInFolder
        Dim asm As Assembly = Assembly.LoadFrom(addInPath)
        Dim connectType As Type = asm.GetType(AddInProgID, True)
        Console.WriteLine("Add-in: " & connectType.FullName & " from " & addInPath)
        Return New HostAddIn(dte, AddInProgID, Activator.CreateInstance(connectType))
    End Function

    ''' <summary>
    ''' An assembly already loaded, or one in the add-in's folder.
    ''' </summary>
    Private Function ResolveFromAddInFolder(ByVal sender As Object, ByVal e As ResolveEventArgs) As Assembly
        Dim name As String = New AssemblyName(e.Name).Name
        For Each loaded As Assembly In AppDomain.CurrentDomain.GetAssemblies()
            If loaded.GetName().Name = name Then Return loaded
        Next
        For Each extension As String In New String() {".dll", ".exe"}
            Dim file As String = Path.Combine(m_addInFolder, name & extension)
            If IO.File.Exists(file) Then Return Assembly.LoadFrom(file)
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Selects the node in the Solution Explorer; a package is opened in the designer too.
    ''' </summary>
    Private Sub SelectItem(ByVal dte As HostDTE, ByVal name As String)
        Dim node As HostUIHierarchyItem = dte.HostSolutionExplorer.Find(name)
        If node Is Nothing Then Throw New ArgumentException("No item " & name & " in the Solution Explorer.")
        node.Select(EnvDTE.vsUISelectionType.vsUISelectionTypeSelect)
        Console.WriteLine("Selected: " & node.Name & " (" & TypeName(node.Object) & ")")
        Dim item As ProjectItem = TryCast(node.Object, ProjectItem)
        If item IsNot Nothing AndAlso item.Name.EndsWith(".dtsx", StringComparison.OrdinalIgnoreCase) Then
            item.Open(HostWindows.ViewKindDesigner).Activate()
            Console.WriteLine("Opened in the package designer: " & item.Name)
        End If
    End Sub

    ''' <summary>
    ''' Asks the add-in for the command's status, then runs the command.
    ''' </summary>
    Private Sub RunCommand(ByVal dte As HostDTE, ByVal target As EnvDTE.IDTCommandTarget, ByVal name As String)
        Dim cmd As HostCommand = dte.HostCommands.Find(name, AddInProgID)
        If cmd Is Nothing Then Throw New ArgumentException("No command " & name & ".")
        Dim status As EnvDTE.vsCommandStatus = cmd.InitialStatus
        Dim commandText As Object = Nothing
        target.QueryStatus(cmd.Name, EnvDTE.vsCommandStatusTextWanted.vsCommandStatusTextWantedNone, status, commandText)
        Console.WriteLine("QueryStatus " & cmd.Name & ": " & StatusText(status))

        ' Visual Studio would show such a command hidden or disabled; the command line asks for it, so it runs all the same.
        If (status And EnvDTE.vsCommandStatus.vsCommandStatusEnabled) = 0 OrElse (status And EnvDTE.vsCommandStatus.vsCommandStatusInvisible) <> 0 Then
            Console.WriteLine("(the command is not enabled for this selection; Exec is called as asked)")
        End If
        Dim handled As Boolean = False
        target.Exec(cmd.Name, EnvDTE.vsCommandExecOption.vsCommandExecOptionDoDefault, Nothing, Nothing, handled)
        Console.WriteLine("Exec " & cmd.Name & ": handled=" & handled)
    End Sub

    ''' <summary>
    ''' The flags of a command status, as "Supported, Enabled".
    ''' </summary>
    Private Function StatusText(ByVal status As EnvDTE.vsCommandStatus) As String
        Dim names As New List(Of String)
        For Each flag As EnvDTE.vsCommandStatus In [Enum].GetValues(GetType(EnvDTE.vsCommandStatus))
            If flag <> 0 AndAlso (status And flag) = flag Then names.Add(flag.ToString().Replace("vsCommandStatus", ""))
        Next
        If names.Count = 0 Then names.Add("Unsupported")
        Return String.Join(", ", names)
    End Function

    Private Sub PrintTree(ByVal items As EnvDTE.UIHierarchyItems, ByVal level As Integer)
        For Each node As EnvDTE.UIHierarchyItem In items
            Console.WriteLine(New String(" "c, level * 2) & node.Name & " (" & TypeName(node.Object) & ")")
            PrintTree(node.UIHierarchyItems, level + 1)
        Next
    End Sub

    Private Sub PrintCommands(ByVal dte As HostDTE, ByVal title As String)
        Console.WriteLine(title & " " & dte.HostCommands.Count)
        For Each cmd As HostCommand In dte.HostCommands.List
            Console.WriteLine("  " & cmd.Name & "  """ & cmd.ButtonText & """")
        Next
        Dim buttons As List(Of String) = dte.HostCommandBars.Describe()
        Console.WriteLine("Controls on the command bars: " & buttons.Count)
        For Each line As String In buttons
            Console.WriteLine("  " & line)
        Next
    End Sub

End Module
