' Registers one IDE command per derived class and places its buttons on menus, context menus and
' toolbars. Construction stores the host objects and, if the registry flag is on, calls
' AddCommand, which re-creates the named command and walks the CommandHolders list to attach a
' control to each bar, creating custom popups or toolbars as needed. Custom popups and toolbars go
' into shared collections that every instance sees. DeleteCommand, run on disable or Dispose,
' removes the command and then any shared popup or toolbar left with no controls. QueryStatus and
' the MustOverride members let each derived command decide its visibility and what it executes.
Imports System.Text
Imports ZENMEFEN.Common
Imports ZENMEFEN.BIxPress.UI
Imports Microsoft.Win32
Imports EnvDTE
Imports EnvDTE80
Imports Microsoft.VisualStudio.CommandBars
Imports App.Resources2

Namespace ZENMEFEN.BIxPress.BIDSAddIn
Public MustInherit Class BIxPressCommandBase

    Implements IDisposable

    Private Const g_sCommandList As String = "ZENMEFEN.BIxPress.BIDSAddIn.Connect."
    ' Registry value under PluginRegistryPath that holds the enabled state.
    Private Const keyEnabled As String = "Enabled"
    Private m_Command As Command
#Region "COMMAND DECLARATIONS"


    ''' <summary>
    ''' Shared by every command instance. A popup created by one command can be reused by later
    ''' commands, and DeleteCommand removes it only once it has no controls.
    ''' </summary>
    Public Shared UserDefinedCommandBarPopups As System.Collections.ObjectModel.Collection(Of CommandBarPopup)

    ''' <summary>
    ''' Shared list of toolbars created by AddUserDefinedToolbar, pruned by DeleteCommand on the
    ''' same empty-controls rule as the popups.
    ''' </summary>
    Public Shared UserDefinedCommandBars As System.Collections.ObjectModel.Collection(Of CommandBar)

    ''' <summary>
    ''' Set only when AddCommand creates a popup whose name starts with Utils.UserDefinedSubMenu.
    ''' </summary>
    Public SubMenuPopupBar As CommandBarPopup
    ''' <summary>
    ''' Shared flag that is True only while an AddCommand call is running, because the Finally block
    ''' clears it even when an error occurs.
    ''' </summary>
    Private Shared m_bIsCommandBarsInitialized As Boolean

#End Region

    Private m_applicationObject As DTE2
    Private m_AddInInstance As AddIn
    Private Const DefaultCommandId As Integer = -1
    Private m_addinCore As Connect
    Private m_bEnabled As Boolean
    Private m_bEnabledLoaded As Boolean = False
    Private m_toolTip As String = ""
    Private m_cmdBitmap As Integer = 0
    Private m_Button As CommandBarButton
    Private m_toolbarButton As CommandBarButton
    Private m_positionAtEnd As Boolean = False
    Private m_BeginMenugroup As Boolean = False
    Private m_EndMenugroup As Boolean = False
    Private m_customMenuIcon As Icon = Nothing
    Private m_commandHolders As String = ""
    Private m_checked As Boolean = False

    'Substitute for MyBase.New() - updates the properties after the class constructor was called.
    Private Sub Construct(ByVal con As Connect, ByVal appObject As DTE2, ByVal addinInstance As AddIn)
        m_addinCore = con
        m_applicationObject = appObject
        m_AddInInstance = addinInstance
        If UserDefinedCommandBarPopups Is Nothing Then
            UserDefinedCommandBarPopups = New System.Collections.ObjectModel.Collection(Of CommandBarPopup)
        End If
        If UserDefinedCommandBars Is Nothing Then
            UserDefinedCommandBars = New System.Collections.ObjectModel.Collection(Of CommandBar)
        End If
        ' Reading Enabled loads the flag from the registry, so a fully constructed command is
        ' already on its bars unless it was disabled earlier.
        If Me.Enabled Then
            Me.OnEnable()
        End If
    End Sub


    ''' <summary>
    ''' Uses the default presentation: no tooltip, bitmap 0, no groups, no custom icon and an empty
    ''' CommandHolders, so AddCommand places nothing unless a derived class overrides
    ''' CommandHolders.
    ''' </summary>
    Public Sub New(ByVal con As Connect, ByVal appObject As DTE2, ByVal addinInstance As AddIn)
        Construct(con, appObject, addinInstance)
    End Sub

    ''' <summary>
    ''' The layout fields are copied before Construct runs, because Construct may call AddCommand,
    ''' which reads them through the properties.
    ''' </summary>
    Public Sub New(ByVal oVSAddinCmdArg As VSAddinCommandArg)
        m_cmdBitmap = oVSAddinCmdArg.Bitmap
        m_BeginMenugroup = oVSAddinCmdArg.BeginMenugroup
        m_EndMenugroup = oVSAddinCmdArg.EndMenugroup
        m_customMenuIcon = oVSAddinCmdArg.CustomMenuIcon
        m_positionAtEnd = oVSAddinCmdArg.ShouldPositionAtEnd
        m_toolTip = oVSAddinCmdArg.Tooltip
        m_commandHolders = oVSAddinCmdArg.CommandHolders
        m_checked = oVSAddinCmdArg.Checked
        Construct(oVSAddinCmdArg.ConnectObject, oVSAddinCmdArg.AppObject, oVSAddinCmdArg.AddinInstance)
    End Sub

