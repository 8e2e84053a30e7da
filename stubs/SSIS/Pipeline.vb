' Stand-in for the SSIS data flow (Microsoft.SqlServer.Dts.Pipeline.Wrapper, the DTSPipelineWrap
' interop, and Microsoft.SqlServer.Dts.Pipeline): a data flow task's MainPipe holds component
' metadata (custom properties, inputs, outputs, runtime connections) and the paths that join
' them, in memory. Components are not loaded or run: ProvideComponentProperties gives a source
' an output, a destination an input, a transformation both, and each an error output.
Imports System.Xml

Namespace Microsoft.SqlServer.Dts.Pipeline.Wrapper

    Public Enum DTSObjectType
        OT_UNKNOWN = 0
        OT_SOURCEADAPTER = 1
        OT_TRANSFORM = 2
        OT_DESTINATIONADAPTER = 3
    End Enum

    Public Enum DTSValidationStatus
        VS_ISVALID = 0
        VS_ISBROKEN = 1
        VS_NEEDSNEWMETADATA = 2
        VS_ISCORRUPT = 3
    End Enum

#Region "Interfaces"
    Public Interface IDTSPipeline100
        ReadOnly Property ComponentMetaDataCollection() As IDTSComponentMetaDataCollection100
        ReadOnly Property PathCollection() As IDTSPathCollection100
    End Interface

    ''' <summary>The data flow task's inner object.</summary>
    Public Interface MainPipe
        Inherits IDTSPipeline100
    End Interface

    Public Interface IDTSComponentMetaDataCollection100
        Inherits IEnumerable
        Function [New]() As IDTSComponentMetaData100
        Default ReadOnly Property Item(ByVal index As Object) As IDTSComponentMetaData100
        ReadOnly Property Count() As Integer
        Function GetObjectByID(ByVal lID As Integer) As IDTSComponentMetaData100
        Sub RemoveObjectByID(ByVal lID As Integer)
    End Interface

    Public Interface IDTSComponentMetaData100
        Property Name() As String
        Property Description() As String
        ReadOnly Property ID() As Integer
        Property ComponentClassID() As String
        ReadOnly Property ObjectType() As DTSObjectType
        ReadOnly Property CustomPropertyCollection() As IDTSCustomPropertyCollection100
        ReadOnly Property InputCollection() As IDTSInputCollection100
        ReadOnly Property OutputCollection() As IDTSOutputCollection100
        ReadOnly Property RuntimeConnectionCollection() As IDTSRuntimeConnectionCollection100
        Function Instantiate() As CManagedComponentWrapper
    End Interface

    Public Interface IDTSCustomPropertyCollection100
        Inherits IEnumerable
        Function [New]() As IDTSCustomProperty100
        Default ReadOnly Property Item(ByVal index As Object) As IDTSCustomProperty100
        ReadOnly Property Count() As Integer
        Sub RemoveObjectByID(ByVal lID As Integer)
    End Interface

    Public Interface IDTSCustomProperty100
        Property Name() As String
        Property Description() As String
        ReadOnly Property ID() As Integer
        Property Value() As Object
    End Interface

    Public Interface IDTSInputCollection100
        Inherits IEnumerable
        Function [New]() As IDTSInput100
        Default ReadOnly Property Item(ByVal index As Object) As IDTSInput100
        ReadOnly Property Count() As Integer
        Sub RemoveObjectByID(ByVal lID As Integer)
    End Interface

    Public Interface IDTSInput100
        Property Name() As String
        Property Description() As String
        ReadOnly Property ID() As Integer
        ReadOnly Property IsAttached() As Boolean
        ReadOnly Property Component() As IDTSComponentMetaData100
    End Interface

    Public Interface IDTSOutputCollection100
        Inherits IEnumerable
        Function [New]() As IDTSOutput100
        Default ReadOnly Property Item(ByVal index As Object) As IDTSOutput100
        ReadOnly Property Count() As Integer
        Sub RemoveObjectByID(ByVal lID As Integer)
    End Interface

    Public Interface IDTSOutput100
        Property Name() As String
        Property Description() As String
        ReadOnly Property ID() As Integer
        Property IsErrorOut() As Boolean
        ReadOnly Property IsAttached() As Boolean
        ReadOnly Property Component() As IDTSComponentMetaData100
    End Interface

    Public Interface IDTSRuntimeConnectionCollection100
        Inherits IEnumerable
        Function [New]() As IDTSRuntimeConnection100
        Default ReadOnly Property Item(ByVal index As Object) As IDTSRuntimeConnection100
        ReadOnly Property Count() As Integer
        Sub RemoveObjectByID(ByVal lID As Integer)
    End Interface

    Public Interface IDTSRuntimeConnection100
        Property Name() As String
        Property Description() As String
        ReadOnly Property ID() As Integer
        Property ConnectionManagerID() As String
    End Interface

    Public Interface IDTSPathCollection100
        Inherits IEnumerable
        Function [New]() As IDTSPath100
        Default ReadOnly Property Item(ByVal index As Object) As IDTSPath100
        ReadOnly Property Count() As Integer
        Sub RemoveObjectByID(ByVal lID As Integer)
    End Interface

    Public Interface IDTSPath100
        Property Name() As String
        Property Description() As String
        ReadOnly Property ID() As Integer
        ReadOnly Property StartPoint() As IDTSOutput100
        ReadOnly Property EndPoint() As IDTSInput100
        Sub AttachPathAndPropagateNotifications(ByVal pIDTSOutput As IDTSOutput100, ByVal pIDTSInput As IDTSInput100)
    End Interface

    ''' <summary>The design-time face of a component.</summary>
    Public Interface CManagedComponentWrapper
        Sub ProvideComponentProperties()
        Function SetComponentProperty(ByVal propertyName As String, ByVal propertyValue As Object) As IDTSCustomProperty100
        Function Validate() As DTSValidationStatus
    End Interface

    Public Interface IDTSManagedComponent100
        ReadOnly Property InnerObject() As Object
    End Interface

    ' SQL Server 2005 (90) interfaces the 2005 script component compiler names.
    Public Interface IDTSComponentMetaDataCollection90
        Inherits IEnumerable
    End Interface

    Public Interface IDTSComponentMetaData90
        ReadOnly Property ID() As Integer
        ReadOnly Property CustomPropertyCollection() As IDTSCustomPropertyCollection90
    End Interface

    Public Interface IDTSCustomPropertyCollection90
        Inherits IEnumerable
        Default ReadOnly Property Item(ByVal index As Object) As IDTSCustomProperty90
    End Interface

    Public Interface IDTSCustomProperty90
        Property Value() As Object
    End Interface
