Partial Public Class frmReportViewer

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.pnlParametersTop = New System.Windows.Forms.Panel
        Me.cmdShowHideParameters = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmbReports = New System.Windows.Forms.ComboBox
        Me.pnlParametersBottom = New System.Windows.Forms.Panel
        Me.picDown = New System.Windows.Forms.PictureBox
        Me.picUp = New System.Windows.Forms.PictureBox
        Me.dtEnd = New System.Windows.Forms.DateTimePicker
        Me.Label3 = New System.Windows.Forms.Label
        Me.dtStart = New System.Windows.Forms.DateTimePicker
        Me.Label2 = New System.Windows.Forms.Label
        Me.cmbTrendInterval = New System.Windows.Forms.ComboBox
        Me.cmbExecStatus = New System.Windows.Forms.ComboBox
        Me.lblParaTrendColCount = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.updownTrendColCount = New System.Windows.Forms.NumericUpDown
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtFilterDataObject = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtFilterCatalogName = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtFilterPackageName = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtFilterDataSource = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.cmbShowConnStr = New System.Windows.Forms.ComboBox
        Me.cmbShowSqlStatement = New System.Windows.Forms.ComboBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.PwReportViewer1 = New PWReportViewer
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cmdViewReport = New System.Windows.Forms.Button
        Me.Label13 = New System.Windows.Forms.Label
        Me.cmdRuleLoggingEventHandlerRefreshDBList = New System.Windows.Forms.Button
        Me.lblRuleDBLoading = New System.Windows.Forms.Label
        Me.cmbRuleLoggingEventHandlerDatabase = New System.Windows.Forms.ComboBox
        Me.Label38 = New System.Windows.Forms.Label
        Me.chkRuleLoggingEventHandlerUseWinAuth = New System.Windows.Forms.CheckBox
        Me.Label36 = New System.Windows.Forms.Label
        Me.txtRuleLoggingEventHandlerPassword = New System.Windows.Forms.TextBox
        Me.txtRuleLoggingEventHandlerUserName = New System.Windows.Forms.TextBox
        Me.Label39 = New System.Windows.Forms.Label
        Me.txtRuleLoggingEventHandlerServer = New System.Windows.Forms.TextBox
        Me.updownRefreshInterval = New System.Windows.Forms.NumericUpDown
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.chkAutoRefresh = New System.Windows.Forms.CheckBox
        Me.Timer1 = New System.Windows.Forms.Timer(Me._components)
        Me.cmdResetPara = New System.Windows.Forms.Button
        Me.Label16 = New System.Windows.Forms.Label
        Me.txtFilterMachineName = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.cmbPackageExecutionMode = New System.Windows.Forms.ComboBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.txtFilterPackageExecutionAcct = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.cmdPurgeHistory = New System.Windows.Forms.Button
        Me.chkAutoHide = New System.Windows.Forms.CheckBox
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.pnlParametersTop.SuspendLayout()
        Me.pnlParametersBottom.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.updownTrendColCount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.updownRefreshInterval, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picUp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picDown, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Size = New System.Drawing.Size(900, 640)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.SplitContainer1.Panel1.Controls.Add(Me.pnlParametersBottom)
        Me.SplitContainer1.Panel1.Controls.Add(Me.pnlParametersTop)
        Me.SplitContainer1.Panel2.Controls.Add(Me.PwReportViewer1)
        Me.SplitContainer1.SplitterDistance = 300
        '
        'pnlParametersTop
        '
        Me.pnlParametersTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlParametersTop.Size = New System.Drawing.Size(900, 34)
        Me.pnlParametersTop.Name = "pnlParametersTop"
        Me.pnlParametersTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlParametersTop.Controls.Add(Me.cmdShowHideParameters)
        Me.pnlParametersTop.Controls.Add(Me.Label1)
        Me.pnlParametersTop.Controls.Add(Me.cmbReports)
        Me.pnlParametersTop.Controls.Add(Me.cmdViewReport)
        Me.pnlParametersTop.Controls.Add(Me.chkAutoHide)
        Me.pnlParametersTop.Controls.Add(Me.cmdPurgeHistory)
        Me.pnlParametersTop.Controls.Add(Me.picUp)
        Me.pnlParametersTop.Controls.Add(Me.picDown)
        '
        'cmdShowHideParameters
        '
        Me.cmdShowHideParameters.Location = New System.Drawing.Point(4, 5)
        Me.cmdShowHideParameters.Size = New System.Drawing.Size(24, 23)
        Me.cmdShowHideParameters.Name = "cmdShowHideParameters"
        Me.cmdShowHideParameters.Tag = ""
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(34, 9)
        Me.Label1.Size = New System.Drawing.Size(60, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Report:"
        '
        'cmbReports
        '
        Me.cmbReports.Location = New System.Drawing.Point(98, 6)
        Me.cmbReports.Size = New System.Drawing.Size(220, 21)
        Me.cmbReports.Name = "cmbReports"
        Me.cmbReports.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'cmdViewReport
        '
        Me.cmdViewReport.Location = New System.Drawing.Point(328, 5)
        Me.cmdViewReport.Size = New System.Drawing.Size(100, 23)
        Me.cmdViewReport.Name = "cmdViewReport"
        Me.cmdViewReport.Text = "View Report"
        '
        'chkAutoHide
        '
        Me.chkAutoHide.Location = New System.Drawing.Point(438, 8)
        Me.chkAutoHide.Size = New System.Drawing.Size(170, 17)
        Me.chkAutoHide.Name = "chkAutoHide"
        Me.chkAutoHide.Text = "Hide parameters on view"
        '
        'cmdPurgeHistory
        '
        Me.cmdPurgeHistory.Location = New System.Drawing.Point(618, 5)
        Me.cmdPurgeHistory.Size = New System.Drawing.Size(110, 23)
        Me.cmdPurgeHistory.Name = "cmdPurgeHistory"
        Me.cmdPurgeHistory.Text = "Purge History..."
        '
        'picUp
        '
        Me.picUp.Location = New System.Drawing.Point(740, 8)
        Me.picUp.Size = New System.Drawing.Size(16, 16)
        Me.picUp.Name = "picUp"
        Me.picUp.Visible = False
        '
        'picDown
        '
        Me.picDown.Location = New System.Drawing.Point(760, 8)
        Me.picDown.Size = New System.Drawing.Size(16, 16)
        Me.picDown.Name = "picDown"
        Me.picDown.Visible = False
        '
        'pnlParametersBottom
        '
        Me.pnlParametersBottom.Location = New System.Drawing.Point(0, 34)
        Me.pnlParametersBottom.Size = New System.Drawing.Size(900, 266)
        Me.pnlParametersBottom.Name = "pnlParametersBottom"
        Me.pnlParametersBottom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlParametersBottom.AutoScroll = True
        Me.pnlParametersBottom.Controls.Add(Me.Label2)
        Me.pnlParametersBottom.Controls.Add(Me.dtStart)
        Me.pnlParametersBottom.Controls.Add(Me.Label3)
        Me.pnlParametersBottom.Controls.Add(Me.dtEnd)
        Me.pnlParametersBottom.Controls.Add(Me.Label4)
        Me.pnlParametersBottom.Controls.Add(Me.cmbTrendInterval)
        Me.pnlParametersBottom.Controls.Add(Me.lblParaTrendColCount)
        Me.pnlParametersBottom.Controls.Add(Me.updownTrendColCount)
        Me.pnlParametersBottom.Controls.Add(Me.Label5)
        Me.pnlParametersBottom.Controls.Add(Me.cmbExecStatus)
        Me.pnlParametersBottom.Controls.Add(Me.Label6)
        Me.pnlParametersBottom.Controls.Add(Me.cmbPackageExecutionMode)
        Me.pnlParametersBottom.Controls.Add(Me.Label17)
        Me.pnlParametersBottom.Controls.Add(Me.Label8)
        Me.pnlParametersBottom.Controls.Add(Me.txtFilterDataSource)
        Me.pnlParametersBottom.Controls.Add(Me.Label9)
        Me.pnlParametersBottom.Controls.Add(Me.txtFilterPackageName)
        Me.pnlParametersBottom.Controls.Add(Me.Label10)
        Me.pnlParametersBottom.Controls.Add(Me.txtFilterCatalogName)
        Me.pnlParametersBottom.Controls.Add(Me.Label11)
        Me.pnlParametersBottom.Controls.Add(Me.txtFilterDataObject)
        Me.pnlParametersBottom.Controls.Add(Me.Label16)
        Me.pnlParametersBottom.Controls.Add(Me.txtFilterMachineName)
        Me.pnlParametersBottom.Controls.Add(Me.Label18)
        Me.pnlParametersBottom.Controls.Add(Me.txtFilterPackageExecutionAcct)
        Me.pnlParametersBottom.Controls.Add(Me.Label7)
        Me.pnlParametersBottom.Controls.Add(Me.cmbShowConnStr)
        Me.pnlParametersBottom.Controls.Add(Me.Label12)
        Me.pnlParametersBottom.Controls.Add(Me.cmbShowSqlStatement)
        Me.pnlParametersBottom.Controls.Add(Me.GroupBox1)
        Me.pnlParametersBottom.Controls.Add(Me.chkAutoRefresh)
        Me.pnlParametersBottom.Controls.Add(Me.Label14)
        Me.pnlParametersBottom.Controls.Add(Me.updownRefreshInterval)
        Me.pnlParametersBottom.Controls.Add(Me.Label15)
        Me.pnlParametersBottom.Controls.Add(Me.cmdResetPara)
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 11)
        Me.Label2.Size = New System.Drawing.Size(110, 13)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "Start date:"
        '
        'dtStart
        '
        Me.dtStart.Location = New System.Drawing.Point(120, 8)
        Me.dtStart.Size = New System.Drawing.Size(170, 21)
        Me.dtStart.Name = "dtStart"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 38)
        Me.Label3.Size = New System.Drawing.Size(110, 13)
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "End date:"
        '
        'dtEnd
        '
        Me.dtEnd.Location = New System.Drawing.Point(120, 35)
        Me.dtEnd.Size = New System.Drawing.Size(170, 21)
        Me.dtEnd.Name = "dtEnd"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 65)
        Me.Label4.Size = New System.Drawing.Size(110, 13)
        Me.Label4.Name = "Label4"
        Me.Label4.Text = "Interval:"
        '
        'cmbTrendInterval
        '
        Me.cmbTrendInterval.Location = New System.Drawing.Point(120, 62)
        Me.cmbTrendInterval.Size = New System.Drawing.Size(170, 21)
        Me.cmbTrendInterval.Name = "cmbTrendInterval"
        Me.cmbTrendInterval.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'lblParaTrendColCount
        '
        Me.lblParaTrendColCount.Location = New System.Drawing.Point(8, 92)
        Me.lblParaTrendColCount.Size = New System.Drawing.Size(110, 13)
        Me.lblParaTrendColCount.Name = "lblParaTrendColCount"
        Me.lblParaTrendColCount.Text = "Max columns:"
        '
        'updownTrendColCount
        '
        Me.updownTrendColCount.Location = New System.Drawing.Point(120, 89)
        Me.updownTrendColCount.Size = New System.Drawing.Size(170, 21)
        Me.updownTrendColCount.Name = "updownTrendColCount"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(8, 119)
        Me.Label5.Size = New System.Drawing.Size(110, 13)
        Me.Label5.Name = "Label5"
        Me.Label5.Text = "Sort order:"
        '
        'cmbExecStatus
        '
        Me.cmbExecStatus.Location = New System.Drawing.Point(120, 116)
        Me.cmbExecStatus.Size = New System.Drawing.Size(170, 21)
        Me.cmbExecStatus.Name = "cmbExecStatus"
        Me.cmbExecStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(8, 146)
        Me.Label6.Size = New System.Drawing.Size(110, 13)
        Me.Label6.Name = "Label6"
        Me.Label6.Text = "Status:"
        '
        'cmbPackageExecutionMode
        '
        Me.cmbPackageExecutionMode.Location = New System.Drawing.Point(120, 143)
        Me.cmbPackageExecutionMode.Size = New System.Drawing.Size(170, 21)
        Me.cmbPackageExecutionMode.Name = "cmbPackageExecutionMode"
        Me.cmbPackageExecutionMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(8, 173)
        Me.Label7.Size = New System.Drawing.Size(110, 13)
        Me.Label7.Name = "Label7"
        Me.Label7.Text = "Show connections:"
        '
        'cmbShowConnStr
        '
        Me.cmbShowConnStr.Location = New System.Drawing.Point(120, 170)
        Me.cmbShowConnStr.Size = New System.Drawing.Size(170, 21)
        Me.cmbShowConnStr.Name = "cmbShowConnStr"
        Me.cmbShowConnStr.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(8, 200)
        Me.Label12.Size = New System.Drawing.Size(110, 13)
        Me.Label12.Name = "Label12"
        Me.Label12.Text = "Show SQL:"
        '
        'cmbShowSqlStatement
        '
        Me.cmbShowSqlStatement.Location = New System.Drawing.Point(120, 197)
        Me.cmbShowSqlStatement.Size = New System.Drawing.Size(170, 21)
        Me.cmbShowSqlStatement.Name = "cmbShowSqlStatement"
        Me.cmbShowSqlStatement.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(8, 227)
        Me.Label17.Size = New System.Drawing.Size(290, 13)
        Me.Label17.Name = "Label17"
        Me.Label17.Text = ""
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(310, 11)
        Me.Label8.Size = New System.Drawing.Size(110, 13)
        Me.Label8.Name = "Label8"
        Me.Label8.Text = "Data source:"
        '
        'txtFilterDataSource
        '
        Me.txtFilterDataSource.Location = New System.Drawing.Point(420, 8)
        Me.txtFilterDataSource.Size = New System.Drawing.Size(160, 20)
        Me.txtFilterDataSource.Name = "txtFilterDataSource"
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(310, 38)
        Me.Label9.Size = New System.Drawing.Size(110, 13)
        Me.Label9.Name = "Label9"
        Me.Label9.Text = "Package:"
        '
        'txtFilterPackageName
        '
        Me.txtFilterPackageName.Location = New System.Drawing.Point(420, 35)
        Me.txtFilterPackageName.Size = New System.Drawing.Size(160, 20)
        Me.txtFilterPackageName.Name = "txtFilterPackageName"
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(310, 65)
        Me.Label10.Size = New System.Drawing.Size(110, 13)
        Me.Label10.Name = "Label10"
        Me.Label10.Text = "Catalog:"
        '
        'txtFilterCatalogName
        '
        Me.txtFilterCatalogName.Location = New System.Drawing.Point(420, 62)
        Me.txtFilterCatalogName.Size = New System.Drawing.Size(160, 20)
        Me.txtFilterCatalogName.Name = "txtFilterCatalogName"
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(310, 92)
        Me.Label11.Size = New System.Drawing.Size(110, 13)
        Me.Label11.Name = "Label11"
        Me.Label11.Text = "Data object:"
        '
        'txtFilterDataObject
        '
        Me.txtFilterDataObject.Location = New System.Drawing.Point(420, 89)
        Me.txtFilterDataObject.Size = New System.Drawing.Size(160, 20)
        Me.txtFilterDataObject.Name = "txtFilterDataObject"
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(310, 119)
        Me.Label16.Size = New System.Drawing.Size(110, 13)
        Me.Label16.Name = "Label16"
        Me.Label16.Text = "Machine:"
        '
        'txtFilterMachineName
        '
        Me.txtFilterMachineName.Location = New System.Drawing.Point(420, 116)
        Me.txtFilterMachineName.Size = New System.Drawing.Size(160, 20)
        Me.txtFilterMachineName.Name = "txtFilterMachineName"
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(310, 146)
        Me.Label18.Size = New System.Drawing.Size(110, 13)
        Me.Label18.Name = "Label18"
        Me.Label18.Text = "Execution account:"
        '
        'txtFilterPackageExecutionAcct
        '
        Me.txtFilterPackageExecutionAcct.Location = New System.Drawing.Point(420, 143)
        Me.txtFilterPackageExecutionAcct.Size = New System.Drawing.Size(160, 20)
        Me.txtFilterPackageExecutionAcct.Name = "txtFilterPackageExecutionAcct"
        '
        'chkAutoRefresh
        '
        Me.chkAutoRefresh.Location = New System.Drawing.Point(310, 172)
        Me.chkAutoRefresh.Size = New System.Drawing.Size(100, 17)
        Me.chkAutoRefresh.Name = "chkAutoRefresh"
        Me.chkAutoRefresh.Text = "Auto refresh"
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(410, 173)
        Me.Label14.Size = New System.Drawing.Size(40, 13)
        Me.Label14.Name = "Label14"
        Me.Label14.Text = "every"
        '
        'updownRefreshInterval
        '
        Me.updownRefreshInterval.Location = New System.Drawing.Point(450, 170)
        Me.updownRefreshInterval.Size = New System.Drawing.Size(50, 20)
        Me.updownRefreshInterval.Name = "updownRefreshInterval"
        Me.updownRefreshInterval.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.updownRefreshInterval.Maximum = New Decimal(New Integer() {3600, 0, 0, 0})
        Me.updownRefreshInterval.Value = New Decimal(New Integer() {30, 0, 0, 0})
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(505, 173)
        Me.Label15.Size = New System.Drawing.Size(60, 13)
        Me.Label15.Name = "Label15"
        Me.Label15.Text = "seconds"
        '
        'cmdResetPara
        '
        Me.cmdResetPara.Location = New System.Drawing.Point(310, 200)
        Me.cmdResetPara.Size = New System.Drawing.Size(120, 23)
        Me.cmdResetPara.Name = "cmdResetPara"
        Me.cmdResetPara.Text = "Reset Parameters"
        '
        'updownTrendColCount
        '
        Me.updownTrendColCount.Location = New System.Drawing.Point(120, 89)
        Me.updownTrendColCount.Size = New System.Drawing.Size(170, 20)
        Me.updownTrendColCount.Name = "updownTrendColCount"
        Me.updownTrendColCount.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.updownTrendColCount.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'GroupBox1
        '
        Me.GroupBox1.Location = New System.Drawing.Point(600, 4)
        Me.GroupBox1.Size = New System.Drawing.Size(290, 200)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Text = "Audit database"
        Me.GroupBox1.Controls.Add(Me.Label39)
        Me.GroupBox1.Controls.Add(Me.txtRuleLoggingEventHandlerServer)
        Me.GroupBox1.Controls.Add(Me.chkRuleLoggingEventHandlerUseWinAuth)
        Me.GroupBox1.Controls.Add(Me.Label36)
        Me.GroupBox1.Controls.Add(Me.txtRuleLoggingEventHandlerUserName)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.txtRuleLoggingEventHandlerPassword)
        Me.GroupBox1.Controls.Add(Me.Label38)
        Me.GroupBox1.Controls.Add(Me.cmbRuleLoggingEventHandlerDatabase)
        Me.GroupBox1.Controls.Add(Me.cmdRuleLoggingEventHandlerRefreshDBList)
        Me.GroupBox1.Controls.Add(Me.lblRuleDBLoading)
        '
        'Label39
        '
        Me.Label39.Location = New System.Drawing.Point(8, 24)
        Me.Label39.Size = New System.Drawing.Size(70, 13)
        Me.Label39.Name = "Label39"
        Me.Label39.Text = "Server:"
        '
        'txtRuleLoggingEventHandlerServer
        '
        Me.txtRuleLoggingEventHandlerServer.Location = New System.Drawing.Point(80, 20)
        Me.txtRuleLoggingEventHandlerServer.Size = New System.Drawing.Size(200, 20)
        Me.txtRuleLoggingEventHandlerServer.Name = "txtRuleLoggingEventHandlerServer"
        '
        'chkRuleLoggingEventHandlerUseWinAuth
        '
        Me.chkRuleLoggingEventHandlerUseWinAuth.Location = New System.Drawing.Point(80, 46)
        Me.chkRuleLoggingEventHandlerUseWinAuth.Size = New System.Drawing.Size(200, 17)
        Me.chkRuleLoggingEventHandlerUseWinAuth.Name = "chkRuleLoggingEventHandlerUseWinAuth"
        Me.chkRuleLoggingEventHandlerUseWinAuth.Text = "Windows authentication"
        Me.chkRuleLoggingEventHandlerUseWinAuth.Checked = True
        '
        'Label36
        '
        Me.Label36.Location = New System.Drawing.Point(8, 72)
        Me.Label36.Size = New System.Drawing.Size(70, 13)
        Me.Label36.Name = "Label36"
        Me.Label36.Text = "User name:"
        '
        'txtRuleLoggingEventHandlerUserName
        '
        Me.txtRuleLoggingEventHandlerUserName.Location = New System.Drawing.Point(80, 68)
        Me.txtRuleLoggingEventHandlerUserName.Size = New System.Drawing.Size(200, 20)
        Me.txtRuleLoggingEventHandlerUserName.Name = "txtRuleLoggingEventHandlerUserName"
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(8, 98)
        Me.Label13.Size = New System.Drawing.Size(70, 13)
        Me.Label13.Name = "Label13"
        Me.Label13.Text = "Password:"
        '
        'txtRuleLoggingEventHandlerPassword
        '
        Me.txtRuleLoggingEventHandlerPassword.Location = New System.Drawing.Point(80, 94)
        Me.txtRuleLoggingEventHandlerPassword.Size = New System.Drawing.Size(200, 20)
        Me.txtRuleLoggingEventHandlerPassword.Name = "txtRuleLoggingEventHandlerPassword"
        Me.txtRuleLoggingEventHandlerPassword.UseSystemPasswordChar = True
        '
        'Label38
        '
        Me.Label38.Location = New System.Drawing.Point(8, 124)
        Me.Label38.Size = New System.Drawing.Size(70, 13)
        Me.Label38.Name = "Label38"
        Me.Label38.Text = "Database:"
        '
        'cmbRuleLoggingEventHandlerDatabase
        '
        Me.cmbRuleLoggingEventHandlerDatabase.Location = New System.Drawing.Point(80, 120)
        Me.cmbRuleLoggingEventHandlerDatabase.Size = New System.Drawing.Size(170, 21)
        Me.cmbRuleLoggingEventHandlerDatabase.Name = "cmbRuleLoggingEventHandlerDatabase"
        Me.cmbRuleLoggingEventHandlerDatabase.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'cmdRuleLoggingEventHandlerRefreshDBList
        '
        Me.cmdRuleLoggingEventHandlerRefreshDBList.Location = New System.Drawing.Point(254, 119)
        Me.cmdRuleLoggingEventHandlerRefreshDBList.Size = New System.Drawing.Size(26, 23)
        Me.cmdRuleLoggingEventHandlerRefreshDBList.Name = "cmdRuleLoggingEventHandlerRefreshDBList"
        Me.cmdRuleLoggingEventHandlerRefreshDBList.Text = "..."
        '
        'lblRuleDBLoading
        '
        Me.lblRuleDBLoading.Location = New System.Drawing.Point(80, 146)
        Me.lblRuleDBLoading.Size = New System.Drawing.Size(200, 13)
        Me.lblRuleDBLoading.Name = "lblRuleDBLoading"
        Me.lblRuleDBLoading.Text = "Loading..."
        Me.lblRuleDBLoading.Visible = False
        '
        'PwReportViewer1
        '
        Me.PwReportViewer1.Location = New System.Drawing.Point(0, 0)
        Me.PwReportViewer1.Size = New System.Drawing.Size(900, 336)
        Me.PwReportViewer1.Name = "PwReportViewer1"
        Me.PwReportViewer1.Dock = System.Windows.Forms.DockStyle.Fill
        '
        'Timer1
        '
        Me.Timer1.Interval = 30000
        '
        'frmReportViewer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(900, 640)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Name = "frmReportViewer"
        Me.Text = "Audit Reports"
        CType(Me.updownTrendColCount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.updownRefreshInterval, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picUp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picDown, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.pnlParametersBottom.ResumeLayout(False)
        Me.pnlParametersTop.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.ResumeLayout(False)
        '
        'Handlers of the logic pieces, which declare no Handles clause
        '
        AddHandler Me.cmdViewReport.Click, AddressOf Me.cmdViewReport_Click
        AddHandler Me.Activated, AddressOf Me.frmReportViewer_Activated
        AddHandler Me.chkRuleLoggingEventHandlerUseWinAuth.CheckedChanged, AddressOf Me.frmReportViewer_Activated
        AddHandler Me.FormClosing, AddressOf Me.frmReportViewer_FormClosing
        AddHandler Me.cmbRuleLoggingEventHandlerDatabase.SelectedIndexChanged, AddressOf Me.cmbRuleLoggingEventHandlerDatabase_SelectedIndexChanged
        AddHandler Me.cmbRuleLoggingEventHandlerDatabase.DropDown, AddressOf Me.cmbRuleLoggingEventHandlerDatabase_DropDown
        AddHandler Me.cmdRuleLoggingEventHandlerRefreshDBList.Click, AddressOf Me.RefreshCatalogs
        AddHandler Me.cmdShowHideParameters.Click, AddressOf Me.ToggleParameters
        AddHandler Me.cmdResetPara.Click, AddressOf Me.cmdResetPara_Click
        AddHandler Me.cmdPurgeHistory.Click, AddressOf Me.OnPurgeHistoryClick
        AddHandler Me.Load, AddressOf Me.ApplyAutoRefresh
        AddHandler Me.chkAutoRefresh.CheckedChanged, AddressOf Me.ApplyAutoRefresh
        AddHandler Me.updownRefreshInterval.ValueChanged, AddressOf Me.updownRefreshInterval_ValueChanged
        AddHandler Me.Timer1.Tick, AddressOf Me.Timer1_Tick
        AddHandler Me.cmbShowSqlStatement.SelectedIndexChanged, AddressOf Me.cmbShowSqlStatement_SelectedIndexChanged
        AddHandler Me.cmbShowConnStr.SelectedIndexChanged, AddressOf Me.cmbShowConnStr_SelectedIndexChanged
        AddHandler Me.cmbTrendInterval.SelectedIndexChanged, AddressOf Me.cmbTrendInterval_SelectedIndexChanged
        AddHandler Me.cmbPackageExecutionMode.SelectedIndexChanged, AddressOf Me.cmbPackageExecutionMode_SelectedIndexChanged
        AddHandler Me.dtStart.ValueChanged, AddressOf Me.dtStart_ValueChanged
        AddHandler Me.dtEnd.ValueChanged, AddressOf Me.dtEnd_ValueChanged
        AddHandler Me.cmbReports.SelectedIndexChanged, Sub() Me.EnableReportFilters()
    End Sub

End Class
