' Stand-in for the SSIS runtime collections (Microsoft.SqlServer.Dts.Runtime): executables,
' variables, connections, event handlers, precedence constraints, configurations and log
' providers. Items are found by index, name or ID as the callers pass them.

Namespace Microsoft.SqlServer.Dts.Runtime

    ''' <summary>The creation names (monikers) the stand-in knows and the objects they make.</summary>
    Public NotInheritable Class Monikers
        Public Const Package As String = "SSIS.Package.2"
        Public Const Sequence As String = "STOCK:SEQUENCE"
        Public Const ForLoop As String = "STOCK:FORLOOP"
        Public Const ForEachLoop As String = "STOCK:FOREACHLOOP"
        Public Const SQLTask As String = "STOCK:SQLTask"
        Public Const ScriptTask As String = "STOCK:ScriptTask"
        Public Const FileSystemTask As String = "STOCK:FileSystemTask"
        Public Const ExecuteProcessTask As String = "STOCK:ExecuteProcessTask"
        Public Const Pipeline As String = "SSIS.Pipeline.2"

        Private Sub New()
        End Sub

        ''' <summary>
        ''' Makes the executable for a moniker: a STOCK: name, SSIS.Pipeline.n / STOCK:PipelineTask,
        ''' or a task's type name (assembly-qualified or not). Any other non-empty moniker gives a
        ''' task host around a plain Task, so packages with other tasks still load and save.
        ''' </summary>
        Friend Shared Function Create(ByVal moniker As String) As Executable
            If String.IsNullOrEmpty(moniker) OrElse moniker.Trim().Length = 0 Then
                Throw New DtsRuntimeException("The executable moniker is empty.")
            End If
            Dim m As String = moniker.Trim()
            Dim key As String = m.Split(","c)(0).Trim().ToUpperInvariant()
            Select Case key
                Case Sequence.ToUpperInvariant(), "SEQUENCE", GetType(Sequence).FullName.ToUpperInvariant()
                    Return New Sequence()
                Case ForLoop.ToUpperInvariant(), "FORLOOP", GetType(ForLoop).FullName.ToUpperInvariant()
                    Return New ForLoop()
                Case ForEachLoop.ToUpperInvariant(), "FOREACHLOOP", GetType(ForEachLoop).FullName.ToUpperInvariant()
                    Return New ForEachLoop()
                Case SQLTask.ToUpperInvariant(), "STOCK:EXECUTESQLTASK", GetType(Tasks.ExecuteSQLTask.ExecuteSQLTask).FullName.ToUpperInvariant()
                    Return New TaskHost(m, New Tasks.ExecuteSQLTask.ExecuteSQLTask())
                Case ScriptTask.ToUpperInvariant(), GetType(Tasks.ScriptTask.ScriptTask).FullName.ToUpperInvariant()
                    Return New TaskHost(m, New Tasks.ScriptTask.ScriptTask())
                Case FileSystemTask.ToUpperInvariant(), GetType(Tasks.FileSystemTask.FileSystemTask).FullName.ToUpperInvariant()
                    Return New TaskHost(m, New Tasks.FileSystemTask.FileSystemTask())
                Case ExecuteProcessTask.ToUpperInvariant(), GetType(Tasks.ExecuteProcessTask.ExecuteProcessTask).FullName.ToUpperInvariant()
                    Return New TaskHost(m, New Tasks.ExecuteProcessTask.ExecuteProcessTask())
            End Select
            If key.StartsWith("SSIS.PIPELINE") OrElse key = "STOCK:PIPELINETASK" OrElse key = "DTS.PIPELINE" Then
                Return New TaskHost(m, New Pipeline.Wrapper.MainPipeClass())
            End If
            Return New TaskHost(m, New Task())
        End Function
    End Class

    ''' <summary>
    ''' Shared lookup for the runtime collections: an index (Integer), a name or an ID.
    ''' </summary>
    Public MustInherit Class DtsCollectionBase(Of T As Class)
        Implements IEnumerable

        Friend ReadOnly m_Items As New List(Of T)

        Friend MustOverride Function ItemName(ByVal item As T) As String
        Friend MustOverride Function ItemID(ByVal item As T) As String

        ''' <summary>A further name an item is found by (a variable's Namespace::Name).</summary>
        Friend Overridable Function ItemOtherName(ByVal item As T) As String
            Return Nothing
        End Function

        ''' <summary>The items the collection shows; containers' variables add those of the parents.</summary>
        Friend Overridable Function AllItems() As List(Of T)
            Return m_Items
        End Function

        Public ReadOnly Property Count() As Integer
            Get
                Return AllItems().Count
            End Get
        End Property

        Friend Function Find(ByVal index As Object) As T
            Dim all As List(Of T) = AllItems()
            If index Is Nothing Then Return Nothing
            If TypeOf index Is Integer OrElse TypeOf index Is Short OrElse TypeOf index Is Long OrElse TypeOf index Is Byte Then
                Dim i As Integer = CInt(index)
                If i < 0 OrElse i >= all.Count Then Return Nothing
                Return all(i)
            End If
            Dim key As String = index.ToString()
            For Each it As T In all
                If String.Equals(ItemID(it), key, StringComparison.OrdinalIgnoreCase) Then Return it
            Next
            For Each it As T In all
                If String.Equals(ItemName(it), key, StringComparison.OrdinalIgnoreCase) Then Return it
            Next
            For Each it As T In all
                If String.Equals(ItemOtherName(it), key, StringComparison.OrdinalIgnoreCase) Then Return it
            Next
            Return Nothing
        End Function

        Friend Function GetItem(ByVal index As Object) As T
            Dim it As T = Find(index)
            If it Is Nothing Then
                Throw New DtsRuntimeException("The element cannot be found in a collection. Index: " & If(index Is Nothing, "", index.ToString()) & ".")
            End If
            Return it
        End Function

        Public Function Contains(ByVal index As Object) As Boolean
            Return Find(index) IsNot Nothing
        End Function

        ''' <summary>Removes an item of this collection by index, name, ID or the item itself.</summary>
        Public Overridable Sub Remove(ByVal index As Object)
            Dim it As T = TryCast(index, T)
            If it Is Nothing Then it = GetItem(index)
            If Not m_Items.Remove(it) Then
                Throw New DtsRuntimeException("The element cannot be removed: it does not belong to this collection.")
            End If
        End Sub

        Friend Function GetEnumeratorCore() As IEnumerator Implements IEnumerable.GetEnumerator
            Return New DtsEnumerator(AllItems())
        End Function
    End Class

    ''' <summary>Enumerator over a runtime collection (MoveNext, Current, Reset).</summary>
    Public Class DtsEnumerator
        Implements IEnumerator

        Private ReadOnly m_Items As Object()
        Private m_Pos As Integer = -1

        Friend Sub New(ByVal items As IEnumerable)
            Dim l As New List(Of Object)
            For Each o As Object In items
                l.Add(o)
            Next
            m_Items = l.ToArray()
        End Sub

        Public Function MoveNext() As Boolean Implements IEnumerator.MoveNext
            m_Pos += 1
            Return m_Pos < m_Items.Length
        End Function

        Public Sub Reset() Implements IEnumerator.Reset
            m_Pos = -1
        End Sub

        Protected ReadOnly Property CurrentItem() As Object Implements IEnumerator.Current
            Get
                Return m_Items(m_Pos)
            End Get
        End Property
    End Class

    Public Class ExecutableEnumerator
        Inherits DtsEnumerator
        Friend Sub New(ByVal items As IEnumerable)
            MyBase.New(items)
        End Sub
        Public ReadOnly Property Current() As Executable
            Get
                Return DirectCast(CurrentItem, Executable)
            End Get
        End Property
    End Class

    Public Class VariableEnumerator
        Inherits DtsEnumerator
        Friend Sub New(ByVal items As IEnumerable)
            MyBase.New(items)
        End Sub
        Public ReadOnly Property Current() As Variable
            Get
                Return DirectCast(CurrentItem, Variable)
            End Get
        End Property
    End Class

    Public Class ConnectionEnumerator
        Inherits DtsEnumerator
        Friend Sub New(ByVal items As IEnumerable)
            MyBase.New(items)
        End Sub
        Public ReadOnly Property Current() As ConnectionManager
            Get
                Return DirectCast(CurrentItem, ConnectionManager)
            End Get
        End Property
    End Class

    Public Class ConfigurationEnumerator
        Inherits DtsEnumerator
        Friend Sub New(ByVal items As IEnumerable)
            MyBase.New(items)
        End Sub
        Public ReadOnly Property Current() As Configuration
            Get
                Return DirectCast(CurrentItem, Configuration)
            End Get
        End Property
    End Class

    Public Class DtsEventHandlerEnumerator
        Inherits DtsEnumerator
        Friend Sub New(ByVal items As IEnumerable)
            MyBase.New(items)
        End Sub
        Public ReadOnly Property Current() As DtsEventHandler
            Get
                Return DirectCast(CurrentItem, DtsEventHandler)
            End Get
        End Property
    End Class

    Public Class PrecedenceConstraintEnumerator
        Inherits DtsEnumerator
        Friend Sub New(ByVal items As IEnumerable)
            MyBase.New(items)
        End Sub
        Public ReadOnly Property Current() As PrecedenceConstraint
            Get
                Return DirectCast(CurrentItem, PrecedenceConstraint)
            End Get
        End Property
    End Class

    Public Class LogProviderEnumerator
        Inherits DtsEnumerator
        Friend Sub New(ByVal items As IEnumerable)
            MyBase.New(items)
        End Sub
        Public ReadOnly Property Current() As LogProvider
            Get
                Return DirectCast(CurrentItem, LogProvider)
            End Get
        End Property
    End Class

#Region "Executables"
    ''' <summary>The executables of a package, container or event handler.</summary>
    Public Class Executables
        Inherits DtsCollectionBase(Of Executable)

        Private ReadOnly m_Owner As DtsContainer

        Friend Sub New(ByVal owner As DtsContainer)
            m_Owner = owner
        End Sub

        Friend Overrides Function ItemName(ByVal item As Executable) As String
            Return item.Name
        End Function

        Friend Overrides Function ItemID(ByVal item As Executable) As String
            Return item.ID
        End Function

        ''' <summary>Creates the executable the moniker names, adds it and gives it a unique name.</summary>
        Public Function Add(ByVal moniker As String) As Executable
            Dim e As Executable = Monikers.Create(moniker)
            Dim c As DtsContainer = DirectCast(e, DtsContainer)
            Dim baseName As String = DefaultName(e)
            Dim nm As String = baseName
            Dim n As Integer = 1
            While Contains(nm)
                nm = baseName & " " & CStr(n)
                n += 1
            End While
            c.Name = nm
            Attach(e)
            Return e
        End Function

        Friend Sub Attach(ByVal e As Executable)
            DirectCast(e, DtsContainer).m_Parent = m_Owner
            m_Items.Add(e)
        End Sub

        Private Shared Function DefaultName(ByVal e As Executable) As String
            Dim h As TaskHost = TryCast(e, TaskHost)
            If h Is Nothing Then Return e.GetType().Name
            If h.InnerObject Is Nothing OrElse h.InnerObject.GetType() Is GetType(Task) Then Return "Task"
            If TypeOf h.InnerObject Is Pipeline.Wrapper.MainPipe Then Return "Data Flow Task"
            Return h.InnerObject.GetType().Name
        End Function

        Default Public ReadOnly Property Item(ByVal index As Object) As Executable
            Get
                Return GetItem(index)
            End Get
        End Property

        ''' <summary>Removing an executable also drops the precedence constraints that join it.</summary>
        Public Overrides Sub Remove(ByVal index As Object)
            Dim e As Executable = TryCast(index, Executable)
            If e Is Nothing Then e = GetItem(index)
            MyBase.Remove(e)
            DirectCast(e, DtsContainer).m_Parent = Nothing
            Dim seq As IDTSSequence = TryCast(m_Owner, IDTSSequence)
            If seq IsNot Nothing Then seq.PrecedenceConstraints.RemoveFor(e)
        End Sub

        Public Function GetEnumerator() As ExecutableEnumerator
            Return New ExecutableEnumerator(m_Items)
        End Function
    End Class
#End Region

#Region "Variables"
    ''' <summary>
    ''' The variables in scope of a container: its own, then those of its parents (the package's
    ''' include the System variables). Add and Remove work on the container's own variables.
    ''' </summary>
    Public Class Variables
        Inherits DtsCollectionBase(Of Variable)

        Private ReadOnly m_Owner As DtsContainer
        Private m_Locked As Boolean

        Friend Sub New(ByVal owner As DtsContainer)
            m_Owner = owner
        End Sub

        ''' <summary>A stand-alone list, as handed out by the VariableDispenser.</summary>
        Friend Sub New()
        End Sub

        Friend Overrides Function ItemName(ByVal item As Variable) As String
            Return item.Name
        End Function

        Friend Overrides Function ItemID(ByVal item As Variable) As String
            Return item.ID
        End Function

        Friend Overrides Function ItemOtherName(ByVal item As Variable) As String
            Return item.QualifiedName
        End Function

        Friend Overrides Function AllItems() As List(Of Variable)
            If m_Owner Is Nothing OrElse m_Owner.m_Parent Is Nothing Then Return m_Items
            Dim l As New List(Of Variable)(m_Items)
            For Each v As Variable In m_Owner.m_Parent.Variables.AllItems()
                If Not ContainsQualified(l, v.QualifiedName) Then l.Add(v)
            Next
            Return l
        End Function

        Private Shared Function ContainsQualified(ByVal l As List(Of Variable), ByVal qn As String) As Boolean
            For Each v As Variable In l
                If String.Equals(v.QualifiedName, qn, StringComparison.OrdinalIgnoreCase) Then Return True
            Next
            Return False
        End Function

        ''' <summary>Adds a variable to this container; a name already used in the namespace throws.</summary>
        Public Function Add(ByVal name As String, ByVal [readOnly] As Boolean, ByVal [nameSpace] As String, ByVal val As Object) As Variable
            If String.IsNullOrEmpty(name) Then Throw New DtsRuntimeException("The variable name is empty.")
            If String.IsNullOrEmpty([nameSpace]) Then [nameSpace] = "User"
            Dim v As New Variable(name, [nameSpace], val)
            v.ReadOnly = [readOnly]
            If ContainsQualified(m_Items, v.QualifiedName) Then
                Throw New DtsRuntimeException("The name """ & v.QualifiedName & """ is already in use in this collection.")
            End If
            v.m_Owner = m_Owner
            m_Items.Add(v)
            Return v
        End Function

        Friend Sub AddSystemVariables()
            For Each n As String In New String() {"PackageName", "PackageID", "MachineName", "UserName", "StartTime", "ContainerStartTime", "ExecutionInstanceGUID", "TaskName", "TaskID", "SourceName", "SourceID", "SourceDescription", "ErrorCode", "ErrorDescription", "VersionID", "CreatorName", "CreatorComputerName", "CreationDate", "ParentContainerGUID", "Propagate", "CancelEvent", "InteractiveMode", "LocaleID", "OfflineMode"}
                Dim v As New Variable(n, "System", "")
                v.SystemVariable = True
                v.ReadOnly = Not (n = "Propagate" OrElse n = "CancelEvent")
                v.m_Owner = m_Owner
                m_Items.Add(v)
            Next
        End Sub

        ''' <summary>A variable by index, by name, or by Namespace::Name.</summary>
        Default Public ReadOnly Property Item(ByVal index As Object) As Variable
            Get
                Return GetItem(index)
            End Get
        End Property

        Public Overrides Sub Remove(ByVal index As Object)
            Dim v As Variable = TryCast(index, Variable)
            If v Is Nothing Then v = GetItem(index)
            If v.SystemVariable Then Throw New DtsRuntimeException("System variables cannot be removed.")
            MyBase.Remove(v)
        End Sub

        Friend Sub LockList()
            m_Locked = True
        End Sub

        ''' <summary>Releases the variables taken through the VariableDispenser.</summary>
        Public Sub Unlock()
            m_Locked = False
        End Sub

        Public Function GetEnumerator() As VariableEnumerator
            Return New VariableEnumerator(AllItems())
        End Function
    End Class

    ''' <summary>A package or container variable.</summary>
    Public Class Variable
        Implements IDTSPropertiesProvider

        Private m_Name As String
        Private m_Namespace As String
        Private m_Value As Object
        Private m_DataType As TypeCode
        Private m_Properties As DtsProperties
        Friend m_Owner As DtsContainer

        Friend Sub New(ByVal name As String, ByVal ns As String, ByVal val As Object)
            m_Name = name
            m_Namespace = ns
            m_Value = val
            m_DataType = TypeCodeOf(val)
            ID = "{" & Guid.NewGuid().ToString().ToUpperInvariant() & "}"
        End Sub

        Friend Shared Function TypeCodeOf(ByVal val As Object) As TypeCode
            If val Is Nothing Then Return TypeCode.Empty
            Dim tc As TypeCode = Type.GetTypeCode(val.GetType())
            If val.GetType().IsEnum Then Return TypeCode.Int32
            Return tc
        End Function

        Public Property Name() As String
            Get
                Return m_Name
            End Get
            Set(ByVal value As String)
                m_Name = value
            End Set
        End Property

        Public Property [Namespace]() As String
            Get
                Return m_Namespace
            End Get
            Set(ByVal value As String)
                m_Namespace = value
            End Set
        End Property

        Public ReadOnly Property QualifiedName() As String
            Get
                Return m_Namespace & "::" & m_Name
            End Get
        End Property

        Public Property ID() As String
        Public Property Description() As String = ""
        Public Property [ReadOnly]() As Boolean
        Public Property EvaluateAsExpression() As Boolean
        Public Property Expression() As String = ""
        Public Property SystemVariable() As Boolean

        ''' <summary>
        ''' The value keeps the variable's type: a new value is converted to it where it can be,
        ''' and a variable made without a value takes the type of the first value it gets.
        ''' </summary>
        Public Property Value() As Object
            Get
                Return m_Value
            End Get
            Set(ByVal val As Object)
                If val Is Nothing OrElse m_DataType = TypeCode.Empty OrElse m_DataType = TypeCode.Object Then
                    m_Value = val
                    If m_DataType = TypeCode.Empty Then m_DataType = TypeCodeOf(val)
                ElseIf TypeCodeOf(val) = m_DataType Then
                    m_Value = val
                Else
                    m_Value = Convert.ChangeType(val, m_DataType, Globalization.CultureInfo.InvariantCulture)
                End If
            End Set
        End Property

        Public ReadOnly Property DataType() As TypeCode
            Get
                Return m_DataType
            End Get
        End Property

        Friend Sub SetDataType(ByVal tc As TypeCode)
            m_DataType = tc
        End Sub

        Public ReadOnly Property Parent() As DtsContainer
            Get
                Return m_Owner
            End Get
        End Property

        Public ReadOnly Property Properties() As DtsProperties Implements IDTSPropertiesProvider.Properties
            Get
                If m_Properties Is Nothing Then m_Properties = New DtsProperties(Me)
                Return m_Properties
            End Get
        End Property

        Public Overrides Function ToString() As String
            Return QualifiedName
        End Function
    End Class

    ''' <summary>Hands out variables in scope of a container as a locked list.</summary>
    Public Class VariableDispenser
        Private ReadOnly m_Container As DtsContainer

        Friend Sub New(ByVal container As DtsContainer)
            m_Container = container
        End Sub

        Public Sub LockOneForRead(ByVal variable As String, ByRef variables As Variables)
            variables = LockOne(variable)
        End Sub

        Public Sub LockOneForWrite(ByVal variable As String, ByRef variables As Variables)
            variables = LockOne(variable)
        End Sub

        ''' <summary>
        ''' Read and write locks are the same here: both return a new list holding the variable
        ''' itself, and the lock is only a flag on that list that nothing in this stub checks. A
        ''' value can therefore be set through a list taken with LockOneForRead, unlike SSIS, where
        ''' a variable locked only for read cannot be written.
        ''' </summary>
        Private Function LockOne(ByVal variable As String) As Variables
            Dim v As Variable = m_Container.Variables.GetItem(variable)
            Dim l As New Variables()
            l.m_Items.Add(v)
            l.LockList()
            Return l
        End Function

    End Class
#End Region

#Region "Connections"
    Public Class Connections
        Inherits DtsCollectionBase(Of ConnectionManager)

        Friend Sub New()
        End Sub

        Friend Overrides Function ItemName(ByVal item As ConnectionManager) As String
            Return item.Name
        End Function

        Friend Overrides Function ItemID(ByVal item As ConnectionManager) As String
            Return item.ID
        End Function

        ''' <summary>Adds a connection manager of the given type (OLEDB, FILE, FLATFILE, SMTP, ...).</summary>
        Public Function Add(ByVal connectionType As String) As ConnectionManager
            Dim c As New ConnectionManager(connectionType)
            Dim nm As String = If(String.IsNullOrEmpty(connectionType), "Connection", connectionType) & " Connection Manager"
            Dim baseName As String = nm
            Dim n As Integer = 1
            While Contains(nm)
                nm = baseName & " " & CStr(n)
                n += 1
            End While
            c.Name = nm
            m_Items.Add(c)
            Return c
        End Function

        Friend Sub Attach(ByVal c As ConnectionManager)
            m_Items.Add(c)
        End Sub

        Default Public ReadOnly Property Item(ByVal index As Object) As ConnectionManager
            Get
                Return GetItem(index)
            End Get
        End Property

        Public Function GetEnumerator() As ConnectionEnumerator
            Return New ConnectionEnumerator(m_Items)
        End Function
    End Class

    ''' <summary>A connection manager: its type (CreationName), connection string and properties.</summary>
    Public Class ConnectionManager
        Implements IDTSPropertiesProvider

        Private ReadOnly m_CreationName As String
        Private m_Properties As DtsProperties
        Friend m_Expressions As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

        Friend Sub New(ByVal creationName As String)
            m_CreationName = If(creationName, "")
            ID = "{" & Guid.NewGuid().ToString().ToUpperInvariant() & "}"
        End Sub

        Public ReadOnly Property CreationName() As String
            Get
                Return m_CreationName
            End Get
        End Property

        Public Property Name() As String = ""
        Public Property Description() As String = ""
        Public Property ID() As String
        Public Property ConnectionString() As String = ""
        Public Property DelayValidation() As Boolean

        ''' <summary>The server named in the connection string (Data Source, Server or SmtpServer).</summary>
        <ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden)>
        Public Property ServerName() As String
            Get
                Return ConnectionStringValue("Data Source", "Server", "Address", "SmtpServer")
            End Get
            Set(ByVal value As String)
                SetConnectionStringValue(value, "Data Source", "Server", "Address", "SmtpServer")
            End Set
        End Property

        <ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden)>
        Public Property InitialCatalog() As String
            Get
                Return ConnectionStringValue("Initial Catalog", "Database")
            End Get
            Set(ByVal value As String)
                SetConnectionStringValue(value, "Initial Catalog", "Database")
            End Set
        End Property

        <ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden)>
        Public Property UserName() As String
            Get
                Return ConnectionStringValue("User ID", "UID", "User")
            End Get
            Set(ByVal value As String)
                SetConnectionStringValue(value, "User ID", "UID", "User")
            End Set
        End Property

        ''' <summary>For file and flat file connections the connection string is the file's path.</summary>
        <ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden)>
        Public Property FileName() As String
            Get
                Return ConnectionString
            End Get
            Set(ByVal value As String)
                ConnectionString = value
            End Set
        End Property

        <ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden)>
        Public Property FilePath() As String
            Get
                Return ConnectionString
            End Get
            Set(ByVal value As String)
                ConnectionString = value
            End Set
        End Property

        Private Function ConnectionStringValue(ByVal ParamArray keys As String()) As String
            Dim b As New Data.Common.DbConnectionStringBuilder()
            Try
                b.ConnectionString = ConnectionString
            Catch ex As ArgumentException
                Return ""
            End Try
            For Each k As String In keys
                If b.ContainsKey(k) Then Return CStr(b(k))
            Next
            Return ""
        End Function

        Private Sub SetConnectionStringValue(ByVal value As String, ByVal ParamArray keys As String())
            Dim b As New Data.Common.DbConnectionStringBuilder()
            b.ConnectionString = ConnectionString
            Dim key As String = keys(0)
            For Each k As String In keys
                If b.ContainsKey(k) Then
                    key = k
                    Exit For
                End If
            Next
            b(key) = value
            ConnectionString = b.ConnectionString
        End Sub

        Public Sub SetExpression(ByVal propertyName As String, ByVal expression As String)
            If String.IsNullOrEmpty(expression) Then
                m_Expressions.Remove(propertyName)
            Else
                m_Expressions(propertyName) = expression
            End If
        End Sub

        Public ReadOnly Property Properties() As DtsProperties Implements IDTSPropertiesProvider.Properties
            Get
                If m_Properties Is Nothing Then m_Properties = New DtsProperties(Me)
                Return m_Properties
            End Get
        End Property

        Public Overrides Function ToString() As String
            Return Name
        End Function
    End Class
#End Region

#Region "Event handlers"
    Public Class DtsEventHandlers
        Inherits DtsCollectionBase(Of DtsEventHandler)

        Private ReadOnly m_Owner As DtsContainer

        Friend Sub New(ByVal owner As DtsContainer)
            m_Owner = owner
        End Sub

        Friend Overrides Function ItemName(ByVal item As DtsEventHandler) As String
            Return item.Name
        End Function

        Friend Overrides Function ItemID(ByVal item As DtsEventHandler) As String
            Return item.ID
        End Function

        ''' <summary>Adds the handler for an event (OnError, OnPreExecute, ...); one per event.</summary>
        Public Function Add(ByVal eventName As String) As DtsEventHandler
            If Contains(eventName) Then
                Throw New DtsRuntimeException("An event handler for """ & eventName & """ already exists.")
            End If
            Dim h As New DtsEventHandler(eventName)
            h.m_Parent = m_Owner
            m_Items.Add(h)
            Return h
        End Function

        Default Public ReadOnly Property Item(ByVal index As Object) As DtsEventHandler
            Get
                Return GetItem(index)
            End Get
        End Property

        Public Function GetEnumerator() As DtsEventHandlerEnumerator
            Return New DtsEventHandlerEnumerator(m_Items)
        End Function
    End Class
#End Region

#Region "Precedence constraints"
    Public Class PrecedenceConstraints
        Inherits DtsCollectionBase(Of PrecedenceConstraint)

        Private ReadOnly m_Owner As DtsContainer

        Friend Sub New(ByVal owner As DtsContainer)
            m_Owner = owner
        End Sub

        Friend Overrides Function ItemName(ByVal item As PrecedenceConstraint) As String
            Return item.Name
        End Function

        Friend Overrides Function ItemID(ByVal item As PrecedenceConstraint) As String
            Return item.ID
        End Function

        ''' <summary>Makes toExecutable run after fromExecutable (on success unless Value says else).</summary>
        Public Function Add(ByVal fromExecutable As Executable, ByVal toExecutable As Executable) As PrecedenceConstraint
            If fromExecutable Is Nothing OrElse toExecutable Is Nothing Then Throw New DtsRuntimeException("A precedence constraint needs two executables.")
            Dim p As New PrecedenceConstraint(fromExecutable, toExecutable)
            p.Name = "Constraint"
            Dim n As Integer = 1
            While Contains(p.Name)
                p.Name = "Constraint " & CStr(n)
                n += 1
            End While
            p.m_Parent = m_Owner
            m_Items.Add(p)
            Return p
        End Function

        Friend Sub RemoveFor(ByVal e As Executable)
            m_Items.RemoveAll(Function(p) p.PrecedenceExecutable Is e OrElse p.ConstrainedExecutable Is e)
        End Sub

        Default Public ReadOnly Property Item(ByVal index As Object) As PrecedenceConstraint
            Get
                Return GetItem(index)
            End Get
        End Property

        Public Function GetEnumerator() As PrecedenceConstraintEnumerator
            Return New PrecedenceConstraintEnumerator(m_Items)
        End Function
    End Class

    Public Class PrecedenceConstraint
        Implements DtsObject

        Private ReadOnly m_From As Executable
        Private ReadOnly m_To As Executable
        Friend m_Parent As DtsContainer

        Friend Sub New(ByVal fromExecutable As Executable, ByVal toExecutable As Executable)
            m_From = fromExecutable
            m_To = toExecutable
            ID = "{" & Guid.NewGuid().ToString().ToUpperInvariant() & "}"
        End Sub

        Public ReadOnly Property PrecedenceExecutable() As Executable
            Get
                Return m_From
            End Get
        End Property

        Public ReadOnly Property ConstrainedExecutable() As Executable
            Get
                Return m_To
            End Get
        End Property

        Public ReadOnly Property Parent() As DtsContainer
            Get
                Return m_Parent
            End Get
        End Property

        Public Property Name() As String = ""
        Public Property Description() As String = ""
        Public Property ID() As String
        Public Property Value() As DTSExecResult = DTSExecResult.Success
        Public Property EvalOp() As DTSPrecedenceEvalOp = DTSPrecedenceEvalOp.Constraint
        Public Property Expression() As String = ""
    End Class
#End Region

#Region "Configurations"
    Public Class Configurations
        Inherits DtsCollectionBase(Of Configuration)

        Friend Sub New()
        End Sub

        Friend Overrides Function ItemName(ByVal item As Configuration) As String
            Return item.Name
        End Function

        Friend Overrides Function ItemID(ByVal item As Configuration) As String
            Return item.ID
        End Function

        Public Function Add() As Configuration
            Dim c As New Configuration()
            c.Name = "Configuration " & CStr(m_Items.Count + 1)
            m_Items.Add(c)
            Return c
        End Function

        Default Public ReadOnly Property Item(ByVal index As Object) As Configuration
            Get
                Return GetItem(index)
            End Get
        End Property

        Public Function GetEnumerator() As ConfigurationEnumerator
            Return New ConfigurationEnumerator(m_Items)
        End Function
    End Class

    ''' <summary>A package configuration: where values come from (file, variable, table, ...).</summary>
    Public Class Configuration
        Implements DtsObject

        Friend Sub New()
            ID = "{" & Guid.NewGuid().ToString().ToUpperInvariant() & "}"
        End Sub

        Public Property Name() As String = ""
        Public Property Description() As String = ""
        Public Property ID() As String
        Public Property ConfigurationType() As DTSConfigurationType = DTSConfigurationType.ConfigFile
        Public Property ConfigurationString() As String = ""
        Public Property PackagePath() As String = ""
    End Class
#End Region

#Region "Log providers"
    Public Class LogProviders
        Inherits DtsCollectionBase(Of LogProvider)

        Friend Sub New()
        End Sub

        Friend Overrides Function ItemName(ByVal item As LogProvider) As String
            Return item.Name
        End Function

        Friend Overrides Function ItemID(ByVal item As LogProvider) As String
            Return item.ID
        End Function

        ''' <summary>Adds a log provider of the given type, e.g. DTS.LogProviderTextFile.1.</summary>
        Public Function Add(ByVal logProviderType As String) As LogProvider
            Dim p As New LogProvider(logProviderType)
            p.Name = logProviderType
            m_Items.Add(p)
            Return p
        End Function

        Friend Sub Attach(ByVal p As LogProvider)
            m_Items.Add(p)
        End Sub

        Default Public ReadOnly Property Item(ByVal index As Object) As LogProvider
            Get
                Return GetItem(index)
            End Get
        End Property

        Public Function GetEnumerator() As LogProviderEnumerator
            Return New LogProviderEnumerator(m_Items)
        End Function
    End Class

    Public Class LogProvider
        Implements DtsObject

        Private ReadOnly m_CreationName As String

        Friend Sub New(ByVal creationName As String)
            m_CreationName = If(creationName, "")
            ID = "{" & Guid.NewGuid().ToString().ToUpperInvariant() & "}"
        End Sub

        Public ReadOnly Property CreationName() As String
            Get
                Return m_CreationName
            End Get
        End Property

        Public Property Name() As String = ""
        Public Property Description() As String = ""
        Public Property ID() As String
        Public Property ConfigurationString() As String = ""
        Public Property DelayValidation() As Boolean
    End Class

    ''' <summary>Which log providers a container uses and which events it logs.</summary>
    Public Class LoggingOptions
        Private ReadOnly m_Selected As New SelectedLogProviders()

        Public ReadOnly Property SelectedLogProviders() As SelectedLogProviders
            Get
                Return m_Selected
            End Get
        End Property

        Public Property EventFilterKind() As DTSEventFilterKind = DTSEventFilterKind.Exclusion
        Public Property EventFilter() As String() = New String() {}
    End Class

    Public Class SelectedLogProviders
        Inherits DtsCollectionBase(Of LogProvider)

        Friend Sub New()
        End Sub

        Friend Overrides Function ItemName(ByVal item As LogProvider) As String
            Return item.Name
        End Function

        Friend Overrides Function ItemID(ByVal item As LogProvider) As String
            Return item.ID
        End Function

        Public Sub Add(ByVal logProvider As LogProvider)
            If Not m_Items.Contains(logProvider) Then m_Items.Add(logProvider)
        End Sub

        Default Public ReadOnly Property Item(ByVal index As Object) As LogProvider
            Get
                Return GetItem(index)
            End Get
        End Property

        Public Function GetEnumerator() As LogProviderEnumerator
            Return New LogProviderEnumerator(m_Items)
        End Function
    End Class
#End Region

End Namespace