#End Region

#Region "Classes"
    ''' <summary>Base of the pipeline objects: an ID unique within the data flow, a name and a description.</summary>
    Public MustInherit Class PipelineObject
        Friend m_Pipe As MainPipeClass
        Friend m_ID As Integer
        Public Property Name() As String = ""
        Public Property Description() As String = ""

        Public ReadOnly Property ID() As Integer
            Get
                Return m_ID
            End Get
        End Property
    End Class

    ''' <summary>A list of pipeline objects found by index, name or ID.</summary>
    Public Class PipelineCollection(Of T As PipelineObject)
        Implements IEnumerable

        Friend ReadOnly m_Items As New List(Of T)
        Private ReadOnly m_Factory As Func(Of T)

        Friend Sub New(ByVal factory As Func(Of T))
            m_Factory = factory
        End Sub

        Public Function [New]() As T
            Dim o As T = m_Factory()
            m_Items.Add(o)
            Return o
        End Function

        ''' <summary>An Integer is a position; a String is a name.</summary>
        Public Function GetItem(ByVal index As Object) As T
            If TypeOf index Is Integer OrElse TypeOf index Is Short OrElse TypeOf index Is Long Then Return m_Items(CInt(index))
            For Each o As T In m_Items
                If String.Equals(o.Name, CStr(index), StringComparison.OrdinalIgnoreCase) Then Return o
            Next
            Throw New ArgumentException("The object """ & CStr(index) & """ cannot be found in the collection.")
        End Function

        Public ReadOnly Property Count() As Integer
            Get
                Return m_Items.Count
            End Get
        End Property

        Public Function GetObjectByID(ByVal lID As Integer) As T
            For Each o As T In m_Items
                If o.ID = lID Then Return o
            Next
            Throw New ArgumentException("No object has the ID " & CStr(lID) & ".")
        End Function

        Public Overridable Sub RemoveObjectByID(ByVal lID As Integer)
            m_Items.Remove(GetObjectByID(lID))
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return New Runtime.DtsEnumerator(m_Items)
        End Function
    End Class

    Public Class CustomPropertyCollection
        Inherits PipelineCollection(Of CustomProperty)
        Implements IDTSCustomPropertyCollection100, IDTSCustomPropertyCollection90

        Friend Sub New(ByVal factory As Func(Of CustomProperty))
            MyBase.New(factory)
        End Sub

        Private Function New100() As IDTSCustomProperty100 Implements IDTSCustomPropertyCollection100.New
            Return [New]()
        End Function

        Default Public ReadOnly Property Item(ByVal index As Object) As IDTSCustomProperty100 Implements IDTSCustomPropertyCollection100.Item
            Get
                Return GetItem(index)
            End Get
        End Property

        Private ReadOnly Property Item90(ByVal index As Object) As IDTSCustomProperty90 Implements IDTSCustomPropertyCollection90.Item
            Get
                Return GetItem(index)
            End Get
        End Property

        Private ReadOnly Property Count100() As Integer Implements IDTSCustomPropertyCollection100.Count
            Get
                Return Count
            End Get
        End Property

        Private Sub Remove100(ByVal lID As Integer) Implements IDTSCustomPropertyCollection100.RemoveObjectByID
            RemoveObjectByID(lID)
        End Sub

        Private Function Enum100() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function

        Friend Function Find(ByVal name As String) As CustomProperty
            For Each o As CustomProperty In m_Items
                If String.Equals(o.Name, name, StringComparison.OrdinalIgnoreCase) Then Return o
            Next
            Return Nothing
        End Function
    End Class

    Public Class CustomProperty
        Inherits PipelineObject
        Implements IDTSCustomProperty100, IDTSCustomProperty90

        Public Property Value() As Object Implements IDTSCustomProperty100.Value, IDTSCustomProperty90.Value

        Private Property Name100() As String Implements IDTSCustomProperty100.Name
            Get
                Return Name
            End Get
            Set(ByVal value As String)
                Name = value
            End Set
        End Property

        Private Property Description100() As String Implements IDTSCustomProperty100.Description
            Get
                Return Description
            End Get
            Set(ByVal value As String)
                Description = value
            End Set
        End Property

        Private ReadOnly Property ID100() As Integer Implements IDTSCustomProperty100.ID
            Get
                Return ID
            End Get
        End Property
    End Class

    Public Class InputCollection
        Inherits PipelineCollection(Of PipelineInput)
        Implements IDTSInputCollection100

        Friend Sub New(ByVal factory As Func(Of PipelineInput))
            MyBase.New(factory)
        End Sub

        Private Function New100() As IDTSInput100 Implements IDTSInputCollection100.New
            Return [New]()
        End Function

        Default Public ReadOnly Property Item(ByVal index As Object) As IDTSInput100 Implements IDTSInputCollection100.Item
            Get
                Return GetItem(index)
            End Get
        End Property

        Private ReadOnly Property Count100() As Integer Implements IDTSInputCollection100.Count
            Get
                Return Count
            End Get
        End Property

        Private Sub Remove100(ByVal lID As Integer) Implements IDTSInputCollection100.RemoveObjectByID
            RemoveObjectByID(lID)
        End Sub

        Private Function Enum100() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    Public Class PipelineInput
        Inherits PipelineObject
        Implements IDTSInput100

        Friend m_Component As ComponentMetaData

        Public ReadOnly Property IsAttached() As Boolean Implements IDTSInput100.IsAttached
            Get
                For Each p As PipelinePath In m_Pipe.m_Paths.m_Items
                    If p.EndPoint Is Me Then Return True
                Next
                Return False
            End Get
        End Property

        Public ReadOnly Property Component() As IDTSComponentMetaData100 Implements IDTSInput100.Component
            Get
                Return m_Component
            End Get
        End Property

        Private Property Name100() As String Implements IDTSInput100.Name
            Get
                Return Name
            End Get
            Set(ByVal value As String)
                Name = value
            End Set
        End Property

        Private Property Description100() As String Implements IDTSInput100.Description
            Get
                Return Description
            End Get
            Set(ByVal value As String)
                Description = value
            End Set
        End Property

        Private ReadOnly Property ID100() As Integer Implements IDTSInput100.ID
            Get
                Return ID
            End Get
        End Property
    End Class

    Public Class OutputCollection
        Inherits PipelineCollection(Of PipelineOutput)
        Implements IDTSOutputCollection100

        Friend Sub New(ByVal factory As Func(Of PipelineOutput))
            MyBase.New(factory)
        End Sub

        Private Function New100() As IDTSOutput100 Implements IDTSOutputCollection100.New
            Return [New]()
        End Function

        Default Public ReadOnly Property Item(ByVal index As Object) As IDTSOutput100 Implements IDTSOutputCollection100.Item
            Get
                Return GetItem(index)
            End Get
        End Property

        Private ReadOnly Property Count100() As Integer Implements IDTSOutputCollection100.Count
            Get
                Return Count
            End Get
        End Property

        Private Sub Remove100(ByVal lID As Integer) Implements IDTSOutputCollection100.RemoveObjectByID
            RemoveObjectByID(lID)
        End Sub

        Private Function Enum100() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    Public Class PipelineOutput
        Inherits PipelineObject
        Implements IDTSOutput100

        Friend m_Component As ComponentMetaData

        Public Property IsErrorOut() As Boolean Implements IDTSOutput100.IsErrorOut

        Public ReadOnly Property IsAttached() As Boolean Implements IDTSOutput100.IsAttached
            Get
                For Each p As PipelinePath In m_Pipe.m_Paths.m_Items
                    If p.StartPoint Is Me Then Return True
                Next
                Return False
            End Get
        End Property

        Public ReadOnly Property Component() As IDTSComponentMetaData100 Implements IDTSOutput100.Component
            Get
                Return m_Component
            End Get
        End Property

        Private Property Name100() As String Implements IDTSOutput100.Name
            Get
                Return Name
            End Get
            Set(ByVal value As String)
                Name = value
            End Set
        End Property

        Private Property Description100() As String Implements IDTSOutput100.Description
            Get
                Return Description
            End Get
            Set(ByVal value As String)
                Description = value
            End Set
        End Property

        Private ReadOnly Property ID100() As Integer Implements IDTSOutput100.ID
            Get
                Return ID
            End Get
        End Property
    End Class

    Public Class RuntimeConnectionCollection
        Inherits PipelineCollection(Of RuntimeConnection)
        Implements IDTSRuntimeConnectionCollection100

        Friend Sub New(ByVal factory As Func(Of RuntimeConnection))
            MyBase.New(factory)
        End Sub

        Private Function New100() As IDTSRuntimeConnection100 Implements IDTSRuntimeConnectionCollection100.New
            Return [New]()
        End Function

        Default Public ReadOnly Property Item(ByVal index As Object) As IDTSRuntimeConnection100 Implements IDTSRuntimeConnectionCollection100.Item
            Get
                Return GetItem(index)
            End Get
        End Property

        Private ReadOnly Property Count100() As Integer Implements IDTSRuntimeConnectionCollection100.Count
            Get
                Return Count
            End Get
        End Property

        Private Sub Remove100(ByVal lID As Integer) Implements IDTSRuntimeConnectionCollection100.RemoveObjectByID
            RemoveObjectByID(lID)
        End Sub

        Private Function Enum100() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    Public Class RuntimeConnection
        Inherits PipelineObject
        Implements IDTSRuntimeConnection100

        Public Property ConnectionManagerID() As String = "" Implements IDTSRuntimeConnection100.ConnectionManagerID

        Private Property Name100() As String Implements IDTSRuntimeConnection100.Name
            Get
                Return Name
            End Get
            Set(ByVal value As String)
                Name = value
            End Set
        End Property

        Private Property Description100() As String Implements IDTSRuntimeConnection100.Description
            Get
                Return Description
            End Get
            Set(ByVal value As String)
                Description = value
            End Set
        End Property

        Private ReadOnly Property ID100() As Integer Implements IDTSRuntimeConnection100.ID
            Get
                Return ID
            End Get
        End Property
    End Class

    ''' <summary>One component of the data flow, with its design-time wrapper.</summary>
    Public Class ComponentMetaData
        Inherits PipelineObject
        Implements IDTSComponentMetaData100, IDTSComponentMetaData90, CManagedComponentWrapper, IDTSManagedComponent100

        Private ReadOnly m_CustomProperties As CustomPropertyCollection
        Private ReadOnly m_Inputs As InputCollection
        Private ReadOnly m_Outputs As OutputCollection
        Private ReadOnly m_Connections As RuntimeConnectionCollection
        Private m_ObjectType As DTSObjectType = DTSObjectType.OT_UNKNOWN
        Private m_Inner As Object

        Friend Sub New(ByVal pipe As MainPipeClass)
            m_Pipe = pipe
            m_CustomProperties = New CustomPropertyCollection(Function() pipe.Register(New CustomProperty()))
            m_Inputs = New InputCollection(Function() pipe.Register(New PipelineInput() With {.m_Component = Me, .Name = "Input"}))
            m_Outputs = New OutputCollection(Function() pipe.Register(New PipelineOutput() With {.m_Component = Me, .Name = "Output"}))
            m_Connections = New RuntimeConnectionCollection(Function() pipe.Register(New RuntimeConnection()))
        End Sub

        Public Property ComponentClassID() As String = "" Implements IDTSComponentMetaData100.ComponentClassID

        Public Property ObjectType() As DTSObjectType Implements IDTSComponentMetaData100.ObjectType
            Get
                Return m_ObjectType
            End Get
            Friend Set(ByVal value As DTSObjectType)
                m_ObjectType = value
            End Set
        End Property

        Public ReadOnly Property CustomPropertyCollection() As IDTSCustomPropertyCollection100 Implements IDTSComponentMetaData100.CustomPropertyCollection
            Get
                Return m_CustomProperties
            End Get
        End Property

        Private ReadOnly Property CustomPropertyCollection90() As IDTSCustomPropertyCollection90 Implements IDTSComponentMetaData90.CustomPropertyCollection
            Get
                Return m_CustomProperties
            End Get
        End Property

        Public ReadOnly Property InputCollection() As IDTSInputCollection100 Implements IDTSComponentMetaData100.InputCollection
            Get
                Return m_Inputs
            End Get
        End Property

        Public ReadOnly Property OutputCollection() As IDTSOutputCollection100 Implements IDTSComponentMetaData100.OutputCollection
            Get
                Return m_Outputs
            End Get
        End Property

        Public ReadOnly Property RuntimeConnectionCollection() As IDTSRuntimeConnectionCollection100 Implements IDTSComponentMetaData100.RuntimeConnectionCollection
            Get
                Return m_Connections
            End Get
        End Property

        Friend ReadOnly Property CustomProperties() As CustomPropertyCollection
            Get
                Return m_CustomProperties
            End Get
        End Property

        Friend ReadOnly Property Inputs() As InputCollection
            Get
                Return m_Inputs
            End Get
        End Property

        Friend ReadOnly Property Outputs() As OutputCollection
            Get
                Return m_Outputs
            End Get
        End Property

        Friend ReadOnly Property Connections() As RuntimeConnectionCollection
            Get
                Return m_Connections
            End Get
        End Property

        ''' <summary>The design-time wrapper of the component (this object).</summary>
        Public Function Instantiate() As CManagedComponentWrapper Implements IDTSComponentMetaData100.Instantiate
            ' Here the metadata object is its own design-time wrapper, so the result is the same
            ' instance on every call. The real Instantiate returns a separate wrapper object that
            ' loads the component.
            Return Me
        End Function

        ''' <summary>
        ''' Sets up the inputs and outputs the component's kind has; the kind comes from the class
        ''' ID (ComponentKinds). Properties set before are kept.
        ''' </summary>
        Public Sub ProvideComponentProperties() Implements CManagedComponentWrapper.ProvideComponentProperties
            ' A real component runs its own ProvideComponentProperties here and declares its
            ' custom properties. This one only fixes the kind from the class ID and adds inputs
            ' and outputs. No custom property is created, so any property the caller later sets
            ' comes into being through SetComponentProperty.
            m_ObjectType = ComponentKinds.KindOf(ComponentClassID)
            If m_Inputs.Count = 0 AndAlso m_ObjectType <> DTSObjectType.OT_SOURCEADAPTER Then
                m_Inputs.[New]().Name = Name & " Input"
            End If
            If m_Outputs.Count = 0 Then
                If m_ObjectType <> DTSObjectType.OT_DESTINATIONADAPTER Then m_Outputs.[New]().Name = Name & " Output"
                ' Here every component kind gets an error output. Some real components have none,
                ' such as the Sort transformation.
                Dim eo As PipelineOutput = m_Outputs.[New]()
                eo.Name = Name & " Error Output"
                eo.IsErrorOut = True
            End If
        End Sub

        ''' <summary>Sets a custom property, adding it when the component does not have it yet.</summary>
        Public Function SetComponentProperty(ByVal propertyName As String, ByVal propertyValue As Object) As IDTSCustomProperty100 Implements CManagedComponentWrapper.SetComponentProperty
            ' A real component refuses to set a custom property it never declared. Here an unknown
            ' name is simply added. The value is stored without any check of its type or range,
            ' and the component is never asked to accept it.
            Dim p As CustomProperty = m_CustomProperties.Find(propertyName)
            If p Is Nothing Then
                p = m_CustomProperties.[New]()
                p.Name = propertyName
            End If
            p.Value = propertyValue
            Return p
        End Function

        ''' <summary>No checks of its own: the metadata is taken as valid.</summary>
        Public Function Validate() As DTSValidationStatus Implements CManagedComponentWrapper.Validate
            ' Real validation runs the component's own checks. It can report broken, corrupt or
            ' stale metadata. Here every component passes, whatever its properties, inputs,
            ' outputs or connections hold.
            Return DTSValidationStatus.VS_ISVALID
        End Function

        ''' <summary>The managed component behind the wrapper: a script component host for the script component.</summary>
        Public ReadOnly Property InnerObject() As Object Implements IDTSManagedComponent100.InnerObject
            Get
                If m_Inner Is Nothing Then
                    Dim c As Pipeline.PipelineComponent
                    If ComponentKinds.IsScriptComponent(ComponentClassID) Then
                        c = New Pipeline.ScriptComponentHost()
                    Else
                        c = New Pipeline.PipelineComponent()
                    End If
                    c.m_ComponentMetaData = Me
                    m_Inner = c
                End If
                Return m_Inner
            End Get
        End Property

        Private Property Name100() As String Implements IDTSComponentMetaData100.Name
            Get
                Return Name
            End Get
            Set(ByVal value As String)
                Name = value
            End Set
        End Property

        Private Property Description100() As String Implements IDTSComponentMetaData100.Description
            Get
                Return Description
            End Get
            Set(ByVal value As String)
                Description = value
            End Set
        End Property

        Private ReadOnly Property ID100() As Integer Implements IDTSComponentMetaData100.ID, IDTSComponentMetaData90.ID
            Get
                Return ID
            End Get
        End Property
    End Class

    Public Class ComponentMetaDataCollection
        Inherits PipelineCollection(Of ComponentMetaData)
        Implements IDTSComponentMetaDataCollection100, IDTSComponentMetaDataCollection90

        Private ReadOnly m_Pipe As MainPipeClass

        Friend Sub New(ByVal pipe As MainPipeClass)
            MyBase.New(Function() pipe.Register(New ComponentMetaData(pipe)))
            m_Pipe = pipe
        End Sub

        Private Function New100() As IDTSComponentMetaData100 Implements IDTSComponentMetaDataCollection100.New
            Return [New]()
        End Function

        Default Public ReadOnly Property Item(ByVal index As Object) As IDTSComponentMetaData100 Implements IDTSComponentMetaDataCollection100.Item
            Get
                Return GetItem(index)
            End Get
        End Property

        Private ReadOnly Property Count100() As Integer Implements IDTSComponentMetaDataCollection100.Count
            Get
                Return Count
            End Get
        End Property

        Private Function GetByID100(ByVal lID As Integer) As IDTSComponentMetaData100 Implements IDTSComponentMetaDataCollection100.GetObjectByID
            Return GetObjectByID(lID)
        End Function

        ''' <summary>Removing a component also removes the paths that touch it.</summary>
        Public Overrides Sub RemoveObjectByID(ByVal lID As Integer)
            Dim c As ComponentMetaData = GetObjectByID(lID)
            m_Pipe.m_Paths.m_Items.RemoveAll(Function(p) (p.StartPoint IsNot Nothing AndAlso p.StartPoint.Component Is c) OrElse (p.EndPoint IsNot Nothing AndAlso p.EndPoint.Component Is c))
            MyBase.RemoveObjectByID(lID)
        End Sub

        Private Sub Remove100(ByVal lID As Integer) Implements IDTSComponentMetaDataCollection100.RemoveObjectByID
            RemoveObjectByID(lID)
        End Sub

        Private Function Enum100() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    Public Class PipelinePath
        Inherits PipelineObject
        Implements IDTSPath100

        Private m_Start As PipelineOutput
        Private m_End As PipelineInput

        Public ReadOnly Property StartPoint() As IDTSOutput100 Implements IDTSPath100.StartPoint
            Get
                Return m_Start
            End Get
        End Property

        Public ReadOnly Property EndPoint() As IDTSInput100 Implements IDTSPath100.EndPoint
            Get
                Return m_End
            End Get
        End Property

        ''' <summary>Joins an output to an input of this data flow.</summary>
        Public Sub AttachPathAndPropagateNotifications(ByVal pIDTSOutput As IDTSOutput100, ByVal pIDTSInput As IDTSInput100) Implements IDTSPath100.AttachPathAndPropagateNotifications
            Dim o As PipelineOutput = TryCast(pIDTSOutput, PipelineOutput)
            Dim i As PipelineInput = TryCast(pIDTSInput, PipelineInput)
            If o Is Nothing OrElse i Is Nothing OrElse o.m_Pipe IsNot m_Pipe OrElse i.m_Pipe IsNot m_Pipe Then
                Throw New ArgumentException("The path must join an output and an input of this data flow.")
            End If
            ' Only the two ends are stored. Neither component is told of the new path. The real
            ' call notifies both of them of the attachment, so they can update their metadata.
            m_Start = o
            m_End = i
        End Sub

        Private Property Name100() As String Implements IDTSPath100.Name
            Get
                Return Name
            End Get
            Set(ByVal value As String)
                Name = value
            End Set
        End Property

        Private Property Description100() As String Implements IDTSPath100.Description
            Get
                Return Description
            End Get
            Set(ByVal value As String)
                Description = value
            End Set
        End Property

        Private ReadOnly Property ID100() As Integer Implements IDTSPath100.ID
            Get
                Return ID
            End Get
        End Property
    End Class

    Public Class PathCollection
        Inherits PipelineCollection(Of PipelinePath)
        Implements IDTSPathCollection100

        Friend Sub New(ByVal pipe As MainPipeClass)
            MyBase.New(Function() pipe.Register(New PipelinePath()))
        End Sub

        Private Function New100() As IDTSPath100 Implements IDTSPathCollection100.New
            Return [New]()
        End Function

        Default Public ReadOnly Property Item(ByVal index As Object) As IDTSPath100 Implements IDTSPathCollection100.Item
            Get
                Return GetItem(index)
            End Get
        End Property

        Private ReadOnly Property Count100() As Integer Implements IDTSPathCollection100.Count
            Get
                Return Count
            End Get
        End Property

        Private Sub Remove100(ByVal lID As Integer) Implements IDTSPathCollection100.RemoveObjectByID
            RemoveObjectByID(lID)
        End Sub

        Private Function Enum100() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    ''' <summary>The data flow of a data flow task: its components and paths.</summary>
    Public Class MainPipeClass
        Implements MainPipe, Runtime.IXmlPersist

        Private m_LastID As Integer
        Friend ReadOnly m_Components As ComponentMetaDataCollection
        Friend ReadOnly m_Paths As PathCollection

        Public Sub New()
            m_Components = New ComponentMetaDataCollection(Me)
            m_Paths = New PathCollection(Me)
        End Sub

        Friend Function Register(Of T As PipelineObject)(ByVal o As T) As T
            m_LastID += 1
            o.m_ID = m_LastID
            o.m_Pipe = Me
            Return o
        End Function

        Public ReadOnly Property ComponentMetaDataCollection() As IDTSComponentMetaDataCollection100 Implements IDTSPipeline100.ComponentMetaDataCollection
            Get
                Return m_Components
            End Get
        End Property

        Public ReadOnly Property PathCollection() As IDTSPathCollection100 Implements IDTSPipeline100.PathCollection
            Get
                Return m_Paths
            End Get
        End Property

        Private Sub WriteObject(ByVal el As XmlElement, ByVal o As PipelineObject)
            el.SetAttribute("ID", CStr(o.ID))
            el.SetAttribute("Name", o.Name)
            If o.Description <> "" Then el.SetAttribute("Description", o.Description)
        End Sub

        Private Function Add(ByVal parent As XmlElement, ByVal name As String, ByVal o As PipelineObject) As XmlElement
            Dim el As XmlElement = parent.OwnerDocument.CreateElement(name)
            WriteObject(el, o)
            parent.AppendChild(el)
            Return el
        End Function

        Friend Sub WriteXml(ByVal el As XmlElement) Implements Runtime.IXmlPersist.WriteXml
            For Each c As ComponentMetaData In m_Components.m_Items
                Dim ce As XmlElement = Add(el, "Component", c)
                ce.SetAttribute("ComponentClassID", c.ComponentClassID)
                ce.SetAttribute("ObjectType", c.ObjectType.ToString())
                For Each p As CustomProperty In c.CustomProperties.m_Items
                    Runtime.PackageXml.WriteValue(Add(ce, "CustomProperty", p), p.Value)
                Next
                For Each i As PipelineInput In c.Inputs.m_Items
                    Add(ce, "Input", i)
                Next
                For Each o As PipelineOutput In c.Outputs.m_Items
                    Add(ce, "Output", o).SetAttribute("IsErrorOut", XmlConvert.ToString(o.IsErrorOut))
                Next
                For Each r As RuntimeConnection In c.Connections.m_Items
                    Add(ce, "RuntimeConnection", r).SetAttribute("ConnectionManagerID", r.ConnectionManagerID)
                Next
            Next
            For Each p As PipelinePath In m_Paths.m_Items
                Dim pe As XmlElement = Add(el, "Path", p)
                If p.StartPoint IsNot Nothing Then pe.SetAttribute("StartID", CStr(p.StartPoint.ID))
                If p.EndPoint IsNot Nothing Then pe.SetAttribute("EndID", CStr(p.EndPoint.ID))
            Next
        End Sub

        Private Sub ReadObject(ByVal el As XmlElement, ByVal o As PipelineObject)
            o.m_ID = XmlConvert.ToInt32(el.GetAttribute("ID"))
            If o.m_ID > m_LastID Then m_LastID = o.m_ID
            o.Name = el.GetAttribute("Name")
            o.Description = el.GetAttribute("Description")
        End Sub

        Friend Sub ReadXml(ByVal el As XmlElement) Implements Runtime.IXmlPersist.ReadXml
            Dim byID As New Dictionary(Of Integer, PipelineObject)
            For Each ce As XmlElement In el.SelectNodes("Component")
                Dim c As ComponentMetaData = m_Components.[New]()
                ReadObject(ce, c)
                c.ComponentClassID = ce.GetAttribute("ComponentClassID")
                If ce.HasAttribute("ObjectType") Then c.ObjectType = CType([Enum].Parse(GetType(DTSObjectType), ce.GetAttribute("ObjectType")), DTSObjectType)
                For Each x As XmlElement In ce.ChildNodes
                    Dim o As PipelineObject
                    Select Case x.Name
                        Case "CustomProperty"
                            Dim p As CustomProperty = c.CustomProperties.[New]()
                            p.Value = Runtime.PackageXml.ReadValue(x)
                            o = p
                        Case "Input"
                            o = c.Inputs.[New]()
                        Case "Output"
                            Dim op As PipelineOutput = c.Outputs.[New]()
                            op.IsErrorOut = XmlConvert.ToBoolean(x.GetAttribute("IsErrorOut"))
                            o = op
                        Case "RuntimeConnection"
                            Dim r As RuntimeConnection = c.Connections.[New]()
                            r.ConnectionManagerID = x.GetAttribute("ConnectionManagerID")
                            o = r
                        Case Else
                            Continue For
                    End Select
                    ReadObject(x, o)
                    byID(o.ID) = o
                Next
            Next
            For Each pe As XmlElement In el.SelectNodes("Path")
                Dim p As PipelinePath = m_Paths.[New]()
                ReadObject(pe, p)
                Dim s As PipelineObject = Nothing, e As PipelineObject = Nothing
                If pe.HasAttribute("StartID") AndAlso pe.HasAttribute("EndID") AndAlso byID.TryGetValue(XmlConvert.ToInt32(pe.GetAttribute("StartID")), s) AndAlso byID.TryGetValue(XmlConvert.ToInt32(pe.GetAttribute("EndID")), e) Then
                    p.AttachPathAndPropagateNotifications(DirectCast(s, PipelineOutput), DirectCast(e, PipelineInput))
                End If
            Next
        End Sub
    End Class

    ''' <summary>
    ''' Which class IDs are sources and which destinations: the stock component class IDs the
    ''' add-in itself lists (with or without braces, any case).
    ''' </summary>
    Friend Module ComponentKinds
        Private ReadOnly Sources As String() = {"2ED66E3D-D1FA-47C1-AF18-D9EC472FBC45", "2AEA17BE-83D1-4ACC-B85A-32A7A2E96BE6", "BE2AF1C1-7A5E-40A6-9072-8ECBC29D0C83", "2587BA37-DD18-4CCC-9DB6-0D5912DD9324"}
        Private ReadOnly Destinations As String() = {"C51F43B4-F319-44FD-B778-81E2F5A7D6A6", "FE93CDEE-4186-4D1D-B8AD-1F7DD324E922", "6BA31E5E-9533-4347-A0BD-393F9EA2A4FD", "5A0B62E8-D91D-49F5-94A5-7BE58DE508F0", "E2568105-9550-4F71-A638-B7FE42E66922", "0F4B03D2-CE78-4290-9DE4-ED86504AACCB", "9BE7240B-1B60-4FDA-9DF2-61A58E15991A", "9C7FBAEE-DC85-4E25-8DFF-AFBC75DCCF81", "EDED5D87-30E2-4CBF-90A6-204F3D74E696"}
        Private Const ScriptComponent As String = "C9ACD1BD-A949-49BF-9F71-4D67DA907765"

        Private Function Key(ByVal classID As String) As String
            Return If(classID, "").Trim().Trim("{"c, "}"c).ToUpperInvariant()
        End Function

        Friend Function KindOf(ByVal classID As String) As DTSObjectType
            Dim k As String = Key(classID)
            If Array.IndexOf(Sources, k) >= 0 Then Return DTSObjectType.OT_SOURCEADAPTER
            If Array.IndexOf(Destinations, k) >= 0 Then Return DTSObjectType.OT_DESTINATIONADAPTER
            ' Any class ID missing from both lists counts as a transformation, including sources
            ' and destinations that are not listed. It then gets both an input and an output. A
            ' real component instead declares its own kind.
            Return DTSObjectType.OT_TRANSFORM
        End Function

        Friend Function IsScriptComponent(ByVal classID As String) As Boolean
            Return Key(classID) = ScriptComponent
        End Function
    End Module

    ''' <summary>Type names the add-in reads with GetType (stock SQL Server and OLE DB destinations).</summary>
    Public Class SqlServerDestinationClass
    End Class

    Public Class OleDbDestinationClass
    End Class
#End Region

End Namespace

Namespace Microsoft.SqlServer.Dts.Pipeline

    ''' <summary>Base of a managed data flow component; it knows the metadata it works on.</summary>
    Public Class PipelineComponent
        Friend m_ComponentMetaData As Object

        Public ReadOnly Property ComponentMetaData() As Wrapper.IDTSComponentMetaData100
            Get
                Return TryCast(m_ComponentMetaData, Wrapper.IDTSComponentMetaData100)
            End Get
        End Property
    End Class

    ''' <summary>The script component's managed host.</summary>
    Public Class ScriptComponentHost
        Inherits PipelineComponent
    End Class

    ' Stock component classes the add-in names only through GetType.
    Public Class FlatFileSourceClass
    End Class

    Public Class ExcelSourceClass
    End Class

    Public Class RawSourceClass
    End Class

    Public Class XMLSourceClass
    End Class

    Public Class DimensionProcessingDestinationClass
    End Class

    Public Class DataMiningModelTrainingDestinationClass
    End Class

    Public Class PartitionProcessingDestinationClass
    End Class

End Namespace
