<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<Global.System.ComponentModel.Designer("System.Windows.Forms.Design.ParentControlDesigner,System.Design", GetType(Global.System.ComponentModel.Design.IDesigner))> _
Partial Public Class BIObjectConnection
    Inherits DevExpress.XtraEditors.XtraUserControl

    'UserControl overrides dispose to clean up the component list.
    <Global.System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Not components Is Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BIObjectConnection))
        Me.lblDBLoading = New System.Windows.Forms.Label
        Me.lblDatabase = New DevExpress.XtraEditors.LabelControl
        Me.chkUseWinAuth = New DevExpress.XtraEditors.CheckEdit
        Me.lblUser = New DevExpress.XtraEditors.LabelControl
        Me.txtPassword = New DevExpress.XtraEditors.TextEdit
        Me.txtUserName = New DevExpress.XtraEditors.TextEdit
        Me.lblSelectedPath = New DevExpress.XtraEditors.LabelControl
        Me.lblPassword = New DevExpress.XtraEditors.LabelControl
        Me.lblServer = New DevExpress.XtraEditors.LabelControl
        Me.mruServer = New DevExpress.XtraEditors.MRUEdit
        Me.cmdRefreshDBList = New System.Windows.Forms.Button
        Me.cmbDatabase = New DevExpress.XtraEditors.ComboBoxEdit
        Me.txtPath = New DevExpress.XtraEditors.ButtonEdit
        Me.chkRecursive = New DevExpress.XtraEditors.CheckEdit
        CType(Me.chkUseWinAuth.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPassword.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtUserName.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mruServer.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbDatabase.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPath.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkRecursive.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblDBLoading
        '
        Me.lblDBLoading.ForeColor = System.Drawing.Color.Blue
        Me.lblDBLoading.Location = New System.Drawing.Point(289, 46)
        Me.lblDBLoading.Name = "lblDBLoading"
        Me.lblDBLoading.Size = New System.Drawing.Size(78, 21)
        Me.lblDBLoading.TabIndex = 10
        Me.lblDBLoading.Text = resources.GetString("lblDBLoading.Text")
        Me.lblDBLoading.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblDBLoading.Visible = False
        '
        'lblDatabase
        '
        Me.lblDatabase.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.lblDatabase.Location = New System.Drawing.Point(0, 48)
        Me.lblDatabase.Name = "lblDatabase"
        Me.lblDatabase.Size = New System.Drawing.Size(64, 20)
        Me.lblDatabase.TabIndex = 7
        Me.lblDatabase.Text = resources.GetString("lblDatabase.Text")
        '
        'chkUseWinAuth
        '
        Me.chkUseWinAuth.EditValue = True
        Me.chkUseWinAuth.Location = New System.Drawing.Point(200, 0)
        Me.chkUseWinAuth.Name = "chkUseWinAuth"
        Me.chkUseWinAuth.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.chkUseWinAuth.Properties.Appearance.Options.UseBackColor = True
        Me.chkUseWinAuth.Properties.Caption = resources.GetString("chkUseWinAuth.Properties.Caption")
        Me.chkUseWinAuth.Size = New System.Drawing.Size(167, 19)
        Me.chkUseWinAuth.TabIndex = 2
        '
        'lblUser
        '
        Me.lblUser.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.lblUser.Location = New System.Drawing.Point(0, 24)
        Me.lblUser.Name = "lblUser"
        Me.lblUser.Size = New System.Drawing.Size(64, 20)
        Me.lblUser.TabIndex = 3
        Me.lblUser.Text = resources.GetString("lblUser.Text")
        '
        'txtPassword
        '
        Me.txtPassword.Enabled = False
        Me.txtPassword.Location = New System.Drawing.Point(262, 24)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.Properties.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.Size = New System.Drawing.Size(108, 20)
        Me.txtPassword.TabIndex = 6
        '
        'txtUserName
        '
        Me.txtUserName.Enabled = False
        Me.txtUserName.Location = New System.Drawing.Point(70, 24)
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.Size = New System.Drawing.Size(124, 20)
        Me.txtUserName.TabIndex = 4
        '
        'lblSelectedPath
        '
        Me.lblSelectedPath.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.lblSelectedPath.Location = New System.Drawing.Point(0, 72)
        Me.lblSelectedPath.Name = "lblSelectedPath"
        Me.lblSelectedPath.Size = New System.Drawing.Size(64, 20)
        Me.lblSelectedPath.TabIndex = 11
        Me.lblSelectedPath.Text = resources.GetString("lblSelectedPath.Text")
        '
        'lblPassword
        '
        Me.lblPassword.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.lblPassword.Location = New System.Drawing.Point(202, 24)
        Me.lblPassword.Name = "lblPassword"
        Me.lblPassword.Size = New System.Drawing.Size(57, 20)
        Me.lblPassword.TabIndex = 5
        Me.lblPassword.Text = resources.GetString("lblPassword.Text")
        '
        'lblServer
        '
        Me.lblServer.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.lblServer.Location = New System.Drawing.Point(0, 0)
        Me.lblServer.Name = "lblServer"
        Me.lblServer.Size = New System.Drawing.Size(64, 20)
        Me.lblServer.TabIndex = 0
        Me.lblServer.Text = resources.GetString("lblServer.Text")
        '
        'mruServer
        '
        Me.mruServer.EditValue = ""
        Me.mruServer.Location = New System.Drawing.Point(70, 0)
        Me.mruServer.Name = "mruServer"
        Me.mruServer.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.mruServer.Properties.MaxItemCount = 15
        Me.mruServer.Size = New System.Drawing.Size(124, 20)
        Me.mruServer.TabIndex = 1
        '
        'cmdRefreshDBList
        '
        Me.cmdRefreshDBList.BackColor = System.Drawing.Color.WhiteSmoke
        Me.cmdRefreshDBList.FlatAppearance.BorderColor = System.Drawing.Color.SlateGray
        Me.cmdRefreshDBList.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdRefreshDBList.Image = CType(resources.GetObject("cmdRefreshDBList.Image"), System.Drawing.Image)
        Me.cmdRefreshDBList.Location = New System.Drawing.Point(262, 48)
        Me.cmdRefreshDBList.Name = "cmdRefreshDBList"
        Me.cmdRefreshDBList.Size = New System.Drawing.Size(21, 19)
        Me.cmdRefreshDBList.TabIndex = 9
        Me.cmdRefreshDBList.UseVisualStyleBackColor = False
        '
        'cmbDatabase
        '
        Me.cmbDatabase.Location = New System.Drawing.Point(70, 48)
        Me.cmbDatabase.Name = "cmbDatabase"
        Me.cmbDatabase.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbDatabase.Size = New System.Drawing.Size(186, 20)
        Me.cmbDatabase.TabIndex = 8
        '
        'txtPath
        '
        Me.txtPath.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPath.Location = New System.Drawing.Point(70, 72)
        Me.txtPath.Name = "txtPath"
        Me.txtPath.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, resources.GetString("txtPath.Properties.Buttons"), -1, True, True, False, DevExpress.XtraEditors.ImageLocation.MiddleCenter, My.Resources.Resources.img_open)})
        Me.txtPath.Size = New System.Drawing.Size(232, 22)
        Me.txtPath.TabIndex = 12
        '
        'chkRecursive
        '
        Me.chkRecursive.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkRecursive.EditValue = True
        Me.chkRecursive.Location = New System.Drawing.Point(302, 73)
        Me.chkRecursive.Name = "chkRecursive"
        Me.chkRecursive.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.chkRecursive.Properties.Appearance.Options.UseBackColor = True
        Me.chkRecursive.Properties.Caption = resources.GetString("chkRecursive.Properties.Caption")
        Me.chkRecursive.Size = New System.Drawing.Size(70, 19)
        Me.chkRecursive.TabIndex = 13
        '
        'BIObjectConnection
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.chkRecursive)
        Me.Controls.Add(Me.cmbDatabase)
        Me.Controls.Add(Me.mruServer)
        Me.Controls.Add(Me.lblSelectedPath)
        Me.Controls.Add(Me.lblServer)
        Me.Controls.Add(Me.lblPassword)
        Me.Controls.Add(Me.lblDBLoading)
        Me.Controls.Add(Me.txtPassword)
        Me.Controls.Add(Me.txtPath)
        Me.Controls.Add(Me.cmdRefreshDBList)
        Me.Controls.Add(Me.txtUserName)
        Me.Controls.Add(Me.chkUseWinAuth)
        Me.Controls.Add(Me.lblDatabase)
        Me.Controls.Add(Me.lblUser)
        Me.Name = "BIObjectConnection"
        Me.Size = New System.Drawing.Size(375, 94)
        CType(Me.chkUseWinAuth.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPassword.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtUserName.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mruServer.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbDatabase.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPath.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkRecursive.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblDBLoading As System.Windows.Forms.Label
    Friend WithEvents lblDatabase As DevExpress.XtraEditors.LabelControl
    Friend WithEvents chkUseWinAuth As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents lblUser As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtPassword As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtUserName As DevExpress.XtraEditors.TextEdit
    Friend WithEvents lblPassword As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblSelectedPath As DevExpress.XtraEditors.LabelControl
    Friend WithEvents cmdRefreshDBList As System.Windows.Forms.Button
    Friend WithEvents lblServer As DevExpress.XtraEditors.LabelControl
    Friend WithEvents mruServer As DevExpress.XtraEditors.MRUEdit
    Friend WithEvents cmbDatabase As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents txtPath As DevExpress.XtraEditors.ButtonEdit
    Friend WithEvents chkRecursive As DevExpress.XtraEditors.CheckEdit

End Class
