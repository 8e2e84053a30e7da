<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LogViewer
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LogViewer))
        Me.colObjectName = New DevExpress.XtraTreeList.Columns.TreeListColumn
        Me.colStatus = New DevExpress.XtraTreeList.Columns.TreeListColumn
        Me.colStartTime = New DevExpress.XtraTreeList.Columns.TreeListColumn
        Me.colEndTime = New DevExpress.XtraTreeList.Columns.TreeListColumn
        Me.ItemList = New DevExpress.XtraTreeList.TreeList
        Me.ucProgressIndicator = New ZENMEFEN.BIxPress.UI.ProgressIndicator
        Me.cmdStart = New DevExpress.XtraEditors.SimpleButton
        Me.cmdStop = New DevExpress.XtraEditors.SimpleButton
        Me.cmdOpen = New DevExpress.XtraEditors.SimpleButton
        Me.cmdSaveLog = New DevExpress.XtraEditors.SimpleButton
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl
        Me.chkCloseOnSuccess = New DevExpress.XtraEditors.CheckEdit
        CType(Me.ItemList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkCloseOnSuccess.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'colObjectName
        '
        Me.colObjectName.Caption = "Processing Item"
        Me.colObjectName.FieldName = "Item Name"
        Me.colObjectName.MinWidth = 35
        Me.colObjectName.Name = "colObjectName"
        Me.colObjectName.Visible = True
        Me.colObjectName.VisibleIndex = 0
        Me.colObjectName.Width = 366
        '
        'colStatus
        '
        Me.colStatus.Caption = "Status"
        Me.colStatus.FieldName = "Status"
        Me.colStatus.Name = "colStatus"
        Me.colStatus.OptionsColumn.FixedWidth = True
        Me.colStatus.Visible = True
        Me.colStatus.VisibleIndex = 1
        Me.colStatus.Width = 78
        '
        'colStartTime
        '
        Me.colStartTime.Caption = "Start Time"
        Me.colStartTime.FieldName = "Start Time"
        Me.colStartTime.Name = "colStartTime"
        Me.colStartTime.OptionsColumn.FixedWidth = True
        Me.colStartTime.Visible = True
        Me.colStartTime.VisibleIndex = 2
        Me.colStartTime.Width = 70
        '
        'colEndTime
        '
        Me.colEndTime.Caption = "End Time"
        Me.colEndTime.FieldName = "End Time"
        Me.colEndTime.Name = "colEndTime"
        Me.colEndTime.OptionsColumn.FixedWidth = True
        Me.colEndTime.Visible = True
        Me.colEndTime.VisibleIndex = 3
        Me.colEndTime.Width = 70
        '
        'ItemList
        '
        Me.ItemList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.ItemList.Columns.AddRange(New DevExpress.XtraTreeList.Columns.TreeListColumn() {Me.colObjectName, Me.colStatus, Me.colStartTime, Me.colEndTime})
        Me.ItemList.Location = New System.Drawing.Point(0, 29)
        Me.ItemList.Name = "ItemList"
        Me.ItemList.OptionsBehavior.AllowExpandOnDblClick = False
        Me.ItemList.OptionsBehavior.Editable = False
        Me.ItemList.OptionsBehavior.EnableFiltering = True
        Me.ItemList.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.ItemList.OptionsView.ShowIndicator = False
        Me.ItemList.OptionsView.ShowVertLines = False
        Me.ItemList.Size = New System.Drawing.Size(571, 209)
        Me.ItemList.TabIndex = 15
        Me.ItemList.TreeLineStyle = DevExpress.XtraTreeList.LineStyle.None
        '
        'ucProgressIndicator
        '
        Me.ucProgressIndicator.AllowCancel = False
        Me.ucProgressIndicator.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ucProgressIndicator.CancelFlag = False
        Me.ucProgressIndicator.IsRunning = False
        Me.ucProgressIndicator.Location = New System.Drawing.Point(1, 244)
        Me.ucProgressIndicator.MarqueeProgressBarVisible = False
        Me.ucProgressIndicator.Message = ""
        Me.ucProgressIndicator.Name = "ucProgressIndicator"
        Me.ucProgressIndicator.ProgressBarMax = 100
        Me.ucProgressIndicator.ProgressBarMin = 0
        Me.ucProgressIndicator.ProgressBarValue = 0
        Me.ucProgressIndicator.ProgressBarVisible = False
        Me.ucProgressIndicator.Size = New System.Drawing.Size(491, 48)
        Me.ucProgressIndicator.TabIndex = 16
        '
        'cmdStart
        '
        Me.cmdStart.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdStart.Appearance.Image = CType(resources.GetObject("cmdStart.Appearance.Image"), System.Drawing.Image)
        Me.cmdStart.Appearance.Options.UseImage = True
        Me.cmdStart.Image = CType(resources.GetObject("cmdStart.Image"), System.Drawing.Image)
        Me.cmdStart.Location = New System.Drawing.Point(498, 244)
        Me.cmdStart.Name = "cmdStart"
        Me.cmdStart.Size = New System.Drawing.Size(73, 23)
        Me.cmdStart.TabIndex = 17
        Me.cmdStart.Text = "&Start"
        Me.cmdStart.ToolTip = "Click this button to start the intended action."
        '
        'cmdStop
        '
        Me.cmdStop.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdStop.Enabled = False
        Me.cmdStop.Image = CType(resources.GetObject("cmdStop.Image"), System.Drawing.Image)
        Me.cmdStop.Location = New System.Drawing.Point(498, 270)
        Me.cmdStop.Name = "cmdStop"
        Me.cmdStop.Size = New System.Drawing.Size(73, 23)
        Me.cmdStop.TabIndex = 18
        Me.cmdStop.Text = "S&top"
        Me.cmdStop.ToolTip = "Stop current action"
        '
        'cmdOpen
        '
        Me.cmdOpen.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOpen.Appearance.Image = CType(resources.GetObject("cmdOpen.Appearance.Image"), System.Drawing.Image)
        Me.cmdOpen.Appearance.Options.UseImage = True
        Me.cmdOpen.Enabled = False
        Me.cmdOpen.Image = CType(resources.GetObject("cmdOpen.Image"), System.Drawing.Image)
        Me.cmdOpen.Location = New System.Drawing.Point(419, 0)
        Me.cmdOpen.Name = "cmdOpen"
        Me.cmdOpen.Size = New System.Drawing.Size(73, 23)
        Me.cmdOpen.TabIndex = 20
        Me.cmdOpen.Text = "Open"
        Me.cmdOpen.ToolTip = "Open in an editor program"
        '
        'cmdSaveLog
        '
        Me.cmdSaveLog.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSaveLog.Appearance.Image = CType(resources.GetObject("cmdSaveLog.Appearance.Image"), System.Drawing.Image)
        Me.cmdSaveLog.Appearance.Options.UseImage = True
        Me.cmdSaveLog.Image = CType(resources.GetObject("cmdSaveLog.Image"), System.Drawing.Image)
        Me.cmdSaveLog.Location = New System.Drawing.Point(498, 0)
        Me.cmdSaveLog.Name = "cmdSaveLog"
        Me.cmdSaveLog.Size = New System.Drawing.Size(73, 23)
        Me.cmdSaveLog.TabIndex = 21
        Me.cmdSaveLog.Text = "Save"
        Me.cmdSaveLog.ToolTip = "Save Log"
        '
        'LabelControl1
        '
        Me.LabelControl1.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl1.Appearance.Options.UseFont = True
        Me.LabelControl1.Location = New System.Drawing.Point(3, 10)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(102, 13)
        Me.LabelControl1.TabIndex = 22
        Me.LabelControl1.Text = "Definition Through"
        '
        'chkCloseOnSuccess
        '
        Me.chkCloseOnSuccess.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkCloseOnSuccess.EditValue = True
        Me.chkCloseOnSuccess.Location = New System.Drawing.Point(305, 4)
        Me.chkCloseOnSuccess.Name = "chkCloseOnSuccess"
        Me.chkCloseOnSuccess.Properties.Caption = "Close automatically"
        Me.chkCloseOnSuccess.Size = New System.Drawing.Size(108, 19)
        Me.chkCloseOnSuccess.TabIndex = 23
        '
        'LogViewer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.chkCloseOnSuccess)
        Me.Controls.Add(Me.LabelControl1)
        Me.Controls.Add(Me.cmdSaveLog)
        Me.Controls.Add(Me.cmdOpen)
        Me.Controls.Add(Me.cmdStop)
        Me.Controls.Add(Me.cmdStart)
        Me.Controls.Add(Me.ucProgressIndicator)
        Me.Controls.Add(Me.ItemList)
        Me.Name = "LogViewer"
        Me.Size = New System.Drawing.Size(571, 296)
        CType(Me.ItemList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkCloseOnSuccess.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents colObjectName As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents colStatus As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents colStartTime As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents colEndTime As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents ItemList As DevExpress.XtraTreeList.TreeList
    Friend WithEvents ucProgressIndicator As ZENMEFEN.BIxPress.UI.ProgressIndicator
    Friend WithEvents cmdStart As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents cmdStop As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents cmdOpen As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents cmdSaveLog As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents chkCloseOnSuccess As DevExpress.XtraEditors.CheckEdit

End Class
