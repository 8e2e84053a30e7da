' Handles the report viewer form's option controls and carries its IPackageWizard members. Each
' option handler copies the control's current value into My.Settings unless _isBusy is set.
' Auto-refresh uses Timer1, whose ticks rerun the report through cmdViewReport_Click, the same
' path that ViewReport takes. The purge dialog gets a connection built from the rule-logging
' connection fields, but only after ValidateAuditDbConnection succeeds. Every handler swallows its
' exceptions, so a failed read or assignment leaves the earlier setting or state as it was.
Imports Microsoft.Reporting.WinForms
Imports System.Windows.Forms
Imports System.ComponentModel
Imports System.Drawing
Imports ZENMEFEN.Common
Imports ZENMEFEN.Common.DBUtility
Imports ZENMEFEN.Common.WrapperGlobalDef
Imports ZENMEFEN.Common.Utility
Imports ZENMEFEN.Common.Localization

Partial Public Class frmReportViewer
    Inherits System.Windows.Forms.Form
    Implements IPackageWizard

    Private Sub cmbShowSqlStatement_SelectedIndexChanged(sender As Object, e As EventArgs)
        Try
            ' Returns while _isBusy is set, so changes made to the controls during that time
            ' don't overwrite the saved setting.
            If _isBusy Then
                Return
            End If
            ' The setting stores the item's display text, not its index. If nothing is selected,
            ' or the item is not a ListItem, the cast or the Text access throws, and the Catch
            ' leaves the saved value unchanged.
            My.Settings.ShowSqlQuery = CType(cmbShowSqlStatement.SelectedItem, ListItem).Text
        Catch ex As Exception
        End Try
    End Sub

    Private Sub cmbShowConnStr_SelectedIndexChanged(sender As Object, e As EventArgs)
        Try
            If _isBusy Then
                Return
            End If
            My.Settings.ShowConnStr = CType(cmbShowConnStr.SelectedItem, ListItem).Text
        Catch ex As Exception
        End Try
    End Sub

    Private Sub cmbTrendInterval_SelectedIndexChanged(sender As Object, e As EventArgs)
        Try
            If _isBusy Then
                Return
            End If
            My.Settings.IntervalType = CType(cmbTrendInterval.SelectedItem, ListItem).Text
            ' The label is refreshed only after a successful save. While _isBusy is set, the early
            ' return also skips this refresh.
            ShowTrendIntervalLabel()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ShowTrendIntervalLabel()
        ' Shows the selected interval text in lower case. It throws if nothing is selected, and
        ' both of its callers catch that.
        Label4.Text = "" & CType(cmbTrendInterval.SelectedItem, ListItem).Text.ToLower() & ""
    End Sub

    Private Sub cmbPackageExecutionMode_SelectedIndexChanged(sender As Object, e As EventArgs)
        Try
            If _isBusy Then
                Return
            End If
            My.Settings.Status = CType(cmbPackageExecutionMode.SelectedItem, ListItem).Text
        Catch ex As Exception
        End Try
    End Sub

    Private Sub dtStart_ValueChanged(sender As Object, e As EventArgs)
        Try
            If _isBusy Then
                Return
            End If
            ' The picker's full DateTime value is saved, time of day included.
            My.Settings.StartDate = dtStart.Value
        Catch ex As Exception
        End Try
    End Sub

    Private Sub dtEnd_ValueChanged(sender As Object, e As EventArgs)
        Try
            If _isBusy Then
                Return
            End If
            My.Settings.EndDate = dtEnd.Value
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ApplyAutoRefresh(sender As Object, e As EventArgs)
        Try
            ' Enabled is set before Interval. Because of that order, ticking is switched on or off
            ' as the check box says even when the interval assignment below throws.
            Timer1.Enabled = chkAutoRefresh.Checked
            ' Timer.Interval is in milliseconds and updownRefreshInterval holds seconds, so a value of 30
            ' gives 30000. An interval of 0 throws, and the Catch then leaves the previous
            ' interval in place.
            Timer1.Interval = CInt(updownRefreshInterval.Value * 1000)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs)
        Try
            ' Passes Nothing for both arguments, so the click handler must not rely on sender or
            ' e. Swallowing errors here keeps a failed refresh from escaping the timer's tick.
            cmdViewReport_Click(Nothing, Nothing)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub cmdResetPara_Click(sender As Object, e As EventArgs)
        Try
            ' The default range starts one month before now and ends one day after now, so records
            ' from later today still fall inside it.
            dtStart.Value = DateAdd(DateInterval.Month, -1, Now)
            dtEnd.Value = DateAdd(DateInterval.Day, 1, Now)
            ' An assignment that throws, such as an index on an empty combo box, sends control to
            ' the Catch. Every reset after it is then skipped.
            cmbPackageExecutionMode.SelectedIndex = 0
            cmbTrendInterval.SelectedIndex = 0
            ' The trend column count goes back to 5.
            updownTrendColCount.Value = 5
            txtFilterPackageName.Text = ""
            txtFilterDataSource.Text = ""
            txtFilterDataObject.Text = ""
            txtFilterCatalogName.Text = ""
            ' Both display options go back to their second item, index 1.
            cmbShowConnStr.SelectedIndex = 1
            cmbShowSqlStatement.SelectedIndex = 1
        Catch ex As Exception
        End Try
    End Sub

    Private Sub updownRefreshInterval_ValueChanged(sender As Object, e As EventArgs)
        Try
            ' Only the interval changes here. Enabled is left alone, so a new value set while
            ' auto-refresh is off simply takes effect once it is switched on.
            Timer1.Interval = CInt(updownRefreshInterval.Value * 1000)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub OnPurgeHistoryClick(sender As Object, e As EventArgs)
        Try
            ' A failed validation returns before any dialog is created, so purging only runs
            ' against a connection that has passed this check.
            If Not ValidateAuditDbConnection() Then
                Return
            End If
            Using frm As New frmPurgeHistory()
                ' If cmbRuleLoggingEventHandlerDatabase has no selection, SelectedItem is Nothing and ToString throws. The
                ' Catch then ends the method before the dialog opens.
                frm.Connection = New ZENMEFEN.Common.ConnectionInfo(txtRuleLoggingEventHandlerServer.Text, txtRuleLoggingEventHandlerUserName.Text, txtRuleLoggingEventHandlerPassword.Text, chkRuleLoggingEventHandlerUseWinAuth.Checked, cmbRuleLoggingEventHandlerDatabase.SelectedItem.ToString())
                ' The dialog is modal, so the Using block disposes the form only after the user
                ' closes it.
                frm.ShowDialog()
            End Using
        Catch ex As Exception
        End Try
    End Sub

