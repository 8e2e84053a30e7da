Imports Resources2

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPurgeHistory
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Friend WithEvents Panel1 As System.Windows.Forms.Panel
	Friend WithEvents lblNote As System.Windows.Forms.Label
	Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
	Friend WithEvents cmdClose As System.Windows.Forms.Button
	Friend WithEvents pnlProcess As System.Windows.Forms.Panel
	Friend WithEvents lblProcessMsg As System.Windows.Forms.Label
	Friend WithEvents cmdDeleteRecords As System.Windows.Forms.Button
	Friend WithEvents updownDays As System.Windows.Forms.NumericUpDown
	Friend WithEvents picSuccess As System.Windows.Forms.PictureBox
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents picRunning As System.Windows.Forms.PictureBox
	Friend WithEvents picError As System.Windows.Forms.PictureBox
	Friend WithEvents chkCloseWhenDone As System.Windows.Forms.CheckBox
	Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
	Friend WithEvents rbAllRecords As System.Windows.Forms.RadioButton
	Friend WithEvents rbMatchingCriteria As System.Windows.Forms.RadioButton
	Friend WithEvents Label5 As System.Windows.Forms.Label
	Friend WithEvents txtPackageName As System.Windows.Forms.TextBox
	Friend WithEvents Label4 As System.Windows.Forms.Label
	Friend WithEvents txtMachineName As System.Windows.Forms.TextBox
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPurgeHistory))
		Me.Panel1 = New System.Windows.Forms.Panel()
		Me.lblNote = New System.Windows.Forms.Label()
		Me.PictureBox1 = New System.Windows.Forms.PictureBox()
		Me.cmdClose = New System.Windows.Forms.Button()
		Me.pnlProcess = New System.Windows.Forms.Panel()
		Me.lblProcessMsg = New System.Windows.Forms.Label()
		Me.picRunning = New System.Windows.Forms.PictureBox()
		Me.picSuccess = New System.Windows.Forms.PictureBox()
		Me.picError = New System.Windows.Forms.PictureBox()
		Me.cmdDeleteRecords = New System.Windows.Forms.Button()
		Me.updownDays = New System.Windows.Forms.NumericUpDown()
		Me.Label3 = New System.Windows.Forms.Label()
		Me.chkCloseWhenDone = New System.Windows.Forms.CheckBox()
		Me.GroupBox1 = New System.Windows.Forms.GroupBox()
		Me.Label2 = New System.Windows.Forms.Label()
		Me.Label5 = New System.Windows.Forms.Label()
		Me.txtPackageName = New System.Windows.Forms.TextBox()
		Me.Label4 = New System.Windows.Forms.Label()
		Me.txtMachineName = New System.Windows.Forms.TextBox()
		Me.rbMatchingCriteria = New System.Windows.Forms.RadioButton()
		Me.rbAllRecords = New System.Windows.Forms.RadioButton()
		Me.GroupBox2 = New System.Windows.Forms.GroupBox()
		Me.Panel1.SuspendLayout()
		CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.pnlProcess.SuspendLayout()
		CType(Me.picRunning, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.picSuccess, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.picError, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.updownDays, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.GroupBox1.SuspendLayout()
		Me.SuspendLayout()
		'
		'Panel1
		'
		Me.Panel1.BackColor = System.Drawing.SystemColors.Info
		Me.Panel1.Controls.Add(Me.lblNote)
		Me.Panel1.Controls.Add(Me.PictureBox1)
		Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
		Me.Panel1.Location = New System.Drawing.Point(0, 0)
		Me.Panel1.Name = StringTable.ReadText2978Len12()
		Me.Panel1.Size = New System.Drawing.Size(530, 62)
		Me.Panel1.TabIndex = 25
		'
		'lblNote
		'
		Me.lblNote.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
			Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lblNote.Location = New System.Drawing.Point(59, 5)
		Me.lblNote.Name = StringTable.ReadText330Len14()
		Me.lblNote.Size = New System.Drawing.Size(467, 52)
		Me.lblNote.TabIndex = 24
		Me.lblNote.Text = StringTable.ReadText1828Len390()
		'
		'PictureBox1
		'
		Me.PictureBox1.Image = CType(resources.GetObject(StringTable.ReadText9080Len34()), System.Drawing.Image)
		Me.PictureBox1.Location = New System.Drawing.Point(5, 4)
		Me.PictureBox1.Name = StringTable.ReadText4444Len22()
		Me.PictureBox1.Size = New System.Drawing.Size(51, 54)
		Me.PictureBox1.TabIndex = 23
		Me.PictureBox1.TabStop = False
		'
		'cmdClose
		'
		Me.cmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdClose.Location = New System.Drawing.Point(443, 297)
		Me.cmdClose.Name = StringTable.ReadText7724Len16()
		Me.cmdClose.Size = New System.Drawing.Size(75, 23)
		Me.cmdClose.TabIndex = 26
		Me.cmdClose.Text = StringTable.ReadText2544Len10()
		Me.cmdClose.UseVisualStyleBackColor = True
		'
		'pnlProcess
		'
		Me.pnlProcess.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
			Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.pnlProcess.BackColor = System.Drawing.SystemColors.Info
		Me.pnlProcess.Controls.Add(Me.lblProcessMsg)
		Me.pnlProcess.Controls.Add(Me.picRunning)
		Me.pnlProcess.Controls.Add(Me.picSuccess)
		Me.pnlProcess.Controls.Add(Me.picError)
		Me.pnlProcess.Location = New System.Drawing.Point(12, 297)
		Me.pnlProcess.Name = StringTable.ReadText224Len20()
		Me.pnlProcess.Size = New System.Drawing.Size(425, 23)
		Me.pnlProcess.TabIndex = 27
		Me.pnlProcess.Visible = False
		'
		'lblProcessMsg
		'
		Me.lblProcessMsg.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lblProcessMsg.AutoEllipsis = True
		Me.lblProcessMsg.Font = New System.Drawing.Font(StringTable.ReadText11152Len10(), 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblProcessMsg.ForeColor = System.Drawing.Color.Black
		Me.lblProcessMsg.Location = New System.Drawing.Point(25, 5)
		Me.lblProcessMsg.Name = StringTable.ReadText2218Len26()
		Me.lblProcessMsg.Size = New System.Drawing.Size(397, 13)
		Me.lblProcessMsg.TabIndex = 15
		Me.lblProcessMsg.Text = StringTable.ReadText1086Len52()
		'
		'picRunning
		'
		Me.picRunning.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.picRunning.Image = CType(resources.GetObject(StringTable.ReadText244Len32()), System.Drawing.Image)
		Me.picRunning.Location = New System.Drawing.Point(5, 3)
		Me.picRunning.Name = StringTable.ReadText244Len20()
		Me.picRunning.Size = New System.Drawing.Size(16, 16)
		Me.picRunning.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
		Me.picRunning.TabIndex = 34
		Me.picRunning.TabStop = False
		'
		'picSuccess
		'
		Me.picSuccess.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.picSuccess.Image = CType(resources.GetObject(StringTable.ReadText10212Len32()), System.Drawing.Image)
		Me.picSuccess.Location = New System.Drawing.Point(5, 3)
		Me.picSuccess.Name = StringTable.ReadText9660Len20()
		Me.picSuccess.Size = New System.Drawing.Size(16, 16)
		Me.picSuccess.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
		Me.picSuccess.TabIndex = 14
		Me.picSuccess.TabStop = False
		'
		'picError
		'
		Me.picError.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.picError.Image = CType(resources.GetObject(StringTable.ReadText9052Len28()), System.Drawing.Image)
		Me.picError.Location = New System.Drawing.Point(5, 3)
		Me.picError.Name = StringTable.ReadText8374Len16()
		Me.picError.Size = New System.Drawing.Size(16, 16)
		Me.picError.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
		Me.picError.TabIndex = 35
		Me.picError.TabStop = False
		'
		'cmdDeleteRecords
		'
		Me.cmdDeleteRecords.Font = New System.Drawing.Font(StringTable.ReadText8066Len40(), 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdDeleteRecords.ForeColor = System.Drawing.Color.Maroon
		Me.cmdDeleteRecords.Image = CType(resources.GetObject(StringTable.ReadText7214Len44()), System.Drawing.Image)
		Me.cmdDeleteRecords.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.cmdDeleteRecords.Location = New System.Drawing.Point(203, 224)
		Me.cmdDeleteRecords.Name = StringTable.ReadText7214Len32()
		Me.cmdDeleteRecords.Size = New System.Drawing.Size(150, 30)
		Me.cmdDeleteRecords.TabIndex = 29
		Me.cmdDeleteRecords.Text = StringTable.ReadText5796Len36()
		Me.cmdDeleteRecords.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.cmdDeleteRecords.UseVisualStyleBackColor = True
		'
		'updownDays
		'
		Me.updownDays.Location = New System.Drawing.Point(132, 74)
		Me.updownDays.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
		Me.updownDays.Name = StringTable.ReadText8734Len20()
		Me.updownDays.Size = New System.Drawing.Size(66, 20)
		Me.updownDays.TabIndex = 31
		Me.updownDays.Value = New Decimal(New Integer() {90, 0, 0, 0})
		'
		'Label3
		'
		Me.Label3.AutoSize = True
		Me.Label3.Location = New System.Drawing.Point(34, 81)
		Me.Label3.Name = StringTable.ReadText4532Len12()
		Me.Label3.Size = New System.Drawing.Size(97, 13)
		Me.Label3.TabIndex = 33
		Me.Label3.Text = StringTable.ReadText4318Len36()
		'
		'chkCloseWhenDone
		'
		Me.chkCloseWhenDone.AutoSize = True
		Me.chkCloseWhenDone.Location = New System.Drawing.Point(12, 262)
		Me.chkCloseWhenDone.Name = StringTable.ReadText3338Len32()
		Me.chkCloseWhenDone.Size = New System.Drawing.Size(223, 17)
		Me.chkCloseWhenDone.TabIndex = 35
		Me.chkCloseWhenDone.Text = StringTable.ReadText2544Len80()
		Me.chkCloseWhenDone.UseVisualStyleBackColor = True
		'
		'GroupBox1
		'
		Me.GroupBox1.Controls.Add(Me.Label2)
		Me.GroupBox1.Controls.Add(Me.Label5)
		Me.GroupBox1.Controls.Add(Me.txtPackageName)
		Me.GroupBox1.Controls.Add(Me.Label4)
		Me.GroupBox1.Controls.Add(Me.Label3)
		Me.GroupBox1.Controls.Add(Me.txtMachineName)
		Me.GroupBox1.Controls.Add(Me.updownDays)
		Me.GroupBox1.Controls.Add(Me.rbMatchingCriteria)
		Me.GroupBox1.Controls.Add(Me.rbAllRecords)
		Me.GroupBox1.Location = New System.Drawing.Point(12, 74)
		Me.GroupBox1.Name = StringTable.ReadText358Len18()
		Me.GroupBox1.Size = New System.Drawing.Size(506, 134)
		Me.GroupBox1.TabIndex = 36
		Me.GroupBox1.TabStop = False
		Me.GroupBox1.Text = StringTable.ReadText16Len42()
		'
		'Label2
		'
		Me.Label2.AutoSize = True
		Me.Label2.Location = New System.Drawing.Point(201, 81)
		Me.Label2.Name = StringTable.ReadText10244Len12()
		Me.Label2.Size = New System.Drawing.Size(37, 13)
		Me.Label2.TabIndex = 34
		Me.Label2.Text = StringTable.ReadText10000Len12()
		'
		'Label5
		'
		Me.Label5.AutoSize = True
		Me.Label5.Location = New System.Drawing.Point(272, 52)
		Me.Label5.Name = StringTable.ReadText9870Len12()
		Me.Label5.Size = New System.Drawing.Size(81, 13)
		Me.Label5.TabIndex = 5
		Me.Label5.Text = StringTable.ReadText856Len24()
		'
		'txtPackageName
		'
		Me.txtPackageName.Location = New System.Drawing.Point(359, 45)
		Me.txtPackageName.Name = StringTable.ReadText8816Len28()
		Me.txtPackageName.Size = New System.Drawing.Size(131, 20)
		Me.txtPackageName.TabIndex = 4
		Me.txtPackageName.Text = StringTable.ReadText626Len2()
		'
		'Label4
		'
		Me.Label4.AutoSize = True
		Me.Label4.Location = New System.Drawing.Point(34, 55)
		Me.Label4.Name = StringTable.ReadText8140Len12()
		Me.Label4.Size = New System.Drawing.Size(79, 13)
		Me.Label4.TabIndex = 3
		Me.Label4.Text = StringTable.ReadText7764Len24()
		'
		'txtMachineName
		'
		Me.txtMachineName.Location = New System.Drawing.Point(132, 48)
		Me.txtMachineName.Name = StringTable.ReadText7388Len28()
		Me.txtMachineName.Size = New System.Drawing.Size(134, 20)
		Me.txtMachineName.TabIndex = 2
		Me.txtMachineName.Text = StringTable.ReadText626Len2()
		'
		'rbMatchingCriteria
		'
		Me.rbMatchingCriteria.AutoSize = True
		Me.rbMatchingCriteria.Checked = True
		Me.rbMatchingCriteria.Font = New System.Drawing.Font(StringTable.ReadText8066Len40(), 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.rbMatchingCriteria.Location = New System.Drawing.Point(15, 25)
		Me.rbMatchingCriteria.Name = StringTable.ReadText10420Len36()
		Me.rbMatchingCriteria.Size = New System.Drawing.Size(488, 17)
		Me.rbMatchingCriteria.TabIndex = 1
		Me.rbMatchingCriteria.TabStop = True
		Me.rbMatchingCriteria.Text = StringTable.ReadText6120Len166()
		Me.rbMatchingCriteria.UseVisualStyleBackColor = True
		'
		'rbAllRecords
		'
		Me.rbAllRecords.AutoSize = True
		Me.rbAllRecords.Font = New System.Drawing.Font(StringTable.ReadText8066Len40(), 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.rbAllRecords.Location = New System.Drawing.Point(15, 100)
		Me.rbAllRecords.Name = StringTable.ReadText2474Len24()
		Me.rbAllRecords.Size = New System.Drawing.Size(157, 17)
		Me.rbAllRecords.TabIndex = 0
		Me.rbAllRecords.Text = StringTable.ReadText5668Len48()
		Me.rbAllRecords.UseVisualStyleBackColor = True
		'
		'GroupBox2
		'
		Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
			Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.GroupBox2.Location = New System.Drawing.Point(-1, 283)
		Me.GroupBox2.Name = StringTable.ReadText394Len18()
		Me.GroupBox2.Size = New System.Drawing.Size(536, 7)
		Me.GroupBox2.TabIndex = 37
		Me.GroupBox2.TabStop = False
		'
		'frmPurgeHistory
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(530, 332)
		Me.Controls.Add(Me.GroupBox2)
		Me.Controls.Add(Me.GroupBox1)
		Me.Controls.Add(Me.chkCloseWhenDone)
		Me.Controls.Add(Me.pnlProcess)
		Me.Controls.Add(Me.cmdDeleteRecords)
		Me.Controls.Add(Me.cmdClose)
		Me.Controls.Add(Me.Panel1)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Icon = CType(resources.GetObject(StringTable.ReadText86Len20()), System.Drawing.Icon)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = StringTable.ReadText10844Len30()
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = StringTable.ReadText10130Len38()
		Me.Panel1.ResumeLayout(False)
		CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.pnlProcess.ResumeLayout(False)
		Me.pnlProcess.PerformLayout()
		CType(Me.picRunning, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.picSuccess, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.picError, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.updownDays, System.ComponentModel.ISupportInitialize).EndInit()
		Me.GroupBox1.ResumeLayout(False)
		Me.GroupBox1.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
#End Region
End Class
