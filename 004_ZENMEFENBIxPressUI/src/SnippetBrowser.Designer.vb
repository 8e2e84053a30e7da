<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SnippetBrowser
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SnippetBrowser))
        Me.SplitContainerControl1 = New DevExpress.XtraEditors.SplitContainerControl
        Me.tvExplorer = New DevExpress.XtraTreeList.TreeList
        Me.TreeListColumn1 = New DevExpress.XtraTreeList.Columns.TreeListColumn
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip
        Me.cmdBrowseFolder = New System.Windows.Forms.ToolStripButton
        Me.cmdRefresh = New System.Windows.Forms.ToolStripButton
        Me.cmdAddSnippet = New System.Windows.Forms.ToolStripButton
        Me.cmdAddFolderChild = New System.Windows.Forms.ToolStripButton
        Me.cmdDelete = New System.Windows.Forms.ToolStripButton
        Me.lblLongMsg = New DevExpress.XtraEditors.LabelControl
        Me.lblDescription = New DevExpress.XtraEditors.LabelControl
        Me.HyperLinkEdit1 = New DevExpress.XtraEditors.HyperLinkEdit
        CType(Me.SplitContainerControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerControl1.SuspendLayout()
        CType(Me.tvExplorer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip2.SuspendLayout()
        CType(Me.HyperLinkEdit1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SplitContainerControl1
        '
        Me.SplitContainerControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainerControl1.FixedPanel = DevExpress.XtraEditors.SplitFixedPanel.Panel2
        Me.SplitContainerControl1.Horizontal = False
        Me.SplitContainerControl1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainerControl1.Name = "SplitContainerControl1"
        Me.SplitContainerControl1.Panel1.Controls.Add(Me.HyperLinkEdit1)
        Me.SplitContainerControl1.Panel1.Controls.Add(Me.tvExplorer)
        Me.SplitContainerControl1.Panel1.Controls.Add(Me.ToolStrip2)
        Me.SplitContainerControl1.Panel1.Text = "Explorer"
        Me.SplitContainerControl1.Panel2.Controls.Add(Me.lblLongMsg)
        Me.SplitContainerControl1.Panel2.Controls.Add(Me.lblDescription)
        Me.SplitContainerControl1.Panel2.Text = "Snippet Info"
        Me.SplitContainerControl1.Size = New System.Drawing.Size(561, 338)
        Me.SplitContainerControl1.SplitterPosition = 104
        Me.SplitContainerControl1.TabIndex = 0
        Me.SplitContainerControl1.Text = "SplitContainerControl1"
        '
        'tvExplorer
        '
        Me.tvExplorer.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.tvExplorer.Appearance.FocusedCell.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.tvExplorer.Appearance.FocusedCell.ForeColor = System.Drawing.Color.Black
        Me.tvExplorer.Appearance.FocusedCell.Options.UseBackColor = True
        Me.tvExplorer.Appearance.FocusedCell.Options.UseForeColor = True
        Me.tvExplorer.Appearance.FocusedRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.tvExplorer.Appearance.FocusedRow.ForeColor = System.Drawing.Color.Black
        Me.tvExplorer.Appearance.FocusedRow.Options.UseBackColor = True
        Me.tvExplorer.Appearance.FocusedRow.Options.UseForeColor = True
        Me.tvExplorer.Columns.AddRange(New DevExpress.XtraTreeList.Columns.TreeListColumn() {Me.TreeListColumn1})
        Me.tvExplorer.Location = New System.Drawing.Point(-1, 49)
        Me.tvExplorer.Name = "tvExplorer"
        Me.tvExplorer.OptionsBehavior.Editable = False
        Me.tvExplorer.OptionsView.ShowColumns = False
        Me.tvExplorer.OptionsView.ShowIndicator = False
        Me.tvExplorer.Size = New System.Drawing.Size(558, 176)
        Me.tvExplorer.TabIndex = 3
        '
        'TreeListColumn1
        '
        Me.TreeListColumn1.Caption = "TreeListColumn1"
        Me.TreeListColumn1.FieldName = "TreeListColumn1"
        Me.TreeListColumn1.Name = "TreeListColumn1"
        Me.TreeListColumn1.Visible = True
        Me.TreeListColumn1.VisibleIndex = 0
        '
        'ToolStrip2
        '
        Me.ToolStrip2.AutoSize = False
        Me.ToolStrip2.BackColor = System.Drawing.Color.Transparent
        Me.ToolStrip2.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdBrowseFolder, Me.cmdRefresh, Me.cmdAddSnippet, Me.cmdAddFolderChild, Me.cmdDelete})
        Me.ToolStrip2.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.Size = New System.Drawing.Size(557, 23)
        Me.ToolStrip2.TabIndex = 2
        Me.ToolStrip2.Text = "ToolStrip2"
        '
        'cmdBrowseFolder
        '
        Me.cmdBrowseFolder.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdBrowseFolder.Image = My.Resources.Resources.img_open
        Me.cmdBrowseFolder.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdBrowseFolder.Name = "cmdBrowseFolder"
        Me.cmdBrowseFolder.Size = New System.Drawing.Size(23, 20)
        Me.cmdBrowseFolder.ToolTipText = "Change Current Directory"
        '
        'cmdRefresh
        '
        Me.cmdRefresh.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdRefresh.Image = My.Resources.Resources.img_refresh
        Me.cmdRefresh.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdRefresh.Name = "cmdRefresh"
        Me.cmdRefresh.Size = New System.Drawing.Size(23, 20)
        Me.cmdRefresh.Text = "Add"
        Me.cmdRefresh.ToolTipText = "Refresh tree"
        '
        'cmdAddSnippet
        '
        Me.cmdAddSnippet.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdAddSnippet.Image = My.Resources.Resources.img_add_file16
        Me.cmdAddSnippet.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdAddSnippet.Name = "cmdAddSnippet"
        Me.cmdAddSnippet.Size = New System.Drawing.Size(23, 20)
        Me.cmdAddSnippet.Text = "Add"
        Me.cmdAddSnippet.ToolTipText = "Add a new file"
        Me.cmdAddSnippet.Visible = False
        '
        'cmdAddFolderChild
        '
        Me.cmdAddFolderChild.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdAddFolderChild.Image = CType(resources.GetObject("cmdAddFolderChild.Image"), System.Drawing.Image)
        Me.cmdAddFolderChild.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdAddFolderChild.Name = "cmdAddFolderChild"
        Me.cmdAddFolderChild.Size = New System.Drawing.Size(23, 20)
        Me.cmdAddFolderChild.Text = "New Folder"
        Me.cmdAddFolderChild.ToolTipText = "Add New Folder"
        Me.cmdAddFolderChild.Visible = False
        '
        'cmdDelete
        '
        Me.cmdDelete.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdDelete.Image = CType(resources.GetObject("cmdDelete.Image"), System.Drawing.Image)
        Me.cmdDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(23, 20)
        Me.cmdDelete.Text = "Add"
        Me.cmdDelete.ToolTipText = "Delete Selection"
        Me.cmdDelete.Visible = False
        '
        'lblLongMsg
        '
        Me.lblLongMsg.AllowHtmlString = True
        Me.lblLongMsg.Appearance.BackColor = System.Drawing.Color.White
        Me.lblLongMsg.Appearance.Options.UseBackColor = True
        Me.lblLongMsg.Appearance.Options.UseTextOptions = True
        Me.lblLongMsg.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
        Me.lblLongMsg.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.lblLongMsg.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.Simple
        Me.lblLongMsg.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblLongMsg.Location = New System.Drawing.Point(254, 0)
        Me.lblLongMsg.Name = "lblLongMsg"
        Me.lblLongMsg.Padding = New System.Windows.Forms.Padding(10)
        Me.lblLongMsg.Size = New System.Drawing.Size(303, 100)
        Me.lblLongMsg.TabIndex = 1
        '
        'lblDescription
        '
        Me.lblDescription.AllowHtmlString = True
        Me.lblDescription.Appearance.BackColor = System.Drawing.Color.Ivory
        Me.lblDescription.Appearance.Options.UseBackColor = True
        Me.lblDescription.AutoEllipsis = True
        Me.lblDescription.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.lblDescription.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.Simple
        Me.lblDescription.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblDescription.Location = New System.Drawing.Point(0, 0)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Padding = New System.Windows.Forms.Padding(10)
        Me.lblDescription.Size = New System.Drawing.Size(254, 100)
        Me.lblDescription.TabIndex = 0
        '
        'HyperLinkEdit1
        '
        Me.HyperLinkEdit1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HyperLinkEdit1.EditValue = "https://git.codeplex.com/wikipage?title=BIxPress%20FAQ&referringTitle=BIxPress"
        Me.HyperLinkEdit1.Location = New System.Drawing.Point(-1, 24)
        Me.HyperLinkEdit1.Name = "HyperLinkEdit1"
        Me.HyperLinkEdit1.Properties.Image = My.Resources.Resources.Connect
        Me.HyperLinkEdit1.Size = New System.Drawing.Size(558, 24)
        Me.HyperLinkEdit1.TabIndex = 4
        '
        'SnippetBrowser
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.SplitContainerControl1)
        Me.Name = "SnippetBrowser"
        Me.Size = New System.Drawing.Size(561, 338)
        CType(Me.SplitContainerControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerControl1.ResumeLayout(False)
        CType(Me.tvExplorer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        CType(Me.HyperLinkEdit1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SplitContainerControl1 As DevExpress.XtraEditors.SplitContainerControl
    Friend WithEvents lblDescription As DevExpress.XtraEditors.LabelControl
    Friend WithEvents ToolStrip2 As System.Windows.Forms.ToolStrip
    Friend WithEvents cmdBrowseFolder As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdAddSnippet As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdAddFolderChild As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents tvExplorer As DevExpress.XtraTreeList.TreeList
    Friend WithEvents TreeListColumn1 As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents cmdRefresh As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblLongMsg As DevExpress.XtraEditors.LabelControl
    Friend WithEvents HyperLinkEdit1 As DevExpress.XtraEditors.HyperLinkEdit

End Class
