Imports System.Reflection
Imports Xunit
Imports ZENMEFEN.Controls

''' <summary>
''' Part 005: the audit report viewer (job 5) as its form runs: report list, saved connection settings.
''' </summary>
Public Class Part005Tests

    ''' <summary>
    ''' The viewer's crypto key is one of the program's hidden texts (blank here); the test gives the form a key.
    ''' </summary>
    Private Shared Function NewViewer() As frmReportViewer
        Dim frm As New frmReportViewer()
        ' The field is private, so reflection sets it right after construction, before the test
        ' shows the form.
        GetType(frmReportViewer).GetField("_hostState", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(frm, "k3yF0rDES")
        Return frm
    End Function

    ''' <summary>
    ''' Reads a value of the control assembly's My.MySettings.Default through reflection. This lets
    ''' the test see what the viewer stored after it closes.
    ''' </summary>
    Private Shared Function SavedSetting(ByVal sName As String) As Object
        Dim oSettingsType As Type = GetType(frmReportViewer).Assembly.GetType("ZENMEFEN.Controls.My.MySettings")
        Dim oSettings As Object = oSettingsType.GetProperty("Default").GetValue(Nothing)
        Return oSettingsType.GetProperty(sName).GetValue(oSettings)
    End Function

    <Fact>
    Public Sub ViewReportsOpensTheViewerWithItsSevenReports()
        ' ShowAuditingReport opens the viewer without waiting. DoEvents lets it appear, and Single
        ' fails if there are zero viewers or more than one.
        ZENMEFEN.BIxPress.UI.WizardAction.ShowAuditingReport(Nothing)
        Application.DoEvents()
        Dim frm As frmReportViewer = Application.OpenForms.OfType(Of frmReportViewer)().Single()
        Try
            Assert.Equal(7, frm.cmbReports.Items.Count)
            ' Every list item's Value is a report file path that must exist. The path is passed as
            ' the assertion message so a failure names the missing file.
            For Each oItem As ZENMEFEN.Common.ListItem In frm.cmbReports.Items
                Assert.True(IO.File.Exists(CStr(oItem.Value)), CStr(oItem.Value))
            Next
        Finally
            frm.Close()
        End Try
    End Sub

    <Fact>
    Public Sub SavedSettingsKeepThePasswordEncryptedAndReadItBack()
        Using frm As frmReportViewer = NewViewer()
            frm.Show()
            frm.txtRuleLoggingEventHandlerServer.Text = "localhost"
            frm.chkRuleLoggingEventHandlerUseWinAuth.Checked = False
            frm.txtRuleLoggingEventHandlerUserName.Text = "auditor"
            frm.txtRuleLoggingEventHandlerPassword.Text = "Pa55word!"
            ' Closing the form is what stores the connection fields. The saved setting is read
            ' only after this.
            frm.Close()
        End Using
        ' The stored password must be non-empty and must not contain the typed text.
        Dim sSaved As String = CStr(SavedSetting("PwdCr"))
        Assert.False(String.IsNullOrEmpty(sSaved))
        Assert.DoesNotContain("Pa55word!", sSaved)

        ' A second viewer with the same key must read the stored values back into its fields.
        Using frm As frmReportViewer = NewViewer()
            frm.Show()
            Assert.Equal("Pa55word!", frm.txtRuleLoggingEventHandlerPassword.Text)
            Assert.Equal("auditor", frm.txtRuleLoggingEventHandlerUserName.Text)
            Assert.False(frm.chkRuleLoggingEventHandlerUseWinAuth.Checked)
            frm.Close()
        End Using
    End Sub
End Class
