' Part of the Visual Studio stand-in (host.exe): the IDE's named commands. An add-in's command is named
' "<add-in ProgID>.<name>"; its buttons on the command bars are made by Command.AddControl.

''' <summary>
''' The IDE's commands (EnvDTE80.Commands2).
''' </summary>
Partial Public Class HostCommands
    Implements EnvDTE80.Commands2

    Private m_dte As HostDTE
    Private m_nextID As Integer = 1
    Public ReadOnly List As New List(Of HostCommand)

    Public Sub New(ByVal dte As HostDTE)
        m_dte = dte
    End Sub

    ''' <summary>
    ''' The command of this full name, or of "ProgID.name" for a short name, or the one whose name ends with
    ''' ".name"; Nothing when none matches.
    ''' </summary>
    Public Function Find(ByVal name As String, ByVal progID As String) As HostCommand
        For Each candidate As String In New String() {name, progID & "." & name}
            For Each cmd As HostCommand In List
                If String.Equals(cmd.Name, candidate, StringComparison.OrdinalIgnoreCase) Then Return cmd
            Next
        Next
        For Each cmd As HostCommand In List
            If cmd.Name.EndsWith("." & name, StringComparison.OrdinalIgnoreCase) Then Return cmd
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Registers the add-in's command "ProgID.Name". A command of that name must not exist yet.
    ''' </summary>
    Public Function AddNamedCommand2(ByVal AddInInstance As EnvDTE.AddIn, ByVal Name As String, ByVal ButtonText As String, ByVal Tooltip As String, ByVal MSOButton As Boolean, Optional ByVal Bitmap As Object = Nothing, Optional ByRef ContextUIGUIDs As Object() = Nothing, Optional ByVal vsCommandStatusValue As Integer = 3, Optional ByVal CommandStyleFlags As Integer = 3, Optional ByVal ControlType As EnvDTE80.vsCommandControlType = EnvDTE80.vsCommandControlType.vsCommandControlTypeButton) As EnvDTE.Command Implements EnvDTE80.Commands2.AddNamedCommand2
        Dim fullName As String = AddInInstance.ProgID & "." & Name
        If List.Exists(Function(c) String.Equals(c.Name, fullName, StringComparison.OrdinalIgnoreCase)) Then
            Throw New ArgumentException("A command named " & fullName & " already exists.")
        End If
        Dim cmd As New HostCommand(m_dte, Me, fullName, m_nextID, ButtonText, Tooltip, CType(vsCommandStatusValue, EnvDTE.vsCommandStatus))
        m_nextID += 1
        List.Add(cmd)
        Return cmd
    End Function

    ''' <summary>
    ''' As AddNamedCommand2; the last argument is the status the command has until the add-in answers QueryStatus.
    ''' </summary>
    Public Function AddNamedCommand(ByVal AddInInstance As EnvDTE.AddIn, ByVal Name As String, ByVal ButtonText As String, ByVal Tooltip As String, ByVal MSOButton As Boolean, ByVal Bitmap As Integer, ByRef ContextUIGUIDs As Object(), Optional ByVal vsCommandDisabledFlagsValue As Integer = 16) As EnvDTE.Command Implements EnvDTE.Commands.AddNamedCommand
        Return AddNamedCommand2(AddInInstance, Name, ButtonText, Tooltip, MSOButton, Bitmap, ContextUIGUIDs, vsCommandDisabledFlagsValue)
    End Function

    Private Function AddNamedCommandOfCommands2(ByVal AddInInstance As EnvDTE.AddIn, ByVal Name As String, ByVal ButtonText As String, ByVal Tooltip As String, ByVal MSOButton As Boolean, ByVal Bitmap As Integer, Optional ByRef ContextUIGUIDs As Object() = Nothing, Optional ByVal vsCommandDisabledFlagsValue As Integer = 16) As EnvDTE.Command Implements EnvDTE80.Commands2.AddNamedCommand
        Return AddNamedCommand(AddInInstance, Name, ButtonText, Tooltip, MSOButton, Bitmap, ContextUIGUIDs, vsCommandDisabledFlagsValue)
    End Function

    ''' <summary>
    ''' By full name or 1-based position. A name that is not registered throws, as in Visual Studio.
    ''' </summary>
    Public Function Item(ByVal index As Object, Optional ByVal ID As Integer = -1) As EnvDTE.Command Implements EnvDTE80.Commands2.Item, EnvDTE.Commands.Item
        If TypeOf index Is String Then
            For Each cmd As HostCommand In List
                If String.Equals(cmd.Name, CStr(index), StringComparison.OrdinalIgnoreCase) Then Return cmd
            Next
            Throw New ArgumentException("Value does not fall within the expected range: no command " & CStr(index))
        End If
        Return List(CInt(index) - 1)
    End Function

    Public ReadOnly Property Count() As Integer Implements EnvDTE80.Commands2.Count, EnvDTE.Commands.Count
        Get
            Return List.Count
        End Get
    End Property

    Public Function GetEnumerator() As IEnumerator Implements EnvDTE80.Commands2.GetEnumerator, IEnumerable.GetEnumerator, EnvDTE.Commands.GetEnumerator
        Return List.ToArray().GetEnumerator()
    End Function

    Public ReadOnly Property DTE() As EnvDTE.DTE Implements EnvDTE80.Commands2.DTE, EnvDTE.Commands.DTE
        Get
            Return m_dte
        End Get
    End Property

    Public ReadOnly Property Parent() As EnvDTE.DTE Implements EnvDTE80.Commands2.Parent, EnvDTE.Commands.Parent
        Get
            Return m_dte
        End Get
    End Property
