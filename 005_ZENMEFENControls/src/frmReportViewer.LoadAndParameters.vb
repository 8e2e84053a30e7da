' Sets up the report viewer: on load it fills the date range, the option combos and the report
' list, then selects the report named by SelectedReport and, unless parameters are to be prompted
' for, renders it when a server and usable credentials are entered. SelectedReport and
' PromptForParametersOnLoad are read during Load, so callers must set them before the form is
' shown. The _isBusy flag keeps the database combo's handlers from re-entering while lists are
' filled, and _catalogTable caches the database list fetched from the entered server.
' _savedSplitterDistance lets the parameters panel collapse and reopen at its old size. On close,
' the viewer's data sources and then its parameters are cleared.
Imports ZENMEFEN.Common
Imports ZENMEFEN.Common.ListFunctions
Imports ZENMEFEN.Common.Utils
Imports Resources2

Partial Public Class frmReportViewer
    Inherits System.Windows.Forms.Form
    Implements IPackageWizard

#Region " Events "
    ''' <summary>
    ''' Runs last in HandleFormLoad, after the report list and filter controls are filled. With no
    ''' SelectedReport set, nothing is selected, filtered or rendered.
    ''' </summary>
    Private Sub SelectAndViewReport()
        Dim objItem As System.Windows.Forms.Form
        ' Counts the items walked, starting at 0, so at a match it equals that item's index.
        Dim iIndex As Integer

        Try
            If String.IsNullOrEmpty(_selectedReport) = False Then
                For Each dsItem As Common.ListItem In Me.cmbReports.Items
                    ' The match ignores case and the first match wins. With no match, the combo
                    ' keeps its current selection but EnableReportFilters still runs.
                    If dsItem.Value.ToString().ToUpper() = _selectedReport.ToUpper() Then
                        Me.cmbReports.SelectedIndex = iIndex
                        Exit For
                    End If
                    iIndex = iIndex + 1
                Next

                EnableReportFilters()

                ' In prompt mode the filters are enabled but nothing is rendered, leaving the user
                ' to fill in parameters first.
                If _promptForParametersOnLoad = True Then
                    Return
                End If

                If String.IsNullOrEmpty(Me.txtRuleLoggingEventHandlerServer.Text) = False Then
                    ' And binds tighter than Or, so this reads as Windows auth, or both a user
                    ' name and a password. For example, a user name with an empty password and the
                    ' box unchecked renders nothing.
                    If Me.chkRuleLoggingEventHandlerUseWinAuth.Checked Or Not String.IsNullOrEmpty(Me.txtRuleLoggingEventHandlerUserName.Text) And Not String.IsNullOrEmpty(Me.txtRuleLoggingEventHandlerPassword.Text) Then
                        ' The wait form returned here is kept in objItem so it can be hidden once
                        ' ViewReport returns or throws.
                        objItem = ShowWaitSingleThread(StringTable.ReadText6524Len56(), Nothing, False)
                        ViewReport()
                    End If
                End If

            End If
            HideWaitSingleThreaded(objItem)
        Catch ex As System.Exception
            ShowErrorMessage(ex.Message, True)
        Finally
            HideWaitSingleThreaded(objItem)
        End Try
    End Sub
    ''' <summary>
    ''' Order matters: InitializeDateFilters fills the option combos and sets the credential boxes,
    ''' LoadReportList selects a default report, and SelectAndViewReport needs both. If a step
    ''' throws, the later steps are skipped and the message is shown.
    ''' </summary>
    Private Sub HandleFormLoad(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The flag stays set for the whole load, so cmbRuleLoggingEventHandlerDatabase_DropDown and
            ' HandleAccountChanged return early while the combos are filled. Finally clears it
            ' even if a step throws.
            _isBusy = True
            _isInitialized = True
            InitializeDateFilters()
            LoadReportList()
            InitializeControlDefaults()
            EnableReportFilters()
            SelectAndViewReport()
            _isBusy = False
        Catch exAll As Exception
            ShowErrorMessage(exAll.Message, True)
        Finally
            _isBusy = False
        End Try

    End Sub
    ''' <summary>
    ''' Data sources are cleared before parameters. Any exception is swallowed so closing the form
    ''' cannot fail here.
    ''' </summary>
    Private Sub HandleFormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            If CleanUpReportSources() = True Then
                ClearReportParameters()
            End If
        Catch exAll As Exception
        End Try

    End Sub
#End Region 'Events

#Region " Methods "

    ''' <summary>
    ''' The report files, in the Reports folder beside this assembly. A report's list item holds its path, which
    ''' ShowSelectedReport copies and EnableReportFilters compares with these.
    ''' </summary>
    Private Shared ReadOnly ReportExecutions As String = IO.Path.Combine(FileFodersHelper.AppPath, "Reports", "Executions.rdlc")
    Private Shared ReadOnly ReportStatistics As String = IO.Path.Combine(FileFodersHelper.AppPath, "Reports", "Statistics.rdlc")
    Private Shared ReadOnly ReportMessages As String = IO.Path.Combine(FileFodersHelper.AppPath, "Reports", "Messages.rdlc")
    Private Shared ReadOnly ReportOverview As String = IO.Path.Combine(FileFodersHelper.AppPath, "Reports", "Overview.rdlc")
    Private Shared ReadOnly ReportPackageTrend As String = IO.Path.Combine(FileFodersHelper.AppPath, "Reports", "PackageTrend.rdlc")
    Private Shared ReadOnly ReportExecutionTrend As String = IO.Path.Combine(FileFodersHelper.AppPath, "Reports", "ExecutionTrend.rdlc")
    Private Shared ReadOnly ReportValidations As String = IO.Path.Combine(FileFodersHelper.AppPath, "Reports", "Validations.rdlc")

    ''' <summary>
    ''' Each item pairs a display name with its report path. Index 0 is selected so a report is
    ''' chosen even when SelectedReport matches no item.
    ''' </summary>
    Private Sub LoadReportList()
        Me.cmbReports.Items.Clear()
        Me.cmbReports.Items.Add(New Common.ListItem("Executions", ReportExecutions))
        Me.cmbReports.Items.Add(New Common.ListItem("Statistics", ReportStatistics))
        Me.cmbReports.Items.Add(New Common.ListItem("Messages", ReportMessages))
        Me.cmbReports.Items.Add(New Common.ListItem("Overview", ReportOverview))
        Me.cmbReports.Items.Add(New Common.ListItem("Package Trend", ReportPackageTrend))
        Me.cmbReports.Items.Add(New Common.ListItem("Execution Trend", ReportExecutionTrend))
        Me.cmbReports.Items.Add(New Common.ListItem("Validations", ReportValidations))
        Me.cmbReports.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Releases the data tables the viewer shows.
    ''' </summary>
    Private Function CleanUpReportSources() As Boolean
        Me.PwReportViewer1.LocalReport.DataSources.Clear()
        ' Always True, so HandleFormClosed always goes on to clear the parameters.
        Return True
    End Function

    Private Sub ClearReportParameters()
        ' Passes an empty parameter list to the local report, called only after its data sources
        ' are cleared.
        Me.PwReportViewer1.LocalReport.SetParameters(New List(Of Microsoft.Reporting.WinForms.ReportParameter))
    End Sub

    Private Sub InitializeDateFilters()
        ' Today() has no time of day, so start is midnight 30 days back and end is midnight
        ' tomorrow. The window spans 31 days and reaches past the start of today, so entries from
        ' later today fall before the end.
        Me.dtStart.Value = DateAdd(DateInterval.Day, -30, Today())
        Me.dtEnd.Value = DateAdd(DateInterval.Day, 1, Today())
        PopulateSortOptions()
        PopulateStatusList()
        PopulateBooleanOptions()
        PopulateTypeOptions()
        ' Brings the user name and password boxes in line with the Windows auth checkbox before
        ' anything reads them.
        RefreshWinAuth()
    End Sub

    ''' <summary>
    ''' Fills the execution-mode combo with four text/value pairs from the string table and selects
    ''' the first.
    ''' </summary>
    Private Sub PopulateStatusList()
        Me.cmbPackageExecutionMode.Items.Clear()
        Me.cmbPackageExecutionMode.Items.Add(New Common.ListItem(StringTable.ReadText5590Len6(), StringTable.ReadText4Len2()))
        Me.cmbPackageExecutionMode.Items.Add(New Common.ListItem(StringTable.ReadText5540Len8(), StringTable.ReadText130Len2()))
        Me.cmbPackageExecutionMode.Items.Add(New Common.ListItem(StringTable.ReadText5250Len10(), StringTable.ReadText268Len2()))
        Me.cmbPackageExecutionMode.Items.Add(New Common.ListItem(StringTable.ReadText4774Len8(), StringTable.ReadText972Len2()))
        Me.cmbPackageExecutionMode.SelectedIndex = 0
        ' Built from the selected item's lowercased text between two fixed strings. Set only here,
        ' so it reflects the item at index 0.
        Me.Label17.Text = StringTable.ReadText3272Len38() & CType(Me.cmbPackageExecutionMode.SelectedItem, Common.ListItem).Text.ToLower() & StringTable.ReadText94Len2()
    End Sub

    ''' <summary>
    ''' Both combos hold a True item and a False item. Index 1 selects False as each default.
    ''' </summary>
    Private Sub PopulateBooleanOptions()
        Me.cmbShowConnStr.Items.Clear()
        Me.cmbShowSqlStatement.Items.Clear()
        Me.cmbShowConnStr.Items.Add(New Common.ListItem(StringTable.ReadText3490Len6(), True))
        Me.cmbShowConnStr.Items.Add(New Common.ListItem(StringTable.ReadText336Len4(), False))
        Me.cmbShowConnStr.SelectedIndex = 1
        Me.cmbShowSqlStatement.Items.Add(New Common.ListItem(StringTable.ReadText3490Len6(), True))
        Me.cmbShowSqlStatement.Items.Add(New Common.ListItem(StringTable.ReadText336Len4(), False))
        Me.cmbShowSqlStatement.SelectedIndex = 1
    End Sub

    ''' <summary>
    ''' Each item uses the same string as text and value, so the value passed on is the displayed
    ''' text. The first item is the default.
    ''' </summary>
    Private Sub PopulateSortOptions()
        Me.cmbExecStatus.Items.Clear()
        Me.cmbExecStatus.Items.Add(New Common.ListItem(StringTable.ReadText5832Len6(), StringTable.ReadText5832Len6()))
        Me.cmbExecStatus.Items.Add(New Common.ListItem(StringTable.ReadText9952Len10(), StringTable.ReadText9952Len10()))
        Me.cmbExecStatus.Items.Add(New Common.ListItem(StringTable.ReadText3212Len14(), StringTable.ReadText3212Len14()))
        Me.cmbExecStatus.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Values are grouping enum members. Items are appended without clearing the combo, and no
    ''' index is selected here.
    ''' </summary>
    Private Sub PopulateTypeOptions()
        Me.cmbTrendInterval.Items.Add(New Common.ListItem(StringTable.ReadText9962Len38(), Designer.msoGroupBy.msoGroupByFinancialYear))
        Me.cmbTrendInterval.Items.Add(New Common.ListItem(StringTable.ReadText1430Len36(), Designer.msoGroupBy.msoGroupByHalfYear))
        Me.cmbTrendInterval.Items.Add(New Common.ListItem(StringTable.ReadText8106Len34(), Designer.msoGroupBy.msoGroupByQuarter))
        Me.cmbTrendInterval.Items.Add(New Common.ListItem(StringTable.ReadText11212Len32(), Designer.msoGroupBy.msoGroupByMonth))
        Me.cmbTrendInterval.Items.Add(New Common.ListItem(StringTable.ReadText178Len46(), Designer.msoGroupBy.msoGroupByYear))
        Me.cmbTrendInterval.Items.Add(New Common.ListItem(StringTable.ReadText8270Len38(), Designer.msoGroupBy.msoGroupByWeek))
        Me.cmbTrendInterval.Items.Add(New Common.ListItem(StringTable.ReadText6580Len32(), Designer.msoGroupBy.msoGroupByDay))
    End Sub

    ''' <summary>
    ''' Acts like clicking the show/hide button: the button is the sender and the event args are
    ''' Nothing.
    ''' </summary>
    Public Sub ParametersClick()
        Call ToggleParameters(Me.cmdShowHideParameters, Nothing)
    End Sub

    ''' <summary>
    ''' The Tag must hold a value before the first call, since ToString is called on it.
    ''' </summary>
    Private Function IsParametersVisible() As Boolean

        ' The button's Tag records the panel state. The two StringTable values compared and
        ' assigned here must stay in step with ToggleParameters.
        If Me.cmdShowHideParameters.Tag.ToString() = StringTable.ReadText8730Len4() Then
            Return True
        Else
            Return False
        End If
    End Function

    Private Sub ToggleParameters(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Collapsing leaves only the header panel showing. For example, with the splitter at 300
        ' and pnlParametersTop 40 high, 300 is saved and the splitter moves to 40. Expanding moves
        ' it back to 300.
        If IsParametersVisible() Then
            Me.cmdShowHideParameters.Image = Me.picUp.Image
            Me.cmdShowHideParameters.Tag = StringTable.ReadText8808Len8()
            ' The current splitter distance must be saved before collapsing so the else branch can
            ' restore it. Until the first collapse, _savedSplitterDistance is 0.
            _savedSplitterDistance = Me.SplitContainer1.SplitterDistance
            Me.SplitContainer1.SplitterDistance = Me.pnlParametersTop.Height
        Else
            Me.cmdShowHideParameters.Image = Me.picDown.Image
            Me.cmdShowHideParameters.Tag = StringTable.ReadText8730Len4()
            Me.SplitContainer1.SplitterDistance = _savedSplitterDistance
        End If
    End Sub

    ''' <summary>
    ''' Unlike the drop-down and account handlers, this re-fetches even when _catalogTable is
    ''' cached. The empty name makes LoadCatalogList reselect the database saved in settings.
    ''' </summary>
    Private Sub RefreshCatalogs(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            LoadCatalogList("")
        Catch exAll As Exception
            ShowErrorMessage(exAll.Message, True)
        End Try

    End Sub

    ''' <summary>
    ''' With Windows auth checked, the user name and password boxes are disabled and grayed.
    ''' Otherwise they are enabled and white. Exceptions are ignored.
    ''' </summary>
    Public Sub RefreshWinAuth()
        Try
            Me.txtRuleLoggingEventHandlerUserName.Enabled = Not Me.chkRuleLoggingEventHandlerUseWinAuth.Checked
            Me.txtRuleLoggingEventHandlerPassword.Enabled = Not Me.chkRuleLoggingEventHandlerUseWinAuth.Checked
            If Not Me.chkRuleLoggingEventHandlerUseWinAuth.Checked Then
                Me.txtRuleLoggingEventHandlerUserName.BackColor = Color.White
                Me.txtRuleLoggingEventHandlerPassword.BackColor = Color.White
            Else
                Me.txtRuleLoggingEventHandlerUserName.BackColor = Color.DarkGray
                Me.txtRuleLoggingEventHandlerPassword.BackColor = Color.DarkGray
            End If
        Catch exAll As Exception
        End Try

    End Sub

    Private Sub LoadCatalogList(Optional ByVal sCatalogName As String = "")
        Dim dr As DataRow
        Dim iIndex As Integer
        Dim iPreviousIndex As Integer

        Dim conInfo As New ConnectionInfo

        ' The label is shown and DoEvents lets it paint before the blocking server call.
        Me.lblRuleDBLoading.Visible = True
        Application.DoEvents()
        If sCatalogName = "" Then
            ' An empty argument falls back to the database saved in settings.
            sCatalogName = My.Settings.EventHandlerDatabase
        End If
        Try
            ' SQL authentication needs a user name. Without one, a message is shown and the method
            ' exits, and Finally still hides the label.
            If Not Me.chkRuleLoggingEventHandlerUseWinAuth.Checked AndAlso String.IsNullOrEmpty(Me.txtRuleLoggingEventHandlerUserName.Text) Then
                MsgBox(StringTable.ReadText8498Len146(), MsgBoxStyle.Critical)
                Exit Sub
            End If
            conInfo.DataSource = Me.txtRuleLoggingEventHandlerServer.Text
            conInfo.UserName = Me.txtRuleLoggingEventHandlerUserName.Text
            conInfo.Password = Me.txtRuleLoggingEventHandlerPassword.Text
            conInfo.UseWindowsAuthentication = Me.chkRuleLoggingEventHandlerUseWinAuth.Checked

            ' Stored on the form, so the drop-down and account handlers skip later fetches while
            ' it is set.
            Me._catalogTable = GetListOfDatabses(conInfo)

            ' Captured before Clear resets the selection, for the fallback below.
            iPreviousIndex = Me.cmbRuleLoggingEventHandlerDatabase.SelectedIndex
            Me.cmbRuleLoggingEventHandlerDatabase.Items.Clear()
            For Each dr In Me._catalogTable.Rows
                ' The first column of each row is taken as the database name. The match ignores
                ' case, and if several rows match, the last one stays selected.
                iIndex = Me.cmbRuleLoggingEventHandlerDatabase.Items.Add(dr.Item(0))
                If UCase(dr.Item(0)) = UCase(sCatalogName) Then
                    Me.cmbRuleLoggingEventHandlerDatabase.SelectedIndex = iIndex
                End If
            Next
            ' This is reached only when both the argument and the saved setting are empty. The old
            ' index is then reapplied to the new list, so index 2 stays 2 even if the list
            ' changed, and -1 leaves nothing selected.
            If sCatalogName = "" Then
                Me.cmbRuleLoggingEventHandlerDatabase.SelectedIndex = iPreviousIndex
            End If
        Catch ex As Exception
            ' Focus moves to the server box for correction, and the exception goes to the caller,
            ' which shows the message.
            Me.txtRuleLoggingEventHandlerServer.Focus()
            Throw ex
        Finally
            Me.lblRuleDBLoading.Visible = False
            Application.DoEvents()
        End Try

    End Sub

    Private Sub cmbRuleLoggingEventHandlerDatabase_DropDown(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Also returns early during HandleFormLoad, which holds _isBusy for the whole load.
        If _isBusy Then
            Return
        End If
        Try
            _isBusy = True
            If Not (Me.cmbRuleLoggingEventHandlerDatabase.SelectedItem Is Nothing OrElse CStr(Me.cmbRuleLoggingEventHandlerDatabase.SelectedItem) = "") Then
                ' The chosen database is saved to settings, so LoadCatalogList picks it again by
                ' default.
                My.Settings.EventHandlerDatabase = CStr(Me.cmbRuleLoggingEventHandlerDatabase.SelectedItem)
            End If
            ' The database list is fetched only once, while _catalogTable is still Nothing.
            If Me._catalogTable Is Nothing Then
                LoadCatalogList("")
            End If
        Catch ex As Exception
            ShowErrorMessage(ex.Message, True)
        Finally
            _isBusy = False
        End Try

    End Sub

    ''' <summary>
    ''' Saves each non-empty selection. Unlike the drop-down handler, there is no _isBusy check.
    ''' </summary>
    Private Sub cmbRuleLoggingEventHandlerDatabase_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            If Not (Me.cmbRuleLoggingEventHandlerDatabase.SelectedItem Is Nothing OrElse CStr(Me.cmbRuleLoggingEventHandlerDatabase.SelectedItem) = "") Then
                My.Settings.EventHandlerDatabase = CStr(Me.cmbRuleLoggingEventHandlerDatabase.SelectedItem)
            End If
        Catch ex As Exception
            ShowErrorMessage(ex.Message, True)
        End Try

    End Sub

    ''' <summary>
    ''' Fetches the list only while nothing is cached, so after the first load, changing the account
    ''' does not refresh the list. RefreshCatalogs does.
    ''' </summary>
    Private Sub HandleAccountChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If _isBusy Then
            Return
        End If
        Try
            _isBusy = True
            If Me._catalogTable Is Nothing Then
                LoadCatalogList("")
            End If
        Catch ex As Exception
            ShowErrorMessage(ex.Message, True)
        Finally
            _isBusy = False
        End Try

    End Sub

    ''' <summary>
    ''' Shows the message with a critical icon and a title from the string table. Any failure while
    ''' showing it is swallowed.
    ''' </summary>
    Public Sub ShowErrorMessage(ByVal sMsg As String, Optional ByVal bLogToFile As Boolean = True)
        Try
            MsgBox(sMsg, MsgBoxStyle.Critical, StringTable.ReadText7788Len36())
            If bLogToFile Then
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Read by SelectAndViewReport during Load, so set it before the form is shown. When True, the
    ''' report is selected but not rendered.
    ''' </summary>
    Public Property PromptForParametersOnLoad() As Boolean
        Set(ByVal value As Boolean)
            _promptForParametersOnLoad = value
        End Set
        Get
            Return _promptForParametersOnLoad
        End Get
    End Property

    ''' <summary>
    ''' Read during Load, so it must be set before the form is shown. An empty value skips selection
    ''' and rendering.
    ''' </summary>
    Public Property SelectedReport() As String
        Set(ByVal value As String)
            ' SelectAndViewReport compares this against the report items' Values, ignoring case.
            _selectedReport = value
        End Set
        Get
            Return _selectedReport
        End Get
    End Property
    Public Property AllowCancel() As Boolean Implements IPackageWizard.AllowCancel
        Get

        End Get
        Set(ByVal value As Boolean)
            Try

            Catch exAll As Exception
            End Try
        End Set
    End Property
    Public Property Engine() As Common.IPackageManagerFramework Implements IPackageWizard.Engine
        Get
            Return Nothing
        End Get
        Set(ByVal Value As Common.IPackageManagerFramework)

        End Set
    End Property
#End Region

End Class 'frmReportViewer
