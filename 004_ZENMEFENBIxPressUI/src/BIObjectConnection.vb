' Hosts a user control where the user picks where BI objects come from (a SQL Server, an SSIS
' store, a file-system folder, a project file or a solution file) and enters the connection
' details for that place. Setting LocationType saves the current path text into a per-location
' "recent" field, rearranges which rows of controls are visible and where, then restores the path
' remembered for the new location. GetConnection packs the visible fields into a ConnectionInfo by
' location type, SetConnection does the reverse, and ValidateFields checks them before use. The
' database combo loads its list from the server on first click or focus through RefreshDBList and
' keeps the fetched table. Events report a finished list load, a changed database selection and a
' newly chosen path.
Imports System.IO
Imports ZENMEFEN.Common

Public Class BIObjectConnection
    Inherits DevExpress.XtraEditors.XtraUserControl

#Region " Member Variables "
    ''' <summary>
    ''' Vertical spacing between layout rows: a row index times this value gives the control's Top,
    ''' so row 2 lands at 48. It is held as an Object, which is why SetControlVisibility converts
    ''' the product with CInt.
    ''' </summary>
    Private CONTROL_GAP As Object = 24
    Public ProgressIndicator As IProgressIndicator
#End Region
#Region " Public Events "
    ''' <summary>
    ''' isnewdatabase is True only when ShowNewDatabase is on and the first combo entry, the
    ''' create-new item, is selected.
    ''' </summary>
    Public Event OnDatabaseSelectionChanged(ByVal sender As Object, ByVal isnewdatabase As Boolean)
    Public Event OnDatabaseListLoadComplete(ByVal sender As Object)
    ''' <summary>
    ''' Raised after the browse button yields a non-empty path (with Nothing as e), and by
    ''' SetPathToLast when a remembered file, project or solution path replaces different text.
    ''' </summary>
    Public Event OnBrowseNewPath(ByVal sender As Object, ByVal e As EventArgs)
#End Region
#Region " Constructor "
    Sub New()
        MyBase.New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.

    End Sub
#End Region

#Region " Provider Properties "
    ''' <summary>
    ''' Handed to the MSDB browse dialog when browsing for a path in SQL Server or SSIS store mode.
    ''' </summary>
    Private _Version As WrapperGlobalDef.enumSqlVersion = WrapperGlobalDef.enumSqlVersion.SQL_V_90
    Public Property Version() As WrapperGlobalDef.enumSqlVersion
        Get
            Return _Version
        End Get
        Set(ByVal Value As WrapperGlobalDef.enumSqlVersion)
            _Version = Value
        End Set
    End Property

    ''' <summary>
    ''' Each Recent*Path property holds the last txtPath text for one location type.
    ''' StoreLastSelectedPath writes it when LocationType changes away, and SetPathToLast reads it
    ''' back when that type is chosen again.
    ''' </summary>
    Private _RecentSolutionPath As String
    Public Property RecentSolutionPath() As String
        Get
            Return _RecentSolutionPath
        End Get
        Set(ByVal Value As String)
            If _RecentSolutionPath = Value Then Return
            _RecentSolutionPath = Value
        End Set
    End Property

    Private _RecentProjectPath As String
    Public Property RecentProjectPath() As String
        Get
            Return _RecentProjectPath
        End Get
        Set(ByVal Value As String)
            If _RecentProjectPath = Value Then Return
            _RecentProjectPath = Value
        End Set
    End Property

    Private _RecentSSISStorePath As String = CURRENT_STORE
    Public Property RecentSSISStorePath() As String
        Get
            ' Reading normalizes and writes back: GetStringValue may replace the stored value with
            ' a default, so a read can change the backing field.
            _RecentSSISStorePath = GetStringValue(_RecentSSISStorePath, LocationType)
            Return _RecentSSISStorePath
        End Get
        Set(ByVal Value As String)
            If _RecentSSISStorePath = Value Then Return
            _RecentSSISStorePath = Value
        End Set
    End Property

    Private _RecentMSDBPath As String = CURRENT_SERVER
    Public Property RecentMSDBPath() As String
        Get
            _RecentMSDBPath = GetStringValue(_RecentMSDBPath, LocationType)
            Return _RecentMSDBPath
        End Get
        Set(ByVal Value As String)
            If _RecentMSDBPath = Value Then Return
            _RecentMSDBPath = Value
        End Set
    End Property

    ''' <summary>
    ''' Picks a default from the current LocationType, not from the property being read: empty under
    ''' SQLSERVER gives CURRENT_SERVER, empty or CURRENT_SERVER under SSISSTORE gives CURRENT_STORE,
    ''' and empty under FILESYSTEM gives CURRENT_FILE_SYSTEM. Any other input, including empty text
    ''' under the project or solution types, comes back unchanged. Example: RecentMSDBPath starts as
    ''' CURRENT_SERVER, so after a switch to SSISSTORE that value would read as CURRENT_STORE.
    ''' </summary>
    Private Function GetStringValue(ByVal sValue As String, ByVal Location As WrapperGlobalDef.enumConnectionLocationType) As String
        If String.IsNullOrEmpty(sValue) AndAlso Location = WrapperGlobalDef.enumConnectionLocationType.SQLSERVER Then
            Return CURRENT_SERVER
        ElseIf (String.IsNullOrEmpty(sValue) OrElse sValue = CURRENT_SERVER) AndAlso Location = WrapperGlobalDef.enumConnectionLocationType.SSISSTORE Then
            Return CURRENT_STORE
        ElseIf String.IsNullOrEmpty(sValue) AndAlso Location = WrapperGlobalDef.enumConnectionLocationType.FILESYSTEM Then
            Return CURRENT_FILE_SYSTEM
        Else
            Return sValue
        End If
    End Function
    Private _RecentFileSystemPath As String
    Public Property RecentFileSystemPath() As String
        Get
            ' Same lazy default as GetStringValue, applied only for FILESYSTEM; under any other
            ' type an empty value stays empty.
            If String.IsNullOrEmpty(_RecentFileSystemPath) AndAlso LocationType = WrapperGlobalDef.enumConnectionLocationType.FILESYSTEM Then
                _RecentFileSystemPath = CURRENT_FILE_SYSTEM
            End If
            Return _RecentFileSystemPath
        End Get
        Set(ByVal Value As String)
            If _RecentFileSystemPath = Value Then Return
            _RecentFileSystemPath = Value
        End Set
    End Property

    ''' <summary>
    ''' Used to build the file-dialog filter and default extension when browsing for a project file.
    ''' </summary>
    Private _ProjectExtension As String = ".bixml"
    Public Property ProjectExtension() As String
        Get
            Return _ProjectExtension
        End Get
        Set(ByVal Value As String)
            If _ProjectExtension = Value Then Return
            _ProjectExtension = Value
        End Set
    End Property

    ''' <summary>
    ''' Used to build the file-dialog filter and default extension when browsing for a solution
    ''' file.
    ''' </summary>
    Private _SolutionExtension As String = ".bisln"
    Public Property SolutionExtension() As String
        Get
            Return _SolutionExtension
        End Get
        Set(ByVal Value As String)
            If _SolutionExtension = Value Then Return
            _SolutionExtension = Value
        End Set
    End Property

    ''' <summary>
    ''' Passes straight through to txtPath and caches nothing, so a path is remembered per location
    ''' only through StoreLastSelectedPath.
    ''' </summary>
    Public Property Path() As String
        Get
            Return txtPath.Text
        End Get
        Set(ByVal Value As String)
            txtPath.Text = Value
        End Set
    End Property

    Private _ShowDatabase As Boolean
    Public Property ShowDatabase() As Boolean
        Get
            Return _ShowDatabase
        End Get
        Set(ByVal Value As Boolean)
            ' The layout is redone only when the value actually changes.
            If _ShowDatabase = Value Then Return
            _ShowDatabase = Value
            SetUIControlsVisibilty()
        End Set
    End Property

    Private _LocationType As WrapperGlobalDef.enumConnectionLocationType
    <System.ComponentModel.Browsable(True)> _
    Public Property LocationType() As WrapperGlobalDef.enumConnectionLocationType
        Get
            Return _LocationType
        End Get
        Set(ByVal Value As WrapperGlobalDef.enumConnectionLocationType)
            ' Returns early only when the type is unchanged and the path, recursive and database
            ' controls already show what the flags ask for. MSDBPathVisible and RecursiveVisible
            ' do not redo the layout themselves, so assigning the same LocationType again is how a
            ' changed flag gets applied.
            If _LocationType = Value AndAlso _MSDBPathVisible = txtPath.Visible AndAlso _RecursiveVisible = chkRecursive.Visible AndAlso _ShowDatabase = cmbDatabase.Visible Then Return
            ' The order matters. The old path is stored while LocationType still names the old
            ' type, because StoreLastSelectedPath switches on it. The layout is set for the new
            ' type, and only then is that type's remembered path put back. Changing the type first
            ' would file the current path under the new type's slot.
            StoreLastSelectedPath()
            _LocationType = Value
            SetUIControlsVisibilty()
            SetPathToLast()
        End Set
    End Property

    Private _MSDBPathVisible As Boolean
    ''' <summary>
    ''' This flag is only recorded here; it takes effect at the next layout pass, run by a
    ''' LocationType or ShowDatabase change.
    ''' </summary>
    Public Property MSDBPathVisible() As Boolean
        Get
            Return _MSDBPathVisible
        End Get
        Set(ByVal Value As Boolean)
            _MSDBPathVisible = Value
        End Set
    End Property
    ''' <summary>
    ''' Like MSDBPathVisible, this is read only during layout and by DoControlsEnableDB.
    ''' </summary>
    Private _RecursiveVisible As Boolean = True
    Public Property RecursiveVisible() As Boolean
        Get
            Return _RecursiveVisible
        End Get
        Set(ByVal Value As Boolean)
            _RecursiveVisible = Value
        End Set
    End Property
    ''' <summary>
    ''' Reads the checkbox directly, so the value holds even while the checkbox is hidden.
    ''' </summary>
    Public Property Recursive() As Boolean
        Get
            Return chkRecursive.Checked
        End Get
        Set(ByVal Value As Boolean)
            chkRecursive.Checked = Value
        End Set
    End Property
#End Region

#Region " UI Positioning "
    ''' <summary>
    ''' Lays out up to four rows for the current LocationType. SQLSERVER uses server, credentials,
    ''' then database or path; the file-like types put only the path at row 0; SSISSTORE uses server
    ''' at row 0 and path at row 1. Hidden controls get index -1 with all flags False. Layout is
    ''' suspended, and ResumeLayout sits in Finally, so layout resumes even if a step throws.
    ''' </summary>
    Private Sub SetUIControlsVisibilty()
        Try
            Me.SuspendLayout()
            Select Case LocationType
                Case WrapperGlobalDef.enumConnectionLocationType.SQLSERVER
                    'Server--->
                    'User---->
                    '------>Database
                    '------>PathPicker
                    '         ------>Recursive
                    SetControlVisibility(lblServer, mruServer, chkUseWinAuth, 0, True, True, True)
                    ' The four-control overload places user name and password on the same row.
                    SetControlVisibility(lblUser, txtUserName, lblPassword, txtPassword, 1, True, True, True, True)
                    If ShowDatabase Then
                        SetControlVisibility(lblDatabase, cmbDatabase, cmdRefreshDBList, 2, True, True, True)
                        ' Database and path share row 2, so showing one hides the other.
                        SetControlVisibility(lblSelectedPath, txtPath, chkRecursive, -1, False, False, False)
                    Else
                        SetControlVisibility(lblDatabase, cmbDatabase, cmdRefreshDBList, -1, False, False, False)
                        ' The path row appears only when MSDBPathVisible is set. The recursive box
                        ' further needs RecursiveVisible.
                        SetControlVisibility(lblSelectedPath, txtPath, chkRecursive, 2, MSDBPathVisible, MSDBPathVisible, MSDBPathVisible AndAlso RecursiveVisible)
                    End If
                    DoControlsEnableDB()
                ' Folder, project and solution locations share one layout with no server,
                ' credential or database rows.
                Case WrapperGlobalDef.enumConnectionLocationType.FILESYSTEM, WrapperGlobalDef.enumConnectionLocationType.VS_SSISProject, WrapperGlobalDef.enumConnectionLocationType.VS_Solution
                    'None Server---------->PathPicker
                    '                         ------>Recursive
                    SetControlVisibility(lblServer, mruServer, chkUseWinAuth, -1, False, False, False)
                    SetControlVisibility(lblUser, txtUserName, lblPassword, txtPassword, -1, False, False, False, False)
                    SetControlVisibility(lblDatabase, cmbDatabase, cmdRefreshDBList, lblDBLoading, -1, False, False, False, False)
                    ' Only a folder location offers the recursive box and directory autocomplete;
                    ' project and solution paths autocomplete full file names instead.
                    If _LocationType = WrapperGlobalDef.enumConnectionLocationType.FILESYSTEM Then
                        SetControlVisibility(lblSelectedPath, txtPath, chkRecursive, 0, True, True, Me.RecursiveVisible)
                        BIxPressUtil.SetAutoCompleteMode(txtPath, AutoCompleteSource.FileSystemDirectories, AutoCompleteMode.Suggest)
                    Else
                        SetControlVisibility(lblSelectedPath, txtPath, chkRecursive, 0, True, True, False)
                        BIxPressUtil.SetAutoCompleteMode(txtPath, AutoCompleteSource.FileSystem, AutoCompleteMode.Suggest)
                    End If
                    DoControlsEnable()
                Case WrapperGlobalDef.enumConnectionLocationType.SSISSTORE
                    ' In SSIS store mode the Windows-auth checkbox stays hidden, matching
                    ' GetConnection, which forces Windows authentication for that type.
                    SetControlVisibility(lblServer, mruServer, chkUseWinAuth, 0, True, True, False)
                    SetControlVisibility(lblUser, txtUserName, lblPassword, txtPassword, -1, False, False, False, False)
                    SetControlVisibility(lblDatabase, cmbDatabase, cmdRefreshDBList, lblDBLoading, -1, False, False, False, False)
                    If MSDBPathVisible Then
                        SetControlVisibility(lblSelectedPath, txtPath, chkRecursive, 1, True, True, Me.RecursiveVisible)
                        ' Autocomplete is turned off here because a store path is not a
                        ' file-system path.
                        BIxPressUtil.SetAutoCompleteMode(txtPath, AutoCompleteSource.None, AutoCompleteMode.None)
                    Else
                        SetControlVisibility(lblSelectedPath, txtPath, chkRecursive, 1, False, False, False)
                    End If
                    DoControlsEnableDB()
            End Select
        Catch ex As Exception
            ' Layout errors are shown to the user and not rethrown to the caller that changed the
            ' property.
            BIxPressUtil.ShowErrorMessage(ex.Message, False, , Nothing)
        Finally
            Me.ResumeLayout()
        End Try
    End Sub
    ''' <summary>
    ''' Reads txtPath's actual visibility, which GetConnection uses to decide whether to fill
    ''' SSISFolder.
    ''' </summary>
    Public Property PathVisible() As Boolean
        Get
            Return txtPath.Visible
        End Get
        Set(ByVal Value As Boolean)
            txtPath.Visible = Value
        End Set
    End Property


    ''' <summary>
    ''' Must run before _LocationType changes. Writes go through the Recent* setters, which skip
    ''' equal values.
    ''' </summary>
    Private Sub StoreLastSelectedPath()
        Select Case LocationType
            Case WrapperGlobalDef.enumConnectionLocationType.FILESYSTEM
                RecentFileSystemPath = Path
            Case WrapperGlobalDef.enumConnectionLocationType.SSISSTORE
                RecentSSISStorePath = Path
            Case WrapperGlobalDef.enumConnectionLocationType.SQLSERVER
                RecentMSDBPath = Path
            Case WrapperGlobalDef.enumConnectionLocationType.VS_SSISProject
                RecentProjectPath = Path
            Case WrapperGlobalDef.enumConnectionLocationType.VS_Solution
                RecentSolutionPath = Path
        End Select
    End Sub

    ''' <summary>
    ''' Copies the remembered path for the new type into txtPath. The Recent* getters may swap in a
    ''' default first. bNotify is set only for folder, project and solution types, when the
    ''' remembered path is non-empty and differs from the current text. Example: leaving SQL Server
    ''' with path "X" for a solution remembered as "a.bisln" raises OnBrowseNewPath. Server-based
    ''' types never raise it here.
    ''' </summary>
    Private Sub SetPathToLast()
        Dim bNotify As Boolean
        Select Case LocationType
            Case WrapperGlobalDef.enumConnectionLocationType.FILESYSTEM
                If Path <> RecentFileSystemPath AndAlso Not String.IsNullOrEmpty(RecentFileSystemPath) Then bNotify = True
                Path = RecentFileSystemPath
            Case WrapperGlobalDef.enumConnectionLocationType.SSISSTORE
                If Path <> RecentSSISStorePath AndAlso Not String.IsNullOrEmpty(RecentSSISStorePath) Then
                End If
                Path = RecentSSISStorePath
            Case WrapperGlobalDef.enumConnectionLocationType.SQLSERVER
                If Path <> RecentMSDBPath AndAlso Not String.IsNullOrEmpty(RecentMSDBPath) Then
                End If
                Path = RecentMSDBPath
            Case WrapperGlobalDef.enumConnectionLocationType.VS_SSISProject
                If Path <> RecentProjectPath AndAlso Not String.IsNullOrEmpty(RecentProjectPath) Then bNotify = True
                Path = RecentProjectPath
            Case WrapperGlobalDef.enumConnectionLocationType.VS_Solution
                If Path <> RecentSolutionPath AndAlso Not String.IsNullOrEmpty(RecentSolutionPath) Then bNotify = True
                Path = RecentSolutionPath
        End Select
        If bNotify Then
            RaiseEvent OnBrowseNewPath(Me, New EventArgs)
        End If
    End Sub
    ''' <summary>
    ''' For file-like locations, path and recursive are always enabled, whatever the server text
    ''' says.
    ''' </summary>
    Private Sub DoControlsEnable()
        txtPath.Enabled = True
        chkRecursive.Enabled = True

    End Sub
    ''' <summary>
    ''' For server-based types, path and recursive are enabled only while the server text is
    ''' non-empty. Recursive is left alone when RecursiveVisible is off. The database combo and
    ''' refresh button follow the same rule, but only for SQLSERVER with ShowDatabase on.
    ''' </summary>
    Private Sub DoControlsEnableDB()
        If LocationType = WrapperGlobalDef.enumConnectionLocationType.SSISSTORE Or LocationType = WrapperGlobalDef.enumConnectionLocationType.SQLSERVER Then
            txtPath.Enabled = Not String.IsNullOrEmpty(mruServer.Text)
            If RecursiveVisible Then chkRecursive.Enabled = Not String.IsNullOrEmpty(mruServer.Text)
        End If
        If LocationType = WrapperGlobalDef.enumConnectionLocationType.SQLSERVER And ShowDatabase Then
            cmbDatabase.Enabled = Not String.IsNullOrEmpty(mruServer.Text)
            cmdRefreshDBList.Enabled = Not String.IsNullOrEmpty(mruServer.Text)
        End If
    End Sub
    ''' <summary>
    ''' Runs from the checkbox's CheckedChanged handler, so setting UseWinAuth in code also updates
    ''' these fields whenever the value actually changes.
    ''' </summary>
    Private Sub DoControlsUser()
        txtUserName.Enabled = Not chkUseWinAuth.Checked
        txtPassword.Enabled = Not chkUseWinAuth.Checked
    End Sub

    ''' <summary>
    ''' The shorter overloads pass Nothing for the missing controls and False for their visibility;
    ''' the four-control version skips Nothing controls.
    ''' </summary>
    Private Sub SetControlVisibility(ByVal ctlLabel As Control, ByVal ctlField As Control, ByVal index As Integer, ByVal ctlLabelVis As Boolean, ByVal ctlFieldVis As Boolean)
        Me.SetControlVisibility(ctlLabel, ctlField, Nothing, Nothing, index, ctlLabelVis, ctlFieldVis, False, False)
    End Sub
    Private Sub SetControlVisibility(ByVal ctlLabel As Control, ByVal ctlField As Control, ByVal ctlField2 As Control, ByVal index As Integer, ByVal ctlLabelVis As Boolean, ByVal ctlFieldVis As Boolean, ByVal ctlField2Vis As Boolean)
        Me.SetControlVisibility(ctlLabel, ctlField, ctlField2, Nothing, index, ctlLabelVis, ctlFieldVis, ctlField2Vis, False)
    End Sub
    Private Sub SetControlVisibility(ByVal ctlLabel As Control, ByVal ctlField As Control, ByVal ctlField2 As Control, ByVal ctlField3 As Control, ByVal index As Integer, ByVal ctlLabelVis As Boolean, ByVal ctlFieldVis As Boolean, ByVal ctlField2Vis As Boolean, ByVal ctlField3Vis As Boolean)
        ' For hidden rows the index is -1, giving a negative top. Every call that uses -1 also
        ' passes all flags False, so that value is never applied.
        Dim top As Integer = CInt(index * CONTROL_GAP)
        If Not ctlLabel Is Nothing Then ctlLabel.Visible = ctlLabelVis
        If Not ctlField Is Nothing Then ctlField.Visible = ctlFieldVis
        If Not ctlField2 Is Nothing Then ctlField2.Visible = ctlField2Vis
        If Not ctlField3 Is Nothing Then ctlField3.Visible = ctlField3Vis

        ' Only controls being shown are moved; hidden ones keep their last position until shown
        ' again.
        If ctlLabelVis AndAlso Not ctlLabel Is Nothing Then ctlLabel.Top = top
        If ctlFieldVis AndAlso Not ctlField Is Nothing Then ctlField.Top = top
        If ctlField2Vis AndAlso Not ctlField2 Is Nothing Then ctlField2.Top = top
        If ctlField3Vis AndAlso Not ctlField3 Is Nothing Then ctlField3.Top = top
    End Sub

#End Region

#Region " Connection Properties "

    Public Property Server() As String
        Get
            ' In SSIS store mode the typed server name is passed through
            ' FileFodersHelper.GetLocalServer before it is returned. Other types get the raw text.
            If LocationType = WrapperGlobalDef.enumConnectionLocationType.SSISSTORE Then
                Return FileFodersHelper.GetLocalServer(mruServer.Text)
            End If
            Return mruServer.Text
        End Get
        Set(ByVal Value As String)
            mruServer.Text = Value
            ' Setting the text also fires mruServer's TextChanged, which runs this check too;
            ' calling it here keeps enabling in step even if that event does not fire.
            DoControlsEnableDB()
        End Set
    End Property

    Public Property Password() As String
        Get
            Return txtPassword.Text
        End Get
        Set(ByVal Value As String)
            txtPassword.Text = Value
        End Set
    End Property

    Public Property UserName() As String
        Get
            Return txtUserName.Text
        End Get
        Set(ByVal Value As String)
            txtUserName.Text = Value
        End Set
    End Property

    Public Property Database() As String
        Get
            ' When the create-new entry at index 0 is selected, callers get an empty name rather
            ' than the entry's placeholder text.
            If ShowNewDatabase AndAlso cmbDatabase.SelectedIndex = 0 Then
                Return ""
            Else
                Return cmbDatabase.Text
            End If
        End Get
        Set(ByVal Value As String)
            cmbDatabase.Text = Value
        End Set
    End Property

    Public Property UseWinAuth() As Boolean
        Get
            Return chkUseWinAuth.Checked
        End Get
        Set(ByVal Value As Boolean)
            chkUseWinAuth.Checked = Value
        End Set
    End Property


    Public ReadOnly Property ConnectionString() As String
        Get
            ' Rebuilt from the current fields on every read. Database is empty when the create-new
            ' entry is selected.
            Return DatabaseHelper.GetConnectionString(Server, UseWinAuth, Database, UserName, Password, "")
        End Get
    End Property

    ''' <summary>
    ''' Holds the last fetched database list; Nothing means no load has succeeded yet. After a
    ''' successful load, click and focus leave the list as is, and only the refresh button or a
    ''' direct RefreshDBList call fetches again.
    ''' </summary>
    Private oDatabases As Data.DataTable
    ''' <summary>
    ''' Shared guard for the click and focus handlers. RefreshDBList pumps messages with DoEvents,
    ''' and the click handler opens the popup, so either handler can fire while the other is still
    ''' loading.
    ''' </summary>
    Private bIsRefreshing As Boolean
    Private Sub cmbDatabase_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbDatabase.Click
        If bIsRefreshing Then Return
        Try
            bIsRefreshing = True
            If oDatabases Is Nothing Then
                ' The first click loads the list, selecting the current Database and warning if
                ' offline, then opens the dropdown. In offline mode the cache stays Nothing, so
                ' the next click tries again.
                RefreshDBList(Database, True)
                cmbDatabase.ShowPopup()
            End If
        Catch eX As Exception
            BIxPressUtil.ShowErrorMessage(eX.Message, False, , Nothing)
        Finally
            bIsRefreshing = False
        End Try
    End Sub
    Private _OfflineMode As Boolean
    Public Property OfflineMode() As Boolean
        Get
            Return _OfflineMode
        End Get
        Set(ByVal Value As Boolean)
            _OfflineMode = Value
        End Set
    End Property
    ''' <summary>
    ''' Fetches the server's databases and rebuilds the combo. When ShowNewDatabase is on, the
    ''' create-new entry comes first, shifting every database down by one index. Failures propagate
    ''' to the caller; in offline mode it returns before touching anything.
    ''' </summary>
    Public Sub RefreshDBList(Optional ByVal sDefaultDB As String = "", Optional ByVal bShowOfflineModeWarning As Boolean = False)

        If OfflineMode Then
            If bShowOfflineModeWarning Then
                BIxPressUtil.ShowMessage("The system is in offline mode.  Unable to retrieve database list.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Error, Nothing)
            End If
            Return
        End If
        Dim ci As ConnectionInfo = New ConnectionInfo
        Me.lblDBLoading.Visible = True
        ' Lets the loading label paint before the blocking server call. It also handles other
        ' queued input, which is why the callers hold bIsRefreshing.
        System.Windows.Forms.Application.DoEvents()
        Try
            ' The fallback name is read from the combo before its items are cleared below.
            If sDefaultDB = "" Then sDefaultDB = Database
            ci.DataSource = Me.Server
            ci.UserName = Me.UserName
            ci.Password = Me.Password
            ci.UseWindowsAuthentication = Me.UseWinAuth
            oDatabases = DatabaseHelper.GetListOfDatabses(ci)
            ' The old index is kept so it can be restored at the end when no default name is
            ' given. Example: with the create-new entry selected, Database is empty, last is 0,
            ' and index 0 (create-new) is selected again. The restore goes by position, so after
            ' the list changes it may land on a different name.
            Dim last As Integer = cmbDatabase.SelectedIndex
            cmbDatabase.Properties.Items.Clear()
            If ShowNewDatabase Then
                cmbDatabase.Properties.Items.Add(WrapperGlobalDef.CREATE_NEW_DB)
            End If
            For Each db As DataRow In oDatabases.Rows
                Dim i As Integer = cmbDatabase.Properties.Items.Add(db.Item(0))
                ' The first column is taken as the database name and compared case-insensitively.
                ' A match changes SelectedIndex, which raises OnDatabaseSelectionChanged through
                ' the SelectedIndexChanged handler.
                If UCase(db.Item(0)) = UCase(sDefaultDB) Then
                    If Not cmbDatabase.SelectedIndex = i Then cmbDatabase.SelectedIndex = i
                End If
            Next
            If sDefaultDB = "" Then
                If Not cmbDatabase.SelectedIndex = last Then cmbDatabase.SelectedIndex = last
            End If
            ' Raised only after a successful load.
            RaiseEvent OnDatabaseListLoadComplete(Me)
        Catch eX As Exception
            ' Focus moves to the refresh button so the user can retry, then the error goes to the
            ' caller, which shows it.
            Me.cmdRefreshDBList.Focus()
            Throw eX
        Finally
            Me.lblDBLoading.Visible = False
            System.Windows.Forms.Application.DoEvents()
        End Try

    End Sub

    ''' <summary>
    ''' Fires when the database combo gains focus and loads the list the first time, with no offline
    ''' warning, keeping the current Database as the default.
    ''' </summary>
    Private Sub cmdRefreshDBList_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbDatabase.GotFocus
        If bIsRefreshing Then Return
        Try
            bIsRefreshing = True
            If oDatabases Is Nothing Then
                RefreshDBList()
            End If
        Catch eX As Exception
            BIxPressUtil.ShowErrorMessage(eX.Message, False, , Nothing)
        Finally
            bIsRefreshing = False
        End Try
    End Sub

    Private Sub cmbDatabase_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbDatabase.SelectedIndexChanged
        Try
            Dim bIsNewDatabase As Boolean = False
            If cmbDatabase.SelectedIndex = 0 AndAlso ShowNewDatabase Then
                bIsNewDatabase = True
            End If
            RaiseEvent OnDatabaseSelectionChanged(Me, bIsNewDatabase)
        Catch eX As Exception
            BIxPressUtil.ShowErrorMessage(eX.Message, True, , Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Always reloads, passing the current name so the same database stays selected if it is still
    ''' on the server.
    ''' </summary>
    Private Sub cmdRefreshDBList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdRefreshDBList.Click
        Try
            RefreshDBList(Database, True)
        Catch ex As Exception
            BIxPressUtil.ShowErrorMessage(ex.Message, False, , Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Returns Nothing for the DEFAULT type. Folder, project and solution types put the path into
    ''' DataSource. SSIS store uses Server, stores the path as the store folder and forces Windows
    ''' authentication. Any other type gets server credentials, plus DefaultCatalog when
    ''' ShowDatabase is on. Recursive is copied from the checkbox for every type, even when it is
    ''' hidden.
    ''' </summary>
    Public Function GetConnection() As ConnectionInfo
        If Me.LocationType = WrapperGlobalDef.enumConnectionLocationType.[DEFAULT] Then Return Nothing
        Dim ci As ConnectionInfo = New ConnectionInfo
        ci.ConnectionLocationType = Me.LocationType
        If Me.LocationType = WrapperGlobalDef.enumConnectionLocationType.FILESYSTEM OrElse Me.LocationType = WrapperGlobalDef.enumConnectionLocationType.VS_Solution OrElse Me.LocationType = WrapperGlobalDef.enumConnectionLocationType.VS_SSISProject Then
            ci.DataSource = Me.Path
        ElseIf Me.LocationType = WrapperGlobalDef.enumConnectionLocationType.SSISSTORE Then
            ci.DataSource = Me.Server
            ci.SSISStoreFolder = Me.Path
            ci.UseWindowsAuthentication = True
        Else
            ci.DataSource = Me.Server
            ci.UseWindowsAuthentication = Me.UseWinAuth
            ci.UserName = Me.UserName
            ci.Password = Me.Password
            If Me.ShowDatabase Then
                If ShowNewDatabase AndAlso cmbDatabase.SelectedIndex = 0 Then
                    ci.DefaultCatalog = ""
                Else
                    ci.DefaultCatalog = Me.Database
                End If
            End If
            ' SSISFolder is filled only when the path row is really shown, which in SQL Server
            ' mode means MSDBPathVisible is on and ShowDatabase is off.
            If PathVisible Then
                ci.SSISFolder = Me.Path
            End If
        End If
        ci.Recursive = chkRecursive.Checked

        Return ci
    End Function
    ''' <summary>
    ''' LocationType is assigned first because its setter stores and restores paths and redoes the
    ''' layout. The incoming Path then overwrites whatever SetPathToLast restored, although that
    ''' step may already have raised OnBrowseNewPath. Database is set as text only, without loading
    ''' the list. A Nothing value is ignored. Errors are shown rather than thrown, leaving the
    ''' fields set before the failure in place.
    ''' </summary>
    Public Sub SetConnection(ByVal value As ConnectionInfo)
        Try
            If value Is Nothing Then Return
            Me.LocationType = value.ConnectionLocationType
            Me.UseWinAuth = value.UseWindowsAuthentication
            Me.UserName = value.UserName
            Me.Password = value.Password
            Me.Database = value.DefaultCatalog
            If value.ConnectionLocationType = WrapperGlobalDef.enumConnectionLocationType.FILESYSTEM Or value.ConnectionLocationType = WrapperGlobalDef.enumConnectionLocationType.VS_SSISProject Or value.ConnectionLocationType = WrapperGlobalDef.enumConnectionLocationType.VS_Solution Then
                Me.Path = value.DataSource
            ElseIf value.ConnectionLocationType = WrapperGlobalDef.enumConnectionLocationType.SSISSTORE Or value.ConnectionLocationType = WrapperGlobalDef.enumConnectionLocationType.SQLSERVER Then
                If value.ConnectionLocationType = WrapperGlobalDef.enumConnectionLocationType.SSISSTORE Then
                    Me.Path = value.SSISStoreFolder
                Else
                    Me.Path = value.SSISFolder
                End If
                ' Server is set after Path; its setter re-runs the enabling check with the new
                ' server text.
                Me.Server = value.DataSource
            Else
                ' Any other type, such as DEFAULT, copies only the server.
                Me.Server = value.DataSource
            End If
            Me.Recursive = value.Recursive
        Catch eX As Exception
            BIxPressUtil.ShowErrorMessage("An error occured while trying to load connection information.  Error Message Details: " + eX.Message, False, , Nothing)
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Every check writes the same message variable, so a later failure replaces an earlier one and
    ''' only the last is shown. Example: SQLSERVER with an empty server, Windows auth off and a
    ''' blank user name reports only the user-name message. The method returns True without any UI
    ''' when nothing fails.
    ''' </summary>
    Public Function ValidateFields() As Boolean
        Dim msg As String = ""
        If Me.LocationType = WrapperGlobalDef.enumConnectionLocationType.[DEFAULT] Then
            msg = "No origin specified."
        End If
        If (Me.LocationType = WrapperGlobalDef.enumConnectionLocationType.SQLSERVER Or Me.LocationType = WrapperGlobalDef.enumConnectionLocationType.SSISSTORE) AndAlso String.IsNullOrEmpty(Me.Server) Then
            msg = "No Server specified."
        End If
        If Me.LocationType = WrapperGlobalDef.enumConnectionLocationType.FILESYSTEM Then
            ' Directory.Exists returns False for empty or missing paths, so an empty folder path
            ' fails here.
            If Not Directory.Exists(Me.Path) Then
                msg = "Invalid path specified."
            End If
        ElseIf Me.LocationType = WrapperGlobalDef.enumConnectionLocationType.VS_Solution OrElse Me.LocationType = WrapperGlobalDef.enumConnectionLocationType.VS_SSISProject Then
            ' Only existence is checked; the file's extension is not compared with
            ' ProjectExtension or SolutionExtension.
            If Not File.Exists(Me.Path) Then
                If Me.LocationType = WrapperGlobalDef.enumConnectionLocationType.VS_SSISProject Then
                    msg = "Invalid package (project) specified."
                End If
                If Me.LocationType = WrapperGlobalDef.enumConnectionLocationType.VS_Solution Then
                    msg = "Invalid project (solution) specified."
                End If
            End If
        ElseIf Me.LocationType = WrapperGlobalDef.enumConnectionLocationType.SQLSERVER Then
            If (Not Me.UseWinAuth) AndAlso (Me.UserName.Trim = "") Then
                msg = "SQL Server UserName is a required field."
            End If
        ElseIf Me.LocationType = WrapperGlobalDef.enumConnectionLocationType.SSISSTORE Then
            'do nothing, this is fine.
        End If
        If String.IsNullOrEmpty(msg) Then Return True
        BIxPressUtil.ShowErrorMessage(msg, False, Constants.CAPTION_VALIDATION_ERROR, Nothing)
        Return False
    End Function

    ''' <summary>
    ''' Changing this does not rebuild the combo, so the create-new entry appears or disappears at
    ''' the next RefreshDBList. Database, GetConnection and the selection event read the flag at
    ''' once.
    ''' </summary>
    Private _ShowNewDatabase As Boolean
    Public Property ShowNewDatabase() As Boolean
        Get
            Return _ShowNewDatabase
        End Get
        Set(ByVal Value As Boolean)
            If _ShowNewDatabase = Value Then Return
            _ShowNewDatabase = Value
        End Set
    End Property

    ''' <summary>
    ''' Keeps the path, recursive and database controls enabled only while a server name is present.
    ''' Any exception here is discarded.
    ''' </summary>
    Private Sub mruServer_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles mruServer.TextChanged
        Try
            DoControlsEnableDB()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Shared by every instance of the control and created on first use. Names are compared
    ''' case-insensitively, so "srv" and "SRV" are stored once. Returning only skips the shared
    ''' list; the event is not cancelled, so the control's own MRU handling goes ahead.
    ''' </summary>
    Public Shared MRUServers As System.Collections.ArrayList
    Private Sub mruServer_AddingMRUItem(ByVal sender As Object, ByVal e As DevExpress.XtraEditors.Controls.AddingMRUItemEventArgs) Handles mruServer.AddingMRUItem
        If MRUServers Is Nothing Then MRUServers = New ArrayList
        For Each s As Object In MRUServers
            If Not s Is Nothing AndAlso Not e.Item Is Nothing AndAlso s.ToString.ToUpper = e.Item.ToString.ToUpper Then Return
        Next
        MRUServers.Add(e.Item.ToString)
    End Sub

    ''' <summary>
    ''' Runs when a server is picked from mruServer's list, not from the database combo, and
    ''' re-applies the same enabling rule as typing.
    ''' </summary>
    Private Sub cmbDatabase_SelectedIndexChanged1(ByVal sender As Object, ByVal e As System.EventArgs) Handles mruServer.SelectedIndexChanged
        Try
            DoControlsEnableDB()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub chkUseWinAuth_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkUseWinAuth.CheckedChanged
        Try
            DoControlsUser()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Opens the picker that fits the type: a folder browser, the MSDB browser built from
    ''' GetConnection, or a file dialog. A cancelled or empty result leaves the text unchanged and
    ''' raises no event.
    ''' </summary>
    Private Sub txtPath_ButtonClick(ByVal sender As Object, ByVal e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles txtPath.ButtonClick
        Try
            Dim sNewPath As String = ""
            If LocationType = WrapperGlobalDef.enumConnectionLocationType.FILESYSTEM Then
                sNewPath = FileFodersHelper.BrowseForFolder(txtPath.Text)
            ElseIf LocationType = WrapperGlobalDef.enumConnectionLocationType.SSISSTORE Or LocationType = WrapperGlobalDef.enumConnectionLocationType.SQLSERVER Then
                sNewPath = FileFodersHelper.BrowseForMSDBPath(Version, GetConnection)
            ElseIf LocationType = WrapperGlobalDef.enumConnectionLocationType.VS_SSISProject Then
                Dim sIntro As String = ""
                ' The intro text is added only for that extension, compared case-insensitively.
                If ProjectExtension.ToUpper = ".SLDWPRJ" Then
                    sIntro = Constants.DESCRIPTION_SLDW_PROJECT
                End If
                ' Builds a file-dialog filter of description/pattern pairs separated by "|". With
                ' ".bixml" it gives "Business Intelligence Package File Format
                ' (*.bixml)|*.bixml|All Files (*.*)|*.*".
                Dim sMessage As String = sIntro & "Business Intelligence Package File Format (*" & _
                 ProjectExtension & ")|*" & Me.ProjectExtension & "|All Files (*.*)|*.*"
                sNewPath = FileFodersHelper.BrowseForFile(txtPath.Text, sMessage, ProjectExtension)
            ElseIf LocationType = WrapperGlobalDef.enumConnectionLocationType.VS_Solution Then
                Dim sMessage As String = "Business Intelligence Solution File Format (*" & _
                Me.SolutionExtension & ")|*" & Me.SolutionExtension & "|All Files (*.*)|*.*"
                sNewPath = FileFodersHelper.BrowseForFile(txtPath.Text, sMessage, SolutionExtension)
            End If
            If Not String.IsNullOrEmpty(sNewPath) Then
                txtPath.Text = sNewPath
                RaiseEvent OnBrowseNewPath(Me, Nothing)
            End If
        Catch ex As Exception
            BIxPressUtil.ShowErrorMessage(ex.Message, False, , Nothing)
        End Try
    End Sub
End Class
