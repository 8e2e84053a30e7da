<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SMSRecepientList
    Inherits System.Windows.Forms.UserControl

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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblPhone = New System.Windows.Forms.Label()
        Me.txtPhone = New DevExpress.XtraEditors.TextEdit()
        Me.lblProvider = New System.Windows.Forms.Label()
        Me.cmbProvider = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.cmdAdd = New DevExpress.XtraEditors.SimpleButton()
        Me.cmdRemove = New DevExpress.XtraEditors.SimpleButton()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.SuspendLayout()
        '
        'lblPhone
        '
        Me.lblPhone.AutoSize = True
        Me.lblPhone.Location = New System.Drawing.Point(0, 6)
        Me.lblPhone.Name = "lblPhone"
        Me.lblPhone.Text = "Phone:"
        '
        'txtPhone
        '
        Me.txtPhone.Location = New System.Drawing.Point(60, 3)
        Me.txtPhone.Name = "txtPhone"
        Me.txtPhone.Size = New System.Drawing.Size(120, 20)
        Me.txtPhone.TabIndex = 0
        '
        'lblProvider
        '
        Me.lblProvider.AutoSize = True
        Me.lblProvider.Location = New System.Drawing.Point(0, 32)
        Me.lblProvider.Name = "lblProvider"
        Me.lblProvider.Text = "Provider:"
        '
        'cmbProvider
        '
        Me.cmbProvider.Location = New System.Drawing.Point(60, 29)
        Me.cmbProvider.Name = "cmbProvider"
        Me.cmbProvider.Size = New System.Drawing.Size(120, 20)
        Me.cmbProvider.TabIndex = 1
        '
        'cmdAdd
        '
        Me.cmdAdd.Location = New System.Drawing.Point(186, 3)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(65, 20)
        Me.cmdAdd.TabIndex = 2
        Me.cmdAdd.Text = "Add"
        '
        'cmdRemove
        '
        Me.cmdRemove.Location = New System.Drawing.Point(186, 29)
        Me.cmdRemove.Name = "cmdRemove"
        Me.cmdRemove.Size = New System.Drawing.Size(65, 20)
        Me.cmdRemove.TabIndex = 3
        Me.cmdRemove.Text = "Remove"
        '
        'ListView1
        '
        Me.ListView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView1.FullRowSelect = True
        Me.ListView1.HideSelection = False
        Me.ListView1.Location = New System.Drawing.Point(0, 55)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(328, 130)
        Me.ListView1.TabIndex = 4
        Me.ListView1.View = System.Windows.Forms.View.Details
        '
        'SMSRecepientList
        '
        Me.Controls.Add(Me.ListView1)
        Me.Controls.Add(Me.cmdRemove)
        Me.Controls.Add(Me.cmdAdd)
        Me.Controls.Add(Me.cmbProvider)
        Me.Controls.Add(Me.lblProvider)
        Me.Controls.Add(Me.txtPhone)
        Me.Controls.Add(Me.lblPhone)
        Me.Name = "SMSRecepientList"
        Me.Size = New System.Drawing.Size(328, 187)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblPhone As System.Windows.Forms.Label
    Friend WithEvents txtPhone As DevExpress.XtraEditors.TextEdit
    Friend WithEvents lblProvider As System.Windows.Forms.Label
    Friend WithEvents cmbProvider As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents cmdAdd As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents cmdRemove As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
End Class
