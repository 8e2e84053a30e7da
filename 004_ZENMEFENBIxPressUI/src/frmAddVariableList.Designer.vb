<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAddVariableList
    Inherits DevExpress.XtraEditors.XtraForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAddVariableList))
        Me.tvParameters = New DevExpress.XtraTreeList.TreeList()
        Me.colParaName = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.colParaVal = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.RepositoryItemPopupContainerEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemPopupContainerEdit()
        Me.PopupContainerControl1 = New DevExpress.XtraEditors.PopupContainerControl()
        Me.cmdPopupEditOK = New DevExpress.XtraEditors.SimpleButton()
        Me.cmdPopupEditCancel = New DevExpress.XtraEditors.SimpleButton()
        Me.ValueEditConst = New ValueEdit()
        Me.colParaDesc = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.cmdCreateVar = New DevExpress.XtraEditors.SimpleButton()
        Me.cmdCancel = New DevExpress.XtraEditors.SimpleButton()
        Me.lblErrorMsg = New DevExpress.XtraEditors.TextEdit()
        CType(Me.tvParameters, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemPopupContainerEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PopupContainerControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PopupContainerControl1.SuspendLayout()
        CType(Me.lblErrorMsg.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tvParameters
        '
        Me.tvParameters.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tvParameters.Columns.AddRange(New DevExpress.XtraTreeList.Columns.TreeListColumn() {Me.colParaName, Me.colParaVal, Me.colParaDesc})
        Me.tvParameters.Location = New System.Drawing.Point(1, 54)
        Me.tvParameters.Name = "tvParameters"
        Me.tvParameters.OptionsView.ShowCheckBoxes = True
        Me.tvParameters.OptionsView.ShowRoot = False
        Me.tvParameters.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemPopupContainerEdit1})
        Me.tvParameters.Size = New System.Drawing.Size(673, 273)
        Me.tvParameters.TabIndex = 4
        '
        'colParaName
        '
        Me.colParaName.Caption = "Name"
        Me.colParaName.FieldName = "Name"
        Me.colParaName.Name = "colParaName"
        Me.colParaName.OptionsColumn.AllowMove = False
        Me.colParaName.Visible = True
        Me.colParaName.VisibleIndex = 0
        Me.colParaName.Width = 171
        '
        'colParaVal
        '
        Me.colParaVal.Caption = "Value"
        Me.colParaVal.ColumnEdit = Me.RepositoryItemPopupContainerEdit1
        Me.colParaVal.FieldName = "Value"
        Me.colParaVal.Name = "colParaVal"
        Me.colParaVal.OptionsColumn.AllowMove = False
        Me.colParaVal.Visible = True
        Me.colParaVal.VisibleIndex = 1
        Me.colParaVal.Width = 205
        '
        'RepositoryItemPopupContainerEdit1
        '
        Me.RepositoryItemPopupContainerEdit1.AutoHeight = False
        Me.RepositoryItemPopupContainerEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemPopupContainerEdit1.CloseOnLostFocus = False
        Me.RepositoryItemPopupContainerEdit1.CloseOnOuterMouseClick = False
        Me.RepositoryItemPopupContainerEdit1.Name = "RepositoryItemPopupContainerEdit1"
        Me.RepositoryItemPopupContainerEdit1.PopupControl = Me.PopupContainerControl1
        Me.RepositoryItemPopupContainerEdit1.ShowPopupCloseButton = False
        '
        'PopupContainerControl1
        '
        Me.PopupContainerControl1.Controls.Add(Me.cmdPopupEditOK)
        Me.PopupContainerControl1.Controls.Add(Me.cmdPopupEditCancel)
        Me.PopupContainerControl1.Controls.Add(Me.ValueEditConst)
        Me.PopupContainerControl1.Location = New System.Drawing.Point(123, 93)
        Me.PopupContainerControl1.MinimumSize = New System.Drawing.Size(260, 100)
        Me.PopupContainerControl1.Name = "PopupContainerControl1"
        Me.PopupContainerControl1.Size = New System.Drawing.Size(282, 187)
        Me.PopupContainerControl1.TabIndex = 35
        '
        'cmdPopupEditOK
        '
        Me.cmdPopupEditOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPopupEditOK.Location = New System.Drawing.Point(160, 158)
        Me.cmdPopupEditOK.Name = "cmdPopupEditOK"
        Me.cmdPopupEditOK.Size = New System.Drawing.Size(55, 23)
        Me.cmdPopupEditOK.TabIndex = 2
        Me.cmdPopupEditOK.Text = "OK"
        '
        'cmdPopupEditCancel
        '
        Me.cmdPopupEditCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPopupEditCancel.Location = New System.Drawing.Point(221, 158)
        Me.cmdPopupEditCancel.Name = "cmdPopupEditCancel"
        Me.cmdPopupEditCancel.Size = New System.Drawing.Size(58, 23)
        Me.cmdPopupEditCancel.TabIndex = 3
        Me.cmdPopupEditCancel.Text = "Cancel"
        '
        'ValueEditConst
        '
        Me.ValueEditConst.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ValueEditConst.ErrorText = ""
        Me.ValueEditConst.Location = New System.Drawing.Point(3, 3)
        Me.ValueEditConst.Name = "ValueEditConst"
        Me.ValueEditConst.Size = New System.Drawing.Size(276, 149)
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
        Me.colParaDesc.VisibleIndex = 2
        Me.colParaDesc.Width = 250
        '
        'LabelControl1
        '
        Me.LabelControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl1.Appearance.BackColor = System.Drawing.SystemColors.Info
        Me.LabelControl1.Appearance.Options.UseBackColor = True
        Me.LabelControl1.Appearance.Options.UseTextOptions = True
        Me.LabelControl1.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
        Me.LabelControl1.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.LabelControl1.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl1.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.LabelControl1.Location = New System.Drawing.Point(4, 4)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Padding = New System.Windows.Forms.Padding(3)
        Me.LabelControl1.Size = New System.Drawing.Size(666, 48)
        Me.LabelControl1.TabIndex = 5
        Me.LabelControl1.Text = resources.GetString("LabelControl1.Text")
        '
        'cmdCreateVar
        '
        Me.cmdCreateVar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCreateVar.Image = CType(resources.GetObject("cmdCreateVar.Image"), System.Drawing.Image)
        Me.cmdCreateVar.Location = New System.Drawing.Point(466, 341)
        Me.cmdCreateVar.Name = "cmdCreateVar"
        Me.cmdCreateVar.Size = New System.Drawing.Size(129, 23)
        Me.cmdCreateVar.TabIndex = 33
        Me.cmdCreateVar.Text = "Create Variable(s)"
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Image = CType(resources.GetObject("cmdCancel.Image"), System.Drawing.Image)
        Me.cmdCancel.Location = New System.Drawing.Point(601, 341)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(67, 23)
        Me.cmdCancel.TabIndex = 34
        Me.cmdCancel.Text = "Cancel"
        '
        'lblErrorMsg
        '
        Me.lblErrorMsg.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblErrorMsg.EditValue = "On a computer you may need alternative ways for activating buttons. For example, y" & _
            "ou may want to use several key strokes for this purpose."
        Me.lblErrorMsg.Location = New System.Drawing.Point(4, 344)
        Me.lblErrorMsg.Name = "lblErrorMsg"
        Me.lblErrorMsg.Properties.Appearance.BackColor = System.Drawing.SystemColors.Info
        Me.lblErrorMsg.Properties.Appearance.ForeColor = System.Drawing.Color.Red
        Me.lblErrorMsg.Properties.Appearance.Options.UseBackColor = True
        Me.lblErrorMsg.Properties.Appearance.Options.UseForeColor = True
        Me.lblErrorMsg.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.lblErrorMsg.Properties.ReadOnly = True
        Me.lblErrorMsg.Size = New System.Drawing.Size(456, 20)
        Me.lblErrorMsg.TabIndex = 37
        Me.lblErrorMsg.Visible = False
        '
        'frmAddVariableList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(672, 376)
        Me.Controls.Add(Me.lblErrorMsg)
        Me.Controls.Add(Me.PopupContainerControl1)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdCreateVar)
        Me.Controls.Add(Me.LabelControl1)
        Me.Controls.Add(Me.tvParameters)
        Me.Name = "frmAddVariableList"
        Me.ShowIcon = False
        Me.Text = "Add SSIS Variables"
        CType(Me.tvParameters, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemPopupContainerEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PopupContainerControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PopupContainerControl1.ResumeLayout(False)
        CType(Me.lblErrorMsg.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tvParameters As DevExpress.XtraTreeList.TreeList
    Friend WithEvents colParaName As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents colParaVal As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents colParaDesc As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents RepositoryItemPopupContainerEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemPopupContainerEdit
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents cmdCreateVar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents cmdCancel As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents PopupContainerControl1 As DevExpress.XtraEditors.PopupContainerControl
    Friend WithEvents cmdPopupEditOK As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents cmdPopupEditCancel As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents ValueEditConst As ValueEdit
    Friend WithEvents lblErrorMsg As DevExpress.XtraEditors.TextEdit
End Class
