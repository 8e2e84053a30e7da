' Part of the Visual Studio stand-in (host.exe): the command bars (Microsoft.VisualStudio.CommandBars): the
' CommandBars collection, each CommandBar with its CommandBarControls, and the CommandBarButton and
' CommandBarPopup controls on them. Visual Basic cannot implement these interfaces as classes (their accessibility
' members take ByRef property arguments), so each object is a transparent proxy whose calls CommandBarObject
' answers; a member it does not know throws NotSupportedException.

Imports System.Runtime.Remoting
Imports System.Runtime.Remoting.Messaging
Imports System.Runtime.Remoting.Proxies
Imports Microsoft.VisualStudio.CommandBars

''' <summary>
''' The IDE's command bars: the Visual Studio and BIDS bars that add-ins put their commands on, and the bars and
''' popups the add-ins add.
''' </summary>
Public Class HostCommandBarsState

    ''' <summary>
    ''' The bars the IDE starts with: the menu bar, the Standard toolbar and the menus and context menus.
    ''' </summary>
    Public Shared ReadOnly StandardBars() As String = {"MenuBar", "Standard", "Tools", "Project", "Item", "Project Node", "Solution", "Code Window", "SSIS Designer", "Component Menu"}

    Friend ReadOnly BarList As New List(Of CommandBarObject)
    Private m_bars As CommandBarObject

    Public Sub New()
        m_bars = New CommandBarObject(Me, GetType(CommandBars))
        For Each name As String In StandardBars
            Dim type As MsoBarType = MsoBarType.msoBarTypePopup
            If name = "MenuBar" Then type = MsoBarType.msoBarTypeMenuBar
            If name = "Standard" Then type = MsoBarType.msoBarTypeNormal
            BarList.Add(NewBar(name, type, True))
        Next
    End Sub

    ''' <summary>
    ''' The CommandBars collection.
    ''' </summary>
    Public ReadOnly Property Bars() As CommandBars
        Get
            Return DirectCast(m_bars.Proxy, CommandBars)
        End Get
    End Property

    Friend Function NewBar(ByVal name As String, ByVal type As MsoBarType, ByVal visible As Boolean) As CommandBarObject
        Dim bar As New CommandBarObject(Me, GetType(CommandBar))
        bar.BarType = type
        bar.Values("Name") = name
        bar.Values("Visible") = visible
        bar.Values("Enabled") = True
        bar.Values("Position") = If(type = MsoBarType.msoBarTypePopup, MsoBarPosition.msoBarPopup, MsoBarPosition.msoBarTop)
        bar.ControlsObject = New CommandBarObject(Me, GetType(CommandBarControls))
        bar.ControlsObject.Parent = bar
        Return bar
    End Function

    ''' <summary>
    ''' A control on the bar at this 1-based position, kept within 1 .. Count + 1.
    ''' </summary>
    Friend Function NewControl(ByVal bar As CommandBarObject, ByVal type As Type, ByVal position As Integer, ByVal caption As String) As CommandBarObject
        Dim control As New CommandBarObject(Me, type)
        control.Parent = bar
        control.Values("Caption") = caption
        control.Values("Visible") = True
        control.Values("Enabled") = True
        control.Values("BeginGroup") = False
        control.Values("TooltipText") = caption
        control.Values("Tag") = ""
        If type Is GetType(CommandBarButton) Then
            control.Values("Style") = MsoButtonStyle.msoButtonAutomatic
            control.Values("State") = MsoButtonState.msoButtonUp
            control.Values("Picture") = Nothing
            control.Values("Mask") = Nothing
        Else
            ' The popup's own bar is one of the IDE's command bars, so that it can be found by its name.
            control.SubBar = NewBar("", MsoBarType.msoBarTypePopup, True)
            control.SubBar.Parent = control
            BarList.Add(control.SubBar)
        End If
        position = Math.Max(1, Math.Min(position, bar.Children.Count + 1))
        bar.Children.Insert(position - 1, control)
        Return control
    End Function

    Friend Function AddButton(ByVal bar As CommandBarObject, ByVal command As HostCommand, ByVal position As Integer) As CommandBarObject
        Dim button As CommandBarObject = NewControl(bar, GetType(CommandBarButton), position, command.ButtonText)
        button.Command = command
        button.Values("TooltipText") = command.Tooltip
        Return button
    End Function

    ''' <summary>
    ''' The controls on the bars, one line each: bar path, position, caption and, for a button, its command.
    ''' </summary>
    Public Function Describe() As List(Of String)
        Dim lines As New List(Of String)
        For Each bar As CommandBarObject In BarList
            If bar.Parent Is Nothing Then Describe(bar, CStr(bar.Values("Name")), lines)
        Next
        Return lines
    End Function

    Private Sub Describe(ByVal bar As CommandBarObject, ByVal path As String, ByVal lines As List(Of String))
        For i As Integer = 0 To bar.Children.Count - 1
            Dim control As CommandBarObject = bar.Children(i)
            Dim text As String = path & " [" & (i + 1) & "] " & CStr(control.Values("Caption"))
            If control.Command IsNot Nothing Then text &= "  -> " & control.Command.Name
            If control.SubBar IsNot Nothing Then text &= "  (popup " & CStr(control.SubBar.Values("Name")) & ")"
            If Not CBool(control.Values("Visible")) Then text &= "  (hidden)"
            lines.Add(text)
            If control.SubBar IsNot Nothing Then Describe(control.SubBar, path & " > " & CStr(control.Values("Caption")), lines)
        Next
    End Sub
