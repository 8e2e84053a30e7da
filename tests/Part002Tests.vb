Imports Xunit
Imports VisualStudioHost
Imports ZENMEFEN.BIxPress.BIDSAddIn
Imports ZENMEFEN.Common

''' <summary>
''' Part 002: the start of the add-in in the Visual Studio stand-in, and the licence check of its commands.
''' </summary>
Public Class Part002Tests

    Private Const ProgID As String = "ZENMEFEN.BIxPress.BIDSAddIn.Connect"

    ''' <summary>
    ''' Closes every window the add-in opens (message boxes, dialogs) from inside its modal loop, and notes its type.
    ''' </summary>
    Private Shared Function StartDialogCloser(ByVal seen As List(Of String)) As Windows.Forms.Timer
        Dim oTimer As New Windows.Forms.Timer With {.Interval = 200}
        AddHandler oTimer.Tick, Sub()
                                    For Each f As Form In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Visible).ToList()
                                        seen.Add(f.GetType().Name)
                                        f.Close()
                                    Next
                                End Sub
        oTimer.Start()
        Return oTimer
    End Function

    Private Shared Function ExampleSolution() As String
        Return IO.Path.GetFullPath(IO.Path.Combine(System.AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "examples", "SalesETL"))
    End Function

    <Fact>
    Public Sub StartRegistersTheNineCommandsPlacesTheirButtonsAndRemovesThemAtDisconnection()
        Dim dte As New HostDTE(ExampleSolution())
        Dim oConnect As New Connect
        Dim addIn As New HostAddIn(dte, ProgID, oConnect)
        Dim custom As Array = New Object() {}
        Dim seen As New List(Of String)
        Dim oTimer As Windows.Forms.Timer = StartDialogCloser(seen)
        Try
            CType(oConnect, Extensibility.IDTExtensibility2).OnConnection(dte, Extensibility.ext_ConnectMode.ext_cm_AfterStartup, addIn, custom)

            ' Each command of BuildCommandList is registered with the IDE and has a button on the first bar of its list.
            Dim expected As New Dictionary(Of String, String) From {
                {"BIxCommandCommonOptions", "Tools"}, {"BIxCommandCommonHelp", "Tools"},
                {"BIxCommandSSISAuditingAdd", "Item"}, {"BIxCommandSSISAuditingRemove", "Item"},
                {"BIxCommandSSISAuditingViewReports", "Item"}, {"BIxCommandSSISNotificationAdd", "Item"},
                {"BIxCommandSSISNotificationRemove", "Item"}, {"BIxCommandSSISDeployment", "Item"},
                {"BIxCommandSSISSnippetAdd", "SSIS Designer"}}
            Assert.Equal(9, Connect.Plugins.Count)
            Assert.Equal(9, dte.HostCommands.Count)
            Dim controls As List(Of String) = dte.HostCommandBars.Describe()
            For Each e As KeyValuePair(Of String, String) In expected
                Assert.NotNull(dte.HostCommands.Find(e.Key, ProgID))
                Assert.Contains(controls, Function(c) c.StartsWith(e.Value & " [") AndAlso c.EndsWith("-> " & ProgID & "." & e.Key))
            Next

            ' With a non-package item selected, Options (shown for any item) answers Supported + Enabled.
            dte.HostSolutionExplorer.Find("ReadMe.txt").Select(EnvDTE.vsUISelectionType.vsUISelectionTypeSelect)
            Dim options As BIxPressCommandBase = Connect.Plugins.Values.First(Function(p) TypeOf p Is BIxCommandCommonOptions)
            Dim status As EnvDTE.vsCommandStatus = EnvDTE.vsCommandStatus.vsCommandStatusUnsupported
            CType(oConnect, EnvDTE.IDTCommandTarget).QueryStatus(options.CommandName, EnvDTE.vsCommandStatusTextWanted.vsCommandStatusTextWantedNone, status, Nothing)
            Assert.Equal(EnvDTE.vsCommandStatus.vsCommandStatusSupported Or EnvDTE.vsCommandStatus.vsCommandStatusEnabled, status)

            CType(oConnect, Extensibility.IDTExtensibility2).OnDisconnection(Extensibility.ext_DisconnectMode.ext_dm_HostShutdown, custom)
            Assert.Equal(0, dte.HostCommands.Count)
            Assert.Empty(dte.HostCommandBars.Describe())
            Assert.Empty(Connect.Plugins)
        Finally
            oTimer.Stop()
        End Try
    End Sub

    <Fact>
    Public Sub LicenceCheckedCommandStopsAtTheRefusingLicence()
        ' No holders: the command is created without buttons, as a plugin that is not placed on a bar.
        Dim reports As New BIxCommandSSISAuditingViewReports(New VSAddinCommandArg(ZENMEFEN.BIxPress.BIDSAddIn.ResourceHelper.CMD_SSIS_AUDITING_VIEW_REPORTS, Nothing, Nothing, Nothing, ""))
        Dim seen As New List(Of String)
        Dim oTimer As Windows.Forms.Timer = StartDialogCloser(seen)
        Try
            WrapperGlobalDef.CurrentLicenseInfo = Nothing
            ZENMEFEN.BIxPress.AppDomain.AppDomainManager.oAppDomain = Nothing
            reports.Exec(reports.CommandName)

            ' The licence was asked (its AppDomain exists), refused (no licence info kept), and the reports never opened.
            Assert.NotNull(ZENMEFEN.BIxPress.AppDomain.AppDomainManager.oAppDomain)
            Assert.Null(WrapperGlobalDef.CurrentLicenseInfo)
            Assert.Empty(seen)
            Assert.False(Connect.ValidateLicense(reports))
        Finally
            oTimer.Stop()
        End Try
    End Sub

End Class