#Region "EXTERNAL PROPERTIES"
    Public Property PluginCommand() As Command
        Get
            Return m_Command
        End Get
        Set(ByVal Value As Command)
            m_Command = Value
        End Set
    End Property

    ''' <summary>
    ''' Built from a StringTable prefix and the runtime type name, so each derived class gets its
    ''' own command name. AddCommand uses it to find and delete a stale registration.
    ''' </summary>
    Public ReadOnly Property CommandName() As String
        Get
            Return StringTable.DecodeAt2626Len60() & Me.GetType().Name
        End Get
    End Property

    Public Shared ReadOnly Property BaseName() As String
        Get
            Return StringTable.DecodeAt2626Len60()
        End Get
    End Property
    Public Overridable Sub OnEnable()
        AddCommand()
    End Sub

    Public Overridable Sub OnDisable()
        DeleteCommand()
    End Sub

    ''' <summary>
    ''' Lazily read from HKCU under PluginRegistryPath. A missing value defaults to 1, so a command
    ''' is enabled unless it was switched off.
    ''' </summary>
    Public Property Enabled() As Boolean
        Get
            If Not m_bEnabledLoaded Then

                Dim regAddIn As RegistryKey = Registry.CurrentUser.CreateSubKey(PluginRegistryPath)
                ' Any stored value other than 1, for example the 0 written when disabling, reads
                ' as False.
                m_bEnabled = IIf(CInt(regAddIn.GetValue(keyEnabled, 1)) = 1, True, False)
                regAddIn.Close()
                m_bEnabledLoaded = True
            End If

            Return m_bEnabled

        End Get
        Set(ByVal Value As Boolean)

            ' Compares through the getter so the registry value is loaded first. Setting the
            ' current value again writes nothing and does not re-add or remove the command.
            If Value = Enabled Then
                Return
            End If

            Dim addinKey As RegistryKey = Registry.CurrentUser.CreateSubKey(PluginRegistryPath)


            m_bEnabled = Value

            If m_bEnabled Then
                ' Enabling deletes the value instead of writing 1, because the getter's default of
                ' 1 then applies.
                addinKey.DeleteValue(keyEnabled)
                addinKey.Close()
                OnEnable()
            Else

                ' Stores the Boolean as a DWord, so False is saved as 0 and later reads as
                ' disabled.
                addinKey.SetValue(keyEnabled, m_bEnabled, RegistryValueKind.DWord)
                addinKey.Close()
                OnDisable()
            End If

        End Set
    End Property

    Public Property AddinCore() As Connect
        Get
            Return m_addinCore
        End Get
        Set(ByVal Value As Connect)
            m_addinCore = Value
        End Set
    End Property

    Public ReadOnly Property IdeMode() As enumIDEMode
        Get
            ' Relies on AddinCore being set, which the parameterless constructor does not do.
            Return m_addinCore.IdeMode
        End Get
    End Property

