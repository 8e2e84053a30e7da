' Stand-in for the stock SSIS tasks a task host holds (Microsoft.SqlServer.Dts.Tasks.*): Execute
' SQL, Script, File System and Execute Process. They keep their settings for the package file and
' run nothing. The script task's engine keeps the script project (code files, references) in
' memory and, after SaveScriptToStorage, in the package; it does not compile the code.
Imports System.Xml
Imports Microsoft.SqlServer.Dts.Runtime

Namespace Microsoft.SqlServer.Dts.Tasks.ExecuteSQLTask

    Public Enum SqlStatementSourceType
        DirectInput = 1
        FileConnection = 2
        Variable = 3
    End Enum

    Public Enum ResultSetType
        ResultSetType_None = 1
        ResultSetType_SingleRow = 2
        ResultSetType_Rowset = 3
        ResultSetType_XML = 4
    End Enum

    Public Enum ParameterDirections
        Input = 1
        Output = 2
        ReturnValue = 4
    End Enum

    Public Interface IDTSParameterBinding
        Property ParameterName() As Object
        Property VariableName() As String
        Property ParameterDirection() As ParameterDirections
        Property DataType() As Integer
    End Interface

    Public Class ParameterBinding
        Implements IDTSParameterBinding

        Public Property ParameterName() As Object = "" Implements IDTSParameterBinding.ParameterName
        Public Property VariableName() As String = "" Implements IDTSParameterBinding.VariableName
        Public Property ParameterDirection() As ParameterDirections = ParameterDirections.Input Implements IDTSParameterBinding.ParameterDirection
        Public Property DataType() As Integer Implements IDTSParameterBinding.DataType
    End Class

    Public Class ParameterBindings
        Implements IEnumerable

        Friend ReadOnly m_Items As New List(Of ParameterBinding)

        ''' <summary>Adds an empty binding and hands it back.</summary>
        Public Function Add() As Object
            Dim b As New ParameterBinding()
            m_Items.Add(b)
            Return b
        End Function

        Public ReadOnly Property Count() As Integer
            Get
                Return m_Items.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Object) As Object
            Get
                Return m_Items(CInt(index))
            End Get
        End Property

        Public Sub Remove(ByVal index As Object)
            If TypeOf index Is ParameterBinding Then m_Items.Remove(DirectCast(index, ParameterBinding)) Else m_Items.RemoveAt(CInt(index))
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return m_Items.ToArray().GetEnumerator()
        End Function
    End Class

    ''' <summary>Execute SQL task: the connection's name, the statement and how results come back.</summary>
    Public Class ExecuteSQLTask
        Inherits Task
        Implements IXmlPersist

        Private ReadOnly m_Bindings As New ParameterBindings()

        Public Property Connection() As String = ""
        Public Property SqlStatementSource() As String = ""
        Public Property SqlStatementSourceType() As SqlStatementSourceType = SqlStatementSourceType.DirectInput
        Public Property ResultSetType() As ResultSetType = ResultSetType.ResultSetType_None
        Public Property IsStoredProcedure() As Boolean
        Public Property BypassPrepare() As Boolean = True

        Public ReadOnly Property ParameterBindings() As ParameterBindings
            Get
                Return m_Bindings
            End Get
        End Property

        Private Sub WriteXml(ByVal el As XmlElement) Implements IXmlPersist.WriteXml
            For Each b As ParameterBinding In m_Bindings.m_Items
                Dim x As XmlElement = el.OwnerDocument.CreateElement("ParameterBinding")
                PackageXml.WriteProperties(x, b)
                x.SetAttribute("ParameterName", Convert.ToString(b.ParameterName, Globalization.CultureInfo.InvariantCulture))
                el.AppendChild(x)
            Next
        End Sub

        Private Sub ReadXml(ByVal el As XmlElement) Implements IXmlPersist.ReadXml
            m_Bindings.m_Items.Clear()
            For Each x As XmlElement In el.SelectNodes("ParameterBinding")
                Dim b As ParameterBinding = DirectCast(m_Bindings.Add(), ParameterBinding)
                PackageXml.ReadProperties(x, b)
                b.ParameterName = x.GetAttribute("ParameterName")
            Next
        End Sub
    End Class

End Namespace