End Class

''' <summary>
''' A named command (EnvDTE.Command) with the buttons placed for it.
''' </summary>
Partial Public Class HostCommand
    Implements EnvDTE.Command

    Private m_dte As HostDTE
    Private m_collection As HostCommands
    Private m_name As String
    Private m_id As Integer
    Public ReadOnly ButtonText As String
    Public ReadOnly Tooltip As String
    ''' <summary>
    ''' The status given at registration, which stands until the add-in's QueryStatus changes it.
    ''' </summary>
    Public ReadOnly InitialStatus As EnvDTE.vsCommandStatus
    Public ReadOnly Controls As New List(Of CommandBarObject)

    Public Sub New(ByVal dte As HostDTE, ByVal collection As HostCommands, ByVal name As String, ByVal id As Integer, ByVal buttonText As String, ByVal tooltip As String, ByVal initialStatus As EnvDTE.vsCommandStatus)
        m_dte = dte
        m_collection = collection
        m_name = name
        m_id = id
        Me.ButtonText = buttonText
        Me.Tooltip = tooltip
        Me.InitialStatus = initialStatus
    End Sub

    Public ReadOnly Property Name() As String Implements EnvDTE.Command.Name
        Get
            Return m_name
        End Get
    End Property

    Public ReadOnly Property LocalizedName() As String Implements EnvDTE.Command.LocalizedName
        Get
            Return m_name
        End Get
    End Property

    ''' <summary>
    ''' Add-in commands share one command group.
    ''' </summary>
    Public ReadOnly Property Guid() As String Implements EnvDTE.Command.Guid
        Get
            Return "{1E58696E-C90F-11D2-AAB2-00C04F688DDE}"
        End Get
    End Property

    Public ReadOnly Property ID() As Integer Implements EnvDTE.Command.ID
        Get
            Return m_id
        End Get
    End Property

    Public ReadOnly Property IsAvailable() As Boolean Implements EnvDTE.Command.IsAvailable
        Get
            Return m_collection.List.Contains(Me)
        End Get
    End Property

    ''' <summary>
    ''' Places a button for this command on the command bar at this 1-based position (kept within the bar) and
    ''' returns it (a CommandBarButton).
    ''' </summary>
    Public Function AddControl(ByVal Owner As Object, Optional ByVal Position As Integer = 1) As Object Implements EnvDTE.Command.AddControl
        Dim button As CommandBarObject = m_dte.HostCommandBars.AddButton(CommandBarObject.Of(Owner), Me, Position)
        Controls.Add(button)
        Return button.Proxy
    End Function

    ''' <summary>
    ''' Removes the command and its buttons.
    ''' </summary>
    Public Sub Delete() Implements EnvDTE.Command.Delete
        For Each button As CommandBarObject In Controls.ToArray()
            button.Remove()
        Next
        Controls.Clear()
        m_collection.List.Remove(Me)
    End Sub

    Public ReadOnly Property Collection() As EnvDTE.Commands Implements EnvDTE.Command.Collection
        Get
            Return m_collection
        End Get
    End Property

    Public ReadOnly Property DTE() As EnvDTE.DTE Implements EnvDTE.Command.DTE
        Get
            Return m_dte
        End Get
    End Property
End Class
