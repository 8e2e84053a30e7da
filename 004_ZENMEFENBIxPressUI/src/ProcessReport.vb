' A user control that reports a process run: one tree lists process log entries, a second lists
' validation entries, and selecting a node in either copies its text into a shared text box.
' ShowProcessReport is the entry point: it clears and refills both trees and keeps the two
' collections so the detail checkbox can rebuild them later. While it runs, m_bInitializing is set
' so that checkbox changes don't start a second rebuild. On Load, an application log file is read
' into its own text box. The buttons save both trees to a text file, open SSISPackageList in
' Visual Studio, or raise CloseClick for the host.
Option Explicit On

#If DEBUG Then
Option Strict On
#Else
Option Strict On
#End If

Imports ZENMEFEN.Common
Imports ZENMEFEN.Controls
Imports ZENMEFEN.BIxPress.Util.BIxPressUtil
Imports System.Windows.Forms

Public Class ProcessReport

    ''' <summary>
    ''' Shared by every instance; each constructor appends a WeakReference to itself, so the list
    ''' records instances without keeping them alive.
    ''' </summary>
    Private Shared _ctrls As New ArrayList()

    Public Sub New()

        MyBase.New()

        _ctrls.Add(New WeakReference(Me))

        ' Set before the Load event, when GetAppLog combines this name with the application path.
        m_strAppLogFile = My.Resources.Strings.DefaultAppLogFile

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        Try
            ' The image lists are assigned after InitializeComponent, and any failure is ignored
            ' so the control still builds without icons.
            tvMigrationReport.ImageList = ControlsHelper.SmallImageList
            tvValidationSummary.ImageList = ControlsHelper.SmallImageList
        Catch ex As Exception

        End Try

    End Sub

#Region "        public events          "

    ''' <summary>
    ''' Raised only by the close button handler; what closing means is left to the host.
    ''' </summary>
    Public Event CloseClick()

#End Region

#Region "        public properties          "

    Public Property ViewPackagesButton() As Boolean
        Get
            Return cmdViewPackages.Visible
        End Get
        Set(ByVal Value As Boolean)
            cmdViewPackages.Visible = Value
        End Set
    End Property

    Public Property CloseButton() As Boolean
        Get
            Return cmdClose.Visible
        End Get
        Set(ByVal Value As Boolean)
            cmdClose.Visible = Value
        End Set
    End Property

    ''' <summary>
    ''' Hidden from the designer and never serialized, so it must be set in code before the view
    ''' packages button is used.
    ''' </summary>
    <System.ComponentModel.Browsable(False), _
     System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property SSISPackageList() As ArrayList

    Public Property Framework() As WrapperGlobalDef.enumSqlVersion

#End Region

#Region "        public methods         "

    ''' <summary>
    ''' bShowDetail reaches AddLogToTreeView only for process entries; validation entries always
    ''' pass True. With the default of -1 the validation tab caption is left alone, while a count of
    ''' 3 gives the first caption string, then "3", then the second.
    ''' </summary>
    Public Sub ShowProcessReport(ByVal oProcessLogEntries As LogEntryCollection, _
                                 Optional ByVal oValidationLogEntries As LogEntryCollection = Nothing, _
                                 Optional ByVal bShowDetail As Boolean = True, _
                                 Optional ByVal iValidationAlertCount As Integer = -1)

        Dim oNode As System.Windows.Forms.TreeNode
        Dim oEntry As LogEntry

        tvMigrationReport.Nodes.Clear()
        tvValidationSummary.Nodes.Clear()
        ' Blocks chkShowDetail_CheckedChanged from rebuilding while the trees are being filled.
        m_bInitializing = True
        Try
            If Not oProcessLogEntries Is Nothing Then
                ' Kept for later rebuilds; passing Nothing leaves the tree empty but keeps the
                ' collection from an earlier call.
                m_oProcessLogEntries = oProcessLogEntries
                For Each oEntry In oProcessLogEntries
                    oNode = ZENMEFEN.Common.ControlsHelper.AddLogToTreeView(tvMigrationReport.Nodes, oEntry, bShowDetail)
                Next
            End If
            If tvMigrationReport.Nodes.Count > 0 Then tvMigrationReport.TopNode = tvMigrationReport.Nodes(0)

            If iValidationAlertCount >= 0 Then tpValidationSummary.Text = My.Resources.Strings.DefaultPackageValidationText & CStr(iValidationAlertCount) & My.Resources.Strings.DefaultPackageValidationText2

            If Not oValidationLogEntries Is Nothing Then
                m_oValidationLogEntries = oValidationLogEntries
                For Each oEntry In oValidationLogEntries
                    oNode = ZENMEFEN.Common.ControlsHelper.AddLogToTreeView(tvValidationSummary.Nodes, oEntry, True)
                Next
            End If
            If tvValidationSummary.Nodes.Count > 0 Then tvValidationSummary.TopNode = tvValidationSummary.Nodes(0)
            ' An empty migration tree makes this index throw; the empty Catch swallows it, and
            ' Finally still resets the flag.
            tvMigrationReport.Nodes(0).Expand()
        Catch ex As Exception

        Finally
            ' Done in Finally so a failed rebuild cannot leave checkbox changes blocked for good.
            m_bInitializing = False
        End Try

    End Sub

