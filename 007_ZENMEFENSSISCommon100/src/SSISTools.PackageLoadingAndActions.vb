Imports System.IO
Imports System.Windows.Forms
Imports Microsoft.SqlServer.Dts.Runtime
Imports ZENMEFEN.Common

''' <summary>
''' Package loading and the wizard actions PackageManager.ProcessPackageActions hands to the tools.
''' </summary>
Partial Public Class SSISTools

    ''' <summary>
    ''' Separator of ADO.NET object references in a property path ("$Package::Name"); paths use "."
    ''' between their parts.
    ''' </summary>
    Public Const ADOObjectToPathPrefix As String = "::"

    ''' <summary>
    ''' Set by a caller that validated the open package itself (for example the package designer).
    ''' ProcessPackageActions then skips its own validation and leaves the package open instead of
    ''' saving and releasing it.
    ''' </summary>
    Public m_bPackageValidatedSuccesfully As Boolean

    ''' <summary>
    ''' Loads a package from a file, the SSIS package store or SQL Server (msdb).
    ''' </summary>
    Public Function LoadSSISPackage(ByVal iPackageLocation As WrapperGlobalDef.enumConnectionLocationType, ByVal sSSISPackageNameOrPath As String, ByVal sSSISServer As String, ByVal sSSISUserName As String, ByVal sSSISPassword As String, ByVal bUseWindowsAuthentication As Boolean, ByRef sPackagePassword As String, Optional ByRef bRememberPassword As Boolean = True) As Object Implements ZENMEFEN.Common.ISSISTools.LoadSSISPackage

        If Not String.IsNullOrEmpty(sPackagePassword) Then Me.mDTSApplication.PackagePassword = sPackagePassword

        If iPackageLocation = WrapperGlobalDef.enumConnectionLocationType.SSISSTORE Then
            Return Me.mDTSApplication.LoadFromDtsServer(sSSISPackageNameOrPath, FileFodersHelper.ParseServerName(sSSISServer), Nothing)
        ElseIf iPackageLocation = WrapperGlobalDef.enumConnectionLocationType.SQLSERVER Then
            If bUseWindowsAuthentication Then
                Return Me.mDTSApplication.LoadFromSqlServer(sSSISPackageNameOrPath, sSSISServer, "", "", Nothing)
            End If
            Return Me.mDTSApplication.LoadFromSqlServer(sSSISPackageNameOrPath, sSSISServer, sSSISUserName, sSSISPassword, Nothing)
        End If

        ' Every other location is a package file.
        Return Me.mDTSApplication.LoadPackage(sSSISPackageNameOrPath, Nothing)

    End Function

    ''' <summary>
    ''' Validates the open package with the package manager as its event sink, so the findings
    ''' land under oActionLog.
    ''' </summary>
    Public Sub ValidatePackageInstance(ByVal oPackageManager As PackageManager, ByVal oPackage As Package, ByVal oActionLog As LogEntry, ByVal oPackageLog As LogEntry, ByVal sMessage As String)
        oPackageManager.CurrentParentLogEntry = oActionLog
        oActionLog.ChildLogEntries.Add(sMessage, enumIconType.ICON_RUNNING, "", Nothing, "")
        oPackage.Validate(oPackage.Connections, oPackage.Variables, oPackageManager, Nothing)
    End Sub

    Public Function GetTaskOrComponentName(ByVal oExecutable As Executable) As String
        If TypeOf oExecutable Is DtsContainer Then Return CType(oExecutable, DtsContainer).Name
        Return TypeName(oExecutable)
    End Function

#Region "Wizard actions"
    Public Function AuditPackage(ByVal oEngine As IPackageManagerFramework, ByVal PkgConnInfo As ConnectionInfo, ByVal PackagePath As String, ByVal PackageName As String, ByVal oParentLogEntry As LogEntry, ByVal oArg As ArgAudit) As Boolean
        Return oEngine.AddAuditingEventHandler(PkgConnInfo, PackagePath, PackageName, oParentLogEntry, oArg)
    End Function

    Public Function ManageFailJobOnNotifications(ByVal oEngine As IPackageManagerFramework, ByVal PkgConnInfo As ConnectionInfo, ByVal PackagePath As String, ByVal PackageName As String, ByVal oParentLogEntry As LogEntry, ByVal oArg As ArgNotification) As Boolean
        Return oEngine.AddAnnotations(PkgConnInfo, PackagePath, PackageName, oParentLogEntry, oArg)
    End Function

    Public Function UpgradeConvertSnippet(ByVal oEngine As IPackageManagerFramework, ByVal PkgConnInfo As ConnectionInfo, ByVal PackagePath As String, ByVal PackageName As String, ByVal oParentLogEntry As LogEntry, ByVal oArg As ArgSnippet) As Boolean
        Return oEngine.SnipPkg(PkgConnInfo, PackagePath, PackageName, oParentLogEntry, oArg)
    End Function

    Public Function Validate(ByVal oEngine As IPackageManagerFramework, ByVal PkgConnInfo As ConnectionInfo, ByVal PackagePath As String, ByVal PackageName As String, ByVal oParentLogEntry As LogEntry, ByVal oArg As ArgValidate) As Boolean
        Return oEngine.ValidatePkg(PkgConnInfo, PackagePath, PackageName, oParentLogEntry, oArg)
    End Function

    Public Function DeployPackage(ByVal oEngine As IPackageManagerFramework, ByVal PkgConnInfo As ConnectionInfo, ByVal PackagePath As String, ByVal PackageName As String, ByVal oParentLogEntry As LogEntry, ByVal oArg As ArgDeploy) As Boolean
        Return oEngine.DeployPkg(PkgConnInfo, PackagePath, PackageName, oParentLogEntry, oArg)
    End Function
#End Region

#Region "Package store tree"
    ''' <summary>
    ''' The folder whose node PopulateTreeForSSISFolder returns for selection ("\A\B").
    ''' </summary>
    Public Property SSISFolder() As String
    Public Property FilterSelected() As Boolean
    ''' <summary>
    ''' The store the tree shows: SQLSERVER (msdb of the server) or SSISSTORE (the SSIS service).
    ''' </summary>
    Public Property CategoryName() As WrapperGlobalDef.enumConnectionLocationType
    Public Property ShowServerLoginLink() As Boolean

    ''' <summary>
    ''' Fills tvNodes with the folders and packages of the store CategoryName names under sqlFolder,
    ''' for the package explorer (004 SSISPackageExplorer.LoadWithLocalConnection). The walk is
    ''' frmMSDBFolderList's; package nodes get the package image key so the explorer lists them.
    ''' Returns the node of SSISFolder, or Nothing.
    ''' </summary>
    Public Function PopulateTreeForSSISFolder(ByVal tvNodes As TreeNodeCollection, ByVal ssisApplication As Microsoft.SqlServer.Dts.Runtime.Application, ByVal sqlServer As String, ByVal sqlFolder As String, Optional ByVal bUseWinAuth As Boolean = True, Optional ByVal sqlUserName As String = "", Optional ByVal sqlPassword As String = "") As TreeNode
        Dim oFolderList As New ZENMEFEN.SSISCommon100.frmMSDBFolderList
        Try
            oFolderList.PackageLocation = Me.CategoryName
            oFolderList.SelectedPath = Me.SSISFolder
            oFolderList.ShowPackage = True
            oFolderList.PackageImageKey = ControlsHelper.ImageKey.DtsxFile
            If ssisApplication Is Nothing Then ssisApplication = Me.mDTSApplication
            Return oFolderList.PopulateMSDBPackagesInfo(tvNodes, ssisApplication, sqlServer, sqlFolder, bUseWinAuth, sqlUserName, sqlPassword)
        Finally
            oFolderList.Dispose()
        End Try
    End Function
#End Region

End Class
