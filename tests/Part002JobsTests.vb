Imports Xunit
Imports VisualStudioHost
Imports ZENMEFEN.BIxPress.BIDSAddIn

''' <summary>
''' Part 002, job 1 (Options): the add-in started in the Visual Studio stand-in, its Options command run through
''' Connect.Exec, and frmOptions driven from timers inside its modal loop.
''' </summary>
Public Class Part002JobsTests

    Private Const ProgID As String = "ZENMEFEN.BIxPress.BIDSAddIn.Connect"

    Private Shared Function FindControl(Of T As Control)(ByVal parent As Control, ByVal name As String) As T
        Return CType(parent.Controls.Find(name, True)(0), T)
    End Function

    Private Shared Function AllTexts(ByVal c As Control) As String
        Return c.Text & "|" & String.Join("|", c.Controls.Cast(Of Control).Select(Function(x) AllTexts(x)))
    End Function

    ''' <summary>
    ''' Answers every other window: the new-profile prompt is accepted with its default name, a Yes/No box gets Yes,
    ''' any other window (message box, frmUpdate) is noted with its texts and closed.
    ''' </summary>
    Private Shared Function StartDialogAnswerer(ByVal seen As List(Of String)) As Windows.Forms.Timer
        Dim oTimer As New Windows.Forms.Timer With {.Interval = 150}
        AddHandler oTimer.Tick, Sub()
                                    For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                        If TypeOf f Is frmOptions Then Continue For
                                        seen.Add(f.GetType().Name & ": " & AllTexts(f))
                                        Dim sButton As String = If(f.GetType().Name = "frmInput", "cmdOK", If(f.GetType().Name = "frmUpdate", "cmdClose", Nothing))
                                        Dim yes As Button = f.Controls.OfType(Of Button).FirstOrDefault(Function(b) b.Text.Replace("&", "") = "Yes")
                                        If sButton IsNot Nothing Then
                                            FindControl(Of Button)(f, sButton).PerformClick()
                                        ElseIf yes IsNot Nothing Then
                                            yes.PerformClick()
                                        Else
                                            f.Close()
                                        End If
                                        Return
                                    Next
                                End Sub
        oTimer.Start()
        Return oTimer
    End Function

    ''' <summary>
    ''' Runs the Options command the way the IDE does and does the given clicks in frmOptions once it is shown.
    ''' </summary>
    Private Shared Sub ExecOptions(ByVal oConnect As Connect, ByVal clicks As Action(Of frmOptions))
        Dim failure As Exception = Nothing
        Dim oTimer As New Windows.Forms.Timer With {.Interval = 150}
        AddHandler oTimer.Tick, Sub()
                                    Dim frm As frmOptions = Application.OpenForms.OfType(Of frmOptions).FirstOrDefault()
                                    If frm Is Nothing Then Return
                                    oTimer.Stop()
                                    Try
                                        clicks(frm)
                                    Catch ex As Exception
                                        failure = ex
                                    End Try
                                    If Not frm.IsDisposed Then frm.Close()
                                End Sub
        oTimer.Start()
        Dim options As BIxPressCommandBase = Connect.Plugins.Values.First(Function(p) TypeOf p Is BIxCommandCommonOptions)
        Dim handled As Boolean = False
        CType(oConnect, EnvDTE.IDTCommandTarget).Exec(options.CommandName, EnvDTE.vsCommandExecOption.vsCommandExecOptionDoDefault, Nothing, Nothing, handled)
        oTimer.Stop()
        Assert.True(handled, "Exec not handled")
        If failure IsNot Nothing Then Throw failure
    End Sub

    <Fact>
    Public Sub OptionsSwitchesACommandOffAndOnCreatesAndDeletesAProfileAndChecksForAnUpdate()
        ' A profile folder of its own beside the program (kept, so the stored profile path never points at nothing).
        Dim root As String = IO.Path.Combine(System.AppDomain.CurrentDomain.BaseDirectory, "Part002JobsProfiles")
        If IO.Directory.Exists(IO.Path.Combine(root, "NewProfile")) Then IO.Directory.Delete(IO.Path.Combine(root, "NewProfile"), True)
        IO.Directory.CreateDirectory(IO.Path.Combine(root, "Default"))
        Dim seen As New List(Of String)
        Dim oAnswerer As Windows.Forms.Timer = StartDialogAnswerer(seen)
        Dim sPreviousProfile As String = ZENMEFEN.BIxPress.UI.BIxPressUtil.CurrentProfilePath
        Dim sPreviousUpdateFolder As String = ZENMEFEN.BIxPress.UI.BIxPressUtil.AUTO_UPDATE_URL_FOLDER
        ' The update file, served on this machine where the update folder setting points.
        Dim port As Integer
        Dim probe As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        probe.Start() : port = CType(probe.LocalEndpoint, Net.IPEndPoint).Port : probe.Stop()
        Dim sFolder As String = "http://localhost:" & port & "/BIxPress/"
        Dim server As New Net.HttpListener
        server.Prefixes.Add(sFolder)
        server.Start()
        server.BeginGetContext(Sub(ar)
                                   Try
                                       Dim ctx As Net.HttpListenerContext = server.EndGetContext(ar)
                                       Dim body As Byte() = Text.Encoding.ASCII.GetBytes("99|0|0|0" & vbCrLf & sFolder & "Setup.msi" & vbCrLf & sFolder & "News.htm" & vbCrLf & "INSTALL" & vbCrLf & vbCrLf & "Changes")
                                       ctx.Response.OutputStream.Write(body, 0, body.Length)
                                       ctx.Response.Close()
                                   Catch ex As Exception
                                       ' The listener was closed before the update check asked.
                                   End Try
                               End Sub, Nothing)

        Dim dte As New HostDTE(IO.Path.GetFullPath(IO.Path.Combine(System.AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "examples", "SalesETL")))
        Dim oConnect As New Connect
        Dim custom As Array = New Object() {}
        Dim helpKey As String = ZENMEFEN.BIxPress.UI.BIxPressUtil.PluginRegistryPath(GetType(BIxCommandCommonHelp))
        Try
            ZENMEFEN.BIxPress.UI.BIxPressUtil.CurrentProfilePath = IO.Path.Combine(root, "Default")
            ZENMEFEN.BIxPress.UI.BIxPressUtil.AUTO_UPDATE_URL_FOLDER = sFolder
            CType(oConnect, Extensibility.IDTExtensibility2).OnConnection(dte, Extensibility.ext_ConnectMode.ext_cm_AfterStartup, New HostAddIn(dte, ProgID, oConnect), custom)
            Assert.NotNull(dte.HostCommands.Find("BIxCommandCommonHelp", ProgID))

            ' Unticking Help and OK removes its command from the IDE and stores the disabled state.
            Dim listed As Integer = 0
            ExecOptions(oConnect, Sub(frm)
                                      Dim lst As CheckedListBox = FindControl(Of CheckedListBox)(frm, "lstPlugins")
                                      listed = lst.Items.Count
                                      lst.SetItemChecked(lst.Items.IndexOf(Connect.Plugins.Values.First(Function(p) TypeOf p Is BIxCommandCommonHelp)), False)
                                      FindControl(Of Button)(frm, "cmdOK").PerformClick()
                                  End Sub)
            Assert.Equal(9, listed)
            Assert.Null(dte.HostCommands.Find("BIxCommandCommonHelp", ProgID))
            Assert.Equal(0, CInt(Microsoft.Win32.Registry.CurrentUser.OpenSubKey(helpKey).GetValue("Enabled", 1)))

            ' Ticking it again brings the command back and drops the stored value.
            ExecOptions(oConnect, Sub(frm)
                                      Dim lst As CheckedListBox = FindControl(Of CheckedListBox)(frm, "lstPlugins")
                                      lst.SetItemChecked(lst.Items.IndexOf(Connect.Plugins.Values.First(Function(p) TypeOf p Is BIxCommandCommonHelp)), True)
                                      FindControl(Of Button)(frm, "cmdOK").PerformClick()
                                  End Sub)
            Assert.NotNull(dte.HostCommands.Find("BIxCommandCommonHelp", ProgID))
            Assert.Null(Microsoft.Win32.Registry.CurrentUser.OpenSubKey(helpKey).GetValue("Enabled"))

            ' A new profile (default name) is a copy of the selected one in a new folder; Delete (Yes) removes it.
            ' Check Now reads the update file at the setting's URL and offers the newer version in frmUpdate.
            Dim created, deleted As Boolean
            ExecOptions(oConnect, Sub(frm)
                                      Dim tree As DevExpress.XtraTreeList.TreeList = FindControl(Of DevExpress.XtraTreeList.TreeList)(frm, "tvlBIDSOptions")
                                      tree.FocusedNode = tree.Nodes(1)
                                      FindControl(Of Button)(frm, "cmdNewProfile").PerformClick()
                                      created = IO.Directory.Exists(IO.Path.Combine(root, "NewProfile"))
                                      FindControl(Of Button)(frm, "cmdDeleteProfile").PerformClick()
                                      deleted = Not IO.Directory.Exists(IO.Path.Combine(root, "NewProfile"))
                                      tree.FocusedNode = tree.Nodes(2)
                                      FindControl(Of Button)(frm, "cmdCheckUpdate").PerformClick()
                                      FindControl(Of Button)(frm, "cmdClose").PerformClick()
                                  End Sub)
            Assert.True(created, "no new profile folder; windows seen: " & String.Join(" // ", seen))
            Assert.True(deleted, "profile folder not deleted; windows seen: " & String.Join(" // ", seen))
            Assert.Contains(seen, Function(s) s.StartsWith("frmUpdate: ") AndAlso s.Contains("|99|0|0|0|"))

            CType(oConnect, Extensibility.IDTExtensibility2).OnDisconnection(Extensibility.ext_DisconnectMode.ext_dm_HostShutdown, custom)
        Finally
            ZENMEFEN.BIxPress.UI.BIxPressUtil.CurrentProfilePath = sPreviousProfile
            IO.Directory.CreateDirectory(sPreviousProfile)
            ZENMEFEN.BIxPress.UI.BIxPressUtil.AUTO_UPDATE_URL_FOLDER = sPreviousUpdateFolder
            Connect.Plugins.Clear()
            Microsoft.Win32.Registry.CurrentUser.CreateSubKey(helpKey).DeleteValue("Enabled", False)
            oAnswerer.Stop()
            server.Abort()
        End Try
    End Sub

End Class
