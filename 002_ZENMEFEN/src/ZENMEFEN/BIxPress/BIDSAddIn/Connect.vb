' Loads the add-in into the Visual Studio host, builds its menu commands and routes the host's
' command calls to them. On connection the host and add-in objects are stored first, because every
' command argument built afterwards copies them. Each command type is then found by name in this
' assembly, created through its one-argument constructor and registered in the shared Plugins
' dictionary under its command name. Exec and QueryStatus find a command by that name, and
' debugger events switch window-activation hooks off while running or in break mode and back on in
' design mode. A shared license check caches its result for a number of hours.
Imports EnvDTE
Imports EnvDTE80
Imports Extensibility
Imports System.Runtime.InteropServices
Imports Microsoft.SqlServer.Dts.Design
Imports Microsoft.SqlServer.Dts.Runtime
Imports ZENMEFEN.BIxPress.UI
Imports ZENMEFEN.BIxPress.AppDomain
Imports DeployLX.Licensing.v3
Imports ZENMEFEN.Common
Imports App.Resources2

Namespace ZENMEFEN.BIxPress.BIDSAddIn

''' <Section>Namespace and class signature for the plugin and implementation of required interfaces</Section>
Partial Public Class Connect
    Implements Extensibility.IDTExtensibility2
    Implements EnvDTE.IDTCommandTarget

    ''' <summary>
    ''' Shared so that code without a Connect instance can reach the host; it is set in OnConnection
    ''' and stays unset until then.
    ''' </summary>
    Public Shared _applicationObject As EnvDTE80.DTE2
    Private _addInInstance As EnvDTE.AddIn
    Private _debuggerEvents As EnvDTE.DebuggerEvents
    ''' <summary>
    ''' Starts in Design because the debugger handlers only change it on later mode switches.
    ''' </summary>
    Private _ideMode As enumIDEMode = enumIDEMode.Design
    Private _restoringLayout As Boolean

    ''' <summary>
    ''' Created once in OnConnection and exposed read-only through SSISApplication.
    ''' </summary>
    Private Shared _ssisApplication As Application ' To leverage SSIS events
    Public Shared ReadOnly Property SSISApplication() As Application
        Get
            Return _ssisApplication
        End Get
    End Property

    ''' <Section>Class level variables</Section>
    Private Shared _plugins As New System.Collections.Generic.Dictionary(Of String, BIxPressCommandBase)
    ''' <summary>
    ''' Each BuildCommandList call appends to this shared list and returns it, so entries accumulate
    ''' across calls rather than being replaced.
    ''' </summary>
    Private Shared _vsAddInCmdList As New System.Collections.ArrayList

    ''' <summary>
    ''' Caches the last registry string read or written for the elevation warning; an empty string
    ''' counts as warning enabled.
    ''' </summary>
    Private Shared _elevationWarningSetting As String = ""

