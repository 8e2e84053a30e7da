' Attaches the IPackageManagerFramework interface to PackageManager and defines ContainerTaskInfo,
' a plain holder for a container's name, task IDs, first task ID and iteration variable name.
Option Strict Off
Option Explicit On

Imports ZENMEFEN.Common.WrapperGlobalDef
Imports ZENMEFEN.Common.XmlHelper
Imports ZENMEFEN.Common.DatabaseHelper
Imports ZENMEFEN.Common.FileHelper
Imports ZENMEFEN.Common.Helper
Imports ZENMEFEN.SSISCommon.SSISHelper

Imports Microsoft.SqlServer.Dts.Runtime
Imports Microsoft.SqlServer.Dts.Tasks.ExecuteSQLTask
Imports Microsoft.SqlServer.Dts.Tasks.FileSystemTask
Imports Microsoft.SqlServer.Dts.Tasks.ScriptTask

Partial Public Class PackageManager
    Implements ZENMEFEN.Common.IPackageManagerFramework

End Class

Public Class ContainerTaskInfo
    Public Name As String
    ''' <summary>
    ''' Starts as Nothing, so a caller must assign a list before adding IDs; entries are untyped
    ''' Object values.
    ''' </summary>
    Public IDListOfContainerTasks As ArrayList
    Public FirstContainerTaskID As String
    Public ContainerIterationVar_Name As String
End Class
