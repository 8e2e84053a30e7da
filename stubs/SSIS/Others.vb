' Stand-ins for the smaller pieces of the SSIS libraries the add-in names: the runtime wrapper's
' data types and 2005 (90) interfaces (Microsoft.SqlServer.Dts.Runtime.Wrapper), the MSXML 6
' interop element (Microsoft.SqlServer.MSXML6), the 2005 script hosting (Microsoft.SqlServer.
' VSAHosting, Microsoft.Vsa). Written from the callers.

Namespace Microsoft.SqlServer.Dts.Runtime.Wrapper

    ''' <summary>Data flow column types (numbered as the OLE DB types they stand for).</summary>
    Public Enum DataType
        DT_EMPTY = 0
        DT_NULL = 1
        DT_I2 = 2
        DT_I4 = 3
        DT_R4 = 4
        DT_R8 = 5
        DT_CY = 6
        DT_DATE = 7
        DT_BOOL = 11
        DT_DECIMAL = 14
        DT_I1 = 16
        DT_UI1 = 17
        DT_UI2 = 18
        DT_UI4 = 19
        DT_I8 = 20
        DT_UI8 = 21
        DT_FILETIME = 64
        DT_GUID = 72
        DT_BYTES = 128
        DT_STR = 129
        DT_WSTR = 130
        DT_NUMERIC = 131
        DT_DBDATE = 133
        DT_DBTIME = 134
        DT_DBTIMESTAMP = 135
        DT_IMAGE = 301
        DT_TEXT = 302
        DT_NTEXT = 303
    End Enum

    ''' <summary>2005 information events sink (only named by the script component compiler).</summary>
    Public Interface IDTSInfoEvents90
    End Interface

    ''' <summary>2005 variable dispenser (only named by the script component compiler).</summary>
    Public Interface IDTSVariableDispenser90
    End Interface

End Namespace

Namespace Microsoft.SqlServer.MSXML6

    ''' <summary>An element of an MSXML document, over System.Xml.</summary>
    Public Interface IXMLDOMElement
        Function selectSingleNode(ByVal queryString As String) As IXMLDOMElement
        ReadOnly Property childNodes() As IXMLDOMNodeList
        Function getAttribute(ByVal name As String) As Object
        ReadOnly Property text() As String
    End Interface

    Public Interface IXMLDOMNodeList
        ReadOnly Property length() As Integer
        Function item(ByVal index As Integer) As IXMLDOMElement
    End Interface

End Namespace

Namespace Microsoft.Vsa

    Public Interface IVsaError
    End Interface

    ''' <summary>A script engine: it keeps its name, options and source; it has no compiler here.</summary>
    Public Interface IVsaEngine
        Property Name() As String
        Property RootNamespace() As String
        Property RootMoniker() As String
        Sub SetOption(ByVal name As String, ByVal value As Object)
        Sub InitNew()
        Sub Close()
        Function Compile() As Boolean
        Sub SaveCompiledState(ByRef pe As Byte(), ByRef debugInfo As Byte())
    End Interface

End Namespace

Namespace Microsoft.SqlServer.VSAHosting

    ''' <summary>The script engine of the 2005 hosting stand-in.</summary>
    Friend Class VsaEngine
        Implements Microsoft.Vsa.IVsaEngine

        Private ReadOnly m_Options As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
        Friend m_Source As String = ""

        Public Property Name() As String = "" Implements Microsoft.Vsa.IVsaEngine.Name
        Public Property RootNamespace() As String = "" Implements Microsoft.Vsa.IVsaEngine.RootNamespace
        Public Property RootMoniker() As String = "" Implements Microsoft.Vsa.IVsaEngine.RootMoniker

        Public Sub SetOption(ByVal name As String, ByVal value As Object) Implements Microsoft.Vsa.IVsaEngine.SetOption
            m_Options(If(name, "")) = value
        End Sub

        Public Sub InitNew() Implements Microsoft.Vsa.IVsaEngine.InitNew
            m_Source = ""
        End Sub

        Public Sub Close() Implements Microsoft.Vsa.IVsaEngine.Close
        End Sub

        ''' <summary>There is no 2005 script compiler here: nothing compiles.</summary>
        Public Function Compile() As Boolean Implements Microsoft.Vsa.IVsaEngine.Compile
            Return False
        End Function

        Public Sub SaveCompiledState(ByRef pe As Byte(), ByRef debugInfo As Byte()) Implements Microsoft.Vsa.IVsaEngine.SaveCompiledState
            pe = New Byte() {}
            debugInfo = New Byte() {}
        End Sub
    End Class

    ''' <summary>Base of a script host: it makes the engine and loads source into it.</summary>
    Public Class Runtime
        Protected m_VsaEngine As Microsoft.Vsa.IVsaEngine
        Protected m_Name As String
        Protected m_RootNamespace As String
        Protected m_Language As String

        Public Sub New(ByVal name As String, ByVal moniker As String, ByVal language As String)
            m_Name = name
            m_RootNamespace = name
            m_Language = language
            m_Moniker = moniker
        End Sub

        Private ReadOnly m_Moniker As String

        Public Property ClientDebug() As Boolean

        Protected Sub CreateVsaEngine()
            m_VsaEngine = New VsaEngine() With {.RootMoniker = m_Moniker}
        End Sub

        ''' <summary>Puts the source into the engine.</summary>
        Public Sub Load(ByVal source As String)
            Dim e As VsaEngine = TryCast(m_VsaEngine, VsaEngine)
            If e IsNot Nothing Then e.m_Source = If(source, "")
        End Sub

        ''' <summary>Same as Load: the source the engine compiles.</summary>
        Public Sub LoadSource(ByVal source As String)
            Load(source)
        End Sub

        ''' <summary>Names an object the script can reach as a global.</summary>
        Public Sub AddObject(ByVal name As String, ByVal value As Object)
            m_Objects(If(name, "")) = value
        End Sub

        ''' <summary>The object whose persisted state holds the script (a task or component host).</summary>
        Public Sub SetCodeProviderLocal(ByVal provider As Object)
            m_CodeProvider = provider
        End Sub

        Private ReadOnly m_Objects As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
        Private m_CodeProvider As Object

        Protected Overridable Function OnCompilerError(ByVal vsaError As Microsoft.Vsa.IVsaError) As Boolean
            Return False
        End Function
    End Class

    ''' <summary>Where a 2005 script component keeps its compiled state.</summary>
    Public Class VsaPersistSite
        Private ReadOnly m_Moniker As String
        Private ReadOnly m_Source As String
        Private m_Provider As Object
        Private m_State As Byte()
        Private m_DebugInfo As Byte()

        Public Sub New(ByVal moniker As String, ByVal source As String)
            m_Moniker = moniker
            m_Source = source
        End Sub

        Public Sub SetCodeProvider(ByVal provider As Object)
            m_Provider = provider
        End Sub

        Public Sub SaveCompiledState(ByVal pe As Byte(), ByVal debugInfo As Byte())
            m_State = pe
            m_DebugInfo = debugInfo
        End Sub
    End Class

End Namespace
