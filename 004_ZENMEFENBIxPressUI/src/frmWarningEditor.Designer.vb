<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWarningEditor
    Inherits DevExpress.XtraEditors.XtraForm

    'Form overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmWarningEditor))
        Dim DataGridViewCellStyle As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.SSISOpsAlertListDataSet = New ZENMEFEN.BIxPress.UI.SSISOpsAlertListDataSet
        Me.SSISPackageAlertListBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.SSISPackageAlertListTableAdapter = New ZENMEFEN.BIxPress.UI.SSISOpsAlertListDataSetTableAdapters.SSISPackageAlertListTableAdapter
        Me.SSISPackageAlertListBindingNavigator = New System.Windows.Forms.BindingNavigator(Me.components)
        Me.BindingNavigatorAddNewItem = New System.Windows.Forms.ToolStripButton
        Me.BindingNavigatorCountItem = New System.Windows.Forms.ToolStripLabel
        Me.BindingNavigatorDeleteItem = New System.Windows.Forms.ToolStripButton
        Me.BindingNavigatorMoveFirstItem = New System.Windows.Forms.ToolStripButton
        Me.BindingNavigatorMovePreviousItem = New System.Windows.Forms.ToolStripButton
        Me.BindingNavigatorSeparator = New System.Windows.Forms.ToolStripSeparator
        Me.BindingNavigatorPositionItem = New System.Windows.Forms.ToolStripTextBox
        Me.BindingNavigatorSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.BindingNavigatorMoveNextItem = New System.Windows.Forms.ToolStripButton
        Me.BindingNavigatorMoveLastItem = New System.Windows.Forms.ToolStripButton
        Me.BindingNavigatorSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.SSISPackageAlertListBindingNavigatorSaveItem = New System.Windows.Forms.ToolStripButton
        Me.SSISPackageAlertListDataGridView = New System.Windows.Forms.DataGridView
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.FilterThisAlert = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DbConnection1 = New ZENMEFEN.BIxPress.UI.BIObjectConnection
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmdConnect = New DevExpress.XtraEditors.SimpleButton
        Me.OK_Button = New DevExpress.XtraEditors.SimpleButton
        Me.Cancel_Button = New DevExpress.XtraEditors.SimpleButton
        CType(Me.SSISOpsAlertListDataSet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SSISPackageAlertListBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SSISPackageAlertListBindingNavigator, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SSISPackageAlertListBindingNavigator.SuspendLayout()
        CType(Me.SSISPackageAlertListDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SSISOpsAlertListDataSet
        '
        Me.SSISOpsAlertListDataSet.DataSetName = My.Resources.Resources.globStr100
        Me.SSISOpsAlertListDataSet.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'SSISPackageAlertListBindingSource
        '
        Me.SSISPackageAlertListBindingSource.DataMember = My.Resources.Resources.SSISPackageAlertList
        Me.SSISPackageAlertListBindingSource.DataSource = Me.SSISOpsAlertListDataSet
        '
        'SSISPackageAlertListTableAdapter
        '
        Me.SSISPackageAlertListTableAdapter.ClearBeforeFill = True
        '
        'SSISPackageAlertListBindingNavigator
        '
        Me.SSISPackageAlertListBindingNavigator.AddNewItem = Me.BindingNavigatorAddNewItem
        Me.SSISPackageAlertListBindingNavigator.BindingSource = Me.SSISPackageAlertListBindingSource
        Me.SSISPackageAlertListBindingNavigator.CountItem = Me.BindingNavigatorCountItem
        Me.SSISPackageAlertListBindingNavigator.DeleteItem = Me.BindingNavigatorDeleteItem
        Me.SSISPackageAlertListBindingNavigator.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BindingNavigatorMoveFirstItem, Me.BindingNavigatorMovePreviousItem, Me.BindingNavigatorSeparator, Me.BindingNavigatorPositionItem, Me.BindingNavigatorCountItem, Me.BindingNavigatorSeparator1, Me.BindingNavigatorMoveNextItem, Me.BindingNavigatorMoveLastItem, Me.BindingNavigatorSeparator2, Me.BindingNavigatorAddNewItem, Me.BindingNavigatorDeleteItem, Me.SSISPackageAlertListBindingNavigatorSaveItem})
        Me.SSISPackageAlertListBindingNavigator.Location = New System.Drawing.Point(0, 0)
        Me.SSISPackageAlertListBindingNavigator.MoveFirstItem = Me.BindingNavigatorMoveFirstItem
        Me.SSISPackageAlertListBindingNavigator.MoveLastItem = Me.BindingNavigatorMoveLastItem
        Me.SSISPackageAlertListBindingNavigator.MoveNextItem = Me.BindingNavigatorMoveNextItem
        Me.SSISPackageAlertListBindingNavigator.MovePreviousItem = Me.BindingNavigatorMovePreviousItem
        Me.SSISPackageAlertListBindingNavigator.Name = My.Resources.Resources.SSISPackageAlertListBindingNavigator
        Me.SSISPackageAlertListBindingNavigator.PositionItem = Me.BindingNavigatorPositionItem
        Me.SSISPackageAlertListBindingNavigator.Size = New System.Drawing.Size(797, 25)
        Me.SSISPackageAlertListBindingNavigator.TabIndex = 2
        Me.SSISPackageAlertListBindingNavigator.Text = My.Resources.Resources.BindingNavigator1
        '
        'BindingNavigatorAddNewItem
        '
        Me.BindingNavigatorAddNewItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BindingNavigatorAddNewItem.Image = CType(resources.GetObject(My.Resources.Resources.AddButtonImage), System.Drawing.Image)
        Me.BindingNavigatorAddNewItem.Name = My.Resources.Resources.BindingNavigatorAddNewItem
        Me.BindingNavigatorAddNewItem.RightToLeftAutoMirrorImage = True
        Me.BindingNavigatorAddNewItem.Size = New System.Drawing.Size(23, 22)
        Me.BindingNavigatorAddNewItem.Text = My.Resources.Resources.AddNewItem
        '
        'BindingNavigatorCountItem
        '
        Me.BindingNavigatorCountItem.Name = My.Resources.Resources.BindingNavigatorCountItem
        Me.BindingNavigatorCountItem.Size = New System.Drawing.Size(36, 22)
        Me.BindingNavigatorCountItem.Text = My.Resources.Resources.SplitItemsLabel
        Me.BindingNavigatorCountItem.ToolTipText = My.Resources.Resources.TotalItemsLabel
        '
        'BindingNavigatorDeleteItem
        '
        Me.BindingNavigatorDeleteItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BindingNavigatorDeleteItem.Image = CType(resources.GetObject(My.Resources.Resources.DeleteButtonImage), System.Drawing.Image)
        Me.BindingNavigatorDeleteItem.Name = My.Resources.Resources.BindingNavigatorDeleteItem
        Me.BindingNavigatorDeleteItem.RightToLeftAutoMirrorImage = True
        Me.BindingNavigatorDeleteItem.Size = New System.Drawing.Size(23, 22)
        Me.BindingNavigatorDeleteItem.Text = My.Resources.Resources.DeleteCurrentItem
        '
        'BindingNavigatorMoveFirstItem
        '
        Me.BindingNavigatorMoveFirstItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BindingNavigatorMoveFirstItem.Image = CType(resources.GetObject(My.Resources.Resources.AltFirstButtonImage), System.Drawing.Image)
        Me.BindingNavigatorMoveFirstItem.Name = My.Resources.Resources.BindingNavigatorMoveFirstItem
        Me.BindingNavigatorMoveFirstItem.RightToLeftAutoMirrorImage = True
        Me.BindingNavigatorMoveFirstItem.Size = New System.Drawing.Size(23, 22)
        Me.BindingNavigatorMoveFirstItem.Text = My.Resources.Resources.MoveFirstItem
        '
        'BindingNavigatorMovePreviousItem
        '
        Me.BindingNavigatorMovePreviousItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BindingNavigatorMovePreviousItem.Image = CType(resources.GetObject(My.Resources.Resources.AltPrevButtonImage), System.Drawing.Image)
        Me.BindingNavigatorMovePreviousItem.Name = My.Resources.Resources.BindingNavigatorMovePreviousItem
        Me.BindingNavigatorMovePreviousItem.RightToLeftAutoMirrorImage = True
        Me.BindingNavigatorMovePreviousItem.Size = New System.Drawing.Size(23, 22)
        Me.BindingNavigatorMovePreviousItem.Text = My.Resources.Resources.MovePreviousItem
        '
        'BindingNavigatorSeparator
        '
        Me.BindingNavigatorSeparator.Name = My.Resources.Resources.BindingNavigatorSeparator
        Me.BindingNavigatorSeparator.Size = New System.Drawing.Size(6, 25)
        '
        'BindingNavigatorPositionItem
        '
        Me.BindingNavigatorPositionItem.AccessibleName = My.Resources.Resources.CurrentPositionAccessible
        Me.BindingNavigatorPositionItem.AutoSize = False
        Me.BindingNavigatorPositionItem.Name = My.Resources.Resources.BindingNavigatorPositionItem
        Me.BindingNavigatorPositionItem.Size = New System.Drawing.Size(50, 21)
        Me.BindingNavigatorPositionItem.Text = My.Resources.Resources.CurrentPosition
        Me.BindingNavigatorPositionItem.ToolTipText = My.Resources.Resources.CurrentPositionTooltip
        '
        'BindingNavigatorSeparator1
        '
        Me.BindingNavigatorSeparator1.Name = My.Resources.Resources.BindingNavigatorSeparator1
        Me.BindingNavigatorSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'BindingNavigatorMoveNextItem
        '
        Me.BindingNavigatorMoveNextItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BindingNavigatorMoveNextItem.Image = CType(resources.GetObject(My.Resources.Resources.AltNextButtonImage), System.Drawing.Image)
        Me.BindingNavigatorMoveNextItem.Name = My.Resources.Resources.BindingNavigatorMoveNextItem
        Me.BindingNavigatorMoveNextItem.RightToLeftAutoMirrorImage = True
        Me.BindingNavigatorMoveNextItem.Size = New System.Drawing.Size(23, 22)
        Me.BindingNavigatorMoveNextItem.Text = My.Resources.Resources.MoveNextItem
        '
        'BindingNavigatorMoveLastItem
        '
        Me.BindingNavigatorMoveLastItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BindingNavigatorMoveLastItem.Image = CType(resources.GetObject(My.Resources.Resources.AltLastButtonImage), System.Drawing.Image)
        Me.BindingNavigatorMoveLastItem.Name = My.Resources.Resources.BindingNavigatorMoveLastItem
        Me.BindingNavigatorMoveLastItem.RightToLeftAutoMirrorImage = True
        Me.BindingNavigatorMoveLastItem.Size = New System.Drawing.Size(23, 22)
        Me.BindingNavigatorMoveLastItem.Text = My.Resources.Resources.MoveLastItem
        '
        'BindingNavigatorSeparator2
        '
        Me.BindingNavigatorSeparator2.Name = My.Resources.Resources.BindingNavigatorSeparator2
        Me.BindingNavigatorSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'SSISPackageAlertListBindingNavigatorSaveItem
        '
        Me.SSISPackageAlertListBindingNavigatorSaveItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SSISPackageAlertListBindingNavigatorSaveItem.Image = CType(resources.GetObject(My.Resources.Resources.SaveItem), System.Drawing.Image)
        Me.SSISPackageAlertListBindingNavigatorSaveItem.Name = My.Resources.Resources.SSISPackageAlertListBindingNavigatorSaveItem
        Me.SSISPackageAlertListBindingNavigatorSaveItem.Size = New System.Drawing.Size(23, 22)
        Me.SSISPackageAlertListBindingNavigatorSaveItem.Text = My.Resources.Resources.SaveData
        '
        'SSISPackageAlertListDataGridView
        '
        Me.SSISPackageAlertListDataGridView.AllowUserToOrderColumns = True
        Me.SSISPackageAlertListDataGridView.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SSISPackageAlertListDataGridView.AutoGenerateColumns = False
        Me.SSISPackageAlertListDataGridView.BackgroundColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle.BackColor = System.Drawing.Color.Gainsboro
        DataGridViewCellStyle.Font = New System.Drawing.Font(My.Resources.Resources.globStr10, 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.SSISPackageAlertListDataGridView.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle
        Me.SSISPackageAlertListDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.FilterThisAlert, Me.DataGridViewTextBoxColumn2, Me.DataGridViewTextBoxColumn3, Me.DataGridViewTextBoxColumn4, Me.DataGridViewTextBoxColumn5})
        Me.SSISPackageAlertListDataGridView.DataSource = Me.SSISPackageAlertListBindingSource
        Me.SSISPackageAlertListDataGridView.GridColor = System.Drawing.SystemColors.ControlLight
        Me.SSISPackageAlertListDataGridView.Location = New System.Drawing.Point(9, 237)
        Me.SSISPackageAlertListDataGridView.Name = My.Resources.Resources.SSISPackageAlertListDataGridView
        Me.SSISPackageAlertListDataGridView.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font(My.Resources.Resources.globStr10, 8.25!)
        Me.SSISPackageAlertListDataGridView.Size = New System.Drawing.Size(777, 186)
        Me.SSISPackageAlertListDataGridView.TabIndex = 3
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.DataPropertyName = My.Resources.Resources.SSISOpsAlertName
        Me.DataGridViewTextBoxColumn1.HeaderText = My.Resources.Resources.SSISOpsAlertName
        Me.DataGridViewTextBoxColumn1.Name = My.Resources.Resources.DataGridViewTextBoxColumn1
        '
        'FilterThisAlert
        '
        Me.FilterThisAlert.DataPropertyName = My.Resources.Resources.FilterAlertOn
        Me.FilterThisAlert.HeaderText = My.Resources.Resources.FilterAlertOn
        Me.FilterThisAlert.Name = My.Resources.Resources.FilterAlertOn
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.DataPropertyName = My.Resources.Resources.FilterAlertValue
        Me.DataGridViewTextBoxColumn2.HeaderText = My.Resources.Resources.FilterAlertValue
        Me.DataGridViewTextBoxColumn2.Name = My.Resources.Resources.DataGridViewTextBoxColumn2
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.DataPropertyName = My.Resources.Resources.AlertCondition
        Me.DataGridViewTextBoxColumn3.HeaderText = My.Resources.Resources.AlertCondition
        Me.DataGridViewTextBoxColumn3.Items.AddRange(New Object() {My.Resources.Resources.Globstr2, My.Resources.Resources.Globstr30})
        Me.DataGridViewTextBoxColumn3.Name = My.Resources.Resources.DataGridViewTextBoxColumn3
        Me.DataGridViewTextBoxColumn3.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.DataPropertyName = My.Resources.Resources.FilterText
        Me.DataGridViewTextBoxColumn4.HeaderText = My.Resources.Resources.FilterText
        Me.DataGridViewTextBoxColumn4.Name = My.Resources.Resources.DataGridViewTextBoxColumn4
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.DataPropertyName = My.Resources.Resources.AlertMessageText
        Me.DataGridViewTextBoxColumn5.HeaderText = My.Resources.Resources.AlertMessageText
        Me.DataGridViewTextBoxColumn5.Name = My.Resources.Resources.DataGridViewTextBoxColumn5
        Me.DataGridViewTextBoxColumn5.Width = 350
        '
        'DbConnection1
        '
        Me.DbConnection1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DbConnection1.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.DbConnection1.Appearance.Font = New System.Drawing.Font(My.Resources.Resources.globStr9, 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DbConnection1.Appearance.Options.UseBackColor = True
        Me.DbConnection1.Appearance.Options.UseFont = True
        Me.DbConnection1.Database = ""
        Me.DbConnection1.Location = New System.Drawing.Point(9, 30)
        Me.DbConnection1.LocationType = ZENMEFEN.Common.WrapperGlobalDef.enumConnectionLocationType.[Default]
        Me.DbConnection1.MSDBPathVisible = False
        Me.DbConnection1.Name = My.Resources.Resources.DbConnection1
        Me.DbConnection1.Password = ""
        Me.DbConnection1.Path = ""
        Me.DbConnection1.PathVisible = False
        Me.DbConnection1.ProjectExtension = My.Resources.Resources.dtsxFilter
        Me.DbConnection1.RecentFileSystemPath = Nothing
        Me.DbConnection1.RecentMSDBPath = My.Resources.Resources.RecentMSDBPath
        Me.DbConnection1.RecentProjectPath = Nothing
        Me.DbConnection1.RecentSolutionPath = Nothing
        Me.DbConnection1.RecentSSISStorePath = My.Resources.Resources.RecentSSISStorePath
        Me.DbConnection1.Recursive = False
        Me.DbConnection1.RecursiveVisible = False
        Me.DbConnection1.Server = ""
        Me.DbConnection1.ShowDatabase = True
        Me.DbConnection1.ShowNewDatabase = False
        Me.DbConnection1.Size = New System.Drawing.Size(777, 72)
        Me.DbConnection1.SolutionExtension = My.Resources.Resources.slnFilter
        Me.DbConnection1.TabIndex = 4
        Me.DbConnection1.UserName = ""
        Me.DbConnection1.UseWinAuth = True
        Me.DbConnection1.Version = ZENMEFEN.Common.WrapperGlobalDef.enumSqlVersion.SQL_V_90
        '
        'Label1
        '
        Me.Label1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.BackColor = System.Drawing.SystemColors.Info
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label1.Location = New System.Drawing.Point(9, 134)
        Me.Label1.Name = My.Resources.Resources.Label1
        Me.Label1.Size = New System.Drawing.Size(776, 100)
        Me.Label1.TabIndex = 58
        Me.Label1.Text = resources.GetString(My.Resources.Resources.WarningFilterHelp)
        '
        'cmdConnect
        '
        Me.cmdConnect.Image = My.Resources.Resources.Connect
        Me.cmdConnect.Location = New System.Drawing.Point(9, 108)
        Me.cmdConnect.Name = My.Resources.Resources.cmdConnect
        Me.cmdConnect.Size = New System.Drawing.Size(94, 23)
        Me.cmdConnect.TabIndex = 59
        Me.cmdConnect.Text = My.Resources.Resources.ConnectCaption
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OK_Button.Location = New System.Drawing.Point(628, 437)
        Me.OK_Button.Name = My.Resources.Resources.OK_Button
        Me.OK_Button.Size = New System.Drawing.Size(75, 23)
        Me.OK_Button.TabIndex = 60
        Me.OK_Button.Text = My.Resources.Resources.OK
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(710, 437)
        Me.Cancel_Button.Name = My.Resources.Resources.Cancel_Button
        Me.Cancel_Button.Size = New System.Drawing.Size(75, 23)
        Me.Cancel_Button.TabIndex = 61
        Me.Cancel_Button.Text = My.Resources.Resources.globstr11
        '
        'frmWarningEditor
        '
        Me.AcceptButton = Me.OK_Button
        Me.Appearance.Font = New System.Drawing.Font(My.Resources.Resources.globStr10, 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Appearance.Options.UseFont = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(797, 472)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.cmdConnect)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.DbConnection1)
        Me.Controls.Add(Me.SSISPackageAlertListDataGridView)
        Me.Controls.Add(Me.SSISPackageAlertListBindingNavigator)
        Me.Icon = CType(resources.GetObject(My.Resources.Resources.BIxPressIcon), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(600, 321)
        Me.Name = My.Resources.Resources.frmWarningEditor
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = My.Resources.Resources.WarningFilters
        CType(Me.SSISOpsAlertListDataSet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SSISPackageAlertListBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SSISPackageAlertListBindingNavigator, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SSISPackageAlertListBindingNavigator.ResumeLayout(False)
        Me.SSISPackageAlertListBindingNavigator.PerformLayout()
        CType(Me.SSISPackageAlertListDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents SSISOpsAlertListDataSet As ZENMEFEN.BIxPress.UI.SSISOpsAlertListDataSet
    Friend WithEvents SSISPackageAlertListBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents SSISPackageAlertListTableAdapter As ZENMEFEN.BIxPress.UI.SSISOpsAlertListDataSetTableAdapters.SSISPackageAlertListTableAdapter
    Friend WithEvents SSISPackageAlertListBindingNavigator As System.Windows.Forms.BindingNavigator
    Friend WithEvents BindingNavigatorAddNewItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigatorCountItem As System.Windows.Forms.ToolStripLabel
    Friend WithEvents BindingNavigatorDeleteItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigatorMoveFirstItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigatorMovePreviousItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigatorSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BindingNavigatorPositionItem As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents BindingNavigatorSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BindingNavigatorMoveNextItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigatorMoveLastItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigatorSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SSISPackageAlertListBindingNavigatorSaveItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents SSISPackageAlertListDataGridView As System.Windows.Forms.DataGridView
    Friend WithEvents DbConnection1 As ZENMEFEN.BIxPress.UI.BIObjectConnection
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FilterThisAlert As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdConnect As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents OK_Button As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents Cancel_Button As DevExpress.XtraEditors.SimpleButton
End Class