#Region "IPackageWizard Members"

    Public Property AppSettings() As ZENMEFEN.Common.IAppSettings Implements ZENMEFEN.Common.IPackageWizard.AppSettings
        Get
            ' The value is kept in _appSettings, which the other parts of this class share.
            Return _appSettings
        End Get
        Set(value As ZENMEFEN.Common.IAppSettings)
            _appSettings = value
        End Set
    End Property

    Public ReadOnly Property ActionPara() As IWizardAction Implements ZENMEFEN.Common.IPackageWizard.ActionPara
        Get
            Return Nothing
        End Get
    End Property

    Public Property SourceLocation() As ConnectionInfo Implements ZENMEFEN.Common.IPackageWizard.SourceLocation
        Get

        End Get
        Set(value As ConnectionInfo)
            If value Is Nothing Then
                Exit Property
            End If
        End Set
    End Property

    Public Property SelectedPackages() As System.Collections.IList Implements ZENMEFEN.Common.IPackageWizard.SelectedPackages
        Get

        End Get
        Set(value As System.Collections.IList)

        End Set
    End Property

    Public Property ShowWelcomePage() As Boolean Implements ZENMEFEN.Common.IPackageWizard.ShowWelcomePage
        Get
            Return _showWelcomePage
        End Get
        Set(value As Boolean)
            ' The setter skips assigning an equal value. It has no other side effect, so the early
            ' exit changes nothing that can be observed.
            If _showWelcomePage = value Then
                Exit Property
            End If
            _showWelcomePage = value
        End Set
    End Property

    Public Property ShowPackageSelectionPage() As Boolean Implements ZENMEFEN.Common.IPackageWizard.ShowPackageSelectionPage
        Get
            Return _showPackageSelectionPage
        End Get
        Set(value As Boolean)
            ' Same unchanged-value guard as ShowWelcomePage.
            If _showPackageSelectionPage = value Then
                Exit Property
            End If
            _showPackageSelectionPage = value
        End Set
    End Property


    Public Property ShowSummaryPage() As Boolean Implements ZENMEFEN.Common.IPackageWizard.ShowSummaryPage
        Get
            Return _showSummaryPage
        End Get
        Set(value As Boolean)
            ' Same unchanged-value guard as ShowWelcomePage.
            If _showSummaryPage = value Then
                Exit Property
            End If
            _showSummaryPage = value
        End Set
    End Property

    Public Property Version() As enumSqlVersion Implements ZENMEFEN.Common.IPackageWizard.Version
        Get
            Return _sqlVersion
        End Get
        Set(value As enumSqlVersion)
            ' Stored without any check, so any enumSqlVersion value is accepted.
            _sqlVersion = value
        End Set
    End Property
    Public Function SaveSettings() As Boolean Implements ZENMEFEN.Common.IPackageWizard.SaveSettings
        Return True
    End Function

    Public Property CloseAfterProcess() As Boolean Implements ZENMEFEN.Common.IPackageWizard.CloseAfterProcess
        Get

        End Get
        Set(value As Boolean)

        End Set
    End Property

#End Region

    Public Sub ViewReport()
        ' Lets outside callers run the report through the same handler as the button, with Nothing
        ' for sender and event arguments.
        cmdViewReport_Click(Nothing, Nothing)
    End Sub

    Public Property CurrentHelpTopic() As String Implements ZENMEFEN.Common.IPackageWizard.CurrentHelpTopic
        Get
            Return _currentHelpTopic
        End Get
        Set(value As String)
            ' Stored as given. Nothing and empty strings are not filtered.
            _currentHelpTopic = value
        End Set
    End Property

End Class
