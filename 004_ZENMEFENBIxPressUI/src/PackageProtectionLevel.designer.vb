<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PackageProtectionLevel
    Inherits DevExpress.XtraEditors.XtraUserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PackageProtectionLevel))
        Me.lblPass1 = New System.Windows.Forms.Label
        Me.txtPass1 = New DevExpress.XtraEditors.TextEdit
        Me.cmbProtectionLevel = New DevExpress.XtraEditors.ComboBoxEdit
        Me.lblHelp = New DevExpress.XtraEditors.LabelControl
        CType(Me.txtPass1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbProtectionLevel.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblPass1
        '
        Me.lblPass1.AutoSize = True
        Me.lblPass1.Location = New System.Drawing.Point(202, 8)
        Me.lblPass1.Name = "lblPass1"
        Me.lblPass1.Size = New System.Drawing.Size(53, 13)
        Me.lblPass1.TabIndex = 2
        Me.lblPass1.Text = "Password"
        Me.lblPass1.Visible = False
        '
        'txtPass1
        '
        Me.txtPass1.Location = New System.Drawing.Point(254, 2)
        Me.txtPass1.Name = "txtPass1"
        Me.txtPass1.Properties.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPass1.Size = New System.Drawing.Size(82, 20)
        Me.txtPass1.TabIndex = 6
        '
        'cmbProtectionLevel
        '
        Me.cmbProtectionLevel.Location = New System.Drawing.Point(0, 2)
        Me.cmbProtectionLevel.Name = "cmbProtectionLevel"
        Me.cmbProtectionLevel.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbProtectionLevel.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        Me.cmbProtectionLevel.Size = New System.Drawing.Size(176, 20)
        Me.cmbProtectionLevel.TabIndex = 8
        '
        'lblHelp
        '
        Me.lblHelp.AllowHtmlTextInToolTip = DevExpress.Utils.DefaultBoolean.True
        Me.lblHelp.Appearance.Image = CType(resources.GetObject("lblHelp.Appearance.Image"), System.Drawing.Image)
        Me.lblHelp.Appearance.Options.UseImage = True
        Me.lblHelp.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Horizontal
        Me.lblHelp.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.Simple
        Me.lblHelp.Location = New System.Drawing.Point(179, 2)
        Me.lblHelp.Name = "lblHelp"
        Me.lblHelp.Size = New System.Drawing.Size(20, 20)
        Me.lblHelp.TabIndex = 9
        Me.lblHelp.Text = "   "
        '
        'PackageProtectionLevel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lblHelp)
        Me.Controls.Add(Me.cmbProtectionLevel)
        Me.Controls.Add(Me.txtPass1)
        Me.Controls.Add(Me.lblPass1)
        Me.Name = "PackageProtectionLevel"
        Me.Size = New System.Drawing.Size(339, 25)
        CType(Me.txtPass1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbProtectionLevel.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblPass1 As System.Windows.Forms.Label
    Friend WithEvents txtPass1 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents cmbProtectionLevel As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents lblHelp As DevExpress.XtraEditors.LabelControl

End Class