#Region " Helper Methods "
    ''' <summary>
    ''' Shows the elevation dialog modally and, if the user ticked "don't show again", persists the
    ''' warning as disabled before the form is disposed; the dialog result is returned to the
    ''' caller.
    ''' </summary>
    Private Function CheckForElevatedSecurity() As System.Windows.Forms.DialogResult
        Dim oForm As New frmVistaElevation
        Dim dr As System.Windows.Forms.DialogResult = oForm.ShowDialog
        If oForm.DontShowAgain Then
            Connect.EnableElevationWarning = False
        End If
        oForm.Dispose()
        Return dr
    End Function
    ''' <Section>Helper method for creating and initializing the SSIS packge</Section>
    Private Sub CreateSSISApplicationObject()
        _ssisApplication = New Application
    End Sub
    ''' <Section>Function to wrap the GetType method to enable instantiation of commands with console property set in the CommonOptions Singleton.</Section>
    Private Shared Function CreateTypeForBIxPressCommand(ByVal pAssembly As System.Reflection.Assembly, ByVal pCommandName As String) As Type
        ' Assembly.GetType returns Nothing for a name it cannot find, and GetPluginFromType then
        ' rejects that Nothing, so a misspelled command name is skipped without an error.
        Return pAssembly.GetType(pCommandName)
    End Function
    ''' <Section>Create the VSAdd in object containing information about the plugin and custom image for the toolbars and menus.</Section>
    Private Function BuildCommandList() As System.Collections.ArrayList
        ' Describes every command the add-in offers: its name, the context GUID that decides where
        ' it shows, and the extra flags passed to some of them.
        AddInHelper.WriteLog(ResourceHelper.MSG_BUILDING_CMD_LIST, False, True, AddInHelper.enumLogDetailLevel.Low)
        Dim thisAssembly As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly()

        Dim oCmd As VSAddinCommandArg

        Dim VSAddinCmdArgList As New System.Collections.ArrayList
        VSAddinCmdArgList.Add(New VSAddinCommandArg(ResourceHelper.CMD_CM_OPTIONS, Me, _applicationObject, _addInInstance, ResourceHelper.BIDX_CONTEXT_GUID, "", Nothing))
        VSAddinCmdArgList.Add(New VSAddinCommandArg(ResourceHelper.CMD_CM_HELP, Me, _applicationObject, _addInInstance, ResourceHelper.BIDX_CONTEXT_GUID, "", Nothing, False, True))
        VSAddinCmdArgList.Add(New VSAddinCommandArg(ResourceHelper.CMD_SSIS_AUDITING_ADD, Me, _applicationObject, _addInInstance, ResourceHelper.BIDX_SSIS_CONTEXT_GUID, "", Nothing))
        VSAddinCmdArgList.Add(New VSAddinCommandArg(ResourceHelper.CMD_SSIS_AUDITING_REMOVE, Me, _applicationObject, _addInInstance, ResourceHelper.BIDX_SSIS_AUDIT_REMOVE_CONTEXT_GUID, "", Nothing))
        VSAddinCmdArgList.Add(New VSAddinCommandArg(ResourceHelper.CMD_SSIS_AUDITING_VIEW_REPORTS, Me, _applicationObject, _addInInstance, ResourceHelper.BIDX_SSIS_AUDIT_REPORTS_CONTEXT_GUID, "", Nothing, False, True))
        VSAddinCmdArgList.Add(New VSAddinCommandArg(ResourceHelper.CMD_SSIS_NOTIFICATION_ADD, Me, _applicationObject, _addInInstance, ResourceHelper.BIDX_SSIS_NOTIFY_ADD_CONTEXT_GUID, "", Nothing))
        VSAddinCmdArgList.Add(New VSAddinCommandArg(ResourceHelper.CMD_SSIS_NOTIFICATION_REMOVE, Me, _applicationObject, _addInInstance, ResourceHelper.BIDX_SSIS_NOTIFY_REMOVE_CONTEXT_GUID, "", Nothing))
        VSAddinCmdArgList.Add(New VSAddinCommandArg(ResourceHelper.CMD_SSIS_DEPLOYMENT, Me, _applicationObject, _addInInstance, ResourceHelper.BIDX_SSIS_DEPLOY_CONTEXT_GUID, "", Nothing, False, True))
        VSAddinCmdArgList.Add(New VSAddinCommandArg(ResourceHelper.CMD_SSIS_SNIPPET_ADD, Me, _applicationObject, _addInInstance, ResourceHelper.BIDX_SSIS_SNIPPET_CONTEXT_GUID, "", Nothing, True, True))

        ' For each argument an icon is loaded, then the command type is looked up as
        ' BIDX_CMD_NAMESPACE followed by the command name.
        For i As Integer = 0 To VSAddinCmdArgList.Count - 1
            oCmd = DirectCast(VSAddinCmdArgList(i), VSAddinCommandArg)

            Try
                ' - load icons from the *.resx file using our custom class
                oCmd.CustomMenuIcon = ResourceHelper.ResourceIcon(oCmd.CommandName)
            Catch ex As System.Exception
                ' An icon failure is reported but does not stop the loop; the command is still
                ' added without its custom icon.
                BIxPressUtil.ShowErrorMessage("Failed to create custom icon object for command " + oCmd.CommandName + ": " + ex.Message, False, StringTable.DecodeAt874Len10(), Nothing)
            End Try

            ' The type and its argument are paired here, and the type is only instantiated later
            ' by GetPluginFromType.
            VSAddInCmdList.Add(New VSAddInCommand(CreateTypeForBIxPressCommand(thisAssembly, _
              ResourceHelper.BIDX_CMD_NAMESPACE + oCmd.CommandName), oCmd))
        Next

        Return VSAddInCmdList
    End Function

    ''' This method checks for specific assignability condition for building the commands from and into the VSAddinCmdList
    Private Function GetPluginFromType(ByVal t As System.Type, ByVal VsCmdArg As VSAddinCommandArg) As BIxPressCommandBase
        ' Checks is the class is assignable or is not abstract
        If Not GetType(BIxPressCommandBase).IsAssignableFrom(t) OrElse t Is GetType(BIxPressCommandBase) OrElse t.IsAbstract Then Return Nothing

        ' - so this point will only be reached for implementors of the BIxPressCommandBase class

        Dim loadingMessage As String = ResourceHelper.MSG_LOADING_COMMAND & VsCmdArg.CommandName & ResourceHelper.MSG_LOADING_COMMAND_SUFFIX
        ' Progress is both logged and shown in the host status bar, so _applicationObject must
        ' already be set.
        AddInHelper.WriteLog(loadingMessage, False, True, AddInHelper.enumLogDetailLevel.Low)
        _applicationObject.StatusBar.Text = loadingMessage

        Dim oConstructor As System.Reflection.ConstructorInfo ' To hold the constructor (with paramter) to create an instance of the new plugin
        Dim oPlugin As BIxPressCommandBase ' - this is the instance that will be added to the Plugins collection
        ' Only a public constructor taking exactly one VSAddinCommandArg is accepted; a
        ' parameterless one is not used.
        oConstructor = t.GetConstructor(New System.Type() {GetType(VSAddinCommandArg)})
        If oConstructor Is Nothing Then ' - class does not contain the constructor that takes the command argument
            BIxPressUtil.ShowErrorMessage(ResourceHelper.ERR_ADDIN_CTOR_INVOKATION(t.Name), False, StringTable.DecodeAt874Len10(), Nothing)
            Return Nothing
        Else
            ' The new plugin is keyed by the CommandName it reports, not by the type name, so two
            ' types reporting the same name leave only the one created last.
            oPlugin = DirectCast(oConstructor.Invoke(New Object() {VsCmdArg}), BIxPressCommandBase)

            ' Inserts the commands into the plugin collection (dictionary)
            If Plugins.ContainsKey(oPlugin.CommandName) Then
                Plugins(oPlugin.CommandName) = oPlugin
            Else
                Plugins.Add(oPlugin.CommandName, oPlugin)
            End If

            Return oPlugin
        End If
    End Function
    ''' <summary>
    ''' Called on the debugger's run-mode event; leaving design mode detaches every
    ''' window-activation hook.
    ''' </summary>
    Private Sub ScrubPropertiesIfInRunMode(ByVal Reason As EnvDTE.dbgEventReason)
        _ideMode = enumIDEMode.Run

        UnHookWindowActivation()
    End Sub

    ''' <summary>
    ''' Called when the debugger returns to design mode, and reattaches the hooks removed in run or
    ''' break mode.
    ''' </summary>
    Private Sub ScrubPropertiesIfInDesignMode(ByVal Reason As EnvDTE.dbgEventReason)
        _ideMode = enumIDEMode.Design
        HookWindowActivation()
    End Sub

    ''' <summary>
    ''' Called on entering break mode; the mode becomes Debug and hooks are detached just as in run
    ''' mode. ExecutionAction is left unchanged.
    ''' </summary>
    Private Sub ScrubPropertiesIfInDebugMode(ByVal Reason As EnvDTE.dbgEventReason, ByRef ExecutionAction As EnvDTE.dbgExecutionAction)
        _ideMode = enumIDEMode.Debug

        UnHookWindowActivation()
    End Sub

    Private Sub HookWindowActivation()
        ' Only plugins that implement IWindowActivatedCommand take part; the others are skipped.
        For Each command As BIxPressCommandBase In Plugins.Values
            If TypeOf command Is IWindowActivatedCommand Then
                CType(command, IWindowActivatedCommand).HookWindowActivation()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Mirrors HookWindowActivation, detaching from the same set of plugins.
    ''' </summary>
    Private Sub UnHookWindowActivation()
        For Each command As BIxPressCommandBase In Plugins.Values
            If TypeOf command Is IWindowActivatedCommand Then
                CType(command, IWindowActivatedCommand).UnHookWindowActivation()
            End If
        Next
    End Sub

