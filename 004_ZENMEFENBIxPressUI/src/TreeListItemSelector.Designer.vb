<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TreeListItemSelector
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TreeListItemSelector))
        Me.cmdUnSelectAll = New DevExpress.XtraEditors.SimpleButton
        Me.cmdSelectAll = New DevExpress.XtraEditors.SimpleButton
        Me.lblTotal = New DevExpress.XtraEditors.LabelControl
        Me.lblSelected = New DevExpress.XtraEditors.LabelControl
        Me.cmdRemoveItemFromSelection = New DevExpress.XtraEditors.SimpleButton
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl
        Me.lstSelected = New DevExpress.XtraEditors.ListBoxControl
        Me.tvItems = New DevExpress.XtraTreeList.TreeList
        Me.colName = New DevExpress.XtraTreeList.Columns.TreeListColumn
        Me.colPath = New DevExpress.XtraTreeList.Columns.TreeListColumn
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.txtSearchFilter = New DevExpress.XtraEditors.ButtonEdit
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl
        Me.cmdClearSelected = New DevExpress.XtraEditors.SimpleButton
        CType(Me.lstSelected, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tvItems, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSearchFilter.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdUnSelectAll
        '
        Me.cmdUnSelectAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdUnSelectAll.Location = New System.Drawing.Point(83, 160)
        Me.cmdUnSelectAll.Name = "cmdUnSelectAll"
        Me.cmdUnSelectAll.Size = New System.Drawing.Size(75, 23)
        Me.cmdUnSelectAll.TabIndex = 6
        Me.cmdUnSelectAll.Text = "Remove All"
        '
        'cmdSelectAll
        '
        Me.cmdSelectAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdSelectAll.Location = New System.Drawing.Point(1, 160)
        Me.cmdSelectAll.Name = "cmdSelectAll"
        Me.cmdSelectAll.Size = New System.Drawing.Size(75, 23)
        Me.cmdSelectAll.TabIndex = 5
        Me.cmdSelectAll.Text = "Add All"
        '
        'lblTotal
        '
        Me.lblTotal.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTotal.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblTotal.Appearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblTotal.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotal.Appearance.Options.UseBackColor = True
        Me.lblTotal.Appearance.Options.UseBorderColor = True
        Me.lblTotal.Appearance.Options.UseFont = True
        Me.lblTotal.Appearance.Options.UseTextOptions = True
        Me.lblTotal.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.lblTotal.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.lblTotal.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.Simple
        Me.lblTotal.Location = New System.Drawing.Point(190, 5)
        Me.lblTotal.LookAndFeel.UseDefaultLookAndFeel = False
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(76, 22)
        Me.lblTotal.TabIndex = 23
        Me.lblTotal.Text = "0 / 0"
        '
        'lblSelected
        '
        Me.lblSelected.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSelected.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblSelected.Appearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblSelected.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSelected.Appearance.Options.UseBackColor = True
        Me.lblSelected.Appearance.Options.UseBorderColor = True
        Me.lblSelected.Appearance.Options.UseFont = True
        Me.lblSelected.Appearance.Options.UseTextOptions = True
        Me.lblSelected.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.lblSelected.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.lblSelected.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.Simple
        Me.lblSelected.Location = New System.Drawing.Point(498, 5)
        Me.lblSelected.LookAndFeel.UseDefaultLookAndFeel = False
        Me.lblSelected.Name = "lblSelected"
        Me.lblSelected.Size = New System.Drawing.Size(76, 22)
        Me.lblSelected.TabIndex = 22
        Me.lblSelected.Text = "0 / 0"
        '
        'cmdRemoveItemFromSelection
        '
        Me.cmdRemoveItemFromSelection.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdRemoveItemFromSelection.Location = New System.Drawing.Point(272, 55)
        Me.cmdRemoveItemFromSelection.Name = "cmdRemoveItemFromSelection"
        Me.cmdRemoveItemFromSelection.Size = New System.Drawing.Size(45, 23)
        Me.cmdRemoveItemFromSelection.TabIndex = 3
        Me.cmdRemoveItemFromSelection.Text = "<~"
        '
        'LabelControl1
        '
        Me.LabelControl1.Location = New System.Drawing.Point(2, 11)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(24, 13)
        Me.LabelControl1.TabIndex = 0
        Me.LabelControl1.Text = "Find:"
        '
        'lstSelected
        '
        Me.lstSelected.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstSelected.HorizontalScrollbar = True
        Me.lstSelected.Location = New System.Drawing.Point(321, 30)
        Me.lstSelected.Name = "lstSelected"
        Me.lstSelected.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.lstSelected.Size = New System.Drawing.Size(253, 124)
        Me.lstSelected.TabIndex = 4
        '
        'tvItems
        '
        Me.tvItems.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tvItems.Columns.AddRange(New DevExpress.XtraTreeList.Columns.TreeListColumn() {Me.colName, Me.colPath})
        Me.tvItems.Location = New System.Drawing.Point(2, 30)
        Me.tvItems.Name = "tvItems"
        Me.tvItems.OptionsBehavior.Editable = False
        Me.tvItems.OptionsBehavior.EnableFiltering = True
        Me.tvItems.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.tvItems.OptionsView.ShowButtons = False
        Me.tvItems.OptionsView.ShowCheckBoxes = True
        Me.tvItems.OptionsView.ShowHorzLines = False
        Me.tvItems.OptionsView.ShowIndicator = False
        Me.tvItems.OptionsView.ShowRoot = False
        Me.tvItems.OptionsView.ShowVertLines = False
        Me.tvItems.SelectImageList = Me.ImageList1
        Me.tvItems.Size = New System.Drawing.Size(264, 124)
        Me.tvItems.TabIndex = 2
        Me.tvItems.TreeLineStyle = DevExpress.XtraTreeList.LineStyle.None
        '
        'colName
        '
        Me.colName.Caption = "Name"
        Me.colName.FieldName = "Name"
        Me.colName.MinWidth = 35
        Me.colName.Name = "colName"
        Me.colName.Visible = True
        Me.colName.VisibleIndex = 0
        Me.colName.Width = 192
        '
        'colPath
        '
        Me.colPath.Caption = "Path"
        Me.colPath.FieldName = "Path"
        Me.colPath.Name = "colPath"
        Me.colPath.Visible = True
        Me.colPath.VisibleIndex = 1
        Me.colPath.Width = 51
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        '
        'txtSearchFilter
        '
        Me.txtSearchFilter.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSearchFilter.Location = New System.Drawing.Point(32, 5)
        Me.txtSearchFilter.Name = "txtSearchFilter"
        Me.txtSearchFilter.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "", -1, True, True, False, DevExpress.XtraEditors.ImageLocation.MiddleCenter, Global.ZENMEFEN.BIxPress.UI.My.Resources.Resources.img_filter, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), "", "Apply Filter"), New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "", -1, True, True, False, DevExpress.XtraEditors.ImageLocation.MiddleCenter, Global.ZENMEFEN.BIxPress.UI.My.Resources.Resources.img_clearfilter, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), "", "Clear Filter")})
        Me.txtSearchFilter.Size = New System.Drawing.Size(155, 22)
        Me.txtSearchFilter.TabIndex = 1
        '
        'LabelControl2
        '
        Me.LabelControl2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl2.Location = New System.Drawing.Point(321, 11)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(71, 13)
        Me.LabelControl2.TabIndex = 27
        Me.LabelControl2.Text = "Selected Items:"
        '
        'cmdClearSelected
        '
        Me.cmdClearSelected.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdClearSelected.Location = New System.Drawing.Point(499, 159)
        Me.cmdClearSelected.Name = "cmdClearSelected"
        Me.cmdClearSelected.Size = New System.Drawing.Size(75, 23)
        Me.cmdClearSelected.TabIndex = 7
        Me.cmdClearSelected.Text = "Remove All"
        '
        'TreeListItemSelector
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.LabelControl2)
        Me.Controls.Add(Me.cmdClearSelected)
        Me.Controls.Add(Me.lstSelected)
        Me.Controls.Add(Me.txtSearchFilter)
        Me.Controls.Add(Me.lblSelected)
        Me.Controls.Add(Me.cmdUnSelectAll)
        Me.Controls.Add(Me.cmdSelectAll)
        Me.Controls.Add(Me.lblTotal)
        Me.Controls.Add(Me.cmdRemoveItemFromSelection)
        Me.Controls.Add(Me.LabelControl1)
        Me.Controls.Add(Me.tvItems)
        Me.MinimumSize = New System.Drawing.Size(576, 170)
        Me.Name = "TreeListItemSelector"
        Me.Size = New System.Drawing.Size(576, 183)
        CType(Me.lstSelected, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tvItems, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSearchFilter.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdUnSelectAll As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents cmdSelectAll As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents lblTotal As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblSelected As DevExpress.XtraEditors.LabelControl
    Friend WithEvents cmdRemoveItemFromSelection As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lstSelected As DevExpress.XtraEditors.ListBoxControl
    Friend WithEvents tvItems As DevExpress.XtraTreeList.TreeList
    Friend WithEvents txtSearchFilter As DevExpress.XtraEditors.ButtonEdit
    Friend WithEvents colName As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents colPath As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents cmdClearSelected As DevExpress.XtraEditors.SimpleButton

End Class
