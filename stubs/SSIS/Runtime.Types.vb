' Stand-in for the SSIS runtime enums, event interfaces and exceptions
' (Microsoft.SqlServer.Dts.Runtime). Only the members the add-in names.

Namespace Microsoft.SqlServer.Dts.Runtime

    Public Enum DTSProtectionLevel
        DontSaveSensitive = 0
        EncryptSensitiveWithUserKey = 1
        EncryptSensitiveWithPassword = 2
        EncryptAllWithPassword = 3
        EncryptAllWithUserKey = 4
        ServerStorage = 5
    End Enum

    Public Enum DTSCheckpointUsage
        Never = 0
        Always = 1
        IfExists = 2
    End Enum

    ''' <summary>What a PackageInfo stands for: a folder (0) or a package (1).</summary>
    Public Enum DTSPackageInfoFlags
        Folder = 0
        Package = 1
    End Enum

    Public Enum DTSEventFilterKind
        Exclusion = 0
        Inclusion = 1
    End Enum

    Public Enum DTSLoggingMode
        UseParentSetting = 0
        Enabled = 1
        Disabled = 2
    End Enum

    Public Enum DTSExecStatus
        None = 1
        Validating = 2
        Executing = 4
        Suspended = 8
        Completed = 16
        Abend = 32
    End Enum

    Public Enum DTSExecResult
        Success = 0
        Failure = 1
        Completion = 2
        Canceled = 3
    End Enum

    Public Enum DTSPrecedenceEvalOp
        Expression = 1
        Constraint = 2
        ExpressionAndConstraint = 3
        ExpressionOrConstraint = 4
    End Enum

    Public Enum DTSConfigurationType
        ConfigFile = 0
        EnvVariable = 1
        RegEntry = 2
        ParentVariable = 3
        SqlServer = 4
        IConfigFile = 5
        IRegEntry = 6
        IParentVariable = 7
        ISqlServer = 8
    End Enum

    ''' <summary>A breakpoint site (only named by IDTSEvents.OnBreakpointHit).</summary>
    Public Interface IDTSBreakpointSite
    End Interface

    ''' <summary>
    ''' Empty in this stub, unlike the SSIS class, which carries the breakpoint's description,
    ''' enabled flag, hit count and hit-count type.
    ''' </summary>
    Public Class BreakpointTarget
    End Class

    ''' <summary>The callbacks a caller hands to LoadPackage, Validate and Execute.</summary>
    Public Interface IDTSEvents
        Sub OnBreakpointHit(ByVal breakpointSite As IDTSBreakpointSite, ByVal breakpointTarget As BreakpointTarget)
        Sub OnCustomEvent(ByVal taskHost As TaskHost, ByVal eventName As String, ByVal eventText As String, ByRef arguments() As Object, ByVal subComponent As String, ByRef fireAgain As Boolean)
        Function OnError(ByVal source As DtsObject, ByVal errorCode As Integer, ByVal subComponent As String, ByVal description As String, ByVal helpFile As String, ByVal helpContext As Integer, ByVal idofInterfaceWithError As String) As Boolean
        Sub OnWarning(ByVal source As DtsObject, ByVal warningCode As Integer, ByVal subComponent As String, ByVal description As String, ByVal helpFile As String, ByVal helpContext As Integer, ByVal idofInterfaceWithError As String)
        Sub OnPreValidate(ByVal exec As Executable, ByRef fireAgain As Boolean)
        Sub OnExecutionStatusChanged(ByVal exec As Executable, ByVal newStatus As DTSExecStatus, ByRef fireAgain As Boolean)
        Sub OnInformation(ByVal source As DtsObject, ByVal informationCode As Integer, ByVal subComponent As String, ByVal description As String, ByVal helpFile As String, ByVal helpContext As Integer, ByVal idofInterfaceWithError As String, ByRef fireAgain As Boolean)
        Sub OnPostValidate(ByVal exec As Executable, ByRef fireAgain As Boolean)
        Sub OnPostExecute(ByVal exec As Executable, ByRef fireAgain As Boolean)
        Sub OnPreExecute(ByVal exec As Executable, ByRef fireAgain As Boolean)
        Sub OnProgress(ByVal taskHost As TaskHost, ByVal progressDescription As String, ByVal percentComplete As Integer, ByVal progressCountLow As Integer, ByVal progressCountHigh As Integer, ByVal subComponent As String, ByRef fireAgain As Boolean)
        Function OnQueryCancel() As Boolean
        Sub OnTaskFailed(ByVal taskHost As TaskHost)
        Sub OnVariableValueChanged(ByVal DtsContainer As DtsContainer, ByVal variable As Variable, ByRef fireAgain As Boolean)
    End Interface

    ''' <summary>The events a task or component raises while it runs (named by the script host).</summary>
    Public Interface IDTSComponentEvents
    End Interface

    ''' <summary>Raised by the runtime stand-in for a missing item, a bad name or a store failure.</summary>
    Public Class DtsRuntimeException
        Inherits DtsException

        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub

        Public Sub New(ByVal message As String, ByVal inner As Exception)
            MyBase.New(message, inner)
        End Sub
    End Class

    Public Class DtsException
        Inherits Exception

        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub

        Public Sub New(ByVal message As String, ByVal inner As Exception)
            MyBase.New(message, inner)
        End Sub
    End Class

End Namespace
