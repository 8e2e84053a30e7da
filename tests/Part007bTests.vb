Imports System.IO
Imports System.Windows.Forms
Imports Xunit
Imports ZENMEFEN.BIxPress.UI
Imports ZENMEFEN.Common

''' <summary>
''' Part 007 (package store tree): the deployment wizard's package explorer on the MSDB store of
''' this machine, filled by the engine's SSISTools. The store of the SSIS stand-in is a temp folder.
''' </summary>
<Collection("Part004")>
Public Class Part007bTests
    Implements IDisposable

    Private ReadOnly m_sDir As String
    Private ReadOnly m_sOldStore As String

    Public Sub New()
        m_sDir = Path.Combine(Path.GetTempPath(), "p007b_" & Guid.NewGuid().ToString("N"))
        m_sOldStore = Environment.GetEnvironmentVariable("SSIS_STUB_STORE")
        Environment.SetEnvironmentVariable("SSIS_STUB_STORE", m_sDir)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Environment.SetEnvironmentVariable("SSIS_STUB_STORE", m_sOldStore)
        Try
            Directory.Delete(m_sDir, True)
        Catch
        End Try
    End Sub

    Private Shared Function FindNode(ByVal colNodes As TreeNodeCollection, ByVal sTag As String) As TreeNode
        For Each oNode As TreeNode In colNodes
            If String.Equals(CStr(oNode.Tag), sTag, StringComparison.OrdinalIgnoreCase) Then Return oNode
            Dim oFound As TreeNode = FindNode(oNode.Nodes, sTag)
            If oFound IsNot Nothing Then Return oFound
        Next
        Return Nothing
    End Function

    <Fact>
    Public Sub MsdbExplorer_ShowsTheStoredFoldersAndPackages_AndSelectsTheLastFolder()
        Dim oApp As New Microsoft.SqlServer.Dts.Runtime.Application
        oApp.CreateFolderOnSqlServer("\", "Sales", Environment.MachineName, "", "")
        oApp.SaveToSqlServerAs(New Microsoft.SqlServer.Dts.Runtime.Package, Nothing, "\Sales\LoadSales", Environment.MachineName, "", "")

        ' The explorer as the deployment wizard sets it up: the engine's tools, then the connection.
        Dim oExplorer As New SSISPackageExplorer
        oExplorer.PackageManagerInstance = ReflectionHelper.GetSSISHelper(WrapperGlobalDef.enumSqlVersion.SQL_V_100, "SSISTools", True)
        Dim oConnInfo As New ConnectionInfo
        oConnInfo.ConnectionLocationType = WrapperGlobalDef.enumConnectionLocationType.SQLSERVER
        oConnInfo.DataSource = Environment.MachineName
        oConnInfo.UseWindowsAuthentication = True
        oConnInfo.SSISFolder = "\Sales"
        oExplorer.SetConnectionInfo(oConnInfo)
        oExplorer.Initialized = True
        oExplorer.OnReload_SSIS(False, Nothing)

        Dim oPackageNode As TreeNode = FindNode(oExplorer.Nodes, "\Sales\LoadSales")
        Assert.NotNull(oPackageNode)
        Assert.True(ControlsHelper.IsPackageNode(oPackageNode))
        Assert.Equal("\Sales", CStr(oExplorer.LastSelectedFolderNode.Tag))
        ' A checked package is one the wizard transfers.
        oPackageNode.Checked = True
        Assert.Equal(1, oExplorer.SelectedPackageNodes.Count)

        ' A folder added beside the selected one goes under the same parent, on the server and in the tree.
        oExplorer.AddFolderSQL(oExplorer.LastSelectedFolderNode, "Archive", False)
        Assert.NotNull(FindNode(oExplorer.Nodes, "\Archive"))
        Assert.True(oApp.FolderExistsOnSqlServer("\Archive", Environment.MachineName, "", ""))
    End Sub

End Class