End Class

''' <summary>
''' One command bar object: the CommandBars collection, a CommandBar, its CommandBarControls, a CommandBarButton or
''' a CommandBarPopup, as a transparent proxy of that interface.
''' </summary>
Public Class CommandBarObject
    Inherits RealProxy
    Implements IRemotingTypeInfo

    Private Shared ReadOnly SettableNames As String() = {"Name", "Visible", "Enabled", "Position", "Caption", "BeginGroup", "TooltipText", "Tag", "Style", "State", "Picture", "Mask"}

    Private m_state As HostCommandBarsState
    Private m_type As Type
    Private m_proxy As Object
    Friend ReadOnly Values As New Dictionary(Of String, Object)
    ''' <summary>The controls of a bar.</summary>
    Friend ReadOnly Children As New List(Of CommandBarObject)
    ''' <summary>The bar of a control or of a controls collection; the popup of a popup's bar.</summary>
    Friend Parent As CommandBarObject
    ''' <summary>The bar of a popup.</summary>
    Friend SubBar As CommandBarObject
    ''' <summary>The controls collection of a bar.</summary>
    Friend ControlsObject As CommandBarObject
    ''' <summary>The command of a button placed by Command.AddControl.</summary>
    Friend Command As HostCommand
    Friend BarType As MsoBarType

    Public Sub New(ByVal state As HostCommandBarsState, ByVal type As Type)
        MyBase.New(type)
        m_state = state
        m_type = type
        m_proxy = GetTransparentProxy()
    End Sub

    Public ReadOnly Property Proxy() As Object
        Get
            Return m_proxy
        End Get
    End Property

    ''' <summary>
    ''' The object behind a proxy handed out earlier.
    ''' </summary>
    Public Shared Function [Of](ByVal proxy As Object) As CommandBarObject
        Return DirectCast(RemotingServices.GetRealProxy(proxy), CommandBarObject)
    End Function

    ''' <summary>
    ''' Takes a control off its bar (a popup with its bar), or a bar off the IDE's bars.
    ''' </summary>
    Friend Sub Remove()
        If m_type Is GetType(CommandBar) Then
            m_state.BarList.Remove(Me)
            Return
        End If
        If Parent IsNot Nothing Then Parent.Children.Remove(Me)
        If SubBar IsNot Nothing Then m_state.BarList.Remove(SubBar)
        If Command IsNot Nothing Then Command.Controls.Remove(Me)
    End Sub

    Public Overrides Function Invoke(ByVal msg As IMessage) As IMessage
        Dim callMessage As IMethodCallMessage = DirectCast(msg, IMethodCallMessage)
        Try
            Return New ReturnMessage(Answer(callMessage.MethodName, callMessage.Args), Nothing, 0, callMessage.LogicalCallContext, callMessage)
        Catch ex As Exception
            Return New ReturnMessage(ex, callMessage)
        End Try
    End Function

    Private Function Answer(ByVal member As String, ByVal args() As Object) As Object
        Select Case member
            Case "Equals"
                Return args(0) Is m_proxy
            Case "GetHashCode"
                Return Runtime.CompilerServices.RuntimeHelpers.GetHashCode(Me)
            Case "ToString"
                Return m_type.Name
        End Select
        If member.StartsWith("set_") AndAlso Array.IndexOf(SettableNames, member.Substring(4)) >= 0 AndAlso Values.ContainsKey(member.Substring(4)) Then
            Values(member.Substring(4)) = args(args.Length - 1)
            Return Nothing
        End If
        If member.StartsWith("get_") AndAlso Values.ContainsKey(member.Substring(4)) Then Return Values(member.Substring(4))

        If m_type Is GetType(CommandBars) Then
            Select Case member
                Case "get_Item"
                    Return ItemOf(m_state.BarList, args(0), "Name")
                Case "get_Count"
                    Return m_state.BarList.Count
                Case "GetEnumerator"
                    Return m_state.BarList.Select(Function(b) b.Proxy).ToArray().GetEnumerator()
                Case "Add"
                    ' Add(Name, Position, MenuBar, Temporary): a new toolbar.
                    Dim bar As CommandBarObject = m_state.NewBar(CStr(args(0)), MsoBarType.msoBarTypeNormal, False)
                    m_state.BarList.Add(bar)
                    Return bar.Proxy
            End Select
        ElseIf m_type Is GetType(CommandBar) Then
            Select Case member
                Case "get_Controls"
                    Return ControlsObject.Proxy
                Case "get_Type"
                    Return BarType
                Case "get_Index"
                    Return m_state.BarList.IndexOf(Me) + 1
                Case "Delete"
                    Remove()
                    Return Nothing
            End Select
        ElseIf m_type Is GetType(CommandBarControls) Then
            Select Case member
                Case "get_Item"
                    Return ItemOf(Parent.Children, args(0), "Caption")
                Case "get_Count"
                    Return Parent.Children.Count
                Case "GetEnumerator"
                    Return Parent.Children.Select(Function(c) c.Proxy).ToArray().GetEnumerator()
                Case "get_Parent"
                    Return Parent.Proxy
                Case "Add"
                    ' Add(Type, Id, Parameter, Before, Temporary): a popup or a button, at Before or at the end.
                    Dim position As Integer = Parent.Children.Count + 1
                    If args.Length > 3 AndAlso IsNumeric(args(3)) Then position = CInt(args(3))
                    Dim type As Type = GetType(CommandBarButton)
                    If args.Length > 0 AndAlso IsNumeric(args(0)) AndAlso CInt(args(0)) = MsoControlType.msoControlPopup Then type = GetType(CommandBarPopup)
                    Return m_state.NewControl(Parent, type, position, "").Proxy
            End Select
        Else
            ' a CommandBarButton or a CommandBarPopup
            Select Case member
                Case "get_Index"
                    Return Parent.Children.IndexOf(Me) + 1
                Case "get_Parent"
                    Return Parent.Proxy
                Case "get_Type"
                    Return If(SubBar Is Nothing, MsoControlType.msoControlButton, MsoControlType.msoControlPopup)
                Case "get_Id"
                    Return If(Command Is Nothing, 1, Command.ID)
                Case "get_CommandBar"
                    If SubBar IsNot Nothing Then Return SubBar.Proxy
                Case "get_Controls"
                    If SubBar IsNot Nothing Then Return SubBar.ControlsObject.Proxy
                Case "Delete"
                    Remove()
                    Return Nothing
            End Select
        End If
        Throw New NotSupportedException(m_type.Name & "." & member)
    End Function

    ''' <summary>
    ''' By 1-based position, or by name (bars) or caption (controls), ignoring case.
    ''' </summary>
    Private Shared Function ItemOf(ByVal list As List(Of CommandBarObject), ByVal index As Object, ByVal nameValue As String) As Object
        If TypeOf index Is String Then
            For Each o As CommandBarObject In list
                If String.Equals(CStr(o.Values(nameValue)), CStr(index), StringComparison.OrdinalIgnoreCase) Then Return o.Proxy
            Next
            Throw New ArgumentException("Value does not fall within the expected range: no command bar " & CStr(index))
        End If
        Return list(CInt(index) - 1).Proxy
    End Function

    Public Property TypeName() As String Implements IRemotingTypeInfo.TypeName
        Get
            Return m_type.FullName
        End Get
        Set(ByVal value As String)
        End Set
    End Property

    ''' <summary>
    ''' The proxy casts to its interface and the interfaces that one inherits (a button is also a CommandBarControl).
    ''' </summary>
    Public Function CanCastTo(ByVal fromType As Type, ByVal o As Object) As Boolean Implements IRemotingTypeInfo.CanCastTo
        Return fromType.IsAssignableFrom(m_type)
    End Function
End Class