#End Region

#Region "        private methods          "

    ''' <summary>
    ''' Both trees write to the same text box, so it always shows the most recent selection from
    ''' either one.
    ''' </summary>
    Private Sub tvMigrationReport_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvMigrationReport.AfterSelect
        Try
            txtLogText.Text = e.Node.Text
        Catch ex As Exception

        End Try
    End Sub

    Private Sub tvValidationSummary_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvValidationSummary.AfterSelect

        Try
            txtLogText.Text = e.Node.Text
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The report is the migration tree text followed by the validation tree text, each under its
    ''' own heading stamped with the current time. Unlike most handlers here, errors are shown to
    ''' the user.
    ''' </summary>
    Private Sub cmdSaveMigrationLog_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSaveMigrationLog.Click
        Dim strReport As String

        Try
            If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
                Dim strHeader As String = ""
                strHeader &= vbCrLf
                strHeader = strHeader & "Migration Progress Report " & My.Resources.Strings.DefaultLogEntryDateHeading & Now() & My.Resources.Strings.DefaultEndingBrackets
                strHeader &= vbCrLf
                strReport = ControlsHelper.GetTreeViewText(Me.tvMigrationReport, strHeader)

                strHeader = My.Resources.Strings.DefaultValidationErrorWarningsHeading
                strHeader &= vbCrLf
                strHeader = strHeader & My.Resources.Strings.DefaultLogEntryDateHeading & Now() & My.Resources.Strings.DefaultEndingBrackets
                strHeader &= vbCrLf

                strReport = strReport & ControlsHelper.GetTreeViewText(Me.tvValidationSummary, strHeader)
                Call FileFodersHelper.SaveTextToFile(strReport, SaveFileDialog1.FileName, "", False)
            End If

        Catch ex As Exception
            BIxPressUtil.ShowErrorMessage(ex.Message, True, "Error", Nothing)
        End Try
    End Sub

    Private Sub cmdViewPackages_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdViewPackages.Click
        Try
            ' Failures are ignored, such as when no Visual Studio instance is available.
            Call ZENMEFEN.Common.FileFodersHelper.ViewPackagesInVisualStudio(SSISPackageList, Framework, "", "", True, True, Nothing)
        Catch ex As Exception
            'No available instance of VSStudio
        End Try
    End Sub

    ''' <summary>
    ''' Gives an empty string when the path can't be built or the file can't be read, so Load always
    ''' has text to show.
    ''' </summary>
    Private Function GetAppLog() As String
        Dim strAppLogPath As String

        Try
            strAppLogPath = System.IO.Path.Combine(FileFodersHelper.AppPath(), m_strAppLogFile)
            GetAppLog = FileFodersHelper.GetFileContents(strAppLogPath, "")
        Catch ex As Exception
            Return ""
        End Try

    End Function

    Private Sub CloseButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Try
            RaiseEvent CloseClick()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ProcessReport_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            txtAppLog.Text = GetAppLog()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub chkWordWrap_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkWordWrap.CheckedChanged
        Try
            txtAppLog.Properties.WordWrap = chkWordWrap.Checked
        Catch ex As Exception

        End Try
    End Sub

    Private Sub chkShowDetail_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkShowDetail.CheckedChanged
        Try
            ' Returns early while ShowProcessReport is filling the trees.
            If m_bInitializing = True Then Return
            ' Rebuilds from the stored collections; -1 keeps the current validation tab caption.
            ShowProcessReport(m_oProcessLogEntries, m_oValidationLogEntries, chkShowDetail.Checked, -1)
        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region "        private variables        "

    Private m_strAppLogFile As String
    Private m_oProcessLogEntries As LogEntryCollection
    Private m_oValidationLogEntries As LogEntryCollection

    Private m_bInitializing As Boolean
    Private m_oImageList As System.Windows.Forms.ImageList

#End Region

End Class
