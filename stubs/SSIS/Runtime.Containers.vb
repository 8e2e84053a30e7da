' Stand-in for the SSIS runtime object model (Microsoft.SqlServer.Dts.Runtime, ManagedDTS):
' packages, containers, task hosts and event handlers held in memory. Written from the add-in's
' callers; packages are kept as plain XML (PackageXml.vb) and never executed.
Imports System.ComponentModel

Namespace Microsoft.SqlServer.Dts.Runtime

    ''' <summary>Any object of the runtime model that events and property paths can name.</summary>
    Public Interface DtsObject
    End Interface

    ''' <summary>Anything that can stand in an Executables collection.</summary>
    Public Interface Executable
        Inherits DtsObject
        Property Name() As String
        Property Description() As String
        Property ID() As String
        Function Validate(ByVal connections As Connections, ByVal variables As Variables, ByVal events As IDTSEvents, ByVal log As IDTSLogging) As DTSExecResult
        Function Execute(ByVal connections As Connections, ByVal variables As Variables, ByVal events As IDTSEvents, ByVal log As IDTSLogging, ByVal transaction As Object) As DTSExecResult
    End Interface

    ''' <summary>An object whose properties can be read and written by name.</summary>
    Public Interface IDTSPropertiesProvider
        Inherits DtsObject
        ReadOnly Property Properties() As DtsProperties
    End Interface

    ''' <summary>A container that holds executables joined by precedence constraints.</summary>
    Public Interface IDTSSequence
        ReadOnly Property Executables() As Executables
        ReadOnly Property PrecedenceConstraints() As PrecedenceConstraints
    End Interface

    ''' <summary>Log sink passed to Validate and Execute; nothing is logged by the stand-in.</summary>
    Public Interface IDTSLogging
    End Interface

    ''' <summary>
    ''' Base of every container: name, identity, variables, expressions and logging settings.
    ''' </summary>
    Public MustInherit Class DtsContainer
        Implements Executable, IDTSPropertiesProvider

        Private m_Name As String = ""
        Private m_Description As String = ""
        Private m_ID As String = "{" & Guid.NewGuid().ToString().ToUpperInvariant() & "}"
        Private m_Variables As Variables
        Private m_Properties As DtsProperties
        Private m_LoggingOptions As New LoggingOptions()
        Friend m_Expressions As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Friend m_Parent As DtsContainer

        Protected Sub New()
            m_Variables = New Variables(Me)
        End Sub

        Public Property Name() As String Implements Executable.Name
            Get
                Return m_Name
            End Get
            Set(ByVal value As String)
                m_Name = If(value, "")
            End Set
        End Property

        Public Property Description() As String Implements Executable.Description
            Get
                Return m_Description
            End Get
            Set(ByVal value As String)
                m_Description = If(value, "")
            End Set
        End Property

        Public Property ID() As String Implements Executable.ID
            Get
                Return m_ID
            End Get
            Set(ByVal value As String)
                m_ID = value
            End Set
        End Property

        Public Property Disable() As Boolean
        Public Property DelayValidation() As Boolean
        Public Property FailPackageOnFailure() As Boolean
        Public Property FailParentOnFailure() As Boolean
        Public Property LoggingMode() As DTSLoggingMode = DTSLoggingMode.UseParentSetting

        ''' <summary>The name the container was created under (its moniker).</summary>
        Public Overridable ReadOnly Property CreationName() As String
            Get
                Return Me.GetType().Name
            End Get
        End Property

        Public ReadOnly Property Parent() As DtsContainer
            Get
                Return m_Parent
            End Get
        End Property

        ''' <summary>The variables in scope: this container's own first, then its parents'.</summary>
        Public ReadOnly Property Variables() As Variables
            Get
                Return m_Variables
            End Get
        End Property

        Public ReadOnly Property VariableDispenser() As VariableDispenser
            Get
                Return New VariableDispenser(Me)
            End Get
        End Property

        Public ReadOnly Property LoggingOptions() As LoggingOptions
            Get
                Return m_LoggingOptions
            End Get
        End Property

        Public Overridable ReadOnly Property Properties() As DtsProperties Implements IDTSPropertiesProvider.Properties
            Get
                If m_Properties Is Nothing Then m_Properties = New DtsProperties(Me)
                Return m_Properties
            End Get
        End Property

        ''' <summary>The site the designer gives the container; the stand-in only keeps it.</summary>
        <Browsable(False)> Public Property Site() As ISite

        ''' <summary>Path of the container from the package, e.g. \Package\Sequence\Task.</summary>
        Public ReadOnly Property PackagePath() As String
            Get
                If m_Parent Is Nothing Then Return "\" & m_Name
                Return m_Parent.PackagePath & "\" & m_Name
            End Get
        End Property


        ''' <summary>Stores a property expression; an empty expression removes it.</summary>
        Public Sub SetExpression(ByVal propertyName As String, ByVal expression As String)
            If String.IsNullOrEmpty(expression) Then
                m_Expressions.Remove(propertyName)
            Else
                m_Expressions(propertyName) = expression
            End If
        End Sub


        ''' <summary>The package this container belongs to, or Nothing while it stands alone.</summary>
        Friend Function OwnerPackage() As Package
            Dim c As DtsContainer = Me
            While c IsNot Nothing
                If TypeOf c Is Package Then Return DirectCast(c, Package)
                c = c.m_Parent
            End While
            Return Nothing
        End Function

        ''' <summary>
        ''' Validation adds no findings of its own: it raises OnPreValidate and OnPostValidate for
        ''' this container and each executable in it, so the caller's handlers see every object.
        ''' </summary>
        Public Overridable Function Validate(ByVal connections As Connections, ByVal variables As Variables, ByVal events As IDTSEvents, ByVal log As IDTSLogging) As DTSExecResult Implements Executable.Validate
            Dim fireAgain As Boolean = True
            If events IsNot Nothing Then events.OnPreValidate(Me, fireAgain)
            Dim seq As IDTSSequence = TryCast(Me, IDTSSequence)
            If seq IsNot Nothing Then
                For Each e As Executable In seq.Executables
                    e.Validate(connections, variables, events, log)
                Next
            End If
            If events IsNot Nothing Then events.OnPostValidate(Me, fireAgain)
            Return DTSExecResult.Success
        End Function

        ''' <summary>Packages are not executed here: the call reports success and runs nothing.</summary>
        Public Overridable Function Execute(ByVal connections As Connections, ByVal variables As Variables, ByVal events As IDTSEvents, ByVal log As IDTSLogging, ByVal transaction As Object) As DTSExecResult Implements Executable.Execute
            Return DTSExecResult.Success
        End Function

        Public Function Execute() As DTSExecResult
            Return DTSExecResult.Success
        End Function
    End Class

    ''' <summary>A container that can hold event handlers.</summary>
    Public MustInherit Class EventsProvider
        Inherits DtsContainer

        Private m_EventHandlers As DtsEventHandlers

        Protected Sub New()
            m_EventHandlers = New DtsEventHandlers(Me)
        End Sub

        Public ReadOnly Property EventHandlers() As DtsEventHandlers
            Get
                Return m_EventHandlers
            End Get
        End Property
    End Class

    ''' <summary>A container that holds executables joined by precedence constraints.</summary>
    Public MustInherit Class SequenceContainer
        Inherits EventsProvider
        Implements IDTSSequence

        Private m_Executables As Executables
        Private m_Constraints As PrecedenceConstraints

        Protected Sub New()
            m_Executables = New Executables(Me)
            m_Constraints = New PrecedenceConstraints(Me)
        End Sub

        Public ReadOnly Property Executables() As Executables Implements IDTSSequence.Executables
            Get
                Return m_Executables
            End Get
        End Property

        Public ReadOnly Property PrecedenceConstraints() As PrecedenceConstraints Implements IDTSSequence.PrecedenceConstraints
            Get
                Return m_Constraints
            End Get
        End Property
    End Class

    ''' <summary>Sequence container.</summary>
    Public Class Sequence
        Inherits SequenceContainer

        Public Overrides ReadOnly Property CreationName() As String
            Get
                Return Monikers.Sequence
            End Get
        End Property
    End Class

    ''' <summary>For Loop container.</summary>
    Public Class ForLoop
        Inherits SequenceContainer

        Public Property InitExpression() As String = ""
        Public Property EvalExpression() As String = ""
        Public Property AssignExpression() As String = ""

        Public Overrides ReadOnly Property CreationName() As String
            Get
                Return Monikers.ForLoop
            End Get
        End Property
    End Class

    ''' <summary>Foreach Loop container.</summary>
    Public Class ForEachLoop
        Inherits SequenceContainer

        Public Overrides ReadOnly Property CreationName() As String
            Get
                Return Monikers.ForEachLoop
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Hosts one task. InnerObject is the task object made for the moniker (ExecuteSQLTask,
    ''' ScriptTask, MainPipe, ...); Properties shows the host's and the task's properties together.
    ''' </summary>
    Public Class TaskHost
        Inherits EventsProvider

        Private m_CreationName As String
        Private m_InnerObject As Object

        Friend Sub New(ByVal moniker As String, ByVal innerObject As Object)
            m_CreationName = moniker
            m_InnerObject = innerObject
            Dim t As Task = TryCast(innerObject, Task)
            If t IsNot Nothing Then t.m_Host = Me
        End Sub

        Public Overrides ReadOnly Property CreationName() As String
            Get
                Return m_CreationName
            End Get
        End Property

        Public ReadOnly Property InnerObject() As Object
            Get
                Return m_InnerObject
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Base of the stock task objects a TaskHost holds. Unknown monikers get a plain Task.
    ''' </summary>
    Public Class Task
        Friend m_Host As TaskHost


    End Class

    ''' <summary>The executables run when an event (OnError, OnPostExecute, ...) fires.</summary>
    Public Class DtsEventHandler
        Inherits DtsContainer
        Implements IDTSSequence

        Private m_Executables As Executables
        Private m_Constraints As PrecedenceConstraints

        Friend Sub New(ByVal eventName As String)
            Me.Name = eventName
            m_Executables = New Executables(Me)
            m_Constraints = New PrecedenceConstraints(Me)
        End Sub

        Public ReadOnly Property Executables() As Executables Implements IDTSSequence.Executables
            Get
                Return m_Executables
            End Get
        End Property

        Public ReadOnly Property PrecedenceConstraints() As PrecedenceConstraints Implements IDTSSequence.PrecedenceConstraints
            Get
                Return m_Constraints
            End Get
        End Property

        Public Overrides ReadOnly Property CreationName() As String
            Get
                Return Name
            End Get
        End Property
    End Class

    ''' <summary>
    ''' An SSIS package: the top container with connections, configurations and log providers.
    ''' </summary>
    Public Class Package
        Inherits SequenceContainer

        Private m_Connections As Connections
        Private m_Configurations As New Configurations()
        Private m_LogProviders As New LogProviders()

        Public Sub New()
            Me.Name = "Package"
            m_Connections = New Connections()
            Me.LoggingMode = DTSLoggingMode.Disabled
            Me.Variables.AddSystemVariables()
        End Sub

        Public ReadOnly Property Connections() As Connections
            Get
                Return m_Connections
            End Get
        End Property

        Public ReadOnly Property Configurations() As Configurations
            Get
                Return m_Configurations
            End Get
        End Property

        Public ReadOnly Property LogProviders() As LogProviders
            Get
                Return m_LogProviders
            End Get
        End Property

        Public Overrides ReadOnly Property CreationName() As String
            Get
                Return Monikers.Package
            End Get
        End Property

        Public Property EnableConfigurations() As Boolean
        Public Property ProtectionLevel() As DTSProtectionLevel = DTSProtectionLevel.EncryptSensitiveWithUserKey
        Public Property CheckpointFileName() As String = ""
        Public Property CheckpointUsage() As DTSCheckpointUsage = DTSCheckpointUsage.Never
        Public Property SaveCheckpoints() As Boolean

        ''' <summary>The password of a package protected with a password; it is not written to XML.</summary>
        Public WriteOnly Property PackagePassword() As String
            Set(ByVal value As String)
                m_Password = value
            End Set
        End Property
        Friend m_Password As String


        ''' <summary>Replaces this package's content with the package held in the XML text.</summary>
        Public Sub LoadFromXML(ByVal xml As String, ByVal events As IDTSEvents)
            Dim doc As New System.Xml.XmlDocument()
            doc.LoadXml(xml)
            PackageXml.Read(Me, doc.DocumentElement)
        End Sub

        Public Sub LoadFromXML(ByVal node As System.Xml.XmlNode, ByVal events As IDTSEvents)
            Dim el As System.Xml.XmlElement = TryCast(node, System.Xml.XmlElement)
            If el Is Nothing AndAlso TypeOf node Is System.Xml.XmlDocument Then el = DirectCast(node, System.Xml.XmlDocument).DocumentElement
            PackageXml.Read(Me, el)
        End Sub

        ''' <summary>Writes the package as XML text.</summary>
        Public Sub SaveToXML(ByRef xml As String, ByVal events As IDTSEvents)
            xml = PackageXml.ToText(Me)
        End Sub

    End Class


End Namespace
