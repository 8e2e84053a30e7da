' Hosts a script engine for one project: the constructor creates the engine, names it, enables
' client debugging and sets one option, and ReloadSource resets it and loads new source.
' GetVsaEngine exposes the engine until Dispose closes it.
Namespace App.Text
Friend Class VsaScriptHost
    Inherits Microsoft.SqlServer.VSAHosting.Runtime
    Implements IDisposable

    Private hostEvents As Microsoft.SqlServer.Dts.Runtime.IDTSComponentEvents
    Private hostInteractiveMode As Boolean
    Private hostProject As String
    ''' <summary>
    ''' Every constructed host adds a weak reference here, so the shared list does not keep hosts
    ''' alive.
    ''' </summary>
    Private Shared hostInstances As New ArrayList()

    Public Sub New(ByVal project As String, ByVal moniker As String, ByVal language As String, ByVal interactiveMode As Boolean, ByVal events As Microsoft.SqlServer.Dts.Runtime.IDTSComponentEvents)
        MyBase.New(project, moniker, language)
        hostInstances.Add(New WeakReference(Me))
        hostProject = project
        hostInteractiveMode = interactiveMode
        hostEvents = events
        ' m_VsaEngine exists only after CreateVsaEngine, so naming and option calls must follow
        ' it.
        MyBase.CreateVsaEngine()
        m_VsaEngine.Name = m_Name
        MyBase.ClientDebug = True
        m_VsaEngine.SetOption(StringTable.DecodeTextAt42806Len34(), StringTable.DecodeTextAt42264Len24())
    End Sub

    ''' <summary>
    ''' Clearing the field makes a second Dispose a no-op.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        If m_VsaEngine IsNot Nothing Then
            m_VsaEngine.Close()
            m_VsaEngine = Nothing
        End If
    End Sub

    Public Sub ReloadSource(ByVal source As String)
        m_VsaEngine.InitNew()
        m_VsaEngine.Name = m_Name
        ' The root namespace is re-applied only when one was set.
        If m_RootNamespace IsNot Nothing Then m_VsaEngine.RootNamespace = m_RootNamespace
        Me.Load(source)
    End Sub

    Protected Overrides Function OnCompilerError(ByVal vsaError As Microsoft.Vsa.IVsaError) As Boolean
        Return True
    End Function

    Public Function GetVsaEngine() As Microsoft.Vsa.IVsaEngine
        Return m_VsaEngine
    End Function
End Class
End Namespace
