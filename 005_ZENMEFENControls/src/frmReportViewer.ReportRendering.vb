Imports System.IO
Imports System.Text
Imports System.Security.Cryptography
Imports ZENMEFEN.Common
Imports Resources2

Partial Public Class frmReportViewer
    Inherits System.Windows.Forms.Form
    Implements ZENMEFEN.Common.IPackageWizard

#Region " Variables "

#End Region


#Region " Event Handlers "

    ''' <summary>
    ''' Renders the audit report chosen in cmbReports and keeps the filter controls and saved
    ''' connection in step with it. cmdViewReport_Click is the entry point for the refresh button,
    ''' the auto-refresh timer and ViewReport. It checks the connection with
    ''' ValidateAuditDBConnection, may hide the parameter panel, and then calls ShowSelectedReport,
    ''' which fills _executionMonitor from the connection controls and builds a parameter table and
    ''' then the data sets that read from it. A message starting with a set table prefix either
    ''' offers the MissingObjects event or gets extra text added, and any other failure is shown as
    ''' it is. The connection is loaded by InitializeControlDefaults and saved by
    ''' SaveConnectionSettings, with the password passed through EncryptString and DecryptString
    ''' under a key taken from _hostState.
    ''' </summary>
    Private Sub cmdViewReport_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim msg As String

        Try

            Try
                Me.Text = CStr(StringTable.ReadText376Len18()) & CStr(Me.cmbReports.SelectedItem)
            Catch ex As Exception
            End Try

            If Not Me.ValidateAuditDBConnection() Then Exit Sub

            If Me.chkAutoHide.Checked Then
                If Me.IsParametersVisible() Then Me.ToggleParameters(Nothing, Nothing)
            End If

            Me.ShowSelectedReport()

        Catch ex As Exception
            If ex.Message.ToUpper().StartsWith(CStr(StringTable.ReadText58Len28())) Then
                If Me.RaiseMissingObjectEvent Then
                    msg = ex.Message & CStr(StringTable.ReadText3384Len106())
                    If MsgBox(msg, MsgBoxStyle.YesNo Or MsgBoxStyle.Critical, StringTable.ReadText9452Len52()) = MsgBoxResult.Yes Then
                        RaiseEvent MissingObjects(Me)
                        Me.WindowState = FormWindowState.Minimized
                    End If
                Else
                    msg = ex.Message & CStr(StringTable.ReadText10934Len218())
                    Me.ShowErrorMessage(msg, True)
                End If
            Else
                Me.ShowErrorMessage(ex.Message, True)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Runs RefreshWinAuth on every activation, so the Windows-authentication state is rechecked
    ''' each time the form regains focus, and any failure is ignored.
    ''' </summary>
    Private Sub frmReportViewer_Activated(ByVal sender As Object, ByVal e As EventArgs)
        Try
            Me.RefreshWinAuth()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Saves the last report and the connection on close, unless _isBusy is set. It then shows the
    ''' parameter panel again if auto-hide had hidden it, so the panel is visible the next time the
    ''' form opens.
    ''' </summary>
    Private Sub frmReportViewer_FormClosing(ByVal sender As Object, ByVal e As EventArgs)
        Try
            If _isBusy Then Exit Sub

            ' With no report selected, SelectedItem is Nothing and ToString throws, so the Catch
            ' skips the connection save and all the steps after it.
            My.Settings.LastReport = Me.cmbReports.SelectedItem.ToString()
            Me.SaveConnectionSettings()
            Me.EnableReportFilters()

            If Me.chkAutoHide.Checked Then
                If Not Me.IsParametersVisible() Then Me.ToggleParameters(Nothing, Nothing)
            End If
        Catch ex As Exception
        End Try
    End Sub

#End Region


#Region " Private "

    ''' <summary>
    ''' Runs the checks in order and stops at the first one that fails, showing its message and
    ''' returning False. A user name is needed only when Windows authentication is off, and the
    ''' password is never checked. The purge dialog and cmdViewReport_Click both depend on this
    ''' result.
    ''' </summary>
    Public Function ValidateAuditDBConnection() As Boolean
        Dim isValid As Boolean = False

        If Me.cmbReports.SelectedItem Is Nothing Then
            MsgBox(StringTable.ReadText5042Len92(), MsgBoxStyle.Critical)
        ElseIf String.IsNullOrEmpty(Me.txtRuleLoggingEventHandlerServer.Text) Then
            MsgBox(StringTable.ReadText4544Len92(), MsgBoxStyle.Critical)
        ElseIf Not Me.chkRuleLoggingEventHandlerUseWinAuth.Checked AndAlso String.IsNullOrEmpty(Me.txtRuleLoggingEventHandlerUserName.Text) Then
            MsgBox(StringTable.ReadText8498Len146(), MsgBoxStyle.Critical)
        Else
            ' When no database is selected, the catalog list is reloaded once and the check is run
            ' again. The error shows only if the list still has no selection.
            If Me.cmbRuleLoggingEventHandlerDatabase.SelectedItem Is Nothing Then Me.RefreshCatalogs(Nothing, Nothing)

            If Me.cmbRuleLoggingEventHandlerDatabase.SelectedItem Is Nothing Then
                MsgBox(StringTable.ReadText2264Len162(), MsgBoxStyle.Critical)
            Else
                isValid = True
            End If
        End If

        Return isValid

    End Function

    ''' <summary>
    ''' Each of the three getters returns "" when nothing is selected. Otherwise it casts the item
    ''' to ListItem and reads a different member: Text here, Tag for the environment, and Value for
    ''' the report path. An item that is not a ListItem throws InvalidCastException.
    ''' </summary>
    Private Function GetSelectedFolderName() As String

        If Me.cmbReports.SelectedItem Is Nothing Then
            Return ""
        Else
            Return CType(Me.cmbReports.SelectedItem, ListItem).Text
        End If

    End Function

    Private Function GetSelectedEnvironmentName() As String

        If Me.cmbReports.SelectedItem Is Nothing Then
            Return ""
        Else
            Return CStr(CType(Me.cmbReports.SelectedItem, ListItem).Tag)
        End If

    End Function

    Private Function GetSelectedReportPath() As String

        If Me.cmbReports.SelectedItem Is Nothing Then
            Return ""
        Else
            Return CStr(CType(Me.cmbReports.SelectedItem, ListItem).Value)
        End If

    End Function

    ''' <summary>
    ''' The report path is both the file to load and the key that chooses the parameters and queries
    ''' for the report.
    ''' </summary>
    Private Sub ShowSelectedReport()

        Dim dataSets, parameters As Hashtable
        Dim tempFile As String = Nothing

        Try
            Dim reference As String = Me.GetSelectedReportPath()
            Me.PwReportViewer1.UseWaitCursor = True
            ' The report file is copied to a temporary file and the viewer loads that copy. The
            ' Finally deletes the copy whether rendering succeeds or fails.
            tempFile = My.Computer.FileSystem.GetTempFileName()
            File.WriteAllBytes(tempFile, File.ReadAllBytes(reference))

            ' The monitor must hold the current connection values before BuildReportDataSets runs,
            ' because every data set is fetched through _executionMonitor.GetData.
            Me._executionMonitor.UserName = Me.txtRuleLoggingEventHandlerUserName.Text
            Me._executionMonitor.Password = Me.txtRuleLoggingEventHandlerPassword.Text
            Me._executionMonitor.Server = Me.txtRuleLoggingEventHandlerServer.Text
            Me._executionMonitor.Catalog = CStr(Me.cmbRuleLoggingEventHandlerDatabase.SelectedItem)
            Me._executionMonitor.UseWinAuth = Me.chkRuleLoggingEventHandlerUseWinAuth.Checked

            ' Parameters are built first because BuildReportDataSets passes them to each query.
            ' That same table then goes to ShowReport.
            parameters = Me.BuildReportParameters(reference)
            dataSets = Me.BuildReportDataSets(reference, parameters)
            Me.PwReportViewer1.ShowReport(tempFile, dataSets, parameters)

        Catch ex As Exception
            Throw ex
        Finally
            Me.PwReportViewer1.UseWaitCursor = False
            Try
                ' If GetTempFileName failed, tempFile is still Nothing and File.Delete throws
                ' ArgumentNullException. The inner Catch swallows it so the original error reaches
                ' cmdViewReport_Click.
                File.Delete(tempFile)
            Catch ex As Exception
            End Try
        End Try

    End Sub

    ''' <summary>
    ''' Disables every report-specific filter and then enables only the ones the selected report
    ''' uses. The report-specific controls it enables match the keys BuildReportParameters adds for
    ''' that report. Paths are compared in upper case, so the match ignores case. A report with no
    ''' matching case, or the overview report, keeps the all-disabled baseline, and only the catalog
    ''' filter stays enabled.
    ''' </summary>
    Private Sub EnableReportFilters()

        Try
            Me.txtFilterCatalogName.Enabled = True
            Me.txtFilterPackageExecutionAcct.Enabled = False
            Me.txtFilterDataObject.Enabled = False
            Me.txtFilterMachineName.Enabled = False
            Me.cmbShowConnStr.Enabled = False
            Me.cmbShowSqlStatement.Enabled = False
            Me.dtStart.Enabled = False
            Me.dtEnd.Enabled = False
            Me.cmbTrendInterval.Enabled = False
            Me.updownTrendColCount.Enabled = False

            Dim reportName As String = Me.GetSelectedReportPath().ToUpper()

            Select Case reportName

                Case ReportExecutions.ToUpper()
                    Me.dtStart.Enabled = True
                    Me.dtEnd.Enabled = True
                    Me.txtFilterPackageExecutionAcct.Enabled = True
                    Me.txtFilterDataObject.Enabled = True
                    Me.txtFilterMachineName.Enabled = True
                    Me.cmbShowConnStr.Enabled = True
                    Me.cmbShowSqlStatement.Enabled = True

                Case ReportStatistics.ToUpper()
                    Me.cmbTrendInterval.Enabled = True
                    Me.updownTrendColCount.Enabled = True
                    Me.txtFilterPackageExecutionAcct.Enabled = True
                    Me.txtFilterDataObject.Enabled = True
                    Me.txtFilterMachineName.Enabled = True

                Case ReportMessages.ToUpper()
                    Me.dtStart.Enabled = True
                    Me.dtEnd.Enabled = True

                Case ReportOverview.ToUpper()

                Case ReportPackageTrend.ToUpper()
                    Me.cmbTrendInterval.Enabled = True
                    Me.updownTrendColCount.Enabled = True

                Case ReportExecutionTrend.ToUpper()
                    Me.cmbTrendInterval.Enabled = True
                    Me.updownTrendColCount.Enabled = True

                Case ReportValidations.ToUpper()
                    Me.dtStart.Enabled = True
                    Me.dtEnd.Enabled = True

            End Select

            Me.ArrangeOptionControls()

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Lays the filter panel out again after the filters were enabled for the chosen report.
    ''' </summary>
    Private Sub ArrangeOptionControls()
        Me.pnlParametersBottom.PerformLayout()
    End Sub

    ''' <summary>
    ''' Always adds the execution mode, data source, catalog and package-name filters, then adds the
    ''' keys that belong to the report. The report is matched by its upper-case path, the same way
    ''' EnableReportFilters matches it. Hashtable.Add throws ArgumentException on a duplicate key.
    ''' </summary>
    Private Function BuildReportParameters(ByVal reportName As String) As Hashtable

        Dim settings As New Hashtable()

        ' Casting SelectedItem to ListItem throws if the combo box has no selection. The Catch in
        ' cmdViewReport_Click then reports the error and no report is rendered.
        settings.Add(StringTable.ReadText166Len12(), CType(Me.cmbPackageExecutionMode.SelectedItem, ListItem).Value)
        settings.Add(StringTable.ReadText3582Len34(), Me.txtFilterDataSource.Text)
        settings.Add(StringTable.ReadText3634Len22(), Me.txtFilterCatalogName.Text)
        settings.Add(StringTable.ReadText628Len40(), Me.txtFilterPackageName.Text)

        ' The three status indexes each map to their own table value. Any other index, such as -1
        ' when nothing is selected, adds no status key at all.
        Select Case Me.cmbExecStatus.SelectedIndex
            Case 0
                settings.Add(StringTable.ReadText4048Len26(), StringTable.ReadText5832Len6())
            Case 1
                settings.Add(StringTable.ReadText4048Len26(), StringTable.ReadText80Len2())
            Case 2
                settings.Add(StringTable.ReadText4048Len26(), StringTable.ReadText3218Len4())
        End Select

        Select Case reportName.ToUpper()

            Case ReportExecutionTrend.ToUpper()
                settings.Add(StringTable.ReadText3126Len24(), CType(Me.cmbTrendInterval.SelectedItem, ListItem).Value)
                ' CInt rounds the spin-box value, so 5.5 becomes 6 because VB rounds to even.
                settings.Add(StringTable.ReadText4422Len22(), CInt(Me.updownTrendColCount.Value))

            Case ReportValidations.ToUpper()
                settings.Add(StringTable.ReadText680Len18(), Me.dtStart.Value)
                settings.Add(StringTable.ReadText3370Len14(), Me.dtEnd.Value)

            Case ReportStatistics.ToUpper()
                settings.Add(StringTable.ReadText3126Len24(), CType(Me.cmbTrendInterval.SelectedItem, ListItem).Value)
                settings.Add(StringTable.ReadText4422Len22(), CInt(Me.updownTrendColCount.Value))
                settings.Add(StringTable.ReadText288Len32(), Me.txtFilterMachineName.Text)
                settings.Add(StringTable.ReadText1802Len26(), Me.txtFilterPackageExecutionAcct.Text)
                settings.Add(StringTable.ReadText974Len44(), Me.txtFilterDataObject.Text)

            Case ReportExecutions.ToUpper()
                settings.Add(StringTable.ReadText680Len18(), Me.dtStart.Value)
                settings.Add(StringTable.ReadText3370Len14(), Me.dtEnd.Value)
                settings.Add(StringTable.ReadText288Len32(), Me.txtFilterMachineName.Text)
                settings.Add(StringTable.ReadText1802Len26(), Me.txtFilterPackageExecutionAcct.Text)
                settings.Add(StringTable.ReadText974Len44(), Me.txtFilterDataObject.Text)
                settings.Add(StringTable.ReadText9598Len18(), CType(Me.cmbShowConnStr.SelectedItem, ListItem).Value)
                settings.Add(StringTable.ReadText1766Len22(), CType(Me.cmbShowSqlStatement.SelectedItem, ListItem).Value)

            Case ReportMessages.ToUpper()
                settings.Add(StringTable.ReadText680Len18(), Me.dtStart.Value)
                settings.Add(StringTable.ReadText3370Len14(), Me.dtEnd.Value)

            Case ReportOverview.ToUpper()

            Case ReportPackageTrend.ToUpper()
                settings.Add(StringTable.ReadText3126Len24(), CType(Me.cmbTrendInterval.SelectedItem, ListItem).Value)
                settings.Add(StringTable.ReadText4422Len22(), CInt(Me.updownTrendColCount.Value))

        End Select

        Return settings

    End Function

    ''' <summary>
    ''' Runs one query per data set and stores each result under the data set name the report
    ''' expects. A report with no matching case returns an empty table.
    ''' </summary>
    Private Function BuildReportDataSets(ByVal reportName As String, _
        ByVal parameters As Hashtable) As Hashtable

        Dim dataSets As New Hashtable()
        Dim query As String

        Select Case reportName.ToUpper()

            Case ReportStatistics.ToUpper()
                query = CStr(StringTable.ReadText1018Len54())
                dataSets.Add(StringTable.ReadText9324Len30(), Me._executionMonitor.GetData(parameters, query))

            Case ReportExecutions.ToUpper()
                query = CStr(StringTable.ReadText10628Len66())
                dataSets.Add(StringTable.ReadText7146Len32(), Me._executionMonitor.GetData(parameters, query))

            Case ReportMessages.ToUpper()
                query = CStr(StringTable.ReadText8390Len70())
                dataSets.Add(StringTable.ReadText7050Len36(), Me._executionMonitor.GetData(parameters, query))

            Case ReportOverview.ToUpper()
                query = CStr(StringTable.ReadText6338Len72())
                dataSets.Add(StringTable.ReadText2510Len34(), Me._executionMonitor.GetData(parameters, query))

            Case ReportPackageTrend.ToUpper()
                query = CStr(StringTable.ReadText3656Len74())
                dataSets.Add(StringTable.ReadText8644Len40(), Me._executionMonitor.GetData(parameters, query))
                query = CStr(StringTable.ReadText894Len80())
                dataSets.Add(StringTable.ReadText10582Len46(), Me._executionMonitor.GetData(parameters, query))

            Case ReportValidations.ToUpper()
                query = CStr(StringTable.ReadText9722Len64())
                dataSets.Add(StringTable.ReadText8176Len30(), Me._executionMonitor.GetData(parameters, query))

            Case ReportExecutionTrend.ToUpper()
                ' The execution-trend report runs the same query six times. Each run changes the
                ' value under one extra parameter key, so each result fills a different data set.
                ' Because parameters is the caller's table, that key is added here and changed in
                ' place for every run.
                parameters.Add(StringTable.ReadText2766Len14(), StringTable.ReadText10694Len30())
                query = CStr(StringTable.ReadText4354Len56())
                dataSets.Add(StringTable.ReadText2990Len42(), Me._executionMonitor.GetData(parameters, query))

                query = CStr(StringTable.ReadText4354Len56())
                parameters(StringTable.ReadText2766Len14()) = StringTable.ReadText7634Len22()
                dataSets.Add(StringTable.ReadText712Len48(), Me._executionMonitor.GetData(parameters, query))

                query = CStr(StringTable.ReadText4354Len56())
                parameters(StringTable.ReadText2766Len14()) = StringTable.ReadText3032Len22()
                dataSets.Add(StringTable.ReadText2426Len48(), Me._executionMonitor.GetData(parameters, query))

                query = CStr(StringTable.ReadText4354Len56())
                parameters(StringTable.ReadText2766Len14()) = StringTable.ReadText7028Len22()
                dataSets.Add(StringTable.ReadText412Len48(), Me._executionMonitor.GetData(parameters, query))

                query = CStr(StringTable.ReadText4354Len56())
                parameters(StringTable.ReadText2766Len14()) = StringTable.ReadText10724Len22()
                dataSets.Add(StringTable.ReadText1670Len48(), Me._executionMonitor.GetData(parameters, query))

                query = CStr(StringTable.ReadText4354Len56())
                parameters(StringTable.ReadText2766Len14()) = StringTable.ReadText9114Len22()
                dataSets.Add(StringTable.ReadText8684Len46(), Me._executionMonitor.GetData(parameters, query))

                query = CStr(StringTable.ReadText4354Len56())
                parameters(StringTable.ReadText2766Len14()) = StringTable.ReadText10114Len16()
                dataSets.Add(StringTable.ReadText7316Len40(), Me._executionMonitor.GetData(parameters, query))

                ' Removes the extra key, so the parameters that ShowSelectedReport then passes to
                ' ShowReport hold only what BuildReportParameters put there.
                parameters.Remove(StringTable.ReadText2766Len14())

        End Select

        Return dataSets

    End Function

    ''' <summary>
    ''' Every step runs inside one Try, so the first failure skips every step after it. For example,
    ''' a saved MaxColCount outside the spin box's Minimum or Maximum throws
    ''' ArgumentOutOfRangeException.
    ''' </summary>
    Private Sub InitializeControlDefaults()

        Try
            Me.cmbExecStatus.SelectedIndex = 0
            Me.txtRuleLoggingEventHandlerServer.Text = My.Settings.ServerName
            Me.txtRuleLoggingEventHandlerUserName.Text = My.Settings.UserName
            Me.chkRuleLoggingEventHandlerUseWinAuth.Checked = My.Settings.UseWinAuth

            ' Decryption runs only when a password was saved. SaveConnectionSettings stores ""
            ' when encryption fails, so a failed save leaves the box empty on the next load. If
            ' the decrypted text matches one table entry, ignoring case, the box is cleared as
            ' well.
            If Not String.IsNullOrEmpty(My.Settings.PwdCr) Then
                Me.txtRuleLoggingEventHandlerPassword.Text = Me.DecryptString(My.Settings.PwdCr, _hostState.ToString())
                If Me.txtRuleLoggingEventHandlerPassword.Text.ToUpper() = CStr(StringTable.ReadText8754Len18()) Then Me.txtRuleLoggingEventHandlerPassword.Text = ""
            End If

            ' Combo boxes are restored by item text because the change handlers store SelectedItem
            ' Text rather than an index.
            ControlsHelper.SetComboItemByText(Me.cmbTrendInterval, My.Settings.IntervalType, True)
            ControlsHelper.SetComboItemByText(Me.cmbPackageExecutionMode, My.Settings.Status, True)
            ControlsHelper.SetComboItemByText(Me.cmbShowConnStr, My.Settings.ShowConnStr, True)
            ControlsHelper.SetComboItemByText(Me.cmbShowSqlStatement, My.Settings.ShowSqlQuery, True)
            ControlsHelper.SetComboItemByText(Me.cmbReports, My.Settings.LastReport, True)
            Me.dtStart.Value = My.Settings.StartDate
            Me.updownTrendColCount.Value = My.Settings.MaxColCount

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Uses the same _hostState key as InitializeControlDefaults, so the saved password can be
    ''' decrypted on the next load.
    ''' </summary>
    Private Sub SaveConnectionSettings()

        Try
            My.Settings.ServerName = Me.txtRuleLoggingEventHandlerServer.Text
            My.Settings.UserName = Me.txtRuleLoggingEventHandlerUserName.Text
            My.Settings.UseWinAuth = Me.chkRuleLoggingEventHandlerUseWinAuth.Checked
            My.Settings.PwdCr = Me.EncryptString(Me.txtRuleLoggingEventHandlerPassword.Text, _hostState.ToString())
            My.Settings.MaxColCount = CInt(Me.updownTrendColCount.Value)

            ' The start date has its own Try, so a failure here does not stop My.Settings.Save
            ' from running.
            Try
                My.Settings.StartDate = Me.dtStart.Value
            Catch ex As Exception
            End Try

            My.Settings.Save()

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Takes the first 8 characters of key and encodes them as UTF-8, because DES requires an
    ''' 8-byte key. With a key such as "abc", only 3 bytes are produced, CreateEncryptor throws, and
    ''' the result is "". Characters that take more than one byte in UTF-8 can give more than 8
    ''' bytes and fail the same way.
    ''' </summary>
    Private Function EncryptString(ByVal text As String, ByVal key As String) As String

        Dim keyBytes() As Byte = New Byte() {}
        Dim result As String
        Dim iv() As Byte = {0, 0, 0, 0, 0, 0, 0, 0}

        Try
            keyBytes = Encoding.UTF8.GetBytes(Strings.Left(key, 8))
            Dim des As New DESCryptoServiceProvider()
            Dim inputBytes() As Byte = Encoding.UTF8.GetBytes(text)
            Dim memStream As New MemoryStream()
            Dim cryptStream As New CryptoStream(memStream, des.CreateEncryptor(keyBytes, iv), CryptoStreamMode.Write)
            cryptStream.Write(inputBytes, 0, inputBytes.Length)
            ' FlushFinalBlock writes the last padded block. The output is padded to whole 8-byte
            ' blocks, so 5 input bytes become 8 cipher bytes, which is 12 Base64 characters, and 8
            ' input bytes become 16 cipher bytes, which is 24 characters.
            cryptStream.FlushFinalBlock()
            result = Convert.ToBase64String(memStream.ToArray())
        Catch ex As Exception
            result = ""
        End Try

        Return result

    End Function

    ''' <summary>
    ''' Reverses EncryptString and succeeds only when the key has the same first 8 characters. Text
    ''' that is not valid Base64, or that was made with a different key, throws inside the Try and
    ''' returns "".
    ''' </summary>
    Private Function DecryptString(ByVal text As String, ByVal key As String) As String

        Dim keyBytes() As Byte = New Byte() {}
        Dim result As String
        Dim iv() As Byte = {0, 0, 0, 0, 0, 0, 0, 0}
        Dim inputBytes(text.Length) As Byte

        Try
            keyBytes = Encoding.UTF8.GetBytes(Strings.Left(key, 8))
            Dim des As New DESCryptoServiceProvider()
            inputBytes = Convert.FromBase64String(text)
            Dim memStream As New MemoryStream()
            Dim cryptStream As New CryptoStream(memStream, des.CreateDecryptor(keyBytes, iv), CryptoStreamMode.Write)
            cryptStream.Write(inputBytes, 0, inputBytes.Length)
            cryptStream.FlushFinalBlock()
            Dim utf8 As Encoding = Encoding.UTF8
            result = utf8.GetString(memStream.ToArray())
        Catch ex As Exception
            result = ""
        End Try

        Return result

    End Function

#End Region


#Region " Properties (Public) "
    ''' <summary>
    ''' Handlers of MissingObjects use this signature. cmdViewReport_Click raises the event with the
    ''' form as sender after the user answers Yes.
    ''' </summary>
    Public Delegate Sub MissingObjectsEventHandler(ByVal sender As Object)

    ''' <summary>
    ''' When True, a failure whose message starts with the missing-object prefix asks the user and
    ''' can raise MissingObjects. When False, the same failure is shown as an error with extra text
    ''' appended.
    ''' </summary>
    Public Property RaiseMissingObjectEvent() As Boolean
        Get
            Return _raiseMissingObjectEvent
        End Get
        Set(ByVal Value As Boolean)
            _raiseMissingObjectEvent = Value
        End Set
    End Property
#End Region

End Class
