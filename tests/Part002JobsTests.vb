Imports Xunit
Imports VisualStudioHost
Imports ZENMEFEN.BIxPress.BIDSAddIn
Imports ZENMEFEN.BIxPress.UI
Imports ZENMEFEN.Common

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
        ' Mono's message box keeps its message in a field of its own.
        Dim message As Reflection.FieldInfo = c.GetType().GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        If message IsNot Nothing Then Return c.Text & "|" & CStr(message.GetValue(c))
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
                                        If TypeOf f Is frmOptions OrElse Not f.Visible Then Continue For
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
            ' With no profile selected, the new profile still gets its folder.
            Dim created, deleted, createdUnselected As Boolean
            ExecOptions(oConnect, Sub(frm)
                                      Dim tree As DevExpress.XtraTreeList.TreeList = FindControl(Of DevExpress.XtraTreeList.TreeList)(frm, "tvlBIDSOptions")
                                      tree.FocusedNode = tree.Nodes(1)
                                      FindControl(Of DevExpress.XtraEditors.ComboBoxEdit)(frm, "ddlProfileList").SelectedIndex = -1
                                      FindControl(Of Button)(frm, "cmdNewProfile").PerformClick()
                                      createdUnselected = IO.Directory.Exists(IO.Path.Combine(root, "NewProfile"))
                                      FindControl(Of Button)(frm, "cmdDeleteProfile").PerformClick()
                                      FindControl(Of Button)(frm, "cmdNewProfile").PerformClick()
                                      created = IO.Directory.Exists(IO.Path.Combine(root, "NewProfile"))
                                      FindControl(Of Button)(frm, "cmdDeleteProfile").PerformClick()
                                      deleted = Not IO.Directory.Exists(IO.Path.Combine(root, "NewProfile"))
                                      tree.FocusedNode = tree.Nodes(2)
                                      FindControl(Of Button)(frm, "cmdCheckUpdate").PerformClick()
                                      FindControl(Of Button)(frm, "cmdClose").PerformClick()
                                  End Sub)
            Assert.True(createdUnselected, "no new profile folder without a selection")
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

    ' ---- Jobs 3, 4, 6, 7: auditing and notification, added and removed from the commands' own path ----

    ''' <summary>
    ''' Runs the steps on a copy of the example solution in a temp folder, opened in the host stand-in, with a new
    ''' profile of its own (the wizards keep their window state in it); the copy goes afterwards.
    ''' </summary>
    Private Shared Sub InExampleCopy(ByVal steps As Action(Of HostDTE, String))
        Dim sFolder As String = IO.Path.Combine(IO.Path.GetTempPath(), "job_" & Guid.NewGuid().ToString("N"))
        Dim sSource As String = IO.Path.GetFullPath(IO.Path.Combine(System.AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "examples", "SalesETL"))
        For Each sFile As String In IO.Directory.GetFiles(sSource, "*", IO.SearchOption.AllDirectories)
            Dim sTarget As String = IO.Path.Combine(sFolder, sFile.Substring(sSource.Length + 1))
            IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(sTarget))
            IO.File.Copy(sFile, sTarget)
        Next
        Dim sPreviousProfile As String = BIxPressUtil.CurrentProfilePath
        BIxPressUtil.CurrentProfilePath = IO.Path.Combine(sFolder, "Profile")
        BIxPressUtil.CurrentProfile = Nothing
        Try
            steps(New HostDTE(sFolder), sFolder)
        Finally
            BIxPressUtil.CurrentProfilePath = sPreviousProfile
            BIxPressUtil.CurrentProfile = Nothing
            IO.Directory.Delete(sFolder, True)
        End Try
    End Sub

    ''' <summary>
    ''' The selection ValidateSelection hands on for project items selected in the Solution Explorer
    ''' (CollectSelectedItems): each item with the node info BuildNodeInfo makes of it, and the project as the path.
    ''' BuildNodeInfo knows the node kinds by hidden type names, so the node info is filled here as it fills it.
    ''' </summary>
    Private Shared Function SelectProjectItems(ByVal dte As HostDTE, ByRef sPath As String, ByVal ParamArray names() As String) As ListItemCollection
        Dim colSelected As New ListItemCollection
        For Each sName As String In names
            Dim oNode As HostUIHierarchyItem = dte.HostSolutionExplorer.Find(sName)
            oNode.Select(EnvDTE.vsUISelectionType.vsUISelectionTypeToggle)
            Dim oItem As EnvDTE.ProjectItem = CType(oNode.Object, EnvDTE.ProjectItem)
            Dim oInfo As New UIHirarchyNodeInfo With {.UIHierItem = oNode, .ItemType = ZENMEFEN.BIxPress.BIDSAddIn.GlobalDeclare.enumVSHirerachyItemType.PROJECT_ITEM,
                .ItemPath = oItem.FileNames(0), .ItemSaved = True, .ProjectItem = oItem, .Project = oItem.ContainingProject,
                .ProjectPath = oItem.ContainingProject.FullName, .SolutionPath = dte.Solution.FullName}
            sPath = oInfo.ProjectPath
            colSelected.Add(New ListItem(IO.Path.GetFileName(oInfo.ItemPath), oInfo.ItemPath, "", oInfo))
        Next
        Return colSelected
    End Function

    ''' <summary>
    ''' A control of a form or user control (the Designers declare them Friend, beyond late binding).
    ''' </summary>
    Friend Shared Function Member(ByVal o As Object, ByVal sName As String) As Object
        Return o.GetType().GetProperty(sName, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic).GetValue(o, Nothing)
    End Function

    ''' <summary>
    ''' The wizard's Next button, which WizardControl keeps in a non-public field.
    ''' </summary>
    Private Shared Function NextButton(ByVal oControl As DevExpress.XtraWizard.WizardControl) As DevExpress.XtraWizard.WizardButton
        Return CType(GetType(DevExpress.XtraWizard.WizardControl).GetField("nextButton", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(oControl), DevExpress.XtraWizard.WizardButton)
    End Function

    ''' <summary>
    ''' Opens the wizard with the given call and, once it shows (modal or not), drives it page by page with Next,
    ''' doing on each page what a user does there (onPage gets the wizard and its page) and noting the names its item
    ''' tree lists on the way, then presses Start on its summary page. Returns the texts of the other windows that
    ''' opened meanwhile; each is closed unless answer takes it (returns True) the first time it shows.
    ''' </summary>
    Private Shared Function RunWizard(ByVal open As Action, ByVal onPage As Action(Of Object, Object), ByRef listed As List(Of String), Optional ByVal answer As Func(Of Form, Boolean) = Nothing) As List(Of String)
        Dim seen As New List(Of String)
        Dim names As List(Of String) = Nothing
        Dim failure As Exception = Nothing
        Dim done As Boolean = False
        Dim answered As New List(Of Form)
        Dim oCloser As New Windows.Forms.Timer With {.Interval = 150}
        AddHandler oCloser.Tick, Sub()
                                     For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                         If TypeOf f Is frmWizard OrElse Not f.Visible OrElse {"frmSimpleLoading", "frmWait"}.Contains(f.GetType().Name) Then Continue For
                                         ' Drop-down windows stay open.
                                         If f.Owner IsNot Nothing AndAlso Not f.Modal Then Continue For
                                         If answer IsNot Nothing AndAlso Not answered.Contains(f) Then
                                             answered.Add(f)
                                             Try
                                                 If answer(f) Then Continue For
                                             Catch ex As Exception
                                                 failure = ex
                                             End Try
                                         End If
                                         seen.Add(f.GetType().Name & ": " & AllTexts(f))
                                         f.Close()
                                     Next
                                 End Sub
        Dim oDriver As New Windows.Forms.Timer With {.Interval = 150}
        AddHandler oDriver.Tick, Sub()
                                     Dim frm As frmWizard = Application.OpenForms.OfType(Of frmWizard).FirstOrDefault()
                                     If frm Is Nothing OrElse Not frm.Visible Then Return
                                     oDriver.Stop()
                                     done = True
                                     Try
                                         Assert.True(frm.Width > 300 AndAlso frm.Height > 200, "wizard opened at " & frm.Size.ToString())
                                         Dim oWizard As Object = frm.WizardControl
                                         Dim oControl As DevExpress.XtraWizard.WizardControl = Member(oWizard, "WizardControl1")
                                         Dim oNext As DevExpress.XtraWizard.WizardButton = NextButton(oControl)
                                         Dim oTree As DevExpress.XtraTreeList.TreeList = Member(Member(Member(oWizard, "ucBiObjectSelection"), "ucItemSelection"), "tvItems")
                                         While oControl.SelectedPageIndex < oControl.Pages.Count - 1
                                             Dim iPage As Integer = oControl.SelectedPageIndex
                                             If onPage IsNot Nothing Then onPage(oWizard, oControl.SelectedPage)
                                             oNext.Button.PerformClick()
                                             Application.DoEvents()
                                             If oTree.Nodes.Count > 0 Then names = oTree.Nodes.Cast(Of DevExpress.XtraTreeList.Nodes.TreeListNode).Select(Function(n) CStr(n.Item(0))).ToList()
                                             Assert.True(oControl.SelectedPageIndex > iPage, "Next stopped on page " & iPage & "; windows: " & String.Join(" // ", seen))
                                         End While
                                         CType(Member(Member(oWizard, "ucLogViewer"), "cmdStart"), Button).PerformClick()
                                         Application.DoEvents()
                                     Catch ex As Exception
                                         failure = ex
                                     End Try
                                     If Not frm.IsDisposed Then frm.Close()
                                 End Sub
        oCloser.Start()
        oDriver.Start()
        Try
            open()
            Dim started As Date = Now
            While (Not done OrElse Application.OpenForms.OfType(Of frmWizard).Any()) AndAlso (Now - started).TotalSeconds < 60
                Application.DoEvents()
                Threading.Thread.Sleep(20)
            End While
        Finally
            oDriver.Stop()
            oCloser.Stop()
        End Try
        If failure IsNot Nothing Then Throw failure
        Assert.True(done, "no wizard opened")
        listed = names
        Return seen
    End Function

    ''' <summary>
    ''' The lines that BIxCommandSSISAuditingAdd.UpdateAuditingFramework (bRemove False) and
    ''' BIxCommandSSISAuditingRemove.RemoveAuditingFramework (bRemove True) run behind their licence check.
    ''' </summary>
    Private Shared Sub AuditingCommandLines(ByVal SelectedPackages As ListItemCollection, ByVal sPath As String, ByVal bRemove As Boolean)
        Dim allPackages As Boolean = SelectedPackages.Count = 0
        BIxPressUtil.LoadProfile(enumProfileType.SSIS, True)
        If BIxPressUtil.CurrentProfile.SSISSettings.AuditSettings Is Nothing Then BIxPressUtil.CurrentProfile.SSISSettings.AuditSettings = New ArgAudit(True)
        Dim audit As ArgAudit = BIxPressUtil.CurrentProfile.SSISSettings.AuditSettings
        audit.RemoveFlag = bRemove
        If SelectedPackages.Count > 0 Then audit.SelectedPackages = SelectedPackages
        Dim pkgConnInfo As New ConnectionInfo(sPath, "", "", True, "")
        pkgConnInfo.ConnectionLocationType = WrapperGlobalDef.enumConnectionLocationType.VS_SSISProject
        audit.Version = BIxPressCommandBase.Version
        audit.SelectedPkgSrcConnInfo = pkgConnInfo
        If bRemove Then
            WizardAction.ShowAuditingWizard(allPackages, True, BIxPressUtil.CurrentProfile.SSISSettings, True, False)
        Else
            WizardAction.ShowAuditingWizard(allPackages, True, BIxPressUtil.CurrentProfile.SSISSettings, False, True)
        End If
    End Sub

    ''' <summary>
    ''' The lines that BIxCommandSSISNotificationAdd.AddUpdateNotificationFramework (bRemove False) and
    ''' BIxCommandSSISNotificationRemove.ShowLogging (bRemove True) run behind their licence check.
    ''' </summary>
    Private Shared Sub NotificationCommandLines(ByVal SelectedPackages As ListItemCollection, ByVal sPath As String, ByVal bRemove As Boolean)
        Dim allPackages As Boolean = SelectedPackages.Count = 0
        BIxPressUtil.LoadProfile(enumProfileType.SSIS, True)
        If BIxPressUtil.CurrentProfile.SSISSettings.NotificationSettings Is Nothing Then BIxPressUtil.CurrentProfile.SSISSettings.NotificationSettings = New ArgNotification(True)
        Dim notify As ArgNotification = BIxPressUtil.CurrentProfile.SSISSettings.NotificationSettings
        notify.RemoveFlag = bRemove
        If SelectedPackages.Count > 0 Then notify.SelectedPackages = SelectedPackages
        Dim pkgConnInfo As New ConnectionInfo(sPath, "", "", True, "")
        pkgConnInfo.ConnectionLocationType = WrapperGlobalDef.enumConnectionLocationType.VS_SSISProject
        notify.Version = BIxPressCommandBase.Version
        notify.SelectedPkgSrcConnInfo = pkgConnInfo
        WizardAction.ShowNotificationWizard(allPackages, True, BIxPressUtil.CurrentProfile.SSISSettings, True)
    End Sub

    Private Shared Function TaskNames(ByVal sPackage As String) As String()
        Return New Microsoft.SqlServer.Dts.Runtime.Application().LoadPackage(sPackage, Nothing).Executables.Cast(Of Object).Select(Function(o) CStr(o.Name)).OrderBy(Function(s) s).ToArray()
    End Function

    ''' <summary>
    ''' Runs a command's lines for two packages of a copy of the example project, adding and then removing; checks
    ''' the item tree lists the project's packages, the found test is True for both after adding and False after
    ''' removing, their own tasks stay, and the third package is not touched.
    ''' </summary>
    Private Shared Sub AddAndRemoveOnTwoProjectPackages(ByVal commandLines As Action(Of ListItemCollection, String, Boolean), ByVal found As Func(Of Microsoft.SqlServer.Dts.Runtime.Package, Boolean), ByVal onPage As Action(Of Object, Object), Optional ByVal answer As Func(Of Form, Boolean) = Nothing)
        InExampleCopy(
            Sub(dte, sFolder)
                Dim sProject As String = IO.Path.Combine(sFolder, "SalesETL")
                Dim sPath As String = Nothing
                Dim colSelected As ListItemCollection = SelectProjectItems(dte, sPath, "LoadCustomers.dtsx", "ArchiveFiles.dtsx")
                Dim sUntouched As String = IO.File.ReadAllText(IO.Path.Combine(sProject, "DailySummary.dtsx"))
                Dim colTasks As New Dictionary(Of String, String())
                For Each sName As String In {"LoadCustomers", "ArchiveFiles"}
                    colTasks(sName) = TaskNames(IO.Path.Combine(sProject, sName & ".dtsx"))
                Next
                Dim listed As List(Of String) = Nothing
                For Each bRemove As Boolean In {False, True}
                    Assert.Empty(RunWizard(Sub() commandLines(colSelected, sPath, bRemove), onPage, listed, answer))
                    If Not bRemove Then Assert.Equal({"ArchiveFiles.dtsx", "DailySummary.dtsx", "LoadCustomers.dtsx"}, listed.OrderBy(Function(s) s).ToArray())
                    For Each sName As String In colTasks.Keys
                        Dim sPackage As String = IO.Path.Combine(sProject, sName & ".dtsx")
                        Assert.True(found(New Microsoft.SqlServer.Dts.Runtime.Application().LoadPackage(sPackage, Nothing)) = Not bRemove, sName & If(bRemove, " kept", " lacks") & " the framework")
                        If bRemove Then Assert.Equal(colTasks(sName), TaskNames(sPackage))
                    Next
                    Assert.Equal(sUntouched, IO.File.ReadAllText(IO.Path.Combine(sProject, "DailySummary.dtsx")))
                Next
            End Sub)
    End Sub

    <Fact>
    Public Sub AuditingAddAndRemove_FromTheCommandsPath_ChangeTheSelectedProjectPackagesOnDisk()
        AddAndRemoveOnTwoProjectPackages(AddressOf AuditingCommandLines, AddressOf ZENMEFEN.SSISCommon100.PackageManager.IsAuditingFrameworkFound, Nothing)
    End Sub

    <Fact>
    Public Sub NotificationAddAndRemove_FromTheCommandsPath_ChangeTheSelectedProjectPackagesOnDisk()
        Dim sConfig As String = IO.Path.Combine(IO.Path.GetTempPath(), "nf_" & Guid.NewGuid().ToString("N") & ".dtsConfig")
        Dim errors As New List(Of String)
        AddAndRemoveOnTwoProjectPackages(AddressOf NotificationCommandLines, Function(p) p.Variables.Contains(ZENMEFEN.SSISCommon.GlobalDeclare.SSISOPS_NF_VAR_SMTP_TO),
            Sub(oWizard, oPage)
                Dim oControl As DevExpress.XtraWizard.WizardControl = Member(oWizard, "WizardControl1")
                If Member(oWizard, "rgAddRemove").SelectedIndex = 1 Then
                    ' Removing: the settings saved when adding are shown again, and the port box, hidden now, may be empty.
                    Assert.Equal("etl@example.com", Member(oWizard, "txtNFFromAddress").Text)
                    Assert.Equal("Text", CStr(Member(oWizard, "cmbNFEmailFormat").SelectedItem))
                    Member(oWizard, "txtNFSMTPPort").Text = ""
                    Return
                End If
                ' What the user enters on the settings pages: a trigger, the addresses, the format, the SMTP server and the config file
                Member(oWizard, "cmbNFEmailFormat").SelectedItem = "Text"
                CType(Member(oWizard, "chkNFNotifyOnError"), CheckBox).Checked = True
                CType(Member(oWizard, "txtNFToAddress"), Control).Text = "ops@example.com"
                CType(Member(oWizard, "txtNFFromAddress"), Control).Text = "etl@example.com"
                CType(Member(oWizard, "txtNFSMTPServerName"), Control).Text = "localhost"
                CType(Member(oWizard, "txtNFSMTPPort"), Control).Text = "25"
                CType(Member(oWizard, "txtNFConfigFilePath"), Control).Text = sConfig
                If oPage Is Member(oWizard, "wpSettings1") AndAlso errors.Count = 0 Then
                    ' A port too large to convert: Next shows the error and stays on the page.
                    Member(oWizard, "txtNFSMTPPort").Text = "99999999999"
                    NextButton(oControl).Button.PerformClick()
                    Application.DoEvents()
                    Assert.Equal({"overflow"}, errors)
                    Assert.Same(oPage, oControl.SelectedPage)
                    Member(oWizard, "txtNFSMTPPort").Text = "25"
                End If
            End Sub,
            Function(f)
                If Not AllTexts(f).Contains("overflow") Then Return False
                errors.Add("overflow")
                f.Close()
                Return True
            End Function)
        ' The settings also went into the notification config file.
        Assert.Equal("localhost", XMLHelper.GetVariableValueFromConfigFile(sConfig, ZENMEFEN.SSISCommon.GlobalDeclare.SSISOPS_NF_VAR_SMTP_SERVERNAME))
        IO.File.Delete(sConfig)
    End Sub

    ' ---- Job 9: a snippet put into the package open in the designer, from the command's own path ----

    ''' <summary>
    ''' A snippet parameter's value cell opened as a click does: its editor and its popup (left open if it already is).
    ''' </summary>
    Private Shared Function OpenParameter(ByVal oOwner As Object, ByVal sName As String) As DevExpress.XtraEditors.PopupBaseEdit
        Dim oTree As DevExpress.XtraTreeList.TreeList = Member(oOwner, "tvParameters")
        Dim oNode As DevExpress.XtraTreeList.Nodes.TreeListNode = oTree.Nodes.Cast(Of DevExpress.XtraTreeList.Nodes.TreeListNode).Single(Function(n) CType(n.Tag, ZENMEFEN.SSISCommon.SnippetParameter).Name = sName)
        Dim oEditor As DevExpress.XtraEditors.PopupBaseEdit = TryCast(oTree.ActiveEditor, DevExpress.XtraEditors.PopupBaseEdit)
        If oEditor Is Nothing OrElse Not oEditor.IsPopupOpen Then
            oTree.FocusedNode = oNode
            GetType(DevExpress.XtraTreeList.TreeList).GetMethod("ShowEditor", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(oTree, {oNode, Member(oOwner, "colParaVal")})
            oEditor = CType(oTree.ActiveEditor, DevExpress.XtraEditors.PopupBaseEdit)
            oEditor.ShowPopup()
            Application.DoEvents()
        End If
        Return oEditor
    End Function

    ''' <summary>
    ''' A snippet parameter edited in its value cell (of the parameter browser or the add-variables dialog): the cell
    ''' opened, the value typed (Nothing keeps the one shown) and OK pressed. Returns the error text the value editor
    ''' shows (the popup stays open while there is one).
    ''' </summary>
    Private Shared Function EnterParameter(ByVal oOwner As Object, ByVal sName As String, ByVal sValue As String) As String
        Dim oEditor As DevExpress.XtraEditors.PopupBaseEdit = OpenParameter(oOwner, sName)
        Dim oValueEdit As ValueEdit = Member(oOwner, "ValueEditConst")
        If sValue IsNot Nothing Then oValueEdit.Controls(0).Text = sValue
        CType(Member(oOwner, "cmdPopupEditOK"), Button).PerformClick()
        Application.DoEvents()
        Assert.Equal(oEditor.IsPopupOpen, oValueEdit.ErrorText <> "")
        Return oValueEdit.ErrorText
    End Function

    ''' <summary>
    ''' Snippet Add on a package of a copy of the example project open in the host's designer: the real
    ''' ValidateSelection, then BIxCommandSSISSnippetAdd.ShowSnippetWizard's lines behind its licence check, "Count
    ''' Files" picked in the snippet browser, onFill done with the parameter browser on Fill Parameters, then Start.
    ''' The designer's window and the copy's folder are handed to the check.
    ''' </summary>
    Private Shared Sub SnippetAddInDesigner(ByVal sPackage As String, ByVal onFill As Action(Of Object), ByVal check As Action(Of EnvDTE.Window, String), Optional ByVal answer As Func(Of Form, Boolean) = Nothing)
        InExampleCopy(
            Sub(dte, sFolder)
                ' The package opened in the designer, as the start command does for the item it names
                Dim oNode As HostUIHierarchyItem = dte.HostSolutionExplorer.Find(sPackage)
                oNode.Select(EnvDTE.vsUISelectionType.vsUISelectionTypeSelect)
                Dim oWindow As EnvDTE.Window = CType(oNode.Object, EnvDTE.ProjectItem).Open(HostWindows.ViewKindDesigner)
                oWindow.Activate()
                Dim listPackageSources As ListItemCollection = Nothing
                Dim oTargetDTSKind As ZENMEFEN.BIxPress.BIDSAddIn.GlobalDeclare.enumVSHirerachyItemType
                Dim sTargetDTSKind As String = ""
                Assert.True(App.Resources2.AddInHelper.ValidateSelection(dte, listPackageSources, oTargetDTSKind, sTargetDTSKind, True, False))

                ' BIxCommandSSISSnippetAdd.ShowSnippetWizard, the lines behind its licence check
                Dim bEmptyList As Boolean = (listPackageSources.Count = 0)
                BIxPressUtil.LoadProfile(enumProfileType.SSIS, True)
                If BIxPressUtil.CurrentProfile.SSISSettings.SnippetSettings Is Nothing Then BIxPressUtil.CurrentProfile.SSISSettings.SnippetSettings = New ArgSnippet(True)
                With BIxPressUtil.CurrentProfile.SSISSettings.SnippetSettings
                    ' What GetActiveSSISDesignerView gives for the selected Control Flow view (it reads the view's control
                    ' through a member whose name is hidden)
                    .TargetView = enumDesignerView.ControlFlowTab
                    If listPackageSources.Count > 0 Then .SelectedPackages = listPackageSources
                    Dim oSelectedConnection As New ConnectionInfo(sTargetDTSKind, "", "", True, "")
                    oSelectedConnection.ConnectionLocationType = WrapperGlobalDef.enumConnectionLocationType.VS_SSISProject
                    .Version = BIxPressCommandBase.Version
                    .SelectedPkgSrcConnInfo = oSelectedConnection
                    Assert.Empty(RunWizard(Sub() WizardAction.ShowSnippetWizard(bEmptyList, True, BIxPressUtil.CurrentProfile.SSISSettings, False, True),
                        Sub(oWizard, oPage)
                            If oPage Is Member(oWizard, "wpSelectSnippet") Then
                                ' The sample snippet, picked in the snippet browser
                                Dim oTree As DevExpress.XtraTreeList.TreeList = Member(Member(oWizard, "SnippetBrowser1"), "tvExplorer")
                                Dim colNodes As New List(Of DevExpress.XtraTreeList.Nodes.TreeListNode)(oTree.Nodes.Cast(Of DevExpress.XtraTreeList.Nodes.TreeListNode))
                                Dim i As Integer = 0
                                While i < colNodes.Count
                                    colNodes.AddRange(colNodes(i).Nodes.Cast(Of DevExpress.XtraTreeList.Nodes.TreeListNode))
                                    i += 1
                                End While
                                oTree.FocusedNode = colNodes.Single(Function(n) TypeOf n.Tag Is ZENMEFEN.SSISCommon.Snippet AndAlso CType(n.Tag, ZENMEFEN.SSISCommon.Snippet).FilePath.EndsWith("Count Files.snippet"))
                            ElseIf oPage Is Member(oWizard, "wpFillParameters") Then
                                onFill(Member(oWizard, "SnippetParameterBrowser1"))
                            End If
                        End Sub, Nothing, answer))
                End With
                check(oWindow, sFolder)
            End Sub)
    End Sub

    ''' <summary>
    ''' The designer's package, and its XML as saved to a file (for the script code the snippet put in).
    ''' </summary>
    Private Shared Function DesignerPackage(ByVal oWindow As EnvDTE.Window, ByVal sFolder As String, ByRef sXml As String) As Microsoft.SqlServer.Dts.Runtime.Package
        Dim oPackage As Microsoft.SqlServer.Dts.Runtime.Package = App.Resources2.PackageHelper.GetPackageFromItem(oWindow.ProjectItem, False)
        Dim sSaved As String = IO.Path.Combine(sFolder, "saved.dtsx")
        Call New Microsoft.SqlServer.Dts.Runtime.Application().SaveToXml(sSaved, oPackage, Nothing)
        sXml = IO.File.ReadAllText(sSaved)
        Return oPackage
    End Function

    <Fact>
    Public Sub SnippetAdd_FromTheCommandsPath_ChecksTheParametersAndPutsTheSnippetIntoTheDesignersPackage()
        Dim colErrors As New List(Of String)
        Dim iParameters As Integer = 0
        SnippetAddInDesigner("ArchiveFiles.dtsx",
            Sub(oBrowser)
                iParameters = CType(Member(oBrowser, "tvParameters"), DevExpress.XtraTreeList.TreeList).Nodes.Count
                colErrors.Add(EnterParameter(oBrowser, "SourceFolder", Nothing))
                colErrors.Add(EnterParameter(oBrowser, "FileFilter", "files.csv"))
                colErrors.Add(EnterParameter(oBrowser, "FileFilter", "*.csv"))
            End Sub,
            Sub(oWindow, sFolder)
                ' The parameters were shown and checked; the designer's package holds the snippet with the entered value
                Assert.Equal(2, iParameters)
                Assert.Equal({"", "The filter must start with *", ""}, colErrors.ToArray())
                Dim sXml As String = Nothing
                Dim oPackage As Microsoft.SqlServer.Dts.Runtime.Package = DesignerPackage(oWindow, sFolder, sXml)
                Assert.True(oPackage.Executables.Contains("Count Files"))
                Assert.True(oPackage.Variables.Contains("User::FileCount"))
                Assert.Contains("Variables(""User::SourceFolder"")", sXml)
                Assert.Contains("""*.csv"")", sXml)
                ' It is marked changed in the designer, and the file is not written behind its back.
                Assert.False(oWindow.Document.Saved)
                Assert.DoesNotContain("Count Files", IO.File.ReadAllText(IO.Path.Combine(sFolder, "SalesETL", "ArchiveFiles.dtsx")))
            End Sub)
    End Sub

    <Fact>
    Public Sub SnippetAdd_WithAnotherDocumentActive_FindsNoDesignerView()
        InExampleCopy(
            Sub(dte, sFolder)
                Dim oAnswerer As Windows.Forms.Timer = StartDialogAnswerer(New List(Of String))
                Dim oConnect As New Connect
                Dim custom As Array = New Object() {}
                Try
                    CType(oConnect, Extensibility.IDTExtensibility2).OnConnection(dte, Extensibility.ext_ConnectMode.ext_cm_AfterStartup, New HostAddIn(dte, ProgID, oConnect), custom)
                    ' A project file that is not a package, open in the active window, passes the command's selection check
                    CType(dte.HostSolutionExplorer.Find("ReadMe.txt").Object, EnvDTE.ProjectItem).Open(HostWindows.ViewKindTextView).Activate()
                    Dim listPackageSources As ListItemCollection = Nothing
                    Assert.True(App.Resources2.AddInHelper.ValidateSelection(dte, listPackageSources, Nothing, "", True, False))
                    ' and reaches the first step behind its licence check
                    Dim oSnippetAdd As BIxCommandSSISSnippetAdd = Connect.Plugins.Values.OfType(Of BIxCommandSSISSnippetAdd).Single()
                    Assert.Equal(enumDesignerView.Unknown, oSnippetAdd.GetActiveSSISDesignerView())
                    CType(oConnect, Extensibility.IDTExtensibility2).OnDisconnection(Extensibility.ext_DisconnectMode.ext_dm_HostShutdown, custom)
                Finally
                    Connect.Plugins.Clear()
                    oAnswerer.Stop()
                End Try
            End Sub)
    End Sub

    <Fact>
    Public Sub SnippetAdd_OnAPackageWithoutTheVariable_CreatesItInTheParametersNewVariablePanel()
        Dim sPanel As String = Nothing
        Dim sErrors As String = Nothing
        SnippetAddInDesigner("LoadCustomers.dtsx",
            Sub(oBrowser)
                ' The package lacks SourceFolder: its popup offers a new variable, prefilled from the parameter
                OpenParameter(oBrowser, "SourceFolder")
                Dim oNewVariable As SSISVariableEdit = Member(oBrowser, "SsisVariableEdit1")
                sPanel = CType(Member(oBrowser, "pnlNewVariable"), Control).Visible & " " & oNewVariable.VariableName & " " & oNewVariable.DataType
                CType(Member(oNewVariable, "ValueEditNewVar"), ValueEdit).Controls(0).Text = "D:\Incoming"
                CType(Member(oNewVariable, "cmdCreateVar"), Button).PerformClick()
                Application.DoEvents()
                ' OK takes the new variable, selected in the list
                sErrors = EnterParameter(oBrowser, "SourceFolder", Nothing) & EnterParameter(oBrowser, "FileFilter", "*.csv")
            End Sub,
            Sub(oWindow, sFolder)
                Assert.Equal("True SourceFolder System.String", sPanel)
                Assert.Equal("", sErrors)
                Dim sXml As String = Nothing
                Dim oPackage As Microsoft.SqlServer.Dts.Runtime.Package = DesignerPackage(oWindow, sFolder, sXml)
                Assert.Equal("D:\Incoming", CStr(oPackage.Variables("User::SourceFolder").Value))
                Assert.True(oPackage.Executables.Contains("Count Files"))
                Assert.Contains("Variables(""User::SourceFolder"")", sXml)
            End Sub)
    End Sub

    <Fact>
    Public Sub SnippetAdd_OnAPackageWithoutTheVariable_CreatesItInTheAddVariablesDialogOnNext()
        Dim colListed As New List(Of String)
        SnippetAddInDesigner("LoadCustomers.dtsx",
            Sub(oBrowser) EnterParameter(oBrowser, "FileFilter", "*.csv"),
            Sub(oWindow, sFolder)
                ' The dialog listed the missing variable; Next then went on to the summary page (RunWizard checks it).
                Assert.Equal({"SourceFolder"}, colListed.ToArray())
                Assert.True(App.Resources2.PackageHelper.GetPackageFromItem(oWindow.ProjectItem, False).Variables.Contains("User::SourceFolder"))
            End Sub,
            Function(f)
                If Not TypeOf f Is frmAddVariableList Then Return False
                colListed.AddRange(CType(Member(f, "tvParameters"), DevExpress.XtraTreeList.TreeList).Nodes.Cast(Of DevExpress.XtraTreeList.Nodes.TreeListNode).Select(Function(n) CStr(n.Item(0))))
                Assert.Equal("", EnterParameter(f, "SourceFolder", "D:\Incoming"))
                ' Pressed once this tick is over, so that windows it opens are closed
                f.BeginInvoke(New Action(AddressOf CType(Member(f, "cmdCreateVar"), Button).PerformClick))
                Return True
            End Function)
    End Sub

End Class
