Imports System.Collections.ObjectModel
Imports System.IO
Imports System.Windows.Forms
Imports Microsoft.SqlServer.Dts.Runtime
Imports Xunit
Imports ZENMEFEN.Common
Imports ZENMEFEN.SSISCommon100

''' <summary>
''' Part 007: the wizard actions of PackageManager and the package transfer of SSISTools, on
''' package files in a temp folder (the MSDB store of the SSIS stand-in lives there too).
''' </summary>
Public Class Part007Tests
    Implements IDisposable

    ''' <summary>
    ''' Temp folder unique to each test instance. Package files, config files and the package store
    ''' folder all sit under it, and Dispose deletes the whole tree.
    ''' </summary>
    Private ReadOnly m_sDir As String
    ''' <summary>
    ''' Value of SSIS_STUB_STORE from before this instance changed it. Dispose puts it back so later
    ''' test classes see the environment they started with.
    ''' </summary>
    Private ReadOnly m_sOldStore As String
    ''' <summary>
    ''' One runtime Application, shared by the helpers and the assertions, that saves, loads and
    ''' queries packages both on disk and in the server store.
    ''' </summary>
    Private ReadOnly m_oApp As New Microsoft.SqlServer.Dts.Runtime.Application

    Public Sub New()
        ' The "N" format gives 32 hex digits without dashes, so two test instances never share a
        ' folder.
        m_sDir = Path.Combine(Path.GetTempPath(), "p007_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(m_sDir)
        m_sOldStore = Environment.GetEnvironmentVariable("SSIS_STUB_STORE")
        ' Points the package store at a "store" subfolder, so MSDB saves made through SSISTools
        ' land inside the temp tree and are removed with it. The variable is process-wide, so it
        ' has to be set before any server call in the test.
        Environment.SetEnvironmentVariable("SSIS_STUB_STORE", Path.Combine(m_sDir, "store"))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Restored before the delete, so a failed delete cannot leave the variable pointing at a
        ' folder that is being removed.
        Environment.SetEnvironmentVariable("SSIS_STUB_STORE", m_sOldStore)
        Try
            ' Recursive delete. A failure, such as a file still held open, is swallowed so that
            ' cleanup never fails a test that passed.
            Directory.Delete(m_sDir, True)
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' A package with one Execute SQL task (and, when asked, an event handler of its own) saved
    ''' as sName in the temp folder.
    ''' </summary>
    Private Function NewPackageFile(ByVal sName As String, Optional ByVal bWithEventHandler As Boolean = False) As String
        Dim oPackage As New Package
        ' The package name is the file name without its extension, so "Clash.dtsx" is named
        ' "Clash". The MSDB tests rely on this when they look up "\Clash" or "\Moved".
        oPackage.Name = Path.GetFileNameWithoutExtension(sName)
        ' Every test package gets a control-flow task named "Load", and the remove tests check
        ' that it survives.
        CType(oPackage.Executables.Add("STOCK:SQLTask"), TaskHost).Name = "Load"
        If bWithEventHandler Then
            ' A user-owned "OnError" handler holding a task named "Report". The audit removal test
            ' checks that this handler and its single task are left in place.
            Dim oHandler As DtsEventHandler = CType(oPackage.EventHandlers.Add("OnError"), DtsEventHandler)
            CType(oHandler.Executables.Add("STOCK:SQLTask"), TaskHost).Name = "Report"
        End If
        Dim sPath As String = Path.Combine(m_sDir, sName)
        ' Written as XML into the temp folder. The full path is returned so tests can reload the
        ' file after the engine has rewritten it.
        m_oApp.SaveToXml(sPath, oPackage, Nothing)
        Return sPath
    End Function

    ''' <summary>
    ''' Connection for packages on disk. Run always uses it, so the engine reads and writes the file
    ''' sName inside the folder passed as sDir.
    ''' </summary>
    Private Shared Function FileConnection() As ConnectionInfo
        Dim oConnInfo As New ConnectionInfo
        oConnInfo.IsFileConnection = True
        oConnInfo.ConnectionLocationType = WrapperGlobalDef.enumConnectionLocationType.FILESYSTEM
        Return oConnInfo
    End Function

    ''' <summary>
    ''' Connection to the local machine's MSDB store with Windows authentication, the form the
    ''' server-side transfer and existence checks are given.
    ''' </summary>
    Private Shared Function MsdbConnection() As ConnectionInfo
        Dim oConnInfo As New ConnectionInfo
        oConnInfo.IsFileConnection = False
        oConnInfo.DataSource = Environment.MachineName
        oConnInfo.UseWindowsAuthentication = True
        oConnInfo.ConnectionLocationType = WrapperGlobalDef.enumConnectionLocationType.SQLSERVER
        Return oConnInfo
    End Function

    ''' <summary>
    ''' A new PackageManager is built for each run, so its LogEntries hold only that run's log.
    ''' SSISToolsInstance is set before any action is processed.
    ''' </summary>
    Private Shared Function NewEngine() As PackageManager
        Dim oEngine As New PackageManager
        oEngine.SSISToolsInstance = New SSISTools
        Return oEngine
    End Function

    ''' <summary>
    ''' Wraps a single action in the collection that ProcessPackageActions takes.
    ''' </summary>
    Private Shared Sub Run(ByVal oEngine As IPackageManagerFramework, ByVal sDir As String, ByVal sName As String, ByVal oAction As IWizardAction)
        Dim colActions As New Collection(Of IWizardAction)
        colActions.Add(oAction)
        oEngine.ProcessPackageActions(FileConnection(), sName, sDir, colActions)
    End Sub

    ''' <summary>
    ''' Depth-first search in which each entry is tested before its children, so the first match in
    ''' tree order wins. Entries with no message are skipped, and Nothing comes back when no message
    ''' starts with sPrefix.
    ''' </summary>
    Private Shared Function FindEntry(ByVal colEntries As LogEntryCollection, ByVal sPrefix As String) As LogEntry
        For i As Integer = 0 To colEntries.Count - 1
            If colEntries(i).Message IsNot Nothing AndAlso colEntries(i).Message.StartsWith(sPrefix) Then Return colEntries(i)
            Dim oFound As LogEntry = FindEntry(colEntries(i).ChildLogEntries, sPrefix)
            If oFound IsNot Nothing Then Return oFound
        Next
        Return Nothing
    End Function

    <Fact>
    Public Sub AuditAction_AddsTheFrameworkAndSaves_RemoveActionTakesItOut()
        ' The package starts without the framework, so the later True shows that the action added
        ' it.
        Dim sPath As String = NewPackageFile("Audit.dtsx")
        Assert.False(PackageManager.IsAuditingFrameworkFound(m_oApp.LoadPackage(sPath, Nothing)))

        Dim oArg As New ArgAudit(True)
        ' The config folder is the temp folder, so the .dtsConfig file that the action writes for
        ' its connection can be checked there and is deleted with the folder.
        oArg.EHConfigPath = m_sDir
        oArg.EnableRowCountLogging = False
        ' Each run gets its own engine, so nothing held by the add run carries into the remove
        ' run.
        Run(NewEngine(), m_sDir, "Audit.dtsx", oArg)

        Dim oPackage As Package = m_oApp.LoadPackage(sPath, Nothing)
        Assert.True(PackageManager.IsAuditingFrameworkFound(oPackage))
        Assert.NotNull(PackageManager.GetAuditingTaskInfoVariable(oPackage))
        ' Each of the four events must hold a task named with the prefix, "_" and the event name.
        ' For "OnWarning" that is the prefix followed by "_OnWarning".
        For Each sEvent As String In New String() {"OnError", "OnWarning", "OnPreExecute", "OnPostExecute"}
            Assert.True(oPackage.EventHandlers(sEvent).Executables.Contains(WrapperGlobalDef.SSISOPS_EH_OBJECT_PREFIX & "_" & sEvent), sEvent)
        Next
        Assert.True(oPackage.Connections.Contains(WrapperGlobalDef.EH_CONN_NAME))
        ' The config file name is the connection name with ".dtsConfig" added.
        Assert.True(File.Exists(Path.Combine(m_sDir, WrapperGlobalDef.EH_CONN_NAME & ".dtsConfig")))

        ' Setting RemoveFlag on the same argument object turns the next run into a removal against
        ' the saved file.
        oArg.RemoveFlag = True
        Run(NewEngine(), m_sDir, "Audit.dtsx", oArg)

        oPackage = m_oApp.LoadPackage(sPath, Nothing)
        Assert.False(PackageManager.IsAuditingFrameworkFound(oPackage))
        ' No handlers remain, so removal also deletes the handlers it created, not just their
        ' tasks.
        Assert.Equal(0, oPackage.EventHandlers.Count)
        Assert.False(oPackage.Connections.Contains(WrapperGlobalDef.EH_CONN_NAME))
        ' Zero configurations shows that the configuration the action added is taken out as well.
        Assert.Equal(0, oPackage.Configurations.Count)
        Assert.True(oPackage.Executables.Contains("Load"))
    End Sub

    <Fact>
    Public Sub AuditRemove_KeepsTheUsersOwnEventHandlerTasks()
        Dim sPath As String = NewPackageFile("Own.dtsx", True)
        Dim oArg As New ArgAudit(True)
        oArg.EHConfigPath = m_sDir
        oArg.EnableRowCountLogging = False
        Run(NewEngine(), m_sDir, "Own.dtsx", oArg)
        oArg.RemoveFlag = True
        Run(NewEngine(), m_sDir, "Own.dtsx", oArg)

        Dim oPackage As Package = m_oApp.LoadPackage(sPath, Nothing)
        ' After an add and a remove, the user's handler is still there. A task count of 1 shows
        ' that only the audit task was taken from the shared handler.
        Assert.True(oPackage.EventHandlers.Contains("OnError"))
        Assert.True(oPackage.EventHandlers("OnError").Executables.Contains("Report"))
        Assert.Equal(1, oPackage.EventHandlers("OnError").Executables.Count)
    End Sub

    <Fact>
    Public Sub NotificationAction_AddsAndRemovesItsHandlersAndVariables()
        Dim sPath As String = NewPackageFile("Notify.dtsx")
        Dim oArg As New ArgNotification
        oArg.ScriptLanguage = WrapperGlobalDef.enumLanguage.VBNET
        ' Only NotifyOnError is set, yet the checks below expect update-alert tasks in both the
        ' OnError and OnWarning handlers and a send-alert task in OnPostExecute.
        oArg.NotifyOnError = True
        oArg.FromAddrress = "etl@example.com"
        oArg.ToAddrress = "ops@example.com"
        oArg.SMTPServer = "localhost"
        Run(NewEngine(), m_sDir, "Notify.dtsx", oArg)

        Dim oPackage As Package = m_oApp.LoadPackage(sPath, Nothing)
        ' The recipient and the server are kept as package variables whose names come from
        ' GlobalDeclare constants.
        Assert.Equal("ops@example.com", CStr(oPackage.Variables(ZENMEFEN.SSISCommon.GlobalDeclare.SSISOPS_NF_VAR_SMTP_TO).Value))
        Assert.Equal("localhost", CStr(oPackage.Variables(ZENMEFEN.SSISCommon.GlobalDeclare.SSISOPS_NF_VAR_SMTP_SERVERNAME).Value))
        Assert.True(oPackage.EventHandlers("OnError").Executables.Contains(ZENMEFEN.SSISCommon.NotificationHelper.NF_OBJ_UPDATEALERT))
        Assert.True(oPackage.EventHandlers("OnWarning").Executables.Contains(ZENMEFEN.SSISCommon.NotificationHelper.NF_OBJ_UPDATEALERT))
        Assert.True(oPackage.EventHandlers("OnPostExecute").Executables.Contains(ZENMEFEN.SSISCommon.NotificationHelper.NF_OBJ_SENDALERT))

        oArg.RemoveFlag = True
        Run(NewEngine(), m_sDir, "Notify.dtsx", oArg)

        oPackage = m_oApp.LoadPackage(sPath, Nothing)
        ' Removal leaves no handlers and drops the notification variables, which is checked
        ' through the recipient variable, while the user's "Load" task stays.
        Assert.Equal(0, oPackage.EventHandlers.Count)
        Assert.False(oPackage.Variables.Contains(ZENMEFEN.SSISCommon.GlobalDeclare.SSISOPS_NF_VAR_SMTP_TO))
        Assert.True(oPackage.Executables.Contains("Load"))
    End Sub

    <Fact>
    Public Sub TransferSSISPackages_CopiesToMsdbAndBack_WithTheConfigFile()
        Dim sSource As String = NewPackageFile("Tmp.dtsx")
        Dim oPackage As Package = m_oApp.LoadPackage(sSource, Nothing)
        ' Renamed so the copy in MSDB is stored as "\Daily" and not under the temp file's name
        ' "Tmp".
        oPackage.Name = "Daily"
        Dim sConfig As String = Path.Combine(m_sDir, "Daily.dtsConfig")
        ' A minimal config file. It only needs to exist so the transfer has a file to copy.
        File.WriteAllText(sConfig, "<DTSConfiguration />")
        Dim oConfig As Configuration = oPackage.Configurations.Add()
        oConfig.Name = "Settings"
        oConfig.ConfigurationType = DTSConfigurationType.ConfigFile
        oConfig.ConfigurationString = sConfig
        oPackage.EnableConfigurations = True
        ' Saved again under the new name. "Tmp.dtsx" stays behind and is not used again.
        sSource = Path.Combine(m_sDir, "Daily.dtsx")
        m_oApp.SaveToXml(sSource, oPackage, Nothing)

        Dim sCfgOnServer As String = Path.Combine(m_sDir, "cfgServer")
        Dim sBack As String = Path.Combine(m_sDir, "back")
        Directory.CreateDirectory(sCfgOnServer)
        Directory.CreateDirectory(sBack)
        Dim oTools As New SSISTools
        Dim oDeploy As New DeployConfiguration(True)
        oDeploy.OverWriteOptionForPackage = WrapperGlobalDef.enumOverwriteOption.ALWAYS_OVERWRITE
        oDeploy.OverWriteOptionForConfig = WrapperGlobalDef.enumOverwriteOption.ALWAYS_OVERWRITE
        ' With ChangeConfigPath on, the config file is copied into NewConfigPath, and the
        ' assertions check the file in that folder.
        oDeploy.ChangeConfigPath = True
        oDeploy.NewConfigPath = sCfgOnServer

        ' Copies the one file into the MSDB root, whose path "\" the target node carries in its
        ' Tag. The return value is the number of packages transferred.
        Dim iCount As Integer = oTools.TransferSSISPackages(FileConnection(), MsdbConnection(), New ArrayList(New String() {sSource}), enumClipBoardAction.COPY, New TreeNode("MSDB") With {.Tag = "\"}, oDeploy, , , Nothing, Nothing, True)

        Assert.Equal(1, iCount)
        ' The stored path is the target folder followed by the package name.
        Assert.True(oTools.SSISPackageExists("\Daily", Environment.MachineName, "", "", True, WrapperGlobalDef.enumConnectionLocationType.SQLSERVER))
        Assert.True(File.Exists(Path.Combine(sCfgOnServer, "Daily.dtsConfig")))

        oDeploy.NewConfigPath = sBack
        ' Reverse direction: the source list holds the MSDB path and the target node's Tag holds a
        ' disk folder.
        iCount = oTools.TransferSSISPackages(MsdbConnection(), FileConnection(), New ArrayList(New String() {"\Daily"}), enumClipBoardAction.COPY, New TreeNode("back") With {.Tag = sBack}, oDeploy, , , Nothing, Nothing, True)

        Assert.Equal(1, iCount)
        Dim oBack As Package = m_oApp.LoadPackage(Path.Combine(sBack, "Daily.dtsx"), Nothing)
        ' The configuration string is rewritten to the new folder plus the file name, for example
        ' back joined with "Daily.dtsConfig".
        Assert.Equal(Path.Combine(sBack, "Daily.dtsConfig"), oBack.Configurations("Settings").ConfigurationString)
        Assert.True(File.Exists(Path.Combine(sBack, "Daily.dtsConfig")))
    End Sub

    <Fact>
    Public Sub TransferSSISPackages_NameClashFollowsTheOverwriteOption()
        Dim sSource As String = NewPackageFile("Clash.dtsx")
        Dim oTools As New SSISTools
        Dim oDeploy As New DeployConfiguration(True)
        ' Config copying is off, so only the package overwrite option decides the outcome.
        oDeploy.CopyConfigFiles = False
        oDeploy.OverWriteOptionForPackage = WrapperGlobalDef.enumOverwriteOption.ALWAYS_OVERWRITE
        Dim oTarget As New TreeNode("MSDB") With {.Tag = "\"}
        Assert.Equal(1, oTools.TransferSSISPackages(FileConnection(), MsdbConnection(), New ArrayList(New String() {sSource}), enumClipBoardAction.COPY, oTarget, oDeploy, , , Nothing, Nothing, True))

        ' The source changes; a skip leaves the stored copy as it was, an overwrite replaces it.
        Dim oPackage As Package = m_oApp.LoadPackage(sSource, Nothing)
        ' Adds a writable User variable "Marker". Whether the stored copy has it tells which
        ' version MSDB holds.
        oPackage.Variables.Add("Marker", False, "User", "second")
        m_oApp.SaveToXml(sSource, oPackage, Nothing)

        oDeploy.OverWriteOptionForPackage = WrapperGlobalDef.enumOverwriteOption.SKIP_IF_EXIST
        ' With SKIP_IF_EXIST the count is 0 and the stored "\Clash" still lacks User::Marker.
        Assert.Equal(0, oTools.TransferSSISPackages(FileConnection(), MsdbConnection(), New ArrayList(New String() {sSource}), enumClipBoardAction.COPY, oTarget, oDeploy, , , Nothing, Nothing, True))
        Assert.False(m_oApp.LoadFromSqlServer("\Clash", Environment.MachineName, "", "", Nothing).Variables.Contains("User::Marker"))

        oDeploy.OverWriteOptionForPackage = WrapperGlobalDef.enumOverwriteOption.ALWAYS_OVERWRITE
        ' With ALWAYS_OVERWRITE the same transfer counts 1 and replaces the stored copy.
        Assert.Equal(1, oTools.TransferSSISPackages(FileConnection(), MsdbConnection(), New ArrayList(New String() {sSource}), enumClipBoardAction.COPY, oTarget, oDeploy, , , Nothing, Nothing, True))
        Assert.True(m_oApp.LoadFromSqlServer("\Clash", Environment.MachineName, "", "", Nothing).Variables.Contains("User::Marker"))
    End Sub

    <Fact>
    Public Sub TransferSSISPackages_CutIntoItsOwnFolderOrWithoutCopyingPackages_KeepsThePackage()
        Dim sSource As String = NewPackageFile("Moved.dtsx")
        Dim oTools As New SSISTools
        Dim oDeploy As New DeployConfiguration(True)
        oDeploy.OverWriteOptionForPackage = WrapperGlobalDef.enumOverwriteOption.ALWAYS_OVERWRITE
        ' A cut whose target folder is the source folder itself: the count is still 1 and the file
        ' must remain.
        Assert.Equal(1, oTools.TransferSSISPackages(FileConnection(), FileConnection(), New ArrayList(New String() {sSource}), enumClipBoardAction.CUT, New TreeNode("own") With {.Tag = m_sDir}, oDeploy, , , Nothing, Nothing, True))
        Assert.True(File.Exists(sSource))
        ' With package copying off nothing is written elsewhere, so the source stays too.
        oDeploy.CopyPackages = False
        Directory.CreateDirectory(Path.Combine(m_sDir, "other"))
        ' Here the source list holds a tree node tagged with the file path, not a path string.
        oTools.TransferSSISPackages(FileConnection(), FileConnection(), New ArrayList({New TreeNode("Moved.dtsx") With {.Tag = sSource}}), enumClipBoardAction.CUT, New TreeNode("other") With {.Tag = Path.Combine(m_sDir, "other")}, oDeploy, , , Nothing, Nothing, True)
        Assert.True(File.Exists(sSource))
        oDeploy.CopyPackages = True

        ' The same on the server: the stored package stays.
        Dim oRoot As New TreeNode("MSDB") With {.Tag = "\"}
        ' First puts "\Moved" into the MSDB root, so the cut that follows has a stored package to
        ' act on.
        Assert.Equal(1, oTools.TransferSSISPackages(FileConnection(), MsdbConnection(), New ArrayList(New String() {sSource}), enumClipBoardAction.COPY, oRoot, oDeploy, , , Nothing, Nothing, True))
        ' A cut from the root back into the root counts 1 and leaves the package stored.
        Assert.Equal(1, oTools.TransferSSISPackages(MsdbConnection(), MsdbConnection(), New ArrayList(New String() {"\Moved"}), enumClipBoardAction.CUT, oRoot, oDeploy, , , Nothing, Nothing, True))
        Assert.True(oTools.SSISPackageExists("\Moved", Environment.MachineName, "", "", True, WrapperGlobalDef.enumConnectionLocationType.SQLSERVER))
    End Sub

    <Fact>
    Public Sub SnippetAction_PutsTheSnippetsVariablesAndScriptTaskIntoThePackage()
        Dim sPath As String = NewPackageFile("Snip.dtsx")
        Dim oSnippet As New ZENMEFEN.SSISCommon.Snippet
        ' The snippet is read from SnippetRepository under the test's base directory, so that file
        ' has to be present in the test output.
        oSnippet.FilePath = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SnippetRepository", "SSIS Snippets", "Count Files.snippet")
        ' Load reads FilePath, so it has to come after FilePath is set.
        oSnippet.Load()
        Dim oArg As New ArgSnippet
        oArg.Snippet = oSnippet
        oArg.ScriptLanguage = WrapperGlobalDef.enumLanguage.VBNET
        Run(NewEngine(), m_sDir, "Snip.dtsx", oArg)

        Dim oPackage As Package = m_oApp.LoadPackage(sPath, Nothing)
        Assert.True(oPackage.Variables.Contains("User::FileCount"))
        Assert.True(oPackage.Variables.Contains("User::SourceFolder"))
        ' The snippet's String variable keeps its value as a string
        Assert.Equal(TypeCode.String, oPackage.Variables("User::SourceFolder").DataType)
        Assert.Equal("C:\Data", oPackage.Variables("User::SourceFolder").Value)
        Dim oTask As TaskHost = CType(oPackage.Executables("Count Files"), TaskHost)
        ' InnerObject is the task that the host wraps, and it must be a Script Task.
        Assert.IsType(Of Microsoft.SqlServer.Dts.Tasks.ScriptTask.ScriptTask)(oTask.InnerObject)
    End Sub

    <Fact>
    Public Sub ValidateAction_ReportsTheBestPracticeFinding()
        ' Handlers.dtsx has a user OnError handler and Plain.dtsx has none. Only the first is
        ' expected to produce the finding.
        NewPackageFile("Handlers.dtsx", True)
        NewPackageFile("Plain.dtsx")
        Dim oArg As New ArgValidate
        oArg.ValidateForBestPractices = True

        Dim oEngine As PackageManager = NewEngine()
        Run(oEngine, m_sDir, "Handlers.dtsx", oArg)
        ' Searches the whole nested log for a message that starts with the best-practice prefix.
        Dim oFinding As LogEntry = FindEntry(oEngine.LogEntries, CStr(ZENMEFEN.SSISCommon.GlobalDeclare.PREFIX_BESTPRACTICE))
        Assert.NotNull(oFinding)
        Assert.Equal(enumIconType.ICON_WARNING, oFinding.IconType)

        ' A fresh engine, so the log searched next holds only the Plain.dtsx run.
        oEngine = NewEngine()
        Run(oEngine, m_sDir, "Plain.dtsx", oArg)
        Assert.Null(FindEntry(oEngine.LogEntries, CStr(ZENMEFEN.SSISCommon.GlobalDeclare.PREFIX_BESTPRACTICE)))
    End Sub

End Class
