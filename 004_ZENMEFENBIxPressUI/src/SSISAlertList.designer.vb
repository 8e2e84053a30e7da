<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SSISAlertList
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SSISAlertList))
        Me.Listview1 = New System.Windows.Forms.ListView()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmbAlerts = New DevExpress.XtraEditors.ImageComboBoxEdit()
        Me.cmdRemove = New DevExpress.XtraEditors.SimpleButton()
        Me.cmdAdd = New DevExpress.XtraEditors.SimpleButton()
        Me.Label2 = New System.Windows.Forms.Label()
        CType(Me.cmbAlerts.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Listview1
        '
        Me.Listview1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Listview1.FullRowSelect = True
        Me.Listview1.GridLines = True
        Me.Listview1.HideSelection = False
        Me.Listview1.LabelEdit = True
        Me.Listview1.Location = New System.Drawing.Point(0, 51)
        Me.Listview1.Name = "Listview1"
        Me.Listview1.Size = New System.Drawing.Size(347, 81)
        Me.Listview1.SmallImageList = Me.ImageList1
        Me.Listview1.TabIndex = 3
        Me.Listview1.UseCompatibleStateImageBehavior = False
        Me.Listview1.View = System.Windows.Forms.View.Details
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        Me.ImageList1.Images.SetKeyName(2, "")
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 20000
        Me.ToolTip1.InitialDelay = 500
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ReshowDelay = 100
        Me.ToolTip1.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.ToolTip1.ToolTipTitle = "Add New Alert Codes"
        '
        'cmbAlerts
        '
        Me.cmbAlerts.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbAlerts.Location = New System.Drawing.Point(0, 23)
        Me.cmbAlerts.Name = "cmbAlerts"
        Me.cmbAlerts.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbAlerts.Properties.Appearance.Options.UseFont = True
        Me.cmbAlerts.Properties.AppearanceDropDown.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbAlerts.Properties.AppearanceDropDown.Options.UseFont = True
        Me.cmbAlerts.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo), New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "Edit File", -1, True, True, False, DevExpress.XtraEditors.ImageLocation.MiddleCenter, Global.ZENMEFEN.BIxPress.UI.My.Resources.Resources.img_edit, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), "Opens the Stage Filter Data Flow Column Anchors"), New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "Update File", -1, True, True, False, DevExpress.XtraEditors.ImageLocation.MiddleCenter, Global.ZENMEFEN.BIxPress.UI.My.Resources.Resources.img_refresh, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), "Opens the Stage Filter Data Flow Column Anchors")})
        Me.cmbAlerts.Properties.SmallImages = Me.ImageList1
        Me.cmbAlerts.Size = New System.Drawing.Size(347, 22)
        Me.cmbAlerts.TabIndex = 8
        Me.ToolTip1.SetToolTip(Me.cmbAlerts, "Select or enter Microsoft SSIS Alert Codes you want to trap")
        '
        'cmdRemove
        '
        Me.cmdRemove.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdRemove.Appearance.Image = CType(resources.GetObject("cmdRemove.Appearance.Image"), System.Drawing.Image)
        Me.cmdRemove.Appearance.Options.UseImage = True
        Me.cmdRemove.Image = Global.ZENMEFEN.BIxPress.UI.My.Resources.Resources.img_delete16
        Me.cmdRemove.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleRight
        Me.cmdRemove.Location = New System.Drawing.Point(348, 51)
        Me.cmdRemove.Name = "cmdRemove"
        Me.cmdRemove.Size = New System.Drawing.Size(24, 22)
        Me.cmdRemove.TabIndex = 9
        Me.ToolTip1.SetToolTip(Me.cmdRemove, "Remove Selected Code From The List")
        '
        'cmdAdd
        '
        Me.cmdAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAdd.Appearance.Image = CType(resources.GetObject("cmdAdd.Appearance.Image"), System.Drawing.Image)
        Me.cmdAdd.Appearance.Options.UseImage = True
        Me.cmdAdd.Image = Global.ZENMEFEN.BIxPress.UI.My.Resources.Resources.img_add_file16
        Me.cmdAdd.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleRight
        Me.cmdAdd.Location = New System.Drawing.Point(349, 23)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(24, 22)
        Me.cmdAdd.TabIndex = 10
        Me.ToolTip1.SetToolTip(Me.cmdAdd, "Add New Alert Code To The List")
        '
        'Label2
        '
        Me.Label2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Image = CType(resources.GetObject("Label2.Image"), System.Drawing.Image)
        Me.Label2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label2.Location = New System.Drawing.Point(-1, 2)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(374, 16)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Add New SSIS Alert Codes:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'SSISAlertList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.cmdAdd)
        Me.Controls.Add(Me.cmdRemove)
        Me.Controls.Add(Me.cmbAlerts)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Listview1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "SSISAlertList"
        Me.Size = New System.Drawing.Size(375, 134)
        CType(Me.cmbAlerts.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Listview1 As System.Windows.Forms.ListView
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmbAlerts As DevExpress.XtraEditors.ImageComboBoxEdit
    Friend WithEvents cmdRemove As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents cmdAdd As DevExpress.XtraEditors.SimpleButton

End Class
