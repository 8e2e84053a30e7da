' A DevExpress user control that lists process or log rows in a tree, with a status text and icon
' per row and buttons to start, stop, open and save. SetCaller must run before the buttons are
' used: it stores the wizard that GetCaller returns, and it hooks the engine's events so their
' messages appear in the progress indicator. Rows come either from a LogEntryCollection through
' LogEntries or LoadLogEntries, or one at a time from AppendNode. SetProcessStatus then updates a
' row's icon, status text and times. Start hands this control, m_rootNode and CurrentPackage to
' ProcessPackageAction and raises ProcessCompleted with the result from a Finally block.
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Columns
Imports DevExpress.XtraTreeList.Nodes
Imports ZENMEFEN.Common

Public Class LogViewer
    Inherits DevExpress.XtraEditors.XtraUserControl

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        Try
            ' Any failure to get the shared image list is swallowed, which leaves m_Images unset
            ' for every later image index lookup.
            m_Images = ControlsHelper.SmallImageList
            ItemList.SelectImageList = m_Images
        Catch ex As Exception

        End Try

    End Sub

#End Region

#Region " Public Member/Properties "
    ''' <summary>
    ''' Passed to ProcessPackageAction when Start is clicked.
    ''' </summary>
    Public CurrentPackage As Object
    Private m_wizard As IPackageWizard

    Private m_engine As IPackageManagerFramework
    Private m_Images As ImageList


    Private m_LogEntries As LogEntryCollection
    Private m_rootNode As TreeListNode
    ''' <summary>
    ''' Cell positions that SetProcessStatus writes into: 0 name, 1 status, 2 start time, 3 end
    ''' time. They must match the column order of ItemList.
    ''' </summary>
    Dim colObjectNameIdx As Integer = 0, colStatusIdx As Integer = 1, colStartTimeIdx As Integer = 2, colEndTimeIdx As Integer = 3

    ''' <summary>
    ''' This line runs outside the Try, so a Nothing wizard throws here. Each call adds the handlers
    ''' again, so calling it twice makes every engine event reach each handler twice.
    ''' </summary>
    Public Sub SetCaller(ByVal value As IPackageWizard)
        'It's the calling form's responsibility to remove observers 
        'when it's shut down.

        m_wizard = value
        m_engine = value.Engine

        ' A failure to subscribe is only printed to debug output, and the control carries on
        ' without engine messages.
        Try
            AddHandler m_engine.OnProcessCompleted, AddressOf EngineProcessCompleted
            AddHandler m_engine.OnProcessError, AddressOf ProcessError
            AddHandler m_engine.OnProcessInformation, AddressOf ProcessInformation
            AddHandler m_engine.OnProcessStart, AddressOf ProcessStarted
            AddHandler m_engine.OnProcessWarning, AddressOf ProcessWarning

        Catch ex As Exception
            System.Diagnostics.Debug.Print(ex.Message)
        End Try
    End Sub

    Public Function GetCaller() As IPackageWizard
        Return m_wizard
    End Function

    ''' <summary>
    ''' These helpers only toggle Visible on the matching control.
    ''' </summary>
    Private Property ShowProgressIndicator() As Boolean
        Get
            Return ucProgressIndicator.Visible
        End Get
        Set(ByVal Value As Boolean)

            ucProgressIndicator.Visible = Value

        End Set
    End Property

    Private Property ShowStartButton() As Boolean
        Get
            Return cmdStart.Visible
        End Get
        Set(ByVal Value As Boolean)
            cmdStart.Visible = Value
        End Set
    End Property
    Private Property ShowStopButton() As Boolean
        Get
            Return cmdStop.Visible
        End Get
        Set(ByVal Value As Boolean)
            cmdStop.Visible = Value
        End Set
    End Property

    ''' <summary>
    ''' Hidden from the property grid and kept out of designer code, so the collection is set only
    ''' at run time.
    ''' </summary>
    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
                Public Property LogEntries() As LogEntryCollection
        Get
            Return Me.m_LogEntries
        End Get
        Set(ByVal Value As LogEntryCollection)

            ' The value is stored even when it is Nothing, but then nothing is loaded. Existing
            ' nodes are never cleared, so assigning a collection again appends its rows a second
            ' time.
            Me.m_LogEntries = Value
            If Me.LogEntries Is Nothing Then Exit Property
            LoadLogEntries(LogEntries)

        End Set
    End Property

    ''' <summary>
    ''' Each entry becomes a top-level node holding message, status text and timestamp. The fourth
    ''' cell stays empty. The -1 image indexes mean these rows get no icon, unlike rows from
    ''' AppendNode.
    ''' </summary>
    Public Sub LoadLogEntries(ByVal oLogEntries As LogEntryCollection)
        For Each log As LogEntry In oLogEntries
            Dim oItem As Object = New Object() {log.Message, _
                                             GetStatus(log.IconType), _
                                             log.LogDateTime.ToString}
            Me.ItemList.AppendNode(oItem, -1, -1, -1, -1)
        Next

    End Sub

    ''' <summary>
    ''' ICON_PENDING, ICON_NONE and any other value fall to the empty string, so pending rows show a
    ''' blank status.
    ''' </summary>
    Public Function GetStatus(ByVal iType As enumIconType) As String

        Select Case iType
            Case enumIconType.ICON_ERROR
                Return "Error"
            Case enumIconType.ICON_WARNING
                Return "Warning"
            Case enumIconType.ICON_RUNNING
                Return "Running"
            Case enumIconType.ICON_SUCCESS
                Return "Completed"
            Case Else
                Return ""
        End Select

    End Function
    ''' <summary>
    ''' dtStart and dtEnd are not used here: both time cells start empty and are filled later by
    ''' SetProcessStatus. A parent index of -1 adds the node at the root. The returned node is what
    ''' callers pass to SetProcessStatus and ChangeImage.
    ''' </summary>
    Public Function AppendNode(ByVal sItemName As String, ByVal iIconType As enumIconType, _
                                ByVal dtStart As Date, ByVal dtEnd As Date, _
                                Optional ByVal iParentNodeIdx As Integer = -1, Optional ByVal bExpanded As Boolean = False, Optional ByVal oTag As Object = Nothing) As TreeListNode

        ' The icon name is looked up as a key in m_Images, and the one index is used for the
        ' normal, selected and state images alike.
        Dim imageIndex As Integer = ControlsHelper.GetImageIndexFromKey(m_Images, ControlsHelper.GetIconName(iIconType))

        Dim oItem As Object = New Object() {sItemName, GetStatus(iIconType), "", ""}
        Dim nd As TreeListNode = ItemList.AppendNode(oItem, iParentNodeIdx, imageIndex, imageIndex, imageIndex)

        nd.Expanded = bExpanded
        nd.Tag = oTag

        Return nd
    End Function

    ''' <summary>
    ''' All three image slots are set to the same index, and each is written only when it differs.
    ''' Errors such as a Nothing node are only printed.
    ''' </summary>
    Public Sub ChangeImage(ByVal nd As TreeListNode, ByVal iIconType As enumIconType)
        Try

            Dim imageIndex As Integer = ControlsHelper.GetImageIndexFromKey(m_Images, ControlsHelper.GetIconName(iIconType))


            If nd.ImageIndex = imageIndex Then
            Else
                nd.ImageIndex = imageIndex
            End If
            If nd.SelectImageIndex = imageIndex Then
            Else
                nd.SelectImageIndex = imageIndex
            End If
            If nd.StateImageIndex = imageIndex Then
            Else
                nd.StateImageIndex = imageIndex
            End If

        Catch ex As Exception
            System.Diagnostics.Debug.Print(ex.Message)
        End Try

    End Sub

    Public Function GetImageIndex(ByVal iIconType As enumIconType) As Integer
        Dim imageIndex As Integer = ControlsHelper.GetImageIndexFromKey(m_Images, ControlsHelper.GetIconName(iIconType))
        Return imageIndex
    End Function


    ''' <summary>
    ''' Example: RUNNING with dtStart = Now gives the running icon, the status "Running" and a start
    ''' cell formatted with STR_FORMAT_STANDARD_DATE, while the end cell keeps its old text.
    ''' Clearing happens first, so dates passed in the same call still fill the cleared cells.
    ''' </summary>
    Public Sub SetProcessStatus(ByVal iProcessStatus As WrapperGlobalDef.enumProcessStatus, ByVal nd As TreeListNode, Optional ByVal dtStart As Object = Nothing, Optional ByVal dtEnd As Object = Nothing, Optional ByVal bClearValues As Boolean = False)
        If bClearValues Then
            nd(colStartTimeIdx) = ""
            nd(colEndTimeIdx) = ""
        End If
        ' The placeholder -1 is replaced in every branch of the Select below.
        Dim iIconTypeTemp As enumIconType = -1
        Select Case iProcessStatus
            Case WrapperGlobalDef.enumProcessStatus.SUCCESS
                iIconTypeTemp = enumIconType.ICON_SUCCESS

            Case WrapperGlobalDef.enumProcessStatus.WARNING
                iIconTypeTemp = enumIconType.ICON_WARNING

            Case WrapperGlobalDef.enumProcessStatus.RUNNING
                iIconTypeTemp = enumIconType.ICON_RUNNING

            Case WrapperGlobalDef.enumProcessStatus.Error
                iIconTypeTemp = enumIconType.ICON_ERROR

            ' Pending gets its own icon, but GetStatus returns an empty status text for it.
            Case WrapperGlobalDef.enumProcessStatus.Pending
                iIconTypeTemp = enumIconType.ICON_PENDING

            Case Else
                iIconTypeTemp = enumIconType.ICON_NONE

        End Select

        ChangeImage(nd, iIconTypeTemp)

        nd(colStatusIdx) = GetStatus(iIconTypeTemp)
        ' The dates are Objects so that Nothing can mean "leave this cell alone". Any non-Nothing
        ' value must convert to Date, otherwise CType throws.
        If dtStart IsNot Nothing Then nd(colStartTimeIdx) = CType(dtStart, Date).ToString(STR_FORMAT_STANDARD_DATE)
        If dtEnd IsNot Nothing Then nd(colEndTimeIdx) = CType(dtEnd, Date).ToString(STR_FORMAT_STANDARD_DATE)

    End Sub

    Private Sub cmdSaveLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSaveLog.Click
        ' An empty name means the user cancelled the dialog, so nothing is written.
        Dim sFileName As String = FileFodersHelper.BrowseForSaveFile(FileFodersHelper.AppPath, "Log File (.txt)|*.txt|All Files (*.*)|*.*", STR_SAVELOG)
        Try
            If Not String.IsNullOrEmpty(sFileName) Then
                Dim sLogText As String

                Dim s As String = ""
                s &= vbCrLf
                ' This header, which holds the save time, is passed to GetTreeListText as the
                ' leading text of the log.
                s &= vbCrLf & "LOG FILE CREATED ON " & Now() & vbCrLf
                s &= vbCrLf

                sLogText = GetTreeListText(ItemList, s)

                Call FileFodersHelper.SaveTextToFile(sLogText, sFileName, "", False)
            End If
        Catch ex As Exception
            ShowErrorMessage(ex.Message, True, "Error", Nothing)
        End Try
    End Sub

    Private Sub ItemList_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ItemList.MouseDoubleClick
        Try
            Dim tl As TreeList = TryCast(sender, TreeList)
            ' Only a double-click on a cell opens the copy dialog, and it always shows cell 0, the
            ' name or message column, whichever cell was clicked. Errors, including a sender that
            ' is not a TreeList, are swallowed.
            Dim info As TreeListHitInfo = tl.CalcHitInfo(e.Location)

            If info.HitInfoType = HitInfoType.Cell Then
                Using frmMessage As New frmCopyMessage
                    frmMessage.txtMsg.Text = info.Node(0)
                    frmMessage.ShowDialog()
                End Using
            End If
        Catch ex As Exception
        End Try
    End Sub

    ' Start Button  
    Public Event StartButtonClick(ByVal sender As Object, ByVal e As ProcessStatusEventArgs)
    Public Event StopButtonClick(ByVal sender As Object, ByVal e As ProcessStatusEventArgs)
    Public Event OpenButtonClick(ByVal sender As Object, ByVal e As EventArgs)
    Public Event ProcessCompleted(ByVal sender As Object, ByVal e As ProcessStatusEventArgs)


    ''' <summary>
    ''' Subscribers to StartButtonClick receive Nothing as the event args, and they run before the
    ''' package action starts.
    ''' </summary>
    Private Sub cmdStart_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdStart.Click
        RaiseEvent StartButtonClick(sender, Nothing)
        StartProcess(sender, e)
    End Sub

    ''' <summary>
    ''' Cancelling through the wizard is turned off for the whole run. bResult stays False if the
    ''' action throws, so ProcessCompleted then reports failure. The Finally block also turns
    ''' cancelling back on.
    ''' </summary>
    Private Sub StartProcess(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim bResult As Boolean
        Try

            GetCaller.AllowCancel = False

            bResult = ProcessPackageAction(GetCaller.ActionPara, GetCaller.Engine, Me, GetCaller.SourceLocation, m_rootNode, CurrentPackage)

        Catch ex As Exception
            ShowErrorMessage(ex.Message, False, "Error", Nothing)
        Finally
            Dim args As New ProcessStatusEventArgs(bResult)
            RaiseEvent ProcessCompleted(sender, args)
            GetCaller.AllowCancel = True
        End Try


    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdStop.Click
        RaiseEvent StopButtonClick(sender, TryCast(e, ProcessStatusEventArgs))
        CancelProcess(sender, e)
    End Sub

    ''' <summary>
    ''' Stopping only sets the indicator's message and CancelFlag. The run ends only if whatever
    ''' reads that flag checks it. Cancelling through the wizard is turned back on even if setting
    ''' the flag fails.
    ''' </summary>
    Private Sub CancelProcess(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ucProgressIndicator.Message = "Stopping package..."
            ucProgressIndicator.CancelFlag = True

        Catch ex As Exception

        Finally
            GetCaller.AllowCancel = True
        End Try
    End Sub


    Private Sub cmdOpen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOpen.Click
        Try

            RaiseEvent OpenButtonClick(sender, e)
            OpenProcess(sender, e)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The Value of each selected ListItem is collected and passed, with the wizard's Version, to
    ''' ViewPackagesInVisualStudio.
    ''' </summary>
    Private Sub OpenProcess(ByVal sender As Object, ByVal e As System.EventArgs)
        Try

            Dim arrPackages As New ArrayList
            For Each li As ListItem In GetCaller.SelectedPackages
                arrPackages.Add(li.Value)
            Next

            Call FileFodersHelper.ViewPackagesInVisualStudio(arrPackages, GetCaller.Version, "", "", True, True, Nothing)

        Catch ex As Exception
            ShowErrorMessage(ex.Message, False, "Error", Nothing)
        End Try
    End Sub


#End Region

#Region " Framework Callbacks"
    ''' <summary>
    ''' The indicator shows CancelHint here, not Message. Failures to update the indicator are
    ''' ignored, as in the other callbacks.
    ''' </summary>
    Private Sub ProcessStarted(ByVal sender As Object, ByVal Message As String, ByRef IsCancel As Boolean, ByVal ProcessPercentCompleted As Integer, ByRef CancelHint As String)
        Try
            ucProgressIndicator.Message = CancelHint
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Engine completion is ignored here. Completion reaches subscribers through ProcessCompleted
    ''' from StartProcess instead.
    ''' </summary>
    Private Sub EngineProcessCompleted(ByVal sender As Object, ByVal message As String, ByVal IsCompletedSuccessfully As Boolean)
    End Sub

    ''' <summary>
    ''' Warning, error and information messages all just replace the indicator text. Nothing is
    ''' added to the tree.
    ''' </summary>
    Private Sub ProcessWarning(ByVal sender As Object, ByVal message As String)
        Try
            ucProgressIndicator.Message = message
        Catch ex As Exception

        End Try

    End Sub

    Private Sub ProcessError(ByVal sender As Object, ByVal message As String)
        Try
            ucProgressIndicator.Message = message

        Catch ex As Exception

        End Try

    End Sub

    Private Sub ProcessInformation(ByVal sender As Object, ByVal message As String)
        Try
            ucProgressIndicator.Message = message

        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region "Key Down "
    ''' <summary>
    ''' Ctrl+Left and Ctrl+Right move the focused column. Plain Left collapses the focused node and
    ''' plain Right expands it. Setting Handled stops the tree's own arrow-key navigation for these
    ''' keys.
    ''' </summary>
    Private Sub ItemList_KeyDown(sender As Object, e As KeyEventArgs) Handles ItemList.KeyDown
        Try
            Dim tl As TreeList = TryCast(sender, TreeList)
            If tl.FocusedNode Is Nothing Then
                Exit Sub
            End If
            If e.Control Then
                If tl.FocusedColumn Is Nothing Then
                    Exit Sub
                End If
                Dim columnIndex As Integer = tl.FocusedColumn.VisibleIndex
                If e.KeyCode = Keys.Left Then
                    If columnIndex > 0 Then
                        tl.FocusedColumn = tl.GetColumnByVisibleIndex(columnIndex - 1)
                    End If
                    e.Handled = True
                ElseIf e.KeyCode = Keys.Right Then
                    ' Past the last visible column no column is returned, so focus stays where it
                    ' is.
                    Dim column As TreeListColumn = tl.GetColumnByVisibleIndex(columnIndex + 1)
                    If column IsNot Nothing Then
                        tl.FocusedColumn = column
                    End If
                    e.Handled = True
                End If
            Else
                If e.KeyCode = Keys.Left Then
                    tl.FocusedNode.Expanded = False
                    e.Handled = True
                ElseIf e.KeyCode = Keys.Right Then
                    tl.FocusedNode.Expanded = True
                    e.Handled = True
                End If
            End If

        Catch ex As Exception

        End Try
    End Sub
#End Region

End Class
