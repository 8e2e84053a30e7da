<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SnippetParameterBrowser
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
        Dim StyleFormatCondition1 As DevExpress.XtraTreeList.StyleFormatConditions.StyleFormatCondition = New DevExpress.XtraTreeList.StyleFormatConditions.StyleFormatCondition
        Dim StyleFormatCondition2 As DevExpress.XtraTreeList.StyleFormatConditions.StyleFormatCondition = New DevExpress.XtraTreeList.StyleFormatConditions.StyleFormatCondition
        Dim StyleFormatCondition3 As DevExpress.XtraTreeList.StyleFormatConditions.StyleFormatCondition = New DevExpress.XtraTreeList.StyleFormatConditions.StyleFormatCondition
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SnippetParameterBrowser))
        Me.colEnabled = New DevExpress.XtraTreeList.Columns.TreeListColumn
        Me.colDirection = New DevExpress.XtraTreeList.Columns.TreeListColumn
        Me.SplitContainerMain = New DevExpress.XtraEditors.SplitContainerControl
        Me.Label2 = New System.Windows.Forms.Label
        Me.tvProperties = New DevExpress.XtraTreeList.TreeList
        Me.O = New DevExpress.XtraTreeList.Columns.TreeListColumn
        Me.TreeListColumn4 = New DevExpress.XtraTreeList.Columns.TreeListColumn
        Me.lblDescription = New DevExpress.XtraEditors.LabelControl
        Me.tvParameters = New DevExpress.XtraTreeList.TreeList
        Me.colParaName = New DevExpress.XtraTreeList.Columns.TreeListColumn
        Me.colBindingType = New DevExpress.XtraTreeList.Columns.TreeListColumn
        Me.RepositoryItemImageComboBox1 = New DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.colParaVal = New DevExpress.XtraTreeList.Columns.TreeListColumn
        Me.RepositoryItemPopupContainerEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemPopupContainerEdit
        Me.PopupContainerControl1 = New DevExpress.XtraEditors.PopupContainerControl
        Me.lblValue = New System.Windows.Forms.Label
        Me.cmbParaValue = New DevExpress.XtraEditors.ImageComboBoxEdit
        Me.lblObjectName = New System.Windows.Forms.Label
        Me.cmbParaType = New DevExpress.XtraEditors.ImageComboBoxEdit
        Me.Label4 = New System.Windows.Forms.Label
        Me.cmdPopupEditOK = New DevExpress.XtraEditors.SimpleButton
        Me.cmdPopupEditCancel = New DevExpress.XtraEditors.SimpleButton
        Me.pnlNewVariable = New DevExpress.XtraEditors.GroupControl
        Me.SsisVariableEdit1 = New ZENMEFEN.BIxPress.UI.SSISVariableEdit
        Me.ValueEditConst = New ZENMEFEN.BIxPress.UI.ValueEdit
        Me.colParaDesc = New DevExpress.XtraTreeList.Columns.TreeListColumn
        Me.RepositoryItemCheckEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
        Me.SplitContainerProperties = New DevExpress.XtraEditors.SplitContainerControl
        Me.SplitContainerParameters = New DevExpress.XtraEditors.SplitContainerControl
        Me.txtParaDesc = New DevExpress.XtraEditors.MemoEdit
        Me.chkPreviewCode = New DevExpress.XtraEditors.CheckEdit
        Me.Label3 = New System.Windows.Forms.Label
        Me.cmdVBCode = New DevExpress.XtraEditors.SimpleButton
        Me.cmdCSCode = New DevExpress.XtraEditors.SimpleButton
        Me.cmdRefresh = New DevExpress.XtraEditors.SimpleButton
        Me.chkEnableColorCoding = New DevExpress.XtraEditors.CheckEdit
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl
        Me.Label1 = New System.Windows.Forms.Label
        Me.WebBrowser1 = New System.Windows.Forms.WebBrowser
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CopyAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.txtScript = New System.Windows.Forms.TextBox
        Me.DxErrorProvider1 = New DevExpress.XtraEditors.DXErrorProvider.DXErrorProvider(Me.components)
        CType(Me.SplitContainerMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerMain.SuspendLayout()
        CType(Me.tvProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tvParameters, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemImageComboBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemPopupContainerEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PopupContainerControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PopupContainerControl1.SuspendLayout()
        CType(Me.cmbParaValue.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbParaType.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlNewVariable, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlNewVariable.SuspendLayout()
        CType(Me.RepositoryItemCheckEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainerProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerProperties.SuspendLayout()
        CType(Me.SplitContainerParameters, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerParameters.SuspendLayout()
        CType(Me.txtParaDesc.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkPreviewCode.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkEnableColorCoding.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        CType(Me.DxErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'colEnabled
        '
        Me.colEnabled.Name = "colEnabled"
        '
        'colDirection
        '
        Me.colDirection.Caption = "Direction"
        Me.colDirection.FieldName = "Direction"
        Me.colDirection.Name = "colDirection"
        Me.colDirection.OptionsColumn.AllowEdit = False
        Me.colDirection.OptionsColumn.AllowSize = False
        Me.colDirection.OptionsColumn.FixedWidth = True
        Me.colDirection.OptionsColumn.ReadOnly = True
        Me.colDirection.Visible = True
        Me.colDirection.VisibleIndex = 1
        Me.colDirection.Width = 55
        '
        'SplitContainerMain
        '
        Me.SplitContainerMain.CollapsePanel = DevExpress.XtraEditors.SplitCollapsePanel.Panel1
        Me.SplitContainerMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainerMain.FixedPanel = DevExpress.XtraEditors.SplitFixedPanel.Panel2
        Me.SplitContainerMain.Horizontal = False
        Me.SplitContainerMain.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainerMain.Name = "SplitContainerMain"
        '
        'SplitContainerMain.Panel1
        '
        Me.SplitContainerMain.Panel1.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.SplitContainerMain.Panel1.Controls.Add(Me.Label2)
        Me.SplitContainerMain.Panel1.Controls.Add(Me.tvProperties)
        Me.SplitContainerMain.Panel1.Text = "Parameters"
        '
        'SplitContainerMain.Panel2
        '
        Me.SplitContainerMain.Panel2.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.SplitContainerMain.Panel2.Controls.Add(Me.lblDescription)
        Me.SplitContainerMain.Panel2.ShowCaption = True
        Me.SplitContainerMain.Panel2.Text = "Description"
        Me.SplitContainerMain.ShowCaption = True
        Me.SplitContainerMain.Size = New System.Drawing.Size(0, 0)
        Me.SplitContainerMain.SplitterPosition = 96
        Me.SplitContainerMain.TabIndex = 0
        Me.SplitContainerMain.Text = "Properties"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(3, 5)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(139, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Snippet Properties"
        '
        'tvProperties
        '
        Me.tvProperties.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tvProperties.Columns.AddRange(New DevExpress.XtraTreeList.Columns.TreeListColumn() {Me.O, Me.TreeListColumn4})
        Me.tvProperties.Location = New System.Drawing.Point(0, 26)
        Me.tvProperties.Name = "tvProperties"
        Me.tvProperties.OptionsView.ShowColumns = False
        Me.tvProperties.Size = New System.Drawing.Size(0, 0)
        Me.tvProperties.TabIndex = 4
        '
        'O
        '
        Me.O.Caption = "Name"
        Me.O.FieldName = "PropertyName"
        Me.O.Name = "O"
        Me.O.OptionsColumn.AllowEdit = False
        Me.O.Visible = True
        Me.O.VisibleIndex = 0
        Me.O.Width = 86
        '
        'TreeListColumn4
        '
        Me.TreeListColumn4.Caption = "Value"
        Me.TreeListColumn4.FieldName = "Value"
        Me.TreeListColumn4.Name = "TreeListColumn4"
        Me.TreeListColumn4.Width = 101
        '
        'lblDescription
        '
        Me.lblDescription.AllowHtmlString = True
        Me.lblDescription.AutoEllipsis = True
        Me.lblDescription.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.lblDescription.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblDescription.Location = New System.Drawing.Point(0, 0)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(0, 0)
        Me.lblDescription.TabIndex = 0
        '
        'tvParameters
        '
        Me.tvParameters.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tvParameters.Columns.AddRange(New DevExpress.XtraTreeList.Columns.TreeListColumn() {Me.colParaName, Me.colDirection, Me.colBindingType, Me.colParaVal, Me.colParaDesc, Me.colEnabled})
        StyleFormatCondition1.Appearance.BackColor = System.Drawing.Color.PapayaWhip
        StyleFormatCondition1.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Italic)
        StyleFormatCondition1.Appearance.Options.UseBackColor = True
        StyleFormatCondition1.Appearance.Options.UseFont = True
        StyleFormatCondition1.ApplyToRow = True
        StyleFormatCondition1.Column = Me.colEnabled
        StyleFormatCondition1.Condition = DevExpress.XtraGrid.FormatConditionEnum.Equal
        StyleFormatCondition1.Value1 = "Checked"
        StyleFormatCondition2.Appearance.BackColor = System.Drawing.Color.LavenderBlush
        StyleFormatCondition2.Appearance.Options.UseBackColor = True
        StyleFormatCondition2.Column = Me.colDirection
        StyleFormatCondition2.Condition = DevExpress.XtraGrid.FormatConditionEnum.Equal
        StyleFormatCondition2.Value1 = "Input"
        StyleFormatCondition3.Appearance.BackColor = System.Drawing.Color.Honeydew
        StyleFormatCondition3.Appearance.Options.UseBackColor = True
        StyleFormatCondition3.Column = Me.colDirection
        StyleFormatCondition3.Condition = DevExpress.XtraGrid.FormatConditionEnum.NotEqual
        StyleFormatCondition3.Tag = ""
        StyleFormatCondition3.Value1 = "Input"
        Me.tvParameters.FormatConditions.AddRange(New DevExpress.XtraTreeList.StyleFormatConditions.StyleFormatCondition() {StyleFormatCondition1, StyleFormatCondition2, StyleFormatCondition3})
        Me.tvParameters.Location = New System.Drawing.Point(-2, 30)
        Me.tvParameters.Name = "tvParameters"
        Me.tvParameters.OptionsView.ShowCheckBoxes = True
        Me.tvParameters.OptionsView.ShowRoot = False
        Me.tvParameters.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemPopupContainerEdit1, Me.RepositoryItemImageComboBox1, Me.RepositoryItemCheckEdit1})
        Me.tvParameters.Size = New System.Drawing.Size(783, 323)
        Me.tvParameters.TabIndex = 3
        '
        'colParaName
        '
        Me.colParaName.Caption = "Parameter"
        Me.colParaName.FieldName = "PropertyName"
        Me.colParaName.Name = "colParaName"
        Me.colParaName.OptionsColumn.AllowEdit = False
        Me.colParaName.OptionsColumn.AllowMove = False
        Me.colParaName.Visible = True
        Me.colParaName.VisibleIndex = 0
        Me.colParaName.Width = 165
        '
        'colBindingType
        '
        Me.colBindingType.ColumnEdit = Me.RepositoryItemImageComboBox1
        Me.colBindingType.Name = "colBindingType"
        Me.colBindingType.OptionsColumn.AllowEdit = False
        Me.colBindingType.OptionsColumn.AllowMove = False
        Me.colBindingType.OptionsColumn.AllowSize = False
        Me.colBindingType.OptionsColumn.FixedWidth = True
        Me.colBindingType.Visible = True
        Me.colBindingType.VisibleIndex = 2
        Me.colBindingType.Width = 20
        '
        'RepositoryItemImageComboBox1
        '
        Me.RepositoryItemImageComboBox1.AutoHeight = False
        Me.RepositoryItemImageComboBox1.Items.AddRange(New DevExpress.XtraEditors.Controls.ImageComboBoxItem() {New DevExpress.XtraEditors.Controls.ImageComboBoxItem("", 1, -1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("", 2, 0), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("", 8, 1), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("", 4, 2), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("", 16, 3)})
        Me.RepositoryItemImageComboBox1.Name = "RepositoryItemImageComboBox1"
        Me.RepositoryItemImageComboBox1.ReadOnly = True
        Me.RepositoryItemImageComboBox1.SmallImages = Me.ImageList1
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        Me.ImageList1.Images.SetKeyName(2, "zoom-in.png")
        Me.ImageList1.Images.SetKeyName(3, "database.png")
        Me.ImageList1.Images.SetKeyName(4, "database_link.png")
        '
        'colParaVal
        '
        Me.colParaVal.Caption = "Value"
        Me.colParaVal.ColumnEdit = Me.RepositoryItemPopupContainerEdit1
        Me.colParaVal.FieldName = "Value"
        Me.colParaVal.Name = "colParaVal"
        Me.colParaVal.OptionsColumn.AllowMove = False
        Me.colParaVal.Visible = True
        Me.colParaVal.VisibleIndex = 3
        Me.colParaVal.Width = 325
        '
        'RepositoryItemPopupContainerEdit1
        '
        Me.RepositoryItemPopupContainerEdit1.AutoHeight = False
        Me.RepositoryItemPopupContainerEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemPopupContainerEdit1.CloseOnLostFocus = False
        Me.RepositoryItemPopupContainerEdit1.CloseOnOuterMouseClick = False
        Me.RepositoryItemPopupContainerEdit1.CloseUpKey = New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None)
        Me.RepositoryItemPopupContainerEdit1.Name = "RepositoryItemPopupContainerEdit1"
        Me.RepositoryItemPopupContainerEdit1.PopupControl = Me.PopupContainerControl1
        Me.RepositoryItemPopupContainerEdit1.ShowPopupCloseButton = False
        '
        'PopupContainerControl1
        '
        Me.PopupContainerControl1.Controls.Add(Me.lblValue)
        Me.PopupContainerControl1.Controls.Add(Me.cmbParaValue)
        Me.PopupContainerControl1.Controls.Add(Me.lblObjectName)
        Me.PopupContainerControl1.Controls.Add(Me.cmbParaType)
        Me.PopupContainerControl1.Controls.Add(Me.Label4)
        Me.PopupContainerControl1.Controls.Add(Me.cmdPopupEditOK)
        Me.PopupContainerControl1.Controls.Add(Me.cmdPopupEditCancel)
        Me.PopupContainerControl1.Controls.Add(Me.pnlNewVariable)
        Me.PopupContainerControl1.Controls.Add(Me.ValueEditConst)
        Me.PopupContainerControl1.Location = New System.Drawing.Point(192, 58)
        Me.PopupContainerControl1.MinimumSize = New System.Drawing.Size(260, 100)
        Me.PopupContainerControl1.Name = "PopupContainerControl1"
        Me.PopupContainerControl1.Size = New System.Drawing.Size(383, 229)
        Me.PopupContainerControl1.TabIndex = 1
        '
        'lblValue
        '
        Me.lblValue.AutoSize = True
        Me.lblValue.Location = New System.Drawing.Point(14, 68)
        Me.lblValue.Name = "lblValue"
        Me.lblValue.Size = New System.Drawing.Size(33, 13)
        Me.lblValue.TabIndex = 24
        Me.lblValue.Text = "Value"
        '
        'cmbParaValue
        '
        Me.cmbParaValue.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbParaValue.Location = New System.Drawing.Point(103, 34)
        Me.cmbParaValue.Name = "cmbParaValue"
        Me.cmbParaValue.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbParaValue.Properties.SmallImages = Me.ImageList1
        Me.cmbParaValue.Size = New System.Drawing.Size(265, 20)
        Me.cmbParaValue.TabIndex = 20
        Me.cmbParaValue.Visible = False
        '
        'lblObjectName
        '
        Me.lblObjectName.AutoSize = True
        Me.lblObjectName.Location = New System.Drawing.Point(14, 41)
        Me.lblObjectName.Name = "lblObjectName"
        Me.lblObjectName.Size = New System.Drawing.Size(33, 13)
        Me.lblObjectName.TabIndex = 19
        Me.lblObjectName.Text = "Value"
        '
        'cmbParaType
        '
        Me.cmbParaType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbParaType.Location = New System.Drawing.Point(103, 9)
        Me.cmbParaType.Name = "cmbParaType"
        Me.cmbParaType.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbParaType.Properties.Items.AddRange(New DevExpress.XtraEditors.Controls.ImageComboBoxItem() {New DevExpress.XtraEditors.Controls.ImageComboBoxItem("SSIS Variable", 2, 0), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Hard-code Value", 16, 3), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Connection Property", 4, 2), New DevExpress.XtraEditors.Controls.ImageComboBoxItem("Connection Info", 8, 1)})
        Me.cmbParaType.Properties.SmallImages = Me.ImageList1
        Me.cmbParaType.Size = New System.Drawing.Size(265, 20)
        Me.cmbParaType.TabIndex = 18
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(14, 16)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(84, 13)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "Value Usage Type"
        '
        'cmdPopupEditOK
        '
        Me.cmdPopupEditOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPopupEditOK.Location = New System.Drawing.Point(249, 200)
        Me.cmdPopupEditOK.Name = "cmdPopupEditOK"
        Me.cmdPopupEditOK.Size = New System.Drawing.Size(55, 23)
        Me.cmdPopupEditOK.TabIndex = 2
        Me.cmdPopupEditOK.Text = "OK"
        '
        'cmdPopupEditCancel
        '
        Me.cmdPopupEditCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPopupEditCancel.Location = New System.Drawing.Point(310, 200)
        Me.cmdPopupEditCancel.Name = "cmdPopupEditCancel"
        Me.cmdPopupEditCancel.Size = New System.Drawing.Size(58, 23)
        Me.cmdPopupEditCancel.TabIndex = 3
        Me.cmdPopupEditCancel.Text = "Cancel"
        '
        'pnlNewVariable
        '
        Me.pnlNewVariable.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlNewVariable.Controls.Add(Me.SsisVariableEdit1)
        Me.pnlNewVariable.Location = New System.Drawing.Point(103, 59)
        Me.pnlNewVariable.Name = "pnlNewVariable"
        Me.pnlNewVariable.Size = New System.Drawing.Size(265, 136)
        Me.pnlNewVariable.TabIndex = 22
        Me.pnlNewVariable.Text = "Variable Definition"
        Me.pnlNewVariable.Visible = False
        '
        'SsisVariableEdit1
        '
        Me.SsisVariableEdit1.DataType = ""
        Me.SsisVariableEdit1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SsisVariableEdit1.Location = New System.Drawing.Point(2, 20)
        Me.SsisVariableEdit1.Name = "SsisVariableEdit1"
        Me.SsisVariableEdit1.Size = New System.Drawing.Size(261, 114)
        Me.SsisVariableEdit1.TabIndex = 0
        Me.SsisVariableEdit1.VariableName = ""
        '
        'ValueEditConst
        '
        Me.ValueEditConst.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ValueEditConst.ErrorText = ""
        Me.ValueEditConst.Location = New System.Drawing.Point(103, 59)
        Me.ValueEditConst.Name = "ValueEditConst"
        Me.ValueEditConst.Size = New System.Drawing.Size(265, 135)
        Me.ValueEditConst.TabIndex = 23
        '
        'colParaDesc
        '
        Me.colParaDesc.Caption = "Description"
        Me.colParaDesc.FieldName = "Description"
        Me.colParaDesc.Name = "colParaDesc"
        Me.colParaDesc.OptionsColumn.AllowEdit = False
        Me.colParaDesc.OptionsColumn.ReadOnly = True
        Me.colParaDesc.Visible = True
        Me.colParaDesc.VisibleIndex = 4
        Me.colParaDesc.Width = 251
        '
        'RepositoryItemCheckEdit1
        '
        Me.RepositoryItemCheckEdit1.AutoHeight = False
        Me.RepositoryItemCheckEdit1.Name = "RepositoryItemCheckEdit1"
        '
        'SplitContainerProperties
        '
        Me.SplitContainerProperties.CollapsePanel = DevExpress.XtraEditors.SplitCollapsePanel.Panel1
        Me.SplitContainerProperties.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainerProperties.FixedPanel = DevExpress.XtraEditors.SplitFixedPanel.Panel2
        Me.SplitContainerProperties.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainerProperties.Name = "SplitContainerProperties"
        '
        'SplitContainerProperties.Panel1
        '
        Me.SplitContainerProperties.Panel1.Controls.Add(Me.SplitContainerParameters)
        Me.SplitContainerProperties.Panel1.Text = "Parameters"
        '
        'SplitContainerProperties.Panel2
        '
        Me.SplitContainerProperties.Panel2.Controls.Add(Me.SplitContainerMain)
        Me.SplitContainerProperties.Panel2.Text = "Description"
        Me.SplitContainerProperties.PanelVisibility = DevExpress.XtraEditors.SplitPanelVisibility.Panel1
        Me.SplitContainerProperties.Size = New System.Drawing.Size(785, 425)
        Me.SplitContainerProperties.SplitterPosition = 244
        Me.SplitContainerProperties.TabIndex = 1
        Me.SplitContainerProperties.Text = "Snippet"
        '
        'SplitContainerParameters
        '
        Me.SplitContainerParameters.CollapsePanel = DevExpress.XtraEditors.SplitCollapsePanel.Panel1
        Me.SplitContainerParameters.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainerParameters.Horizontal = False
        Me.SplitContainerParameters.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainerParameters.Name = "SplitContainerParameters"
        '
        'SplitContainerParameters.Panel1
        '
        Me.SplitContainerParameters.Panel1.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.SplitContainerParameters.Panel1.Controls.Add(Me.txtParaDesc)
        Me.SplitContainerParameters.Panel1.Controls.Add(Me.PopupContainerControl1)
        Me.SplitContainerParameters.Panel1.Controls.Add(Me.chkPreviewCode)
        Me.SplitContainerParameters.Panel1.Controls.Add(Me.Label3)
        Me.SplitContainerParameters.Panel1.Controls.Add(Me.tvParameters)
        Me.SplitContainerParameters.Panel1.Text = "Parameters"
        '
        'SplitContainerParameters.Panel2
        '
        Me.SplitContainerParameters.Panel2.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.SplitContainerParameters.Panel2.Controls.Add(Me.cmdVBCode)
        Me.SplitContainerParameters.Panel2.Controls.Add(Me.cmdCSCode)
        Me.SplitContainerParameters.Panel2.Controls.Add(Me.cmdRefresh)
        Me.SplitContainerParameters.Panel2.Controls.Add(Me.chkEnableColorCoding)
        Me.SplitContainerParameters.Panel2.Controls.Add(Me.LabelControl1)
        Me.SplitContainerParameters.Panel2.Controls.Add(Me.Label1)
        Me.SplitContainerParameters.Panel2.Controls.Add(Me.WebBrowser1)
        Me.SplitContainerParameters.Panel2.Controls.Add(Me.txtScript)
        Me.SplitContainerParameters.Panel2.Text = "Description"
        Me.SplitContainerParameters.PanelVisibility = DevExpress.XtraEditors.SplitPanelVisibility.Panel1
        Me.SplitContainerParameters.Size = New System.Drawing.Size(781, 421)
        Me.SplitContainerParameters.SplitterPosition = 183
        Me.SplitContainerParameters.TabIndex = 13
        Me.SplitContainerParameters.Text = "Binding Info"
        '
        'txtParaDesc
        '
        Me.txtParaDesc.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.txtParaDesc.Location = New System.Drawing.Point(0, 354)
        Me.txtParaDesc.Name = "txtParaDesc"
        Me.txtParaDesc.Properties.ReadOnly = True
        Me.txtParaDesc.Size = New System.Drawing.Size(781, 67)
        Me.txtParaDesc.TabIndex = 15
        '
        'chkPreviewCode
        '
        Me.chkPreviewCode.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkPreviewCode.Location = New System.Drawing.Point(656, 7)
        Me.chkPreviewCode.Name = "chkPreviewCode"
        Me.chkPreviewCode.Properties.Caption = "Preview Code"
        Me.chkPreviewCode.Size = New System.Drawing.Size(122, 18)
        Me.chkPreviewCode.TabIndex = 14
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(0, 9)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(120, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Snippet Parameters"
        '
        'cmdVBCode
        '
        Me.cmdVBCode.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdVBCode.Image = My.Resources.Resources.vb
        Me.cmdVBCode.Location = New System.Drawing.Point(-67, 6)
        Me.cmdVBCode.Name = "cmdVBCode"
        Me.cmdVBCode.Size = New System.Drawing.Size(65, 23)
        Me.cmdVBCode.TabIndex = 17
        Me.cmdVBCode.Text = "VB"
        '
        'cmdCSCode
        '
        Me.cmdCSCode.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCSCode.Image = My.Resources.Resources.csharp
        Me.cmdCSCode.Location = New System.Drawing.Point(-138, 6)
        Me.cmdCSCode.Name = "cmdCSCode"
        Me.cmdCSCode.Size = New System.Drawing.Size(65, 23)
        Me.cmdCSCode.TabIndex = 16
        Me.cmdCSCode.Text = "C #"
        '
        'cmdRefresh
        '
        Me.cmdRefresh.Image = My.Resources.Resources.img_refresh
        Me.cmdRefresh.Location = New System.Drawing.Point(94, 6)
        Me.cmdRefresh.Name = "cmdRefresh"
        Me.cmdRefresh.Size = New System.Drawing.Size(68, 23)
        Me.cmdRefresh.TabIndex = 15
        Me.cmdRefresh.Text = "Refresh"
        '
        'chkEnableColorCoding
        '
        Me.chkEnableColorCoding.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkEnableColorCoding.EditValue = True
        Me.chkEnableColorCoding.Location = New System.Drawing.Point(-270, 11)
        Me.chkEnableColorCoding.Name = "chkEnableColorCoding"
        Me.chkEnableColorCoding.Properties.Caption = "Enable Code Coloring"
        Me.chkEnableColorCoding.Size = New System.Drawing.Size(126, 18)
        Me.chkEnableColorCoding.TabIndex = 13
        '
        'LabelControl1
        '
        Me.LabelControl1.AllowHtmlString = True
        Me.LabelControl1.AutoEllipsis = True
        Me.LabelControl1.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.LabelControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelControl1.Location = New System.Drawing.Point(0, 0)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(0, 0)
        Me.LabelControl1.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(0, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(88, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Code Preview"
        '
        'WebBrowser1
        '
        Me.WebBrowser1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.WebBrowser1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.WebBrowser1.IsWebBrowserContextMenuEnabled = False
        Me.WebBrowser1.Location = New System.Drawing.Point(0, 32)
        Me.WebBrowser1.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser1.Name = "WebBrowser1"
        Me.WebBrowser1.Size = New System.Drawing.Size(20, 20)
        Me.WebBrowser1.TabIndex = 12
        Me.WebBrowser1.WebBrowserShortcutsEnabled = False
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CopyAllToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(100, 26)
        '
        'CopyAllToolStripMenuItem
        '
        Me.CopyAllToolStripMenuItem.Image = My.Resources.Resources.img_copy
        Me.CopyAllToolStripMenuItem.Name = "CopyAllToolStripMenuItem"
        Me.CopyAllToolStripMenuItem.Size = New System.Drawing.Size(99, 22)
        Me.CopyAllToolStripMenuItem.Text = "Copy"
        '
        'txtScript
        '
        Me.txtScript.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtScript.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtScript.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtScript.ForeColor = System.Drawing.Color.Navy
        Me.txtScript.Location = New System.Drawing.Point(0, 32)
        Me.txtScript.Multiline = True
        Me.txtScript.Name = "txtScript"
        Me.txtScript.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtScript.Size = New System.Drawing.Size(0, 0)
        Me.txtScript.TabIndex = 14
        Me.txtScript.Visible = False
        Me.txtScript.WordWrap = False
        '
        'DxErrorProvider1
        '
        Me.DxErrorProvider1.ContainerControl = Me
        '
        'SnippetParameterBrowser
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.SplitContainerProperties)
        Me.Name = "SnippetParameterBrowser"
        Me.Size = New System.Drawing.Size(785, 425)
        CType(Me.SplitContainerMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerMain.ResumeLayout(False)
        CType(Me.tvProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tvParameters, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemImageComboBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemPopupContainerEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PopupContainerControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PopupContainerControl1.ResumeLayout(False)
        Me.PopupContainerControl1.PerformLayout()
        CType(Me.cmbParaValue.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbParaType.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlNewVariable, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlNewVariable.ResumeLayout(False)
        CType(Me.RepositoryItemCheckEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SplitContainerProperties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerProperties.ResumeLayout(False)
        CType(Me.SplitContainerParameters, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerParameters.ResumeLayout(False)
        CType(Me.txtParaDesc.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkPreviewCode.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkEnableColorCoding.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        CType(Me.DxErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SplitContainerMain As DevExpress.XtraEditors.SplitContainerControl
    Friend WithEvents lblDescription As DevExpress.XtraEditors.LabelControl
    Friend WithEvents tvParameters As DevExpress.XtraTreeList.TreeList
    Friend WithEvents colParaName As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents colParaVal As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents SplitContainerProperties As DevExpress.XtraEditors.SplitContainerControl
    Friend WithEvents tvProperties As DevExpress.XtraTreeList.TreeList
    Friend WithEvents O As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents TreeListColumn4 As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents WebBrowser1 As System.Windows.Forms.WebBrowser
    Friend WithEvents SplitContainerParameters As DevExpress.XtraEditors.SplitContainerControl
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents chkEnableColorCoding As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents txtScript As System.Windows.Forms.TextBox
    Friend WithEvents cmdVBCode As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents cmdCSCode As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents cmdRefresh As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CopyAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents PopupContainerControl1 As DevExpress.XtraEditors.PopupContainerControl
    Friend WithEvents cmdPopupEditCancel As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents cmdPopupEditOK As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents RepositoryItemPopupContainerEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemPopupContainerEdit
    Friend WithEvents cmbParaType As DevExpress.XtraEditors.ImageComboBoxEdit
    Friend WithEvents cmbParaValue As DevExpress.XtraEditors.ImageComboBoxEdit
    Friend WithEvents lblObjectName As System.Windows.Forms.Label
    Friend WithEvents colBindingType As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents RepositoryItemImageComboBox1 As DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox
    Friend WithEvents DxErrorProvider1 As DevExpress.XtraEditors.DXErrorProvider.DXErrorProvider
    Friend WithEvents colParaDesc As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents pnlNewVariable As DevExpress.XtraEditors.GroupControl
    Friend WithEvents ValueEditConst As ZENMEFEN.BIxPress.UI.ValueEdit
    Friend WithEvents SsisVariableEdit1 As ZENMEFEN.BIxPress.UI.SSISVariableEdit
    Friend WithEvents RepositoryItemCheckEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents chkPreviewCode As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents lblValue As System.Windows.Forms.Label
    Friend WithEvents colEnabled As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents colDirection As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents txtParaDesc As DevExpress.XtraEditors.MemoEdit

End Class