Namespace Microsoft.SqlServer.Dts.Tasks.ScriptTask

    Public Enum ScriptingEngineLanguages
        ManagedDTS = 0
    End Enum

    ''' <summary>
    ''' The script project of a script task. InitNewScript starts an empty project, AddCodeFile and
    ''' AddReference fill it, SaveScriptToStorage puts it into the task, CloseIDE ends the edit.
    ''' </summary>
    Public Class ScriptingEngine
        Private ReadOnly m_Task As ScriptTask
        Friend m_Language As String = ""
        Friend m_ProjectName As String = ""
        Friend m_Template As String = ""
        Friend ReadOnly m_CodeFiles As New List(Of KeyValuePair(Of String, String))
        Friend ReadOnly m_References As New List(Of String)
        Private m_Open As Boolean

        Friend Sub New(ByVal task As ScriptTask)
            m_Task = task
        End Sub

        Public Function InitNewScript(ByVal language As String, ByVal projectName As String, ByVal template As String) As Boolean
            m_Language = If(language, "")
            m_ProjectName = If(projectName, "")
            m_Template = If(template, "")
            m_CodeFiles.Clear()
            m_References.Clear()
            m_Open = True
            Return True
        End Function

        Public Sub ShowDesigner(ByVal visible As Boolean)
        End Sub

        ''' <summary>Adds a code file, or replaces the one of the same name.</summary>
        Public Sub AddCodeFile(ByVal fileName As String, ByVal code As String)
            m_CodeFiles.RemoveAll(Function(kv) String.Equals(kv.Key, fileName, StringComparison.OrdinalIgnoreCase))
            m_CodeFiles.Add(New KeyValuePair(Of String, String)(fileName, If(code, "")))
        End Sub

        Public Sub AddReference(ByVal assemblyName As String)
            If Not String.IsNullOrEmpty(assemblyName) AndAlso Not m_References.Contains(assemblyName) Then m_References.Add(assemblyName)
        End Sub

        ''' <summary>
        ''' The stand-in has no script compiler: a project counts as built when it was started with
        ''' InitNewScript and holds code.
        ''' </summary>
        Public Function Build() As Boolean
            If Not m_Open Then Return False
            For Each kv As KeyValuePair(Of String, String) In m_CodeFiles
                If kv.Value.Trim().Length > 0 Then Return True
            Next
            Return False
        End Function

        ''' <summary>Copies the project into the task, so the package file keeps it.</summary>
        Public Sub SaveScriptToStorage()
            m_Task.m_Stored = New ScriptingEngine(m_Task)
            m_Task.m_Stored.CopyFrom(Me)
        End Sub

        Public Sub CloseIDE(ByVal forceSave As Boolean)
            m_Open = False
        End Sub

        Friend Sub CopyFrom(ByVal other As ScriptingEngine)
            m_Language = other.m_Language
            m_ProjectName = other.m_ProjectName
            m_Template = other.m_Template
            m_CodeFiles.Clear()
            m_CodeFiles.AddRange(other.m_CodeFiles)
            m_References.Clear()
            m_References.AddRange(other.m_References)
        End Sub
    End Class

    ''' <summary>Script task: variable lists, language, entry point and its stored script project.</summary>
    Public Class ScriptTask
        Inherits Task
        Implements IXmlPersist

        Private m_Engine As ScriptingEngine
        Friend m_Stored As ScriptingEngine

        Public Property ReadOnlyVariables() As String = ""
        Public Property ReadWriteVariables() As String = ""
        Public Property ScriptLanguage() As String = ""
        Public Property EntryPoint() As String = "ScriptMain"
        Public Property ScriptProjectName() As String = "ST_" & Guid.NewGuid().ToString("N")
        Public Property ScriptingEngineLanguage() As ScriptingEngineLanguages = ScriptingEngineLanguages.ManagedDTS

        ''' <summary>The engine to edit the script; it starts from the project stored in the task.</summary>
        Public ReadOnly Property ScriptingEngine() As ScriptingEngine
            Get
                If m_Engine Is Nothing Then
                    m_Engine = New ScriptingEngine(Me)
                    If m_Stored IsNot Nothing Then m_Engine.CopyFrom(m_Stored)
                End If
                Return m_Engine
            End Get
        End Property

        ''' <summary>Ends an edit begun by the designer; nothing is held locked here.</summary>
        Public Sub Unlock()
        End Sub

        Private Sub WriteXml(ByVal el As XmlElement) Implements IXmlPersist.WriteXml
            If m_Stored Is Nothing Then Return
            Dim doc As XmlDocument = el.OwnerDocument
            Dim pe As XmlElement = doc.CreateElement("ScriptProject")
            pe.SetAttribute("Name", m_Stored.m_ProjectName)
            pe.SetAttribute("Language", m_Stored.m_Language)
            pe.SetAttribute("Template", m_Stored.m_Template)
            For Each kv As KeyValuePair(Of String, String) In m_Stored.m_CodeFiles
                Dim x As XmlElement = doc.CreateElement("CodeFile")
                x.SetAttribute("Name", kv.Key)
                x.InnerText = kv.Value
                pe.AppendChild(x)
            Next
            For Each r As String In m_Stored.m_References
                Dim x As XmlElement = doc.CreateElement("Reference")
                x.InnerText = r
                pe.AppendChild(x)
            Next
            el.AppendChild(pe)
        End Sub

        Private Sub ReadXml(ByVal el As XmlElement) Implements IXmlPersist.ReadXml
            m_Engine = Nothing
            m_Stored = Nothing
            Dim pe As XmlElement = TryCast(el.SelectSingleNode("ScriptProject"), XmlElement)
            If pe Is Nothing Then Return
            m_Stored = New ScriptingEngine(Me)
            m_Stored.m_ProjectName = pe.GetAttribute("Name")
            m_Stored.m_Language = pe.GetAttribute("Language")
            m_Stored.m_Template = pe.GetAttribute("Template")
            For Each x As XmlElement In pe.SelectNodes("CodeFile")
                m_Stored.m_CodeFiles.Add(New KeyValuePair(Of String, String)(x.GetAttribute("Name"), x.InnerText))
            Next
            For Each x As XmlElement In pe.SelectNodes("Reference")
                m_Stored.m_References.Add(x.InnerText)
            Next
        End Sub
    End Class

End Namespace

Namespace Microsoft.SqlServer.Dts.Tasks.FileSystemTask

    ''' <summary>File System task: the operation and its source and destination.</summary>
    Public Class FileSystemTask
        Inherits Task

    End Class

End Namespace

Namespace Microsoft.SqlServer.Dts.Tasks.ExecuteProcessTask

    ''' <summary>Execute Process task: the program, its arguments and working folder.</summary>
    Public Class ExecuteProcessTask
        Inherits Task

    End Class

End Namespace
