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

    Private Sub HandleFormLoad2(ByVal sender As Object, ByVal e As EventArgs)
        Dim msg As String

        Try

            Try
                Me.Text = CStr(StringTable.ReadText376Len18()) & CStr(Me.cboReport.SelectedItem)
            Catch ex As Exception
            End Try

            If Not Me.ValidateAuditDBConnection() Then Exit Sub

            If Me.chkParameters.Checked Then
                If Me.IsParametersVisible() Then Me.ToggleParameters()
            End If

            Me.StartExecutionMonitor()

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
                    Me.ShowError(msg, True)
                End If
            Else
                Me.ShowError(ex.Message, True)
            End If
        End Try
    End Sub

    Private Sub HandleFormActivated(ByVal sender As Object, ByVal e As EventArgs)
        Try
            Me.RefreshWindowsAuthentication()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub HandleFormClosed(ByVal sender As Object, ByVal e As EventArgs)
        Try
            If _isLoading Then Exit Sub

            My.Settings.LastReport = Me.cboReport.SelectedItem.ToString()
            Me.ApplyVersionSettings()

            If Me.chkParameters.Checked Then
                If Not Me.IsParametersVisible() Then Me.ToggleParameters()
            End If
        Catch ex As Exception
        End Try
    End Sub

#End Region