#End Region

    ''' <summary>
    ''' Leaves the application object, add-in instance and AddinCore unset, and never calls
    ''' OnEnable. AddCommand and the IDE helpers need those objects assigned first.
    ''' </summary>
    Public Sub New()
    End Sub

    Public Sub AddCommand()

        Try

            m_bIsCommandBarsInitialized = True
            Dim CmdBarName As String
            ' An empty holder list means the command is neither registered nor placed.
            If CommandHolders = "" Then Return

            Dim oCmdBars As CommandBars = m_applicationObject.CommandBars
            ' Removes a registration left over from an earlier session so AddNamedCommand does not
            ' clash with it. The exception thrown when no such command exists is ignored.
            Try
                Dim oCmd As Command = m_applicationObject.Commands.Item(CommandName)
                oCmd.Delete()
            Catch
            End Try


            ' Registered under the bare type name with supported and enabled status. PluginCommand
            ' then returns this object for every AddCommandControl call below.
            m_Command = m_applicationObject.Commands.AddNamedCommand(m_AddInInstance, _
                                                            Me.GetType().Name, _
                                                            ButtonText, _
                                                            ToolTip, _
                                                            True, _
                                                            Bitmap, _
                                                            Nothing, _
                                              vsCommandStatus.vsCommandStatusSupported + vsCommandStatus.vsCommandStatusEnabled)

            Dim idxInsertBefore As Integer = 0
            ' Once an entry sets this to True with the 999 index, it stays True for every later
            ' entry in the list, because the loop never resets it.
            Dim bInsertAtEnd As Boolean = ShouldPositionAtEnd

            ' CommandHolders is a comma-separated list of bar names, each optionally followed by
            ' ":index". For "BarA:3,BarB", BarA is placed before position 3 and BarB gets index 0,
            ' which puts the control at position 1. A non-numeric index is ignored and keeps the
            ' previous entry's value.
            For Each CmdBarName In CommandHolders.Split(","c)
                'try to get the menubar by the provided CmdBarName

                If CmdBarName.IndexOf(":"c) > 0 Then
                    Try
                        Dim aCmdBarName As String() = CmdBarName.Split(":"c)
                        CmdBarName = aCmdBarName(0)
                        'aCmdBarName(1) has the idxInsertBefore.
                        idxInsertBefore = CInt(aCmdBarName(1))
                        If idxInsertBefore = 999 Then bInsertAtEnd = True
                    Catch ex As Exception
                    End Try
                Else
                    idxInsertBefore = 0
                End If
                Dim oCmdBar As CommandBar
                Try
                    ' A bar name the IDE does not know raises an exception, which is turned into
                    ' Nothing so the branches below can create the bar or report the name.
                    oCmdBar = oCmdBars(CmdBarName)

                Catch ex As Exception
                    oCmdBar = Nothing
                End Try


                If CmdBarName.StartsWith(Utils.UserDefinedObjectMenu) Then
                    'User defined object menus. 
                    'To retrieve the custom object menu, we assume the command name stands for the caption of the custom menu.
                    Dim oCmdBarPopup As CommandBarPopup = Nothing

                    If oCmdBar Is Nothing Then
                        ' The custom popup receives the index, and the index is then reset to 0 so
                        ' the command becomes the first control inside the new popup.
                        oCmdBarPopup = AddUserDefinedPopup(CmdBarName, oCmdBars, idxInsertBefore)

                        If CmdBarName.StartsWith(Utils.UserDefinedSubMenu) Then

                            'Set property for submenu of the BIxPress menu
                            Me.SubMenuPopupBar = oCmdBarPopup

                        End If

                        idxInsertBefore = 0
                        oCmdBar = oCmdBarPopup.CommandBar

                    End If

                    ' Placing the control also places it in an existing custom popup, which has no
                    ' creation step of its own.
                    m_Button = TryCast(AddCommandControl(oCmdBar, PluginCommand, bInsertAtEnd, idxInsertBefore), CommandBarButton)
                    SetPicture(m_Button)
                    m_Button.BeginGroup = BeginMenuGroup
                    If EndMenuGroup Then
                        MakeLastCommandVisible(oCmdBar, m_Button)
                    End If

                ElseIf CmdBarName.StartsWith(Utils.UserDefinedToolbar) Then


                    Dim oToolbar As CommandBar = oCmdBar
                    If oToolbar Is Nothing Then
                        ' A newly created toolbar starts hidden, even though AddUserDefinedToolbar
                        ' makes it visible.
                        oToolbar = AddUserDefinedToolbar(CmdBarName, oCmdBars)
                        oToolbar.Visible = False
                    End If

                    m_toolbarButton = TryCast(AddCommandControl(oToolbar, PluginCommand, bInsertAtEnd, idxInsertBefore), CommandBarButton)
                    ' Shows icon and caption together only for one ShortName, the Utils constant
                    ' compared on this line. Every other command gets an icon-only toolbar button.
                    If ShortName = Utils.BIxPress Then
                        m_toolbarButton.Style = MsoButtonStyle.msoButtonIconAndCaption
                        m_toolbarButton.Caption = Utils.BIxPressToolbar
                    Else
                        m_toolbarButton.Style = MsoButtonStyle.msoButtonIcon
                    End If
                    SetPicture(m_toolbarButton)

                    m_toolbarButton.BeginGroup = BeginMenuGroup

                    If EndMenuGroup Then
                        MakeLastCommandVisible(oToolbar, m_toolbarButton)
                    End If
                ElseIf AddToMultipleBarsWithSameName Then
                    'This will add to ALL command bars with the same name !
                    For Each oBar As CommandBar In CType(m_applicationObject.CommandBars, CommandBars)
                        If oBar.Name = CmdBarName Then
                            m_Button = TryCast(AddCommandControl(oBar, PluginCommand, bInsertAtEnd, idxInsertBefore), CommandBarButton)
                            SetPicture(m_Button)
                            m_Button.BeginGroup = BeginMenuGroup
                            If EndMenuGroup Then
                                MakeLastCommandVisible(oBar, m_Button)
                            End If
                        End If
                    Next
                Else
                    If oCmdBar Is Nothing Then
                        ' Reports an unknown standard bar and goes on with the remaining holder
                        ' names instead of aborting.
                        MessageBox.Show(Utils.CommadBarPositionCannotBeFound & CmdBarName & Utils.IsMisnamed)
                    Else
                        m_Button = TryCast(AddCommandControl(oCmdBar, PluginCommand, bInsertAtEnd, idxInsertBefore), CommandBarButton)
                        SetPicture(m_Button)
                        m_Button.BeginGroup = BeginMenuGroup
                        If EndMenuGroup Then
                            MakeLastCommandVisible(oCmdBar, m_Button)
                        End If
                    End If
                End If
            Next

        Catch e As Exception
            ' Errors from creating popups or toolbars land here, so one failure stops placement on
            ' the remaining bars.
            MessageBox.Show(Utils.ErrorMsgAddCommand & Me.FullName & Utils.ColonWithTab & e.Message)
        Finally
            m_bIsCommandBarsInitialized = False
        End Try
    End Sub

    ''' <summary>
    ''' Creates a popup on a fixed host bar chosen by name and records it in the shared collection.
    ''' Errors are rethrown with the bar name added, so AddCommand's handler shows them.
    ''' </summary>
    Function AddUserDefinedPopup(ByVal sCmdBarName As String, _
    ByVal oCmdBars As CommandBars, _
    Optional ByVal idxInsertBefore As Integer = 1) As CommandBarPopup

        'Keep in mind that the access to CommandBar instance is a property calling a method
        'and requires more resources. 
        'The CommandBar variable or property is supplied only to facilitate the access to the Item. 
        'As a property, it does not store anything.
        'http://msdn.microsoft.com/library/en-us/dv_vstecoms/html/command_bars_collec.asp

        Dim oCmd As CommandBar = Nothing
        Dim oNewCmd As CommandBarPopup = Nothing
        Try
            ' Control positions on a bar start at 1, so 0 is turned into "first".
            If idxInsertBefore = 0 Then
                idxInsertBefore = 1
            End If

            ' The three explorer and designer menu names all host their popup on the code window
            ' bar.
            If sCmdBarName = Utils.ProjectExplorerMenuName Or _
            sCmdBarName = Utils.ObjectExplorerMenuName Or _
            sCmdBarName = Utils.SsisDesignerMenuName Then
                oCmd = oCmdBars.Item(Utils.CodeWindowName)
            ElseIf sCmdBarName = Utils.SqlQueryMenuName Then
                oCmd = oCmdBars.Item(Utils.Standard)
                ' The query menu always goes to position 19 on the standard bar, whatever index
                ' the caller passed.
                idxInsertBefore = 19
            Else
                BIxPressUtil.ShowErrorMessage(Utils.UserDefinedMenuUnknown, False, StringTable.DecodeAt874Len10(), Nothing)
                Return Nothing
            End If

            oNewCmd = oCmd.Controls.Add(MsoControlType.msoControlPopup, _
                                        System.Type.Missing, System.Type.Missing, _
                                        idxInsertBefore, True)


            ' The popup's bar is given the holder name, so a later lookup by that name in
            ' AddCommand finds it instead of creating a duplicate.
            oNewCmd.CommandBar.Name = sCmdBarName

            'IMPORTANT: we have to set the caption as it could be translated
            'when installed on an international version of BIDS


            oNewCmd.Caption = GlobalDeclare.GetCaptionForCommandBar(sCmdBarName)
            oNewCmd.Visible = True
            UserDefinedCommandBarPopups.Add(oNewCmd)
            Return oNewCmd

        Catch e As Exception
            Throw New Exception(Utils.ErrorMsgAddUserDefinedMenu & _
            sCmdBarName & Utils.Behind & e.Message)
        End Try


    End Function

    ''' <summary>
    ''' Adds a new toolbar at the top position and records it in the shared list so DeleteCommand
    ''' can remove it once it is empty.
    ''' </summary>
    Function AddUserDefinedToolbar(ByVal sCmdBarName As String, _
    ByVal oCmdBars As CommandBars) As CommandBar

        'Keep in mind that the access to CommandBar instance is a property calling a method
        'and requires more resources. 
        'The CommandBar variable or property is supplied only to facilitate the access to the Item. 
        'As a property, it does not store anything.
        'http://msdn.microsoft.com/library/en-us/dv_vstecoms/html/command_bars_collec.asp

        Dim oCmd As CommandBar = Nothing

        Try

            '1 = msoBarTop
            oCmd = oCmdBars.Add(sCmdBarName, 1, System.Reflection.Missing.Value, System.Reflection.Missing.Value)
            oCmd.Visible = True
            UserDefinedCommandBars.Add(oCmd)

            Return oCmd
        Catch e As Exception
            Throw New Exception(Utils.ErrorMsgAddUserDefinedToolbar & _
            sCmdBarName & Utils.Behind & e.Message)
        End Try

    End Function

    ''' <summary>
    ''' Closes the button's group by starting a new group at the next visible control. If the button
    ''' is control 3 of 5 and control 4 is hidden, control 5 gets BeginGroup. Nothing changes when
    ''' the button is last.
    ''' </summary>
    Private Sub MakeLastCommandVisible(ByVal oCmdBar As CommandBar, ByVal oCmdBarButton As CommandBarButton)

        If oCmdBar.Controls.Count > oCmdBarButton.Index Then
            Dim Idx As Integer
            For Idx = oCmdBarButton.Index + 1 To oCmdBar.Controls.Count

                Dim oNextCommandBarControl As CommandBarControl = oCmdBar.Controls.Item(Idx)

                If oNextCommandBarControl.Visible Then
                    oNextCommandBarControl.BeginGroup = True
                    Exit For
                End If
            Next
        End If


    End Sub

    ''' <summary>
    ''' Chooses the position passed to Command.AddControl. A requested index past the end clamps to
    ''' the last position, for example index 5 on a bar with 2 controls adds at 2. Index 0, or any
    ''' failure at the requested index, falls back to position 1.
    ''' </summary>
    Private Function AddCommandControl(ByVal oCommandBar As CommandBar, _
                                                               ByVal oCommand As Command, _
                                                               ByVal bInsertAtEnd As Boolean, _
                                                               ByVal indexInsertBefore As Integer) As Object

        Dim oCommandBarControl As Object

        ' Insert-at-end is used only when the bar already has controls. An empty bar always takes
        ' the index path.
        If Not bInsertAtEnd Or oCommandBar.Controls.Count < 1 Then
            If indexInsertBefore > 0 Then
                Try
                    If oCommandBar.Controls.Count < indexInsertBefore Then
                        oCommandBarControl = oCommand.AddControl(oCommandBar, oCommandBar.Controls.Count)
                    Else
                        oCommandBarControl = oCommand.AddControl(oCommandBar, indexInsertBefore)
                    End If
                Catch ex As Exception
                    oCommandBarControl = oCommand.AddControl(oCommandBar, 1)

                    'Do not show error if menu was not inserted at specific location
                End Try
            Else
                oCommandBarControl = oCommand.AddControl(oCommandBar, 1)
            End If
        Else
            'This strategy does not work well if the command bar is hosting several add-ins
            If oCommandBar.Type = MsoBarType.msoBarTypeNormal Then
                ' A normal bar adds after its last control (Count 5 gives position 6). Other bar
                ' types, such as popups, add at Count minus 1, one position before the last
                ' control.
                oCommandBarControl = oCommand.AddControl(oCommandBar, oCommandBar.Controls.Count + 1)
            Else
                oCommandBarControl = oCommand.AddControl(oCommandBar, oCommandBar.Controls.Count - 1)
            End If

        End If

        Return oCommandBarControl

    End Function

    ''' <summary>
    ''' Does nothing without a button or custom icon. Otherwise the icon is converted to a temporary
    ''' bitmap that feeds both the picture and its mask, and is disposed once both are set.
    ''' </summary>
    Private Sub SetPicture(ByVal oCommandBarButton As CommandBarButton)
        If oCommandBarButton Is Nothing OrElse CustomMenuIcon Is Nothing Then Return
        Dim bmpClone As Bitmap = CustomMenuIcon.ToBitmap

        oCommandBarButton.Picture = ImageToPictureDispConverter.GetIPictureDispFromImage(bmpClone)
        oCommandBarButton.Mask = ImageToPictureDispConverter.GetMaskIPictureDispFromBitmap(bmpClone)
        bmpClone.Dispose()
    End Sub

    Public Function GetStdPicture() As stdole.StdPicture

        Return GetStdPicture(CustomMenuIcon)

    End Function

    ''' <summary>
    ''' Counts the children of the single item selected in Solution Explorer, and returns 0 for no
    ''' selection or several selected items. With an extension, a child counts when its lowercased
    ''' name ends with the StringTable suffix plus that extension.
    ''' </summary>
    Public Function GetFolderItemCount(Optional ByVal file_ext As String = "", Optional ByVal bCheckFirstFile As Boolean = True) As Integer
        Dim sln As EnvDTE.UIHierarchy = ApplicationObject.ToolWindows.SolutionExplorer

        If sln.SelectedItems.Length <> 1 Then
            Return 0
        End If

        Dim objUIHierarchItem As UIHierarchyItem = DirectCast(sln.SelectedItems.GetValue(0), UIHierarchyItem)
        Dim lngCount As Integer = objUIHierarchItem.UIHierarchyItems.Count

        If lngCount > 0 Then
            If String.IsNullOrEmpty(file_ext) Then
                Return lngCount
            End If
            lngCount = 0
            ' In this mode only the first child is tested, so the result is 1 or 0 even when
            ' several children match.
            If bCheckFirstFile Then
                If objUIHierarchItem.UIHierarchyItems.Item(1).Name.ToLower.EndsWith(StringTable.DecodeAt214Len2() + file_ext.ToLower) Then
                    Return 1
                Else
                    Return 0
                End If
            Else
                ' Hierarchy items are numbered from 1, so the loop runs from 1 to Count inclusive.
                For idx As Integer = 1 To objUIHierarchItem.UIHierarchyItems.Count
                    If objUIHierarchItem.UIHierarchyItems.Item(idx).Name.ToLower.EndsWith(StringTable.DecodeAt214Len2() + file_ext.ToLower) Then
                        lngCount += 1
                    End If

                Next
            End If
        End If
        Return lngCount
    End Function

    Public Sub WriteLineToOutputWindow(ByVal sMsg As String)

        Dim outputWindow As EnvDTE.OutputWindow = ApplicationObject.ToolWindows.OutputWindow
        Dim pane As OutputWindowPane = Nothing
        ' Item throws when the pane does not exist yet. The exception is swallowed so the pane can
        ' be created on first use.
        Try
            pane = outputWindow.OutputWindowPanes.Item(Utils.IntegrationServices)
        Catch
        End Try
        If pane Is Nothing Then
            pane = outputWindow.OutputWindowPanes.Add(Utils.IntegrationServices)
        End If

        ' Each message gets the StringTable terminator appended, so successive calls produce
        ' separate lines.
        pane.OutputString(sMsg & StringTable.DecodeAt1064Len4())

    End Sub
    Public Function GetStdPicture(ByVal ico As Icon) As stdole.StdPicture
        Dim bmpClone As Bitmap = ico.ToBitmap
        GetStdPicture = ImageToPictureDispConverter.GetIPictureDispFromImage(bmpClone)
        bmpClone.Dispose()
    End Function

    ''' <summary>
    ''' Diagnostic dump of every command bar and its controls to the debug output. Caption matching
    ''' is case-insensitive, and a match adds a listing of that bar's controls.
    ''' </summary>
    Public Sub GetCommandBarNameByControlCaption(ByVal objDTE As DTE, ByVal sControlCaption As String)


        Dim oCmdBars As CommandBars = objDTE.CommandBars
        Dim sbLog As New StringBuilder()
        Try
            For Each oCmdBar As CommandBar In oCmdBars
                sbLog.AppendLine("Commandbar: " & oCmdBar.Name & StringTable.DecodeAt1572Len4() & oCmdBar.Position & vbTab & "visible=")
                For Each oCmdBarCtrl As CommandBarControl In oCmdBar.Controls
                    sbLog.AppendLine("Controlbar: " & oCmdBarCtrl.Caption & StringTable.DecodeAt1572Len4() & oCmdBarCtrl.Index & vbTab & "visible=")

                    If oCmdBarCtrl.Caption.ToUpper.IndexOf(sControlCaption.ToUpper) >= 0 Then
                        sbLog.AppendLine(Utils.CommandBarPopupLookUp)
                        sbLog.AppendLine("CommandBarPopup= " & oCmdBar.Name & "; Controls are: ")
                        sbLog.AppendLine(Utils.isListOfControlsBelow)
                        For Each oCmdBarCtrlInPopup As CommandBarControl In oCmdBar.Controls
                            sbLog.AppendLine("Control= " & oCmdBarCtrlInPopup.Caption)
                        Next
                        ' Leaves only the inner loop, so scanning continues with the next command
                        ' bar and every bar containing a match is listed.
                        Exit For
                    End If

                Next
            Next

            System.Diagnostics.Debug.Print(sbLog.ToString())
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try


    End Sub

    Public Function GetWindowEvents() As WindowEvents
        ' Passing Nothing asks DTE for events from all windows, not just one window.
        Return m_applicationObject.Events.WindowEvents(Nothing)
    End Function

    ''' <summary>
    ''' Removes this command, then prunes shared popups and toolbars that have no controls left. A
    ''' popup still holding another command's control survives. Errors are ignored so Dispose and
    ''' disable never throw.
    ''' </summary>
    Public Sub DeleteCommand()
        Try
            If Not m_Command Is Nothing Then
                m_Command.Delete()
            End If

            ' Walks backwards so RemoveAt does not shift items that have not been visited yet.
            For Idx As Integer = UserDefinedCommandBarPopups.Count - 1 To 0 Step -1
                Dim cmd As CommandBarPopup = UserDefinedCommandBarPopups.Item(Idx)
                If Not cmd Is Nothing Then
                    'Keep in mind that the access to CommandBar instance is a property calling a method
                    'and requires more resources. 
                    'The CommandBar variable or property is supplied only to facilitate the access to the Item. 
                    'As a property, it does not store anything.
                    'http://msdn.microsoft.com/library/en-us/dv_vstecoms/html/command_bars_collec.asp

                    If cmd.Controls.Count = 0 Then
                        cmd.Delete(True)
                        cmd = Nothing
                        UserDefinedCommandBarPopups.RemoveAt(Idx)
                    End If
                End If

            Next Idx

            For Idx As Integer = UserDefinedCommandBars.Count - 1 To 0 Step -1
                Dim cmd As CommandBar = UserDefinedCommandBars.Item(Idx)
                If Not cmd Is Nothing Then
                    'Keep in mind that the access to CommandBar instance is a property calling a method
                    'and requires more resources. 
                    'The CommandBar variable or property is supplied only to facilitate the access to the Item. 
                    'As a property, it does not store anything.
                    'http://msdn.microsoft.com/library/en-us/dv_vstecoms/html/command_bars_collec.asp

                    If cmd.Controls.Count = 0 Then
                        cmd.Delete()
                        cmd = Nothing
                        UserDefinedCommandBars.RemoveAt(Idx)
                    End If
                End If
            Next Idx


        Catch
            'Ignore any error
        End Try

    End Sub

    ''' <summary>
    ''' Maps DisplayCommand and Checked to IDE status flags. A displayable, checked command is
    ''' supported, enabled and latched, a displayable, unchecked one is supported and enabled, and
    ''' anything else is invisible.
    ''' </summary>
    Public Function QueryStatus(ByVal item As UIHierarchyItem) As vsCommandStatus
        If DisplayCommand(item) Then
            If Me.Checked Then
                Return vsCommandStatus.vsCommandStatusSupported + vsCommandStatus.vsCommandStatusEnabled + vsCommandStatus.vsCommandStatusLatched
            Else
                Return vsCommandStatus.vsCommandStatusSupported + vsCommandStatus.vsCommandStatusEnabled
            End If
        Else
            Return vsCommandStatus.vsCommandStatusInvisible
        End If

    End Function


#Region "EXTERNAL FIELDS AND PROPERTIES"

    Public ReadOnly Property PluginRegistryPath() As String
        Get
            ' The registry key is derived from the concrete type, so each derived command keeps
            ' its own Enabled value.
            Return BIxPressUtil.PluginRegistryPath(Me.GetType)
        End Get
    End Property

    Public ReadOnly Property FullName() As String
        Get
            Return StringTable.DecodeAt2626Len60() + ShortName
        End Get
    End Property

    Public ReadOnly Property ApplicationObject() As DTE2
        Get
            Return m_applicationObject
        End Get
    End Property

    Public ReadOnly Property AddInInstance() As AddIn
        Get
            Return m_AddInInstance
        End Get
    End Property

    Public Shared ReadOnly Property Version() As Common.WrapperGlobalDef.enumSqlVersion
        Get
            ' Always reports DevStudio2005 (SQL_V_90), whatever IDE is hosting the add-in.
            Return Common.WrapperGlobalDef.enumSqlVersion.SQL_V_90
        End Get
    End Property

    ''' <summary>
    ''' The derived class supplies these. FullName and the toolbar caption choice use ShortName,
    ''' ButtonText feeds the command text and the default tooltip, Exec runs the command and
    ''' DisplayCommand drives QueryStatus.
    ''' </summary>
    Public MustOverride ReadOnly Property ShortName() As String
    Public MustOverride ReadOnly Property ButtonText() As String
    Public MustOverride ReadOnly Property Description() As String
    Public MustOverride Sub Exec(ByVal sCommandName As String)
    Public MustOverride Function DisplayCommand(ByVal item As UIHierarchyItem) As Boolean

    ''' <summary>
    ''' Dispose only removes the command and empty custom bars, and does not write the registry
    ''' flag.
    ''' </summary>
    Public Overloads Sub Dispose() Implements IDisposable.Dispose
        DeleteCommand()
    End Sub

    Public Overrides Function ToString() As String
        Return FriendlyName
    End Function

    Public Overridable ReadOnly Property ToolTip() As String
        Get
            ' An empty or missing tooltip falls back to ButtonText.
            Return IIf(String.IsNullOrEmpty(m_toolTip), ButtonText, m_toolTip).ToString
        End Get
    End Property

    Public Overridable ReadOnly Property Bitmap() As Integer
        Get
            Return m_cmdBitmap
        End Get
    End Property

    Public Overridable ReadOnly Property Button() As CommandBarButton
        Get
            Return m_Button
        End Get
    End Property

    Public Overridable ReadOnly Property ToolbarButton() As CommandBarButton
        Get
            Return m_toolbarButton
        End Get
    End Property

    Public Overridable ReadOnly Property ShouldPositionAtEnd() As Boolean
        Get
            Return m_positionAtEnd
        End Get
    End Property

    Public Overridable ReadOnly Property BeginMenuGroup() As Boolean
        Get
            Return m_BeginMenugroup
        End Get
    End Property

    ''' <summary>
    ''' When overridden to True, AddCommand places the command on every bar with a matching name
    ''' instead of only the one found by lookup.
    ''' </summary>
    Public Overridable ReadOnly Property AddToMultipleBarsWithSameName() As Boolean
        Get
            Return False
        End Get
    End Property

    Public Overridable ReadOnly Property EndMenuGroup() As Boolean
        Get
            Return m_EndMenugroup
        End Get
    End Property

    Public Overridable Property CustomMenuIcon() As Icon
        Get
            Return m_customMenuIcon
        End Get
        Set(ByVal value As Icon)
            ' Once the menu button exists, a new icon is applied to it immediately. Before that,
            ' it is stored for SetPicture to use during AddCommand. The toolbar button is not
            ' repainted here.
            If Button Is Nothing Then
                m_customMenuIcon = value
            Else
                m_customMenuIcon = value
                SetPicture(Button)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Comma-separated "bar[:index]" list parsed by AddCommand, where index 999 means append at the
    ''' end.
    ''' </summary>
    Public Overridable ReadOnly Property CommandHolders() As String
        Get
            Return m_commandHolders
        End Get
    End Property

    ''' <summary>
    ''' Read by QueryStatus to show the command as latched, or checked, in the IDE.
    ''' </summary>
    Public Overridable ReadOnly Property Checked() As Boolean
        Get
            Return m_checked
        End Get
    End Property

    Public Overridable ReadOnly Property FriendlyName() As String
        Get
            Return ButtonText
        End Get
    End Property

#End Region

End Class
End Namespace
