Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports Microsoft.SqlServer.Dts.Runtime
Imports Xunit
Imports ZENMEFEN.BIxPress.UI
Imports ZENMEFEN.Common

''' <summary>
''' Part 004: the deployment wizard's package transfer, the profile settings and the update check.
''' Files live in a temp folder (the MSDB store of the SSIS stand-in too).
''' </summary>
<Collection("Part004")>
Public Class Part004Tests
    Implements IDisposable

    ''' <summary>
    ''' Per-test folder whose name carries a fresh GUID. xUnit builds a new instance for every test,
    ''' so each test gets its own folder. The package store lives under it as well, so Dispose
    ''' removes stored packages along with the files.
    ''' </summary>
    Private ReadOnly m_sDir As String
    ''' <summary>
    ''' Holds the caller's SSIS_STUB_STORE value so Dispose can put it back. It is Nothing when the
    ''' variable was unset, and setting Nothing removes the variable again.
    ''' </summary>
    Private ReadOnly m_sOldStore As String
    ''' <summary>
    ''' One SSIS Application serves every helper here. It writes the .dtsx files and queries and
    ''' loads packages from the SQL Server store that the transfers fill.
    ''' </summary>
    Private ReadOnly m_oApp As New Microsoft.SqlServer.Dts.Runtime.Application

    Public Sub New()
        m_sDir = Path.Combine(Path.GetTempPath(), "p004_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(m_sDir)
        m_sOldStore = Environment.GetEnvironmentVariable("SSIS_STUB_STORE")
        ' Redirecting the store before any test code runs means every later ExistsOnSqlServer or
        ' LoadFromSqlServer call in this instance reads the temp store, not a shared one.
        Environment.SetEnvironmentVariable("SSIS_STUB_STORE", Path.Combine(m_sDir, "store"))
    End Sub

    ''' <summary>
    ''' The environment is restored first, so the next test never sees this instance's store even if
    ''' the folder delete fails.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Environment.SetEnvironmentVariable("SSIS_STUB_STORE", m_sOldStore)
        ' Delete errors such as a file still held open are swallowed, so cleanup never turns a
        ' passing test into a failure.
        Try
            Directory.Delete(m_sDir, True)
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' The package's Name and the file name are the same word. Callers can then find its explorer
    ''' node by the full path alone and query the store by "\" plus that name.
    ''' </summary>
    Private Function NewPackageFile(ByVal sFolder As String, ByVal sName As String) As String
        Dim oPackage As New Package
        oPackage.Name = sName
        Dim sPath As String = Path.Combine(sFolder, sName & ".dtsx")
        m_oApp.SaveToXml(sPath, oPackage, Nothing)
        Return sPath
    End Function

    ''' <summary>
    ''' Depth-first search that returns the first node, in pre-order, whose Tag matches sTag
    ''' ignoring case. The explorer tags each file node with its full path, so a path finds its file
    ''' at any depth.
    ''' </summary>
    Private Shared Function FindNode(ByVal colNodes As TreeNodeCollection, ByVal sTag As String) As TreeNode
        For Each oNode As TreeNode In colNodes
            If String.Equals(CStr(oNode.Tag), sTag, StringComparison.OrdinalIgnoreCase) Then Return oNode
            Dim oFound As TreeNode = FindNode(oNode.Nodes, sTag)
            If oFound IsNot Nothing Then Return oFound
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' The source explorer as the deployment wizard loads it: a file system location on the
    ''' package folder, reloaded by OnReload_SSIS; the two packages are then checked.
    ''' </summary>
    Private Shared Function NewSourceExplorer(ByVal sFolder As String) As SSISPackageExplorer
        Dim oExplorer As New SSISPackageExplorer
        ' The extension is given without a dot, which limits the listing to .dtsx files.
        oExplorer.FilExtList = "dtsx"
        Dim oConnInfo As New ConnectionInfo
        oConnInfo.ConnectionLocationType = WrapperGlobalDef.enumConnectionLocationType.FILESYSTEM
        oExplorer.SetConnectionInfo(oConnInfo)
        ' This is the folder the reload lists, so both NewPackageFile outputs appear as nodes.
        oExplorer.LastSelectedFilePath = sFolder
        oExplorer.Initialized = True
        oExplorer.OnReload_SSIS(False, Nothing)
        For Each sName As String In New String() {"Alpha", "Beta"}
            ' Nodes are found by full file path, which must match what NewPackageFile returned.
            Dim oNode As TreeNode = FindNode(oExplorer.Nodes, Path.Combine(sFolder, sName & ".dtsx"))
            Assert.NotNull(oNode)
            ' Checking the nodes is what puts them in SelectedPackageNodes, which the test asserts
            ' holds 2 and Transfer passes as the packages to copy.
            oNode.Checked = True
        Next
        Return oExplorer
    End Function

    ''' <summary>
    ''' Unlike the source explorer, this one is hosted on a visible form. That form is closed by the
    ''' Finally of the transfer test, which closes every visible form.
    ''' </summary>
    Private Shared Function NewMsdbExplorer() As SSISPackageExplorer
        Dim oExplorer As New SSISPackageExplorer
        Dim frm As New Form
        frm.Controls.Add(oExplorer)
        frm.Show()
        Dim oConnInfo As New ConnectionInfo
        oConnInfo.ConnectionLocationType = WrapperGlobalDef.enumConnectionLocationType.SQLSERVER
        ' The local machine with Windows authentication matches the test's store queries, which
        ' pass the machine name with an empty user and password.
        oConnInfo.DataSource = Environment.MachineName
        oConnInfo.UseWindowsAuthentication = True
        oExplorer.SetConnectionInfo(oConnInfo)
        oExplorer.Initialized = True
        ' The wizard's engine tools list the MSDB folders; the root folder is chosen as the target.
        oExplorer.PackageManagerInstance = ReflectionHelper.GetSSISHelper(WrapperGlobalDef.enumSqlVersion.SQL_V_90, "SSISTools", True)
        oExplorer.OnReload_SSIS(False, Nothing)
        Assert.True(oExplorer.Nodes.Count > 0)
        ' Selecting the first node makes it LastSelectedFolderNode. Transfer hands that node over
        ' as the target folder, which is why the packages are later found at "\Alpha" and "\Beta".
        oExplorer.SelectedNode = oExplorer.Nodes(0)
        Assert.Same(oExplorer.Nodes(0), oExplorer.LastSelectedFolderNode)
        Return oExplorer
    End Function

    ''' <summary>
    ''' TransferPackages stops at the licence check (no licence here); the test goes on from the line behind it,
    ''' with the call TransferPackages makes next and the arguments it passes.
    ''' </summary>
    Private Shared Sub Transfer(ByVal oSource As SSISPackageExplorer, ByVal oTarget As SSISPackageExplorer, ByVal iOverwrite As WrapperGlobalDef.enumOverwriteOption)
        ' CopyConfigFiles is off, so only packages move. The overwrite option passed in is the one
        ' setting the test varies between calls.
        Dim oDeploy As New DeployConfiguration(True)
        oDeploy.CopyConfigFiles = False
        oDeploy.OverWriteOptionForPackage = iOverwrite
        ' The engine's transfer tools, loaded the way the deployment wizard loads them
        Dim oTools As ISSISTools = CType(ReflectionHelper.GetSSISHelper(WrapperGlobalDef.enumSqlVersion.SQL_V_90, "SSISTools", True), ISSISTools)
        ' The source connection, the checked nodes and the COPY action decide what is copied. The
        ' target connection and folder node decide where it lands.
        oTools.TransferSSISPackages(oSource.GetConnectionInfo(), oTarget.GetConnectionInfo(), oSource.SelectedPackageNodes, enumClipBoardAction.COPY, oTarget.LastSelectedFolderNode, oDeploy, False, False, New LogEntry, Nothing, True)
    End Sub

    <Fact>
    Public Sub TransferPackages_CopiesTheCheckedPackagesToMsdb_AndTheOverwriteOptionDecidesAClash()
        ' The flow has three steps. The first ALWAYS_OVERWRITE transfer stores both packages. Beta
        ' is then changed on disk, SKIP_IF_EXIST leaves the stored Beta without the change, and a
        ' second ALWAYS_OVERWRITE brings the change in.
        Dim sFolder As String = Path.Combine(m_sDir, "pkgs")
        Directory.CreateDirectory(sFolder)
        NewPackageFile(sFolder, "Alpha")
        Dim sBeta As String = NewPackageFile(sFolder, "Beta")
        Try
            ' The source explorer is not reloaded between transfers. Its checked nodes still hold
            ' the file paths, so each transfer reads the current file contents.
            Dim oSource As SSISPackageExplorer = NewSourceExplorer(sFolder)
            Dim oTarget As SSISPackageExplorer = NewMsdbExplorer()
            Assert.Equal(2, oSource.SelectedPackageNodes.Count)

            Transfer(oSource, oTarget, WrapperGlobalDef.enumOverwriteOption.ALWAYS_OVERWRITE)
            Assert.True(m_oApp.ExistsOnSqlServer("\Alpha", Environment.MachineName, "", ""))
            Assert.True(m_oApp.ExistsOnSqlServer("\Beta", Environment.MachineName, "", ""))

            ' Beta changes; skipping keeps the stored copy, overwriting replaces it.
            Dim oPackage As Package = m_oApp.LoadPackage(sBeta, Nothing)
            ' Variables.Add takes the name, a read-only flag, the namespace and the value. The
            ' variable therefore shows up as "User::Marker", the key the later Contains checks
            ' look for.
            oPackage.Variables.Add("Marker", False, "User", "second")
            m_oApp.SaveToXml(sBeta, oPackage, Nothing)

            Transfer(oSource, oTarget, WrapperGlobalDef.enumOverwriteOption.SKIP_IF_EXIST)
            Assert.False(m_oApp.LoadFromSqlServer("\Beta", Environment.MachineName, "", "", Nothing).Variables.Contains("User::Marker"))

            Transfer(oSource, oTarget, WrapperGlobalDef.enumOverwriteOption.ALWAYS_OVERWRITE)
            Assert.True(m_oApp.LoadFromSqlServer("\Beta", Environment.MachineName, "", "", Nothing).Variables.Contains("User::Marker"))
        Finally
            ' Closes the form hosting the MSDB explorer, plus anything else left visible, so no
            ' window outlives the test.
            System.Windows.Forms.Application.OpenForms.Cast(Of Form).Where(Function(f) f.Visible).ToList().ForEach(Sub(f) f.Close())
        End Try
    End Sub

    <Fact>
    Public Sub ProfileSettings_SavedAndLoadedBackThroughLoadProfile()
        ' The stored profile folder is read straight from the registry, so a folder that no longer
        ' exists does not bring up the getter's message.
        Dim oKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(BIxPressUtil.RegistryBasePath)
        ' The key is created if missing, and an empty string stands for no stored value. The
        ' Finally restores whatever was read here.
        Dim sOldPath As String = CStr(oKey.GetValue(GlobalDeclare.REGKEY_PROFILE_PATH_SSIS, ""))
        oKey.Close()
        Dim sProfile As String = Path.Combine(m_sDir, "profile")
        Try
            ' Pointing the profile folder into the temp folder keeps the saved file out of the
            ' real profile.
            BIxPressUtil.CurrentProfilePath = sProfile
            ' Clearing the current profile makes LoadProfile build a new one instead of reusing an
            ' existing object.
            BIxPressUtil.CurrentProfile = Nothing
            BIxPressUtil.LoadProfile(enumProfileType.SSIS, False)
            Dim oSettings As SSISAppSettings = BIxPressUtil.CurrentProfile.SSISSettings
            oSettings.DeploymentSettings.LastSelectedFilePath1 = "C:\Packages\Sales"
            oSettings.DeploymentSettings.DeployConfigSettings.OverWriteOptionForPackage = WrapperGlobalDef.enumOverwriteOption.SKIP_IF_EXIST
            oSettings.MRUServers.Add("SRV01")
            ' SaveSettings writes the SSIS profile file into CurrentProfilePath. The next line
            ' checks it under the expected file name.
            BIxPressUtil.CurrentProfile.SaveSettings(enumProfileType.SSIS)
            Assert.True(File.Exists(Path.Combine(sProfile, GlobalDeclare.STR_Profile_SSIS_File)))

            ' A fresh profile object reads the saved file back.
            BIxPressUtil.CurrentProfile = Nothing
            ' After the reset, the settings can only come from the saved file. NotSame proves a
            ' new object was built and that the values are not left over in memory.
            BIxPressUtil.LoadProfile(enumProfileType.SSIS, True)
            Dim oLoaded As SSISAppSettings = BIxPressUtil.CurrentProfile.SSISSettings
            Assert.NotSame(oSettings, oLoaded)
            Assert.Equal("C:\Packages\Sales", oLoaded.DeploymentSettings.LastSelectedFilePath1)
            Assert.Equal(WrapperGlobalDef.enumOverwriteOption.SKIP_IF_EXIST, oLoaded.DeploymentSettings.DeployConfigSettings.OverWriteOptionForPackage)
            ' MRUServers is enumerated as plain objects and turned into strings before the
            ' Contains check.
            Assert.Contains("SRV01", oLoaded.MRUServers.Cast(Of Object).Select(Function(o) CStr(o)))
        Finally
            BIxPressUtil.CurrentProfilePath = sOldPath
            ' Leaves no profile cached, so a later test loads its own.
            BIxPressUtil.CurrentProfile = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Stands in for the update dialog: it closes itself and reports no download, so nothing is
    ''' installed.
    ''' </summary>
    Public Class ClosingUpdateDialog
        Inherits Form
        Implements IProductUpdateDialog

        ''' <summary>
        ''' Shared across the class. OnShown copies the offered version into it, so Nothing after a
        ''' check means the dialog was never shown. Tests reset it before each check.
        ''' </summary>
        Public Shared LastOffered As String
        ''' <summary>
        ''' Plain auto-properties filled by the updater before it shows the dialog. Only
        ''' AvailabelVersion is read back.
        ''' </summary>
        Public Property DownloadURL As String Implements IProductUpdateDialog.DownloadURL
        Public Property VersionHistory As String Implements IProductUpdateDialog.VersionHistory
        Public Property AvailabelVersion As String Implements IProductUpdateDialog.AvailabelVersion
        Public Property CurrentVersion As String Implements IProductUpdateDialog.CurrentVersion
        Public Property TempFilePath As String Implements IProductUpdateDialog.TempFilePath
        Public Property DownloadSuccessful As Boolean Implements IProductUpdateDialog.DownloadSuccessful
        Public Property MoreInfoURL As String Implements IProductUpdateDialog.MoreInfoURL
        Public Property DownloadType As String Implements IProductUpdateDialog.DownloadType
        Public Property AdditionalMessage As String Implements IProductUpdateDialog.AdditionalMessage
        ''' <summary>
        ''' Nothing is stored, so the reminder settings change only where the updater itself changes
        ''' them.
        ''' </summary>
        Public Sub SaveRemindSettings() Implements IProductUpdateDialog.SaveRemindSettings
        End Sub
        ''' <summary>
        ''' Closing from OnShown ends the dialog as soon as it appears, so the update check does not
        ''' wait for user input.
        ''' </summary>
        Protected Overrides Sub OnShown(ByVal e As EventArgs)
            LastOffered = AvailabelVersion
            Me.Close()
        End Sub
    End Class

    ''' <summary>
    ''' Runs the update check on a local update file with the given version line; returns the
    ''' updater's information messages.
    ''' </summary>
    Private Function CheckUpdate(ByVal sVersionLine As String, Optional ByVal dRemindedOn As Date = #1/1/1900#) As List(Of String)
        ' The reminder date is long past unless given, so that the check runs (the updater checks once the
        ' reminder days have passed since it).
        UpdaterSetting("LastUpdateRemindDate") = dRemindedOn
        ' The version line comes first in the file the updater reads. The following lines are
        ' fixed content shared by every check here.
        Dim sFile As String = Path.Combine(m_sDir, "BIxPressXML.htm")
        File.WriteAllText(sFile, sVersionLine & vbCrLf & "http://localhost/BIxPress/Setup.msi" & vbCrLf & "1024" & vbCrLf & vbCrLf & "Changes")
        Dim colInfo As New List(Of String)
        Dim oUpdater As New ZENMEFEN.BIxPress.UI.AppUpdater
        ' Each OnInfo message is collected, and the tests look for "Found newer version" or "No
        ' newer version" among them.
        AddHandler oUpdater.OnInfo, Sub(sender As Object, sMsg As String) colInfo.Add(sMsg)
        ' The four integers are the application's own version, 2.1.0.5. The file is passed as a
        ' file URI built from its path, and the dialog type tells the updater which form to
        ' create.
        oUpdater.CheckForAutoUpdate(2, 1, 0, 5, New Uri(sFile).AbsoluteUri, False, True, GetType(ClosingUpdateDialog))
        ' Nothing is ever downloaded, so the updater must not be left installing.
        Assert.False(oUpdater.InstallingUpdates)
        Return colInfo
    End Function

    <Fact>
    Public Sub AppUpdater_OffersAVersionNewerThanTheApplication()
        ClosingUpdateDialog.LastOffered = Nothing
        Dim colInfo As List(Of String) = CheckUpdate("2|1|1|0")
        Assert.Contains(colInfo, Function(s) s.StartsWith("Found newer version"))
        Assert.Equal("2|1|1|0", ClosingUpdateDialog.LastOffered)
    End Sub

    <Fact>
    Public Sub AppUpdater_OffersNothingForAnOlderOrEqualVersion()
        ClosingUpdateDialog.LastOffered = Nothing
        ' 2|1|0|5 equals the application's version, and 2|0|9|9 below it is older at the second
        ' part. Neither is offered.
        Assert.Contains(CheckUpdate("2|1|0|5"), Function(s) s.StartsWith("No newer version"))
        Assert.Contains(CheckUpdate("2|0|9|9"), Function(s) s.StartsWith("No newer version"))
        Assert.Null(ClosingUpdateDialog.LastOffered)
    End Sub

    <Fact>
    Public Sub AppUpdater_BeforeTheReminderIsDue_ChecksNothingAndKeepsTheReminderDate()
        ' This reminder setting stays 5 in memory for the process. Other checks still run because
        ' they pass the 1900 date.
        UpdaterSetting("RemindMeDays") = 5
        ' The reminder is 2 days old against 5 reminder days, so it is not yet due. No version
        ' message is produced and the stored date stays unchanged.
        Assert.Empty(CheckUpdate("2|1|1|0", Today.AddDays(-2)).Where(Function(s) s.Contains("newer version")))
        Assert.Equal(Today.AddDays(-2), UpdaterSetting("LastUpdateRemindDate"))
    End Sub

    ''' <summary>
    ''' The updater's setting of that name (part 004's My.Settings).
    ''' </summary>
    Private Shared Property UpdaterSetting(ByVal sName As String) As Object
        Get
            ' The setting is found by property name through reflection. A misspelt name gives no
            ' property and fails on GetValue.
            Return UpdaterSettings.GetType().GetProperty(sName).GetValue(UpdaterSettings)
        End Get
        Set(ByVal value As Object)
            UpdaterSettings.GetType().GetProperty(sName).SetValue(UpdaterSettings, value)
        End Set
    End Property

    ''' <summary>
    ''' The updater assembly's My.MySettings.Default singleton is fetched by reflection, since that
    ''' type cannot be named from this assembly. Reads and writes here touch the same object the
    ''' updater uses.
    ''' </summary>
    Private Shared ReadOnly UpdaterSettings As Object = GetType(ZENMEFEN.BIxPress.UI.AppUpdater).Assembly.GetType("ZENMEFEN.BIxPress.UI.My.MySettings").GetProperty("Default").GetValue(Nothing)

    <Fact>
    Public Sub SMSRecepientList_KeepsItsEntriesAndJoinsThemWithTheSeparator()
        ' The default property is indexed by a separator. Assigning splits the text on "; " and
        ' drops the empty trailing entries, leaving 2 list items. Reading with "," joins them
        ' back, and the first entry becomes SelectedPhoneEntry.
        Dim oList As New SMSRecepientList
        oList("; ") = "5551234@txt.att.net; 5559876@vtext.com;  "
        Assert.Equal(2, CType(Part002JobsTests.Member(oList, "ListView1"), ListView).Items.Count)
        Assert.Equal("5551234@txt.att.net,5559876@vtext.com", oList(","))
        Assert.Equal("5551234@txt.att.net", oList.SelectedPhoneEntry)
    End Sub

    <Fact>
    Public Sub PackageProtectionLevel_AsksForAPasswordOnlyForThePasswordLevels()
        ' The file-system location is set before the levels are tried, and each level is checked
        ' against the same panel.
        Dim oLevel As New PackageProtectionLevel
        oLevel.PackageLocation = WrapperGlobalDef.enumConnectionLocationType.FILESYSTEM
        For Each iLevel As WrapperGlobalDef.enumProtectionLevel In {WrapperGlobalDef.enumProtectionLevel.EncryptSensitiveWithPassword, WrapperGlobalDef.enumProtectionLevel.EncryptAllWithPassword, WrapperGlobalDef.enumProtectionLevel.DontSaveSensitive, WrapperGlobalDef.enumProtectionLevel.ServerStorage}
            oLevel.ProtectionLevel = iLevel
            ' Only the two "...WithPassword" levels should show the password panel.
            ' DontSaveSensitive and ServerStorage must hide it.
            Dim bPassword As Boolean = iLevel = WrapperGlobalDef.enumProtectionLevel.EncryptSensitiveWithPassword OrElse iLevel = WrapperGlobalDef.enumProtectionLevel.EncryptAllWithPassword
            Assert.Equal(bPassword, oLevel.PasswordPanelVisible)
        Next
    End Sub
End Class
