Imports ZENMEFEN.Common

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SSISVariableEdit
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
        Me.ValueEditNewVar = New ZENMEFEN.BIxPress.UI.ValueEdit
        Me.cmdCreateVar = New DevExpress.XtraEditors.SimpleButton
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtNewVarName = New DevExpress.XtraEditors.TextEdit
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.cmbNewVarDataType = New DevExpress.XtraEditors.ComboBoxEdit
        CType(Me.txtNewVarName.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbNewVarDataType.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ValueEditNewVar
        '
        Me.ValueEditNewVar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.ValueEditNewVar.ErrorText = ""
        Me.ValueEditNewVar.Location = New System.Drawing.Point(67, 55)
        Me.ValueEditNewVar.Name = "ValueEditNewVar"
        Me.ValueEditNewVar.Size = New System.Drawing.Size(189, 19)
        Me.ValueEditNewVar.TabIndex = 33
        '
        'cmdCreateVar
        '
        Me.cmdCreateVar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCreateVar.Enabled = False
        Me.cmdCreateVar.Image = My.Resources.img_add_file16
        Me.cmdCreateVar.Location = New System.Drawing.Point(137, 80)
        Me.cmdCreateVar.Name = "cmdCreateVar"
        Me.cmdCreateVar.Size = New System.Drawing.Size(119, 23)
        Me.cmdCreateVar.TabIndex = 32
        Me.cmdCreateVar.Text = "Create Variable"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(0, 57)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(33, 13)
        Me.Label8.TabIndex = 31
        Me.Label8.Text = "Value"
        '
        'txtNewVarName
        '
        Me.txtNewVarName.Location = New System.Drawing.Point(67, 3)
        Me.txtNewVarName.Name = "txtNewVarName"
        Me.txtNewVarName.Size = New System.Drawing.Size(189, 20)
        Me.txtNewVarName.TabIndex = 30
        Me.txtNewVarName.ToolTip = "must not start with ""User::"""
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(0, 6)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(34, 13)
        Me.Label7.TabIndex = 29
        Me.Label7.Text = "Name"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(0, 32)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(57, 13)
        Me.Label6.TabIndex = 28
        Me.Label6.Text = "Data Type"
        '
        'cmbNewVarDataType
        '
        Me.cmbNewVarDataType.Location = New System.Drawing.Point(67, 29)
        Me.cmbNewVarDataType.Name = "cmbNewVarDataType"
        Me.cmbNewVarDataType.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbNewVarDataType.Properties.Items.AddRange(New Object() {"Boolean", "Byte", "Char", "DateTime", "Decimal", "Double", "Guid", "Int16", "Int32", "Int64", "Object", "Single", "String", "UInt32", "UInt64"})
        Me.cmbNewVarDataType.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        Me.cmbNewVarDataType.Size = New System.Drawing.Size(100, 20)
        Me.cmbNewVarDataType.TabIndex = 27
        '
        'SSISVariableEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.ValueEditNewVar)
        Me.Controls.Add(Me.cmdCreateVar)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txtNewVarName)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.cmbNewVarDataType)
        Me.Name = "SSISVariableEdit"
        Me.Size = New System.Drawing.Size(259, 106)
        CType(Me.txtNewVarName.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbNewVarDataType.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ValueEditNewVar As ZENMEFEN.BIxPress.UI.ValueEdit
    Friend WithEvents cmdCreateVar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtNewVarName As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmbNewVarDataType As DevExpress.XtraEditors.ComboBoxEdit

End Class