#End Region

#Region " Implementation of the IDTExtensibility2 interface "
    ''' <Remarks>Implementation of the IDTExtensibility2 interface: the host loads the add-in and it builds its commands</Remarks>
    Private Sub OnConnection(ByVal application As Object, ByVal connectMode As Extensibility.ext_ConnectMode, ByVal addInInst As Object, ByRef custom As System.Array) Implements Extensibility.IDTExtensibility2.OnConnection
        Try
            ' Both are copied into every command argument, so they are set before BuildCommandList.
            _applicationObject = CType(application, EnvDTE80.DTE2)
            _addInInstance = CType(addInInst, EnvDTE.AddIn)
            ' The SSIS Application object is created before any command, so commands can read
            ' SSISApplication while they are being built.
            CreateSSISApplicationObject()

            ' The DebuggerEvents object is kept in a field so that the handlers attached to it
            ' stay connected for the life of the add-in.
            _debuggerEvents = _applicationObject.Events.DebuggerEvents
            AddHandler _debuggerEvents.OnEnterRunMode, AddressOf ScrubPropertiesIfInRunMode
            AddHandler _debuggerEvents.OnEnterDesignMode, AddressOf ScrubPropertiesIfInDesignMode
            AddHandler _debuggerEvents.OnEnterBreakMode, AddressOf ScrubPropertiesIfInDebugMode

            ' On Vista and later a user without administrator rights is warned, unless he turned the warning off.
            If VistaSecurity.IsVistaOrHigher AndAlso Not SecurityHelper.IsAdmin AndAlso EnableElevationWarning Then
                ' The dialog result is not used; connection continues whatever the user chooses.
                CheckForElevatedSecurity()
            End If

            For Each oCmd As VSAddInCommand In BuildCommandList()
                ' The return value is ignored because GetPluginFromType registers each plugin in
                ' Plugins itself.
                GetPluginFromType(oCmd.VSAddInCmdType, oCmd.VSAddInCmdArg)
            Next
            ' Hooks are attached once after all plugins exist, matching the initial Design mode.
            HookWindowActivation()
        Catch ex As Exception
            ' Any failure during connection is only logged, so the add-in can load with only the
            ' commands registered before the error.
            AddInHelper.WriteLog(ReflectionHelper.GetCallStack(False) & " - An unhandled error occurred in the Connect object constructor: " & ex.Message, True, True, AddInHelper.enumLogDetailLevel.Low)
        End Try
    End Sub

    ''' <Remarks>Implementation of the IDTExtensibility2 interface</Remarks>
    Private Sub OnDisconnection(ByVal disconnectMode As Extensibility.ext_DisconnectMode, ByRef custom As System.Array) Implements Extensibility.IDTExtensibility2.OnDisconnection
        ' - unload plugins
        Try
            ' Each plugin is disabled inside its own Try, so one failing OnDisable does not keep
            ' the others from being disabled.
            For Each oPlugin As BIxPressCommandBase In Plugins.Values
                Try
                    If oPlugin.Enabled Then oPlugin.OnDisable()
                Catch
                End Try
            Next
            ' Clearing the shared dictionary means a later OnConnection registers the commands
            ' afresh.
            Plugins.Clear()
        Catch
        End Try
    End Sub

    Private Sub OnAddInsUpdate(ByRef custom As System.Array) Implements Extensibility.IDTExtensibility2.OnAddInsUpdate
    End Sub

    ''' <Remarks>Implementation of the required method in the IDTExtensibility2 interface</Remarks>
    Private Sub OnStartupComplete(ByRef custom As System.Array) Implements Extensibility.IDTExtensibility2.OnStartupComplete
    End Sub

    Private Sub OnBeginShutdown(ByRef custom As System.Array) Implements Extensibility.IDTExtensibility2.OnBeginShutdown
    End Sub

#End Region

#Region " Implementation of the IDTCommandTarget interface "
    Private Sub Exec(ByVal CmdName As String, ByVal ExecuteOption As EnvDTE.vsCommandExecOption, ByRef VariantIn As Object, ByRef VariantOut As Object, ByRef Handled As Boolean) Implements EnvDTE.IDTCommandTarget.Exec
        Try
            Handled = False
            ' Only the default execution option runs a command; any other option leaves Handled
            ' False.
            If (ExecuteOption = EnvDTE.vsCommandExecOption.vsCommandExecOptionDoDefault) Then
                ' An unknown CmdName throws from the dictionary lookup; the catch below logs it
                ' and Handled stays False.
                Dim cmd As BIxPressCommandBase = Plugins(CmdName)
                ' Handled is set before the command runs, so it stays True even when cmd.Exec
                ' throws.
                Handled = True
                cmd.Exec(CmdName)
            End If
        Catch ex As Exception
            AddInHelper.WriteLog(CmdName & ": " & ex.Message, True, True, AddInHelper.enumLogDetailLevel.Low)
        End Try
    End Sub

    Private Sub QueryStatus(ByVal CmdName As String, ByVal NeededText As EnvDTE.vsCommandStatusTextWanted, ByRef StatusOption As EnvDTE.vsCommandStatus, ByRef CommandText As Object) Implements EnvDTE.IDTCommandTarget.QueryStatus
        Try
            If _restoringLayout Then Exit Sub ' - this flag here is necessary for when restoring layout, certain layouts will cause UIHierarchy to take VeryLong to return any items
            ' Commands this add-in did not register are ignored, and StatusOption is left as the
            ' host passed it.
            If Plugins.ContainsKey(CmdName) = False Then Exit Sub

            ' Status is computed only when the host wants no text, using the current selection as
            ' the command's context.
            If (NeededText = EnvDTE.vsCommandStatusTextWanted.vsCommandStatusTextWantedNone) Then
                Dim oItem As EnvDTE.UIHierarchyItem = GetSelectedOrActiveItem(_applicationObject)
                ' When nothing is selected, StatusOption is not changed.
                If oItem Is Nothing Then Exit Sub ' - no item selected to start with
                StatusOption = Plugins(CmdName).QueryStatus(oItem)
            End If
        Catch ex As Exception
            AddInHelper.WriteLog(CmdName & ResourceHelper.inMSG_MSG_SB_PROBLEM_SWITCHING_CONFIGS & ex.Message, True, True, AddInHelper.enumLogDetailLevel.Low)
        End Try
    End Sub
    ''' <Section>Returns whatever item is selected in the active window</Section>
    Private Function GetSelectedOrActiveItem(ByVal dte As EnvDTE80.DTE2) As UIHierarchyItem
        Try
            Dim SolutionExplorer As EnvDTE.UIHierarchy
            ' The selection is always taken from Solution Explorer, whatever window is active.
            SolutionExplorer = _applicationObject.ToolWindows.SolutionExplorer

            Dim items As System.Array

            items = SolutionExplorer.SelectedItems
            If Not (items.Length > 0) Then Return Nothing

            ' Assume every selection in SE is of UIHierarchyItem type
            Dim selectedItem As EnvDTE.UIHierarchyItem
            ' Only the first selected item is returned, so with several items selected the
            ' commands see just the first.
            selectedItem = CType(items.GetValue(0), EnvDTE.UIHierarchyItem)
            Return selectedItem
        Catch
            ' A failed cast or host call is treated the same as an empty selection.
            Return Nothing ' - just in case
        End Try

    End Function