#Region " Private "

    Public Function ValidateAuditDBConnection() As Boolean
        Dim isValid As Boolean = False

        If Me.cboReport.SelectedItem Is Nothing Then
            MsgBox(StringTable.ReadText5042Len92(), MsgBoxStyle.Critical)
        ElseIf String.IsNullOrEmpty(Me.txtServer.Text) Then
            MsgBox(StringTable.ReadText4544Len92(), MsgBoxStyle.Critical)
        ElseIf Not Me.chkWindowsAuth.Checked AndAlso String.IsNullOrEmpty(Me.txtUserName.Text) Then
            MsgBox(StringTable.ReadText8498Len146(), MsgBoxStyle.Critical)
        Else
            If Me.cboCatalog.SelectedItem Is Nothing Then Me.RefreshCatalogs(Nothing, Nothing)

            If Me.cboCatalog.SelectedItem Is Nothing Then
                MsgBox(StringTable.ReadText2264Len162(), MsgBoxStyle.Critical)
            Else
                isValid = True
            End If
        End If

        Return isValid

    End Function

    Private Function GetSelectedFolderName() As String

        If Me.cboReport.SelectedItem Is Nothing Then
            Return ""
        Else
            Return CType(Me.cboReport.SelectedItem, ListItem).Text
        End If

    End Function

    Private Function GetSelectedEnvironmentName() As String

        If Me.cboReport.SelectedItem Is Nothing Then
            Return ""
        Else
            Return CStr(CType(Me.cboReport.SelectedItem, ListItem).Tag)
        End If

    End Function

    Private Function GetSelectedReferenceName() As String

        If Me.cboReport.SelectedItem Is Nothing Then
            Return ""
        Else
            Return CStr(CType(Me.cboReport.SelectedItem, ListItem).Value)
        End If

    End Function

    Private Sub StartExecutionMonitor()

        Dim dataSets, parameters As Hashtable
        Dim tempFile As String = Nothing

        Try
            Dim reference As Object = Me.GetSelectedReferenceName()
            Me.rvReport.UseWaitCursor = True
            tempFile = My.Computer.FileSystem.GetTempFileName()
            File.WriteAllBytes(tempFile, File.ReadAllBytes(CStr(reference)))

            Me.ssisMonitor.UserName = Me.txtUserName.Text
            Me.ssisMonitor.Password = Me.txtPassword.Text
            Me.ssisMonitor.Server = Me.txtServer.Text
            Me.ssisMonitor.Catalog = CStr(Me.cboCatalog.SelectedItem)
            Me.ssisMonitor.UseWinAuth = Me.chkWindowsAuth.Checked

            parameters = Me.BuildSettingsTable(CStr(reference))
            dataSets = Me.BuildParameterTable(CStr(reference), parameters)
            Me.rvReport.ShowReport(tempFile, dataSets, parameters)

        Catch ex As Exception
            Throw ex
        Finally
            Me.rvReport.UseWaitCursor = False
            Try
                File.Delete(tempFile)
            Catch ex As Exception
            End Try
        End Try

    End Sub

    Private Sub ApplyVersionSettings()

        Try
            Me.txtProject.Enabled = True
            Me.txtCaller.Enabled = False
            Me.txtMessageFilter.Enabled = False
            Me.txtExecutionId.Enabled = False
            Me.cboShowConnStr.Enabled = False
            Me.cboShowSqlQuery.Enabled = False
            Me.dtpStartDate.Enabled = False
            Me.dtpEndDate.Enabled = False
            Me.cboIntervalType.Enabled = False
            Me.numMaxColCount.Enabled = False

            Dim reportName As String = Me.GetSelectedReferenceName().ToUpper()

            Select Case reportName

                Case ReportExecutions.ToUpper()
                    Me.dtpStartDate.Enabled = True
                    Me.dtpEndDate.Enabled = True
                    Me.txtCaller.Enabled = True
                    Me.txtMessageFilter.Enabled = True
                    Me.txtExecutionId.Enabled = True
                    Me.cboShowConnStr.Enabled = True
                    Me.cboShowSqlQuery.Enabled = True

                Case ReportStatistics.ToUpper()
                    Me.cboIntervalType.Enabled = True
                    Me.numMaxColCount.Enabled = True
                    Me.txtCaller.Enabled = True
                    Me.txtMessageFilter.Enabled = True
                    Me.txtExecutionId.Enabled = True

                Case ReportMessages.ToUpper()
                    Me.dtpStartDate.Enabled = True
                    Me.dtpEndDate.Enabled = True

                Case ReportOverview.ToUpper()

                Case ReportPackageTrend.ToUpper()
                    Me.cboIntervalType.Enabled = True
                    Me.numMaxColCount.Enabled = True

                Case ReportExecutionTrend.ToUpper()
                    Me.cboIntervalType.Enabled = True
                    Me.numMaxColCount.Enabled = True

                Case ReportValidations.ToUpper()
                    Me.dtpStartDate.Enabled = True
                    Me.dtpEndDate.Enabled = True

            End Select

            Me.ArrangeOptionControls()

        Catch ex As Exception
        End Try

    End Sub

    Private Function BuildSettingsTable(ByVal reportName As String) As Hashtable

        Dim settings As New Hashtable()

        settings.Add(StringTable.ReadText166Len12(), CType(Me.cboStatus.SelectedItem, ListItem).Value)
        settings.Add(StringTable.ReadText3582Len34(), Me.txtFolder.Text)
        settings.Add(StringTable.ReadText3634Len22(), Me.txtProject.Text)
        settings.Add(StringTable.ReadText628Len40(), Me.txtPackage.Text)

        Select Case Me.cboSortOrder.SelectedIndex
            Case 0
                settings.Add(StringTable.ReadText4048Len26(), StringTable.ReadText5832Len6())
            Case 1
                settings.Add(StringTable.ReadText4048Len26(), StringTable.ReadText80Len2())
            Case 2
                settings.Add(StringTable.ReadText4048Len26(), StringTable.ReadText3218Len4())
        End Select

        Select Case reportName.ToUpper()

            Case ReportExecutionTrend.ToUpper()
                settings.Add(StringTable.ReadText3126Len24(), CType(Me.cboIntervalType.SelectedItem, ListItem).Value)
                settings.Add(StringTable.ReadText4422Len22(), CInt(Me.numMaxColCount.Value))

            Case ReportValidations.ToUpper()
                settings.Add(StringTable.ReadText680Len18(), Me.dtpStartDate.Value)
                settings.Add(StringTable.ReadText3370Len14(), Me.dtpEndDate.Value)

            Case ReportStatistics.ToUpper()
                settings.Add(StringTable.ReadText3126Len24(), CType(Me.cboIntervalType.SelectedItem, ListItem).Value)
                settings.Add(StringTable.ReadText4422Len22(), CInt(Me.numMaxColCount.Value))
                settings.Add(StringTable.ReadText288Len32(), Me.txtExecutionId.Text)
                settings.Add(StringTable.ReadText1802Len26(), Me.txtCaller.Text)
                settings.Add(StringTable.ReadText974Len44(), Me.txtMessageFilter.Text)

            Case ReportExecutions.ToUpper()
                settings.Add(StringTable.ReadText680Len18(), Me.dtpStartDate.Value)
                settings.Add(StringTable.ReadText3370Len14(), Me.dtpEndDate.Value)
                settings.Add(StringTable.ReadText288Len32(), Me.txtExecutionId.Text)
                settings.Add(StringTable.ReadText1802Len26(), Me.txtCaller.Text)
                settings.Add(StringTable.ReadText974Len44(), Me.txtMessageFilter.Text)
                settings.Add(StringTable.ReadText9598Len18(), CType(Me.cboShowConnStr.SelectedItem, ListItem).Value)
                settings.Add(StringTable.ReadText1766Len22(), CType(Me.cboShowSqlQuery.SelectedItem, ListItem).Value)

            Case ReportMessages.ToUpper()
                settings.Add(StringTable.ReadText680Len18(), Me.dtpStartDate.Value)
                settings.Add(StringTable.ReadText3370Len14(), Me.dtpEndDate.Value)

            Case ReportOverview.ToUpper()

            Case ReportPackageTrend.ToUpper()
                settings.Add(StringTable.ReadText3126Len24(), CType(Me.cboIntervalType.SelectedItem, ListItem).Value)
                settings.Add(StringTable.ReadText4422Len22(), CInt(Me.numMaxColCount.Value))

        End Select

        Return settings

    End Function

    Private Function BuildParameterTable(ByVal reportName As String, _
        ByVal parameters As Hashtable) As Hashtable

        Dim dataSets As New Hashtable()
        Dim query As String

        Select Case reportName.ToUpper()

            Case ReportStatistics.ToUpper()
                query = CStr(StringTable.ReadText1018Len54())
                dataSets.Add(StringTable.ReadText9324Len30(), Me.ssisMonitor.GetData(parameters, query))

            Case ReportExecutions.ToUpper()
                query = CStr(StringTable.ReadText10628Len66())
                dataSets.Add(StringTable.ReadText7146Len32(), Me.ssisMonitor.GetData(parameters, query))

            Case ReportMessages.ToUpper()
                query = CStr(StringTable.ReadText8390Len70())
                dataSets.Add(StringTable.ReadText7050Len36(), Me.ssisMonitor.GetData(parameters, query))

            Case ReportOverview.ToUpper()
                query = CStr(StringTable.ReadText6338Len72())
                dataSets.Add(StringTable.ReadText2510Len34(), Me.ssisMonitor.GetData(parameters, query))

            Case ReportPackageTrend.ToUpper()
                query = CStr(StringTable.ReadText3656Len74())
                dataSets.Add(StringTable.ReadText8644Len40(), Me.ssisMonitor.GetData(parameters, query))
                query = CStr(StringTable.ReadText894Len80())
                dataSets.Add(StringTable.ReadText10582Len46(), Me.ssisMonitor.GetData(parameters, query))

            Case ReportValidations.ToUpper()
                query = CStr(StringTable.ReadText9722Len64())
                dataSets.Add(StringTable.ReadText8176Len30(), Me.ssisMonitor.GetData(parameters, query))

            Case ReportExecutionTrend.ToUpper()
                parameters.Add(StringTable.ReadText2766Len14(), StringTable.ReadText10694Len30())
                query = CStr(StringTable.ReadText4354Len56())
                dataSets.Add(StringTable.ReadText2990Len42(), Me.ssisMonitor.GetData(parameters, query))

                query = CStr(StringTable.ReadText4354Len56())
                parameters(StringTable.ReadText2766Len14()) = StringTable.ReadText7634Len22()
                dataSets.Add(StringTable.ReadText712Len48(), Me.ssisMonitor.GetData(parameters, query))

                query = CStr(StringTable.ReadText4354Len56())
                parameters(StringTable.ReadText2766Len14()) = StringTable.ReadText3032Len22()
                dataSets.Add(StringTable.ReadText2426Len48(), Me.ssisMonitor.GetData(parameters, query))

                query = CStr(StringTable.ReadText4354Len56())
                parameters(StringTable.ReadText2766Len14()) = StringTable.ReadText7028Len22()
                dataSets.Add(StringTable.ReadText412Len48(), Me.ssisMonitor.GetData(parameters, query))

                query = CStr(StringTable.ReadText4354Len56())
                parameters(StringTable.ReadText2766Len14()) = StringTable.ReadText10724Len22()
                dataSets.Add(StringTable.ReadText1670Len48(), Me.ssisMonitor.GetData(parameters, query))

                query = CStr(StringTable.ReadText4354Len56())
                parameters(StringTable.ReadText2766Len14()) = StringTable.ReadText9114Len22()
                dataSets.Add(StringTable.ReadText8684Len46(), Me.ssisMonitor.GetData(parameters, query))

                query = CStr(StringTable.ReadText4354Len56())
                parameters(StringTable.ReadText2766Len14()) = StringTable.ReadText10114Len16()
                dataSets.Add(StringTable.ReadText7316Len40(), Me.ssisMonitor.GetData(parameters, query))

                parameters.Remove(StringTable.ReadText2766Len14())

        End Select

        Return dataSets

    End Function

    Private Sub InitializeControlDefaults()

        Try
            Me.cboSortOrder.SelectedIndex = 0

            If Not String.IsNullOrEmpty(My.Settings.PwdCr) Then
                Me.txtPassword.Text = Me.DecryptString(My.Settings.PwdCr, _cryptoKey.ToString())
                If Me.txtPassword.Text.ToUpper() = CStr(StringTable.ReadText8754Len18()) Then Me.txtPassword.Text = ""
            End If

            Me.cboIntervalType.SelectByText(My.Settings.IntervalType, True)
            Me.cboStatus.SelectByText(My.Settings.Status, True)
            Me.cboShowConnStr.SelectByText(My.Settings.ShowConnStr, True)
            Me.cboShowSqlQuery.SelectByText(My.Settings.ShowSqlQuery, True)
            Me.cboReport.SelectByText(My.Settings.LastReport, True)
            Me.dtpStartDate.Value = My.Settings.StartDate
            Me.numMaxColCount.Value = My.Settings.MaxColCount

        Catch ex As Exception
        End Try

    End Sub

    Private Sub ConnectReportServices()

        Try
            My.Settings.PwdCr = Me.EncryptString(Me.txtPassword.Text, _cryptoKey.ToString())
            My.Settings.MaxColCount = CInt(Me.numMaxColCount.Value)

            Try
                My.Settings.StartDate = Me.dtpStartDate.Value
            Catch ex As Exception
            End Try

            My.Settings.Save()

        Catch ex As Exception
        End Try

    End Sub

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
            cryptStream.FlushFinalBlock()
            result = Convert.ToBase64String(memStream.ToArray())
        Catch ex As Exception
            result = ""
        End Try

        Return result

    End Function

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
    Public Property RaiseMissingObjectEvent() As Boolean
        Get
            Return _isRefreshing
        End Get
        Set(ByVal Value As Boolean)
            _isRefreshing = Value
        End Set
    End Property
#End Region

End Class
