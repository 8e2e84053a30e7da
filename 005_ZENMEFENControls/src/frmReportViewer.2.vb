Imports System.IO.Compression
Imports System.Data.Common
Imports System.Data.SqlClient
Imports System.Data.OleDb

Imports System.ComponentModel

Imports ZENMEFEN.Common
Imports ZENMEFEN.Common.DBBase
Imports ZENMEFEN.Common.DTBase
Imports ZENMEFEN.Common.TBBase
Imports ZENMEFEN.Common.BizBase
Imports ZENMEFEN.Common.BizColumns
Imports ZENMEFEN.Common.FuncCommon
Imports ZENMEFEN.Common.FuncCommonGUI
Imports ZENMEFEN.Common.FuncCommonSystem

Imports Microsoft.Reporting.WinForms
Partial Public Class frmReportViewer
    Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container
        Dim resources As New System.ComponentModel.ComponentResourceManager(GetType(frmReportViewer))
        Me.sct_cr = New System.Windows.Forms.SplitContainer
        Me.pnSearchReport = New System.Windows.Forms.Panel
        Me.ckM_SrSRPRefresh = New System.Windows.Forms.CheckBox
        Me.cboM_SrNGAY_HAT = New System.Windows.Forms.ComboBox
        Me.Label37 = New System.Windows.Forms.Label
        Me.txtM_SrREPORT_TITLE_5 = New System.Windows.Forms.TextBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.txtM_SrREPORT_TITLE_4 = New System.Windows.Forms.TextBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.lbTypeReport = New System.Windows.Forms.Label
        Me.btnM_SrSAVE_REPORT = New System.Windows.Forms.Button
        Me.Label7 = New System.Windows.Forms.Label
        Me.ckM_SrDISPLAY_STATUS = New System.Windows.Forms.CheckBox
        Me.nudM_SrZOOM = New System.Windows.Forms.NumericUpDown
        Me.lbnudM_SrZOOM = New System.Windows.Forms.Label
        Me.grbxX = New System.Windows.Forms.GroupBox
        Me.Label8_2_1 = New System.Windows.Forms.Label
        Me.btnM_SrchueTay = New System.Windows.Forms.Button
        Me.Label40 = New System.Windows.Forms.Label
        Me.cboM_SrTrangThai = New System.Windows.Forms.ComboBox
        Me.lblView_INFOR_SRP = New System.Windows.Forms.Label
        Me.ckM_SrIskgOCucDonVi = New System.Windows.Forms.CheckBox
        Me.lblPassword = New System.Windows.Forms.Label
        Me.txtPassword = New System.Windows.Forms.TextBox
        Me.txtUserName = New System.Windows.Forms.TextBox
        Me.lblServerName = New System.Windows.Forms.Label
        Me.txtServerName = New System.Windows.Forms.TextBox
        Me.cboOption1 = New System.Windows.Forms.ComboBox
        Me.cboOption2 = New System.Windows.Forms.ComboBox
        Me.lblOption1 = New System.Windows.Forms.Label
        Me.lblOption2 = New System.Windows.Forms.Label
        Me.txtM_SrLoaiSrP = New System.Windows.Forms.TextBox
        Me.lblDataObjectFilter = New System.Windows.Forms.Label
        Me.txtCatalogFilter = New System.Windows.Forms.TextBox
        Me.lb_Title_Loai_SRP = New System.Windows.Forms.Label
        Me.txtPackageNameFilter = New System.Windows.Forms.TextBox
        Me.lblPackageNameFilter = New System.Windows.Forms.Label
        Me.txtDataSourceFilter = New System.Windows.Forms.TextBox
        Me.lblDataSourceFilter = New System.Windows.Forms.Label
        Me.nudSetting = New System.Windows.Forms.NumericUpDown
        Me.cboOption3 = New System.Windows.Forms.ComboBox
        Me.cboM_SrOrganization = New System.Windows.Forms.ComboBox
        Me.lblSetting = New System.Windows.Forms.Label
        Me.lbM_SrOrganization = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.dtM_SrFTIME = New System.Windows.Forms.DateTimePicker
        Me.Label13 = New System.Windows.Forms.Label
        Me.dtM_SrDTIME = New System.Windows.Forms.DateTimePicker
        Me.Label12 = New System.Windows.Forms.Label
        Me.panBottom = New System.Windows.Forms.Panel
        Me.btnClose = New System.Windows.Forms.Button
        Me.cmpClose = New System.Windows.Forms.PictureBox
        Me.cmpPrint = New System.Windows.Forms.PictureBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.cboPrinter = New System.Windows.Forms.ComboBox
        Me.btnSrNext = New System.Windows.Forms.Button
        Me.btnSrPreview = New System.Windows.Forms.Button
        Me.m_rp = New PWReportViewer
        Me.timSave_Option_Report_Door = New System.Windows.Forms.Timer(Me._components)
        Me.sct_cr.Panel1.SuspendLayout()
        Me.sct_cr.Panel2.SuspendLayout()
        Me.sct_cr.SuspendLayout()
        Me.pnSearchReport.SuspendLayout()
        CType(Me.nudM_SrZOOM, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grbxX.SuspendLayout()
        CType(Me.nudSetting, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panBottom.SuspendLayout()
        CType(Me.cmpClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmpPrint, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'sct_cr
        '
        Me.sct_cr.BackColor = System.Drawing.SystemColors.Control
        Me.sct_cr.Dock = System.Windows.Forms.DockStyle.Fill
        Me.sct_cr.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.sct_cr.Location = New System.Drawing.Point(0, 0)
        Me.sct_cr.Name = "sct_cr"
        Me.sct_cr.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'sct_cr.Panel1
        '
        Me.sct_cr.Panel1.AutoScroll = True
        Me.sct_cr.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.sct_cr.Panel1.Controls.Add(Me.pnSearchReport)
        Me.sct_cr.Panel1.Controls.Add(Me.panBottom)
        '
        'sct_cr.Panel2
        '
        Me.sct_cr.Panel2.BackColor = System.Drawing.SystemColors.Control
        Me.sct_cr.Panel2.Controls.Add(Me.m_rp)
        Me.sct_cr.Size = New System.Drawing.Size(1082, 543)
        Me.sct_cr.SplitterDistance = 250
        Me.sct_cr.TabIndex = 0
        '
        'pnSearchReport
        '
        Me.pnSearchReport.AutoScroll = True
        Me.pnSearchReport.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnSearchReport.Controls.Add(Me.ckM_SrSRPRefresh)
        Me.pnSearchReport.Controls.Add(Me.cboM_SrNGAY_HAT)
        Me.pnSearchReport.Controls.Add(Me.Label37)
        Me.pnSearchReport.Controls.Add(Me.txtM_SrREPORT_TITLE_5)
        Me.pnSearchReport.Controls.Add(Me.Label24)
        Me.pnSearchReport.Controls.Add(Me.txtM_SrREPORT_TITLE_4)
        Me.pnSearchReport.Controls.Add(Me.Label25)
        Me.pnSearchReport.Controls.Add(Me.lbTypeReport)
        Me.pnSearchReport.Controls.Add(Me.btnM_SrSAVE_REPORT)
        Me.pnSearchReport.Controls.Add(Me.Label7)
        Me.pnSearchReport.Controls.Add(Me.ckM_SrDISPLAY_STATUS)
        Me.pnSearchReport.Controls.Add(Me.nudM_SrZOOM)
        Me.pnSearchReport.Controls.Add(Me.lbnudM_SrZOOM)
        Me.pnSearchReport.Controls.Add(Me.grbxX)
        Me.pnSearchReport.Controls.Add(Me.cboOption1)
        Me.pnSearchReport.Controls.Add(Me.cboOption2)
        Me.pnSearchReport.Controls.Add(Me.lblOption1)
        Me.pnSearchReport.Controls.Add(Me.lblOption2)
        Me.pnSearchReport.Controls.Add(Me.txtM_SrLoaiSrP)
        Me.pnSearchReport.Controls.Add(Me.lblDataObjectFilter)
        Me.pnSearchReport.Controls.Add(Me.txtCatalogFilter)
        Me.pnSearchReport.Controls.Add(Me.lb_Title_Loai_SRP)
        Me.pnSearchReport.Controls.Add(Me.txtPackageNameFilter)
        Me.pnSearchReport.Controls.Add(Me.lblPackageNameFilter)
        Me.pnSearchReport.Controls.Add(Me.txtDataSourceFilter)
        Me.pnSearchReport.Controls.Add(Me.lblDataSourceFilter)
        Me.pnSearchReport.Controls.Add(Me.nudSetting)
        Me.pnSearchReport.Controls.Add(Me.cboOption3)
        Me.pnSearchReport.Controls.Add(Me.cboM_SrOrganization)
        Me.pnSearchReport.Controls.Add(Me.lblSetting)
        Me.pnSearchReport.Controls.Add(Me.lbM_SrOrganization)
        Me.pnSearchReport.Controls.Add(Me.Label14)
        Me.pnSearchReport.Controls.Add(Me.dtM_SrFTIME)
        Me.pnSearchReport.Controls.Add(Me.Label13)
        Me.pnSearchReport.Controls.Add(Me.dtM_SrDTIME)
        Me.pnSearchReport.Controls.Add(Me.Label12)
        Me.pnSearchReport.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnSearchReport.Location = New System.Drawing.Point(0, 34)
        Me.pnSearchReport.Name = "pnSearchReport"
        Me.pnSearchReport.Size = New System.Drawing.Size(1082, 216)
        Me.pnSearchReport.TabIndex = 1
        '
        'ckM_SrSRPRefresh
        '
        Me.ckM_SrSRPRefresh.AutoSize = True
        Me.ckM_SrSRPRefresh.Location = New System.Drawing.Point(677, 169)
        Me.ckM_SrSRPRefresh.Name = "ckM_SrSRPRefresh"
        Me.ckM_SrSRPRefresh.Size = New System.Drawing.Size(160, 17)
        Me.ckM_SrSRPRefresh.TabIndex = 65
        Me.ckM_SrSRPRefresh.Text = "Tự động Tìm kiếm SRP"
        Me.ckM_SrSRPRefresh.UseVisualStyleBackColor = True
        '
        'cboM_SrNGAY_HAT
        '
        Me.cboM_SrNGAY_HAT.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboM_SrNGAY_HAT.DropDownWidth = 250
        Me.cboM_SrNGAY_HAT.FormattingEnabled = True
        Me.cboM_SrNGAY_HAT.Items.AddRange(New Object() {"Flat", "Popup", "Standard"})
        Me.cboM_SrNGAY_HAT.Location = New System.Drawing.Point(544, 162)
        Me.cboM_SrNGAY_HAT.Name = "cboM_SrNGAY_HAT"
        Me.cboM_SrNGAY_HAT.Size = New System.Drawing.Size(115, 21)
        Me.cboM_SrNGAY_HAT.TabIndex = 64
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(312, 167)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(126, 13)
        Me.Label37.TabIndex = 63
        Me.Label37.Text = "Kiểu Ngày hiển thị ngày:"
        '
        'txtM_SrREPORT_TITLE_5
        '
        Me.txtM_SrREPORT_TITLE_5.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "RVParaExecutionAccountName", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.txtM_SrREPORT_TITLE_5.Location = New System.Drawing.Point(544, 136)
        Me.txtM_SrREPORT_TITLE_5.Name = "txtM_SrREPORT_TITLE_5"
        Me.txtM_SrREPORT_TITLE_5.Size = New System.Drawing.Size(115, 21)
        Me.txtM_SrREPORT_TITLE_5.TabIndex = 62
        Me.txtM_SrREPORT_TITLE_5.Text = My.MySettings.Default.RVParaExecutionAccountName
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(312, 143)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(169, 13)
        Me.Label24.TabIndex = 61
        Me.Label24.Text = "Nhãn Tiêu đề 5 trên Report (Lớp 1):"
        '
        'txtM_SrREPORT_TITLE_4
        '
        Me.txtM_SrREPORT_TITLE_4.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "RVParaMachineName", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.txtM_SrREPORT_TITLE_4.Location = New System.Drawing.Point(172, 162)
        Me.txtM_SrREPORT_TITLE_4.Name = "txtM_SrREPORT_TITLE_4"
        Me.txtM_SrREPORT_TITLE_4.Size = New System.Drawing.Size(115, 21)
        Me.txtM_SrREPORT_TITLE_4.TabIndex = 60
        Me.txtM_SrREPORT_TITLE_4.Text = My.MySettings.Default.RVParaMachineName
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(11, 169)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(76, 13)
        Me.Label25.TabIndex = 59
        Me.Label25.Text = "Nhãn Tiêu đề 4:"
        '
        'lbTypeReport
        '
        Me.lbTypeReport.AutoSize = True
        Me.lbTypeReport.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbTypeReport.ForeColor = System.Drawing.Color.DarkRed
        Me.lbTypeReport.Location = New System.Drawing.Point(11, 190)
        Me.lbTypeReport.Name = "lbTypeReport"
        Me.lbTypeReport.Size = New System.Drawing.Size(656, 13)
        Me.lbTypeReport.TabIndex = 58
        Me.lbTypeReport.Text = "Dữ liệu mẫu cho Báo cáo Tài liệu-Report (Tất cả kiểu Báo cáo) ---->>>>"
        '
        'btnM_SrSAVE_REPORT
        '
        Me.btnM_SrSAVE_REPORT.Location = New System.Drawing.Point(677, 113)
        Me.btnM_SrSAVE_REPORT.Name = "btnM_SrSAVE_REPORT"
        Me.btnM_SrSAVE_REPORT.Size = New System.Drawing.Size(101, 23)
        Me.btnM_SrSAVE_REPORT.TabIndex = 57
        Me.btnM_SrSAVE_REPORT.Text = "Save và Refresh"
        Me.btnM_SrSAVE_REPORT.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(894, 143)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(47, 13)
        Me.Label7.TabIndex = 56
        Me.Label7.Text = "(Pixels):"
        '
        'ckM_SrDISPLAY_STATUS
        '
        Me.ckM_SrDISPLAY_STATUS.AutoSize = True
        Me.ckM_SrDISPLAY_STATUS.Location = New System.Drawing.Point(677, 142)
        Me.ckM_SrDISPLAY_STATUS.Name = "ckM_SrDISPLAY_STATUS"
        Me.ckM_SrDISPLAY_STATUS.Size = New System.Drawing.Size(157, 17)
        Me.ckM_SrDISPLAY_STATUS.TabIndex = 55
        Me.ckM_SrDISPLAY_STATUS.Text = "Hiển thị Status"
        Me.ckM_SrDISPLAY_STATUS.UseVisualStyleBackColor = True
        '
        'nudM_SrZOOM
        '
        Me.nudM_SrZOOM.Location = New System.Drawing.Point(836, 139)
        Me.nudM_SrZOOM.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.nudM_SrZOOM.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudM_SrZOOM.Name = "nudM_SrZOOM"
        Me.nudM_SrZOOM.Size = New System.Drawing.Size(54, 21)
        Me.nudM_SrZOOM.TabIndex = 31
        Me.nudM_SrZOOM.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'lbnudM_SrZOOM
        '
        Me.lbnudM_SrZOOM.AutoSize = True
        Me.lbnudM_SrZOOM.BackColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.lbnudM_SrZOOM.Location = New System.Drawing.Point(813, 147)
        Me.lbnudM_SrZOOM.Name = "lbnudM_SrZOOM"
        Me.lbnudM_SrZOOM.Size = New System.Drawing.Size(0, 13)
        Me.lbnudM_SrZOOM.TabIndex = 30
        '
        'grbxX
        '
        Me.grbxX.Controls.Add(Me.Label8_2_1)
        Me.grbxX.Controls.Add(Me.btnM_SrchueTay)
        Me.grbxX.Controls.Add(Me.Label40)
        Me.grbxX.Controls.Add(Me.cboM_SrTrangThai)
        Me.grbxX.Controls.Add(Me.lblView_INFOR_SRP)
        Me.grbxX.Controls.Add(Me.ckM_SrIskgOCucDonVi)
        Me.grbxX.Controls.Add(Me.lblPassword)
        Me.grbxX.Controls.Add(Me.txtPassword)
        Me.grbxX.Controls.Add(Me.txtUserName)
        Me.grbxX.Controls.Add(Me.lblServerName)
        Me.grbxX.Controls.Add(Me.txtServerName)
        Me.grbxX.Location = New System.Drawing.Point(677, 4)
        Me.grbxX.Name = "grbxX"
        Me.grbxX.Size = New System.Drawing.Size(388, 100)
        Me.grbxX.TabIndex = 28
        Me.grbxX.TabStop = False
        Me.grbxX.Text = "      "
        '
        'Label8_2_1
        '
        Me.Label8_2_1.AutoSize = True
        Me.Label8_2_1.Location = New System.Drawing.Point(15, 52)
        Me.Label8_2_1.Name = "Label8_2_1"
        Me.Label8_2_1.Size = New System.Drawing.Size(43, 13)
        Me.Label8_2_1.TabIndex = 56
        Me.Label8_2_1.Text = "Search"
        '
        'btnM_SrchueTay
        '
        Me.btnM_SrchueTay.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btnM_SrchueTay.FlatAppearance.BorderColor = System.Drawing.Color.SlateGray
        Me.btnM_SrchueTay.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnM_SrchueTay.Image = CType(resources.GetObject("btnM_SrchueTay.Image"), System.Drawing.Image)
        Me.btnM_SrchueTay.Location = New System.Drawing.Point(212, 71)
        Me.btnM_SrchueTay.Name = "btnM_SrchueTay"
        Me.btnM_SrchueTay.Size = New System.Drawing.Size(21, 19)
        Me.btnM_SrchueTay.TabIndex = 50
        Me.btnM_SrchueTay.UseVisualStyleBackColor = False
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.ForeColor = System.Drawing.Color.Blue
        Me.Label40.Location = New System.Drawing.Point(239, 77)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(117, 13)
        Me.Label40.TabIndex = 51
        Me.Label40.Text = "Trạng thái"
        Me.Label40.Visible = False
        '
        'cboM_SrTrangThai
        '
        Me.cboM_SrTrangThai.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboM_SrTrangThai.FormattingEnabled = True
        Me.cboM_SrTrangThai.Location = New System.Drawing.Point(96, 71)
        Me.cboM_SrTrangThai.Name = "cboM_SrTrangThai"
        Me.cboM_SrTrangThai.Size = New System.Drawing.Size(101, 21)
        Me.cboM_SrTrangThai.TabIndex = 49
        '
        'lblView_INFOR_SRP
        '
        Me.lblView_INFOR_SRP.AutoSize = True
        Me.lblView_INFOR_SRP.Location = New System.Drawing.Point(15, 79)
        Me.lblView_INFOR_SRP.Name = "lblView_INFOR_SRP"
        Me.lblView_INFOR_SRP.Size = New System.Drawing.Size(53, 13)
        Me.lblView_INFOR_SRP.TabIndex = 55
        Me.lblView_INFOR_SRP.Text = "Hiển thị thông tin 2 Lớp:"
        '
        'ckM_SrIskgOCucDonVi
        '
        Me.ckM_SrIskgOCucDonVi.AutoSize = True
        Me.ckM_SrIskgOCucDonVi.Checked = My.MySettings.Default.UseWinAuth
        Me.ckM_SrIskgOCucDonVi.CheckState = If(My.MySettings.Default.UseWinAuth, System.Windows.Forms.CheckState.Checked, System.Windows.Forms.CheckState.Unchecked)
        Me.ckM_SrIskgOCucDonVi.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.MySettings.Default, "UseWinAuth", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.ckM_SrIskgOCucDonVi.Location = New System.Drawing.Point(212, 22)
        Me.ckM_SrIskgOCucDonVi.Name = "ckM_SrIskgOCucDonVi"
        Me.ckM_SrIskgOCucDonVi.Size = New System.Drawing.Size(163, 17)
        Me.ckM_SrIskgOCucDonVi.TabIndex = 54
        Me.ckM_SrIskgOCucDonVi.Text = "Không cục đơn vị"
        Me.ckM_SrIskgOCucDonVi.UseVisualStyleBackColor = True
        '
        'lblPassword
        '
        Me.lblPassword.AutoSize = True
        Me.lblPassword.Location = New System.Drawing.Point(209, 52)
        Me.lblPassword.Name = "lblPassword"
        Me.lblPassword.Size = New System.Drawing.Size(53, 13)
        Me.lblPassword.TabIndex = 53
        Me.lblPassword.Text = "Mật khẩu:"
        '
        'txtPassword
        '
        Me.txtPassword.BackColor = System.Drawing.Color.DarkGray
        Me.txtPassword.Location = New System.Drawing.Point(269, 45)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.Size = New System.Drawing.Size(107, 21)
        Me.txtPassword.TabIndex = 48
        '
        'txtUserName
        '
        Me.txtUserName.BackColor = System.Drawing.Color.DarkGray
        Me.txtUserName.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "UserName", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.txtUserName.Location = New System.Drawing.Point(96, 45)
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.Size = New System.Drawing.Size(101, 21)
        Me.txtUserName.TabIndex = 47
        Me.txtUserName.Text = My.MySettings.Default.UserName
        '
        'lblServerName
        '
        Me.lblServerName.AutoSize = True
        Me.lblServerName.Location = New System.Drawing.Point(15, 26)
        Me.lblServerName.Name = "lblServerName"
        Me.lblServerName.Size = New System.Drawing.Size(39, 13)
        Me.lblServerName.TabIndex = 52
        Me.lblServerName.Text = "Máy chủ:"
        '
        'txtServerName
        '
        Me.txtServerName.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "ServerName", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.txtServerName.Location = New System.Drawing.Point(96, 19)
        Me.txtServerName.Name = "txtServerName"
        Me.txtServerName.Size = New System.Drawing.Size(101, 21)
        Me.txtServerName.TabIndex = 46
        Me.txtServerName.Text = My.MySettings.Default.ServerName
        '
        'cboOption1
        '
        Me.cboOption1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboOption1.FormattingEnabled = True
        Me.cboOption1.Items.AddRange(New Object() {"Location", "Price"})
        Me.cboOption1.Location = New System.Drawing.Point(544, 110)
        Me.cboOption1.Name = "cboOption1"
        Me.cboOption1.Size = New System.Drawing.Size(115, 21)
        Me.cboOption1.TabIndex = 26
        '
        'cboOption2
        '
        Me.cboOption2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboOption2.FormattingEnabled = True
        Me.cboOption2.Items.AddRange(New Object() {"Location", "Price"})
        Me.cboOption2.Location = New System.Drawing.Point(544, 83)
        Me.cboOption2.Name = "cboOption2"
        Me.cboOption2.Size = New System.Drawing.Size(115, 21)
        Me.cboOption2.TabIndex = 25
        '
        'lblOption1
        '
        Me.lblOption1.AutoSize = True
        Me.lblOption1.Location = New System.Drawing.Point(312, 115)
        Me.lblOption1.Name = "lblOption1"
        Me.lblOption1.Size = New System.Drawing.Size(121, 13)
        Me.lblOption1.TabIndex = 24
        Me.lblOption1.Text = "Tùy chọn 1:"
        '
        'lblOption2
        '
        Me.lblOption2.AutoSize = True
        Me.lblOption2.Location = New System.Drawing.Point(312, 89)
        Me.lblOption2.Name = "lblOption2"
        Me.lblOption2.Size = New System.Drawing.Size(103, 13)
        Me.lblOption2.TabIndex = 22
        Me.lblOption2.Text = "Tùy chọn 2:"
        '
        'txtM_SrLoaiSrP
        '
        Me.txtM_SrLoaiSrP.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "DataObjectFilter", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.txtM_SrLoaiSrP.Location = New System.Drawing.Point(544, 57)
        Me.txtM_SrLoaiSrP.Name = "txtM_SrLoaiSrP"
        Me.txtM_SrLoaiSrP.Size = New System.Drawing.Size(115, 21)
        Me.txtM_SrLoaiSrP.TabIndex = 21
        Me.txtM_SrLoaiSrP.Text = My.MySettings.Default.DataObjectFilter
        '
        'lblDataObjectFilter
        '
        Me.lblDataObjectFilter.AutoSize = True
        Me.lblDataObjectFilter.Location = New System.Drawing.Point(312, 63)
        Me.lblDataObjectFilter.Name = "lblDataObjectFilter"
        Me.lblDataObjectFilter.Size = New System.Drawing.Size(182, 13)
        Me.lblDataObjectFilter.TabIndex = 20
        Me.lblDataObjectFilter.Text = "Lọc Data Object:"
        '
        'txtCatalogFilter
        '
        Me.txtCatalogFilter.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "CatalogFilter", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.txtCatalogFilter.Location = New System.Drawing.Point(544, 31)
        Me.txtCatalogFilter.Name = "txtCatalogFilter"
        Me.txtCatalogFilter.Size = New System.Drawing.Size(115, 21)
        Me.txtCatalogFilter.TabIndex = 19
        Me.txtCatalogFilter.Text = My.MySettings.Default.CatalogFilter
        '
        'lb_Title_Loai_SRP
        '
        Me.lb_Title_Loai_SRP.AutoSize = True
        Me.lb_Title_Loai_SRP.Location = New System.Drawing.Point(312, 37)
        Me.lb_Title_Loai_SRP.Name = "lb_Title_Loai_SRP"
        Me.lb_Title_Loai_SRP.Size = New System.Drawing.Size(110, 13)
        Me.lb_Title_Loai_SRP.TabIndex = 18
        Me.lb_Title_Loai_SRP.Text = "Nhãn Tiêu đề Loại SRP:"
        '
        'txtPackageNameFilter
        '
        Me.txtPackageNameFilter.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "PackageNameFilter", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.txtPackageNameFilter.Location = New System.Drawing.Point(172, 136)
        Me.txtPackageNameFilter.Name = "txtPackageNameFilter"
        Me.txtPackageNameFilter.Size = New System.Drawing.Size(115, 21)
        Me.txtPackageNameFilter.TabIndex = 17
        Me.txtPackageNameFilter.Text = My.MySettings.Default.PackageNameFilter
        '
        'lblPackageNameFilter
        '
        Me.lblPackageNameFilter.AutoSize = True
        Me.lblPackageNameFilter.Location = New System.Drawing.Point(11, 143)
        Me.lblPackageNameFilter.Name = "lblPackageNameFilter"
        Me.lblPackageNameFilter.Size = New System.Drawing.Size(104, 13)
        Me.lblPackageNameFilter.TabIndex = 16
        Me.lblPackageNameFilter.Text = "Lọc Package Name:"
        '
        'txtDataSourceFilter
        '
        Me.txtDataSourceFilter.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "DataSourceFilter", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.txtDataSourceFilter.Location = New System.Drawing.Point(544, 5)
        Me.txtDataSourceFilter.Name = "txtDataSourceFilter"
        Me.txtDataSourceFilter.Size = New System.Drawing.Size(115, 21)
        Me.txtDataSourceFilter.TabIndex = 15
        Me.txtDataSourceFilter.Text = My.MySettings.Default.DataSourceFilter
        '
        'lblDataSourceFilter
        '
        Me.lblDataSourceFilter.AutoSize = True
        Me.lblDataSourceFilter.Location = New System.Drawing.Point(312, 11)
        Me.lblDataSourceFilter.Name = "lblDataSourceFilter"
        Me.lblDataSourceFilter.Size = New System.Drawing.Size(205, 13)
        Me.lblDataSourceFilter.TabIndex = 14
        Me.lblDataSourceFilter.Text = "Lọc Data Source:"
        '
        'nudSetting
        '
        Me.nudSetting.Location = New System.Drawing.Point(172, 110)
        Me.nudSetting.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudSetting.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudSetting.Name = "nudSetting"
        Me.nudSetting.Size = New System.Drawing.Size(115, 21)
        Me.nudSetting.TabIndex = 13
        Me.nudSetting.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'cboOption3
        '
        Me.cboOption3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboOption3.FormattingEnabled = True
        Me.cboOption3.Items.AddRange(New Object() {"Loại 1", "Loại 2", "Loại 3"})
        Me.cboOption3.Location = New System.Drawing.Point(172, 83)
        Me.cboOption3.Name = "cboOption3"
        Me.cboOption3.Size = New System.Drawing.Size(115, 21)
        Me.cboOption3.TabIndex = 12
        '
        'cboM_SrOrganization
        '
        Me.cboM_SrOrganization.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboM_SrOrganization.FormattingEnabled = True
        Me.cboM_SrOrganization.Items.AddRange(New Object() {"Flat", "Popup", "Standard", "System"})
        Me.cboM_SrOrganization.Location = New System.Drawing.Point(172, 56)
        Me.cboM_SrOrganization.Name = "cboM_SrOrganization"
        Me.cboM_SrOrganization.Size = New System.Drawing.Size(115, 21)
        Me.cboM_SrOrganization.TabIndex = 11
        '
        'lblSetting
        '
        Me.lblSetting.AutoSize = True
        Me.lblSetting.BackColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.lblSetting.Location = New System.Drawing.Point(11, 118)
        Me.lblSetting.Name = "lblSetting"
        Me.lblSetting.Size = New System.Drawing.Size(137, 13)
        Me.lblSetting.TabIndex = 10
        Me.lblSetting.Text = "Giá trị:"
        '
        'lbM_SrOrganization
        '
        Me.lbM_SrOrganization.AutoSize = True
        Me.lbM_SrOrganization.BackColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.lbM_SrOrganization.Location = New System.Drawing.Point(11, 91)
        Me.lbM_SrOrganization.Name = "lbM_SrOrganization"
        Me.lbM_SrOrganization.Size = New System.Drawing.Size(76, 13)
        Me.lbM_SrOrganization.TabIndex = 9
        Me.lbM_SrOrganization.Text = "Loại ( (9000) Việt Nam:"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.Label14.Location = New System.Drawing.Point(11, 64)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(88, 13)
        Me.Label14.TabIndex = 8
        Me.Label14.Text = "Ngày Hiệu Lực:"
        '
        'dtM_SrFTIME
        '
        Me.dtM_SrFTIME.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtM_SrFTIME.Location = New System.Drawing.Point(172, 30)
        Me.dtM_SrFTIME.Name = "dtM_SrFTIME"
        Me.dtM_SrFTIME.Size = New System.Drawing.Size(115, 21)
        Me.dtM_SrFTIME.TabIndex = 7
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.Label13.Location = New System.Drawing.Point(11, 37)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(51, 13)
        Me.Label13.TabIndex = 6
        Me.Label13.Text = "Lên Ngày:"
        '
        'dtM_SrDTIME
        '
        Me.dtM_SrDTIME.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtM_SrDTIME.Location = New System.Drawing.Point(172, 4)
        Me.dtM_SrDTIME.Name = "dtM_SrDTIME"
        Me.dtM_SrDTIME.Size = New System.Drawing.Size(115, 21)
        Me.dtM_SrDTIME.TabIndex = 5
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.Label12.Location = New System.Drawing.Point(11, 11)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(57, 13)
        Me.Label12.TabIndex = 4
        Me.Label12.Text = "Từ Ngày:"
        '
        'panBottom
        '
        Me.panBottom.BackColor = System.Drawing.Color.Transparent
        Me.panBottom.BackgroundImage = CType(resources.GetObject("panBottom.BackgroundImage"), System.Drawing.Image)
        Me.panBottom.Controls.Add(Me.btnClose)
        Me.panBottom.Controls.Add(Me.cmpClose)
        Me.panBottom.Controls.Add(Me.cmpPrint)
        Me.panBottom.Controls.Add(Me.Label10)
        Me.panBottom.Controls.Add(Me.cboPrinter)
        Me.panBottom.Controls.Add(Me.btnSrNext)
        Me.panBottom.Controls.Add(Me.btnSrPreview)
        Me.panBottom.Dock = System.Windows.Forms.DockStyle.Top
        Me.panBottom.Location = New System.Drawing.Point(0, 0)
        Me.panBottom.Name = "panBottom"
        Me.panBottom.Size = New System.Drawing.Size(1082, 34)
        Me.panBottom.TabIndex = 0
        '
        'btnClose
        '
        Me.btnClose.BackColor = System.Drawing.SystemColors.Control
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.Image = CType(resources.GetObject("btnClose.Image"), System.Drawing.Image)
        Me.btnClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnClose.Location = New System.Drawing.Point(799, 5)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(116, 25)
        Me.btnClose.TabIndex = 30
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'cmpClose
        '
        Me.cmpClose.Image = CType(resources.GetObject("cmpClose.Image"), System.Drawing.Image)
        Me.cmpClose.Location = New System.Drawing.Point(1007, 7)
        Me.cmpClose.Name = "cmpClose"
        Me.cmpClose.Size = New System.Drawing.Size(20, 24)
        Me.cmpClose.TabIndex = 5
        Me.cmpClose.TabStop = False
        Me.cmpClose.Visible = False
        '
        'cmpPrint
        '
        Me.cmpPrint.Image = CType(resources.GetObject("cmpPrint.Image"), System.Drawing.Image)
        Me.cmpPrint.Location = New System.Drawing.Point(1017, 8)
        Me.cmpPrint.Name = "cmpPrint"
        Me.cmpPrint.Size = New System.Drawing.Size(23, 23)
        Me.cmpPrint.TabIndex = 4
        Me.cmpPrint.TabStop = False
        Me.cmpPrint.Visible = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(3, 13)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(198, 13)
        Me.Label10.TabIndex = 3
        Me.Label10.Text = "Chọn Máy in Report cho Preview:"
        '
        'cboPrinter
        '
        Me.cboPrinter.BackColor = System.Drawing.SystemColors.Window
        Me.cboPrinter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPrinter.DropDownWidth = 600
        Me.cboPrinter.FormattingEnabled = True
        Me.cboPrinter.Location = New System.Drawing.Point(207, 7)
        Me.cboPrinter.Name = "cboPrinter"
        Me.cboPrinter.Size = New System.Drawing.Size(453, 21)
        Me.cboPrinter.TabIndex = 2
        '
        'btnSrNext
        '
        Me.btnSrNext.BackColor = System.Drawing.SystemColors.Control
        Me.btnSrNext.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnSrNext.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSrNext.Image = CType(resources.GetObject("btnSrNext.Image"), System.Drawing.Image)
        Me.btnSrNext.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSrNext.Location = New System.Drawing.Point(678, 5)
        Me.btnSrNext.Name = "btnSrNext"
        Me.btnSrNext.Size = New System.Drawing.Size(115, 25)
        Me.btnSrNext.TabIndex = 29
        Me.btnSrNext.Text = "Preview Report"
        Me.btnSrNext.UseVisualStyleBackColor = False
        '
        'btnSrPreview
        '
        Me.btnSrPreview.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSrPreview.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSrPreview.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.btnSrPreview.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.btnSrPreview.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.btnSrPreview.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSrPreview.Image = CType(resources.GetObject("btnSrPreview.Image"), System.Drawing.Image)
        Me.btnSrPreview.Location = New System.Drawing.Point(1033, 5)
        Me.btnSrPreview.Name = "btnSrPreview"
        Me.btnSrPreview.Size = New System.Drawing.Size(42, 23)
        Me.btnSrPreview.TabIndex = 1
        Me.btnSrPreview.Tag = "..."
        Me.btnSrPreview.UseVisualStyleBackColor = True
        '
        'm_rp
        '
        Me.m_rp.BackColor = System.Drawing.SystemColors.Control
        Me.m_rp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.m_rp.Location = New System.Drawing.Point(0, 0)
        Me.m_rp.Name = "m_rp"
        Me.m_rp.ShowPrintButton = False
        Me.m_rp.Size = New System.Drawing.Size(1082, 289)
        Me.m_rp.TabIndex = 0
        '
        'timSave_Option_Report_Door
        '
        '
        'frmReportViewer
        '
        Me.AcceptButton = Me.btnSrNext
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(1082, 543)
        Me.Controls.Add(Me.sct_cr)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmReportViewer"
        Me.Text = "Report Viewer"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.sct_cr.Panel1.ResumeLayout(False)
        Me.sct_cr.Panel2.ResumeLayout(False)
        Me.sct_cr.ResumeLayout(False)
        Me.pnSearchReport.ResumeLayout(False)
        Me.pnSearchReport.PerformLayout()
        CType(Me.nudM_SrZOOM, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grbxX.ResumeLayout(False)
        Me.grbxX.PerformLayout()
        CType(Me.nudSetting, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panBottom.ResumeLayout(False)
        Me.panBottom.PerformLayout()
        CType(Me.cmpClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmpPrint, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