#End Region

#Region " IDEMode / Property Scrubbing "
    Public ReadOnly Property IdeMode() As enumIDEMode
        Get
            Return _ideMode
        End Get
    End Property

#End Region

    Public Shared ReadOnly Property Plugins() As System.Collections.Generic.Dictionary(Of String, BIxPressCommandBase)
        Get
            Return _plugins
        End Get
    End Property

    Public Shared ReadOnly Property VSAddInCmdList() As System.Collections.ArrayList
        Get
            Return _vsAddInCmdList
        End Get
    End Property

#Region "ValidateLicense"

    ''' <summary>
    ''' Returns True without contacting the licensing layer when the cached license was validated
    ''' fewer than ValidationIntervalInHrs hours ago.
    ''' </summary>
    Public Shared Function ValidateLicense(ByVal instance As Object, Optional ByVal ValidationIntervalInHrs As Integer = 6) As Boolean

        Try

            ' Example with the default of 6: validated five hours ago, 5 < 6, so the cached result
            ' is used; at six hours or more a full validation runs again.
            If WrapperGlobalDef.CurrentLicenseInfo IsNot Nothing AndAlso DateDiff(DateInterval.Hour, WrapperGlobalDef.CurrentLicenseInfo.LastValidatedOn, Now) < ValidationIntervalInHrs Then
                'use previous validation info
                Return True
            End If

            ' The licensing AppDomain is created lazily on first use and reused by later calls.
            If (AppDomainManager.oAppDomain Is Nothing) Then
                AppDomainManager.oAppDomain = New Global.ZENMEFEN.BIxPress.AppDomain.AppDomain
            End If
            AppDomainManager._license = AppDomainManager.oAppDomain.Validate(instance, Nothing)

            ' The cached LicenseInfo is created only once and tied to that AppDomain; later
            ' validations update its fields in place.
            If (WrapperGlobalDef.CurrentLicenseInfo Is Nothing) Then
                WrapperGlobalDef.CurrentLicenseInfo = New LicenseInfo
                WrapperGlobalDef.CurrentLicenseInfo.AppDomainInstance = AppDomainManager.oAppDomain
            End If

            WrapperGlobalDef.CurrentLicenseInfo.IsTrial = AppDomainManager._license.IsTrial
            ' Updating LastValidatedOn here restarts the caching interval tested at the top.
            WrapperGlobalDef.CurrentLicenseInfo.LastValidatedOn = Now
            WrapperGlobalDef.CurrentLicenseInfo.SerialNumber = AppDomainManager._license.SerialNumber

            If AppDomainManager.IsTermLicense() Then
                ' A term license records its start date the first time, so that expiry can be
                ' computed from it.
                AppDomainManager.SetTermStartDateIfNotExists()
                Dim expDate As Date
                If AppDomainManager.IsTermLicenseExpired(expDate) Then
                    Try
                        Dim frm As New frmTermExpired
                        ' The form's Notes text serves as a format template, and the expiry date
                        ' is put in at its first placeholder.
                        frm.Notes = String.Format(frm.Notes, expDate.Date.ToString(ResourceHelper.ConstDateFormat))
                        frm.ShowDialog()
                    Catch ex As Exception

                    End Try
                    ' An expired term license returns False even when the dialog could not be
                    ' shown.
                    Return False
                End If


            End If
        Catch ex As DeployLX.Licensing.v3.NoLicenseException
            ' Licensing exceptions are only logged, with no message to the user, and the method
            ' reports the license as invalid.
            AddInHelper.WriteLog(ReflectionHelper.GetCallStack(False) & " - An unhandled error occurred in the Connect object constructor: " & ex.Message, True, True, AddInHelper.enumLogDetailLevel.Low)
            Return False
        Catch ex As DeployLX.Licensing.v3.SecureLicenseException
            AddInHelper.WriteLog(ReflectionHelper.GetCallStack(False) & " - An unhandled error occurred in the Connect object constructor: " & ex.Message, True, True, AddInHelper.enumLogDetailLevel.Low)
            Return False
        Catch ex As Exception
            ' Any other failure is shown to the user as well as logged before returning False.
            BIxPressUtil.ShowErrorMessage(ex.Message & StringTable.DecodeAt1064Len4(), True, StringTable.DecodeAt874Len10(), Nothing)
            AddInHelper.WriteLog(ReflectionHelper.GetCallStack(False) & " - An unhandled error occurred in the Connect object constructor: " & ex.Message, True, True, AddInHelper.enumLogDetailLevel.Low)
            Return False
        End Try

        Return True

    End Function
#End Region

    Public Shared Property EnableElevationWarning() As Boolean
        Get
            ' The registry is read on every get, so a value changed elsewhere takes effect at
            ' once; the cached string is passed along in the same call.
            _elevationWarningSetting = BIxPressUtil.GetSettingFromReg(ResourceHelper.CONST_BIDX_ELEV_DONT_EXISTS, _elevationWarningSetting.ToString, ResourceHelper.CONST_BIDX_REG_GROUP)
            ' A missing or empty setting means the warning is on, so a fresh install shows it.
            If String.IsNullOrEmpty(_elevationWarningSetting) Then Return True
            Return WrapperGlobalDef.ParseBoolean(_elevationWarningSetting)
        End Get
        Set(ByVal value As Boolean)
            ' The cache and the registry are both updated, so the next get reads back the same
            ' value.
            _elevationWarningSetting = value.ToString
            BIxPressUtil.SetSettingToReg(ResourceHelper.CONST_BIDX_ELEV_DONT_EXISTS, value.ToString)
        End Set
    End Property

End Class

End Namespace
