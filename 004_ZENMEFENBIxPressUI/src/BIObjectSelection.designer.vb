<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BIObjectSelection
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
        Me.GroupControl1 = New DevExpress.XtraEditors.GroupControl
        Me.cmdRefreshList = New DevExpress.XtraEditors.SimpleButton
        Me.ucLocation = New ZENMEFEN.BIxPress.UI.BIObjectLocation
        Me.ucConnection = New ZENMEFEN.BIxPress.UI.BIObjectConnection
        Me.ucItemSelection = New ZENMEFEN.BIxPress.UI.TreeListItemSelector
        Me.lblSaveWarning = New System.Windows.Forms.Label
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupControl1
        '
        Me.GroupControl1.Controls.Add(Me.lblSaveWarning)
        Me.GroupControl1.Controls.Add(Me.cmdRefreshList)
        Me.GroupControl1.Controls.Add(Me.ucLocation)
        Me.GroupControl1.Controls.Add(Me.ucConnection)
        Me.GroupControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupControl1.Location = New System.Drawing.Point(0, 0)
        Me.GroupControl1.Name = "GroupControl1"
        Me.GroupControl1.Size = New System.Drawing.Size(582, 121)
        Me.GroupControl1.TabIndex = 1
        Me.GroupControl1.Text = "Source Location:"
        '
        'cmdRefreshList
        '
        Me.cmdRefreshList.Location = New System.Drawing.Point(381, 22)
        Me.cmdRefreshList.Name = "cmdRefreshList"
        Me.cmdRefreshList.Size = New System.Drawing.Size(116, 23)
        Me.cmdRefreshList.TabIndex = 2
        Me.cmdRefreshList.Text = "Refresh List"
        '
        'ucLocation
        '
        Me.ucLocation.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.ucLocation.Appearance.Options.UseBackColor = True
        Me.ucLocation.Location = New System.Drawing.Point(5, 22)
        Me.ucLocation.LocationType = ZENMEFEN.Common.WrapperGlobalDef.enumConnectionLocationType.SQLServer
        Me.ucLocation.Name = "ucLocation"
        Me.ucLocation.ShowFileSystem = True
        Me.ucLocation.ShowSQLServer = True
        Me.ucLocation.ShowSSISProject = True
        Me.ucLocation.ShowSSISStore = True
        Me.ucLocation.ShowVSSolution = True
        Me.ucLocation.Size = New System.Drawing.Size(370, 21)
        Me.ucLocation.TabIndex = 0
        '
        'ucConnection
        '
        Me.ucConnection.Database = ""
        Me.ucConnection.Location = New System.Drawing.Point(5, 46)
        Me.ucConnection.LocationType = ZENMEFEN.Common.WrapperGlobalDef.enumConnectionLocationType.SSISStore
        Me.ucConnection.MSDBPathVisible = True
        Me.ucConnection.Name = "ucConnection"
        Me.ucConnection.OfflineMode = False
        Me.ucConnection.Password = ""
        Me.ucConnection.Path = Global.ZENMEFEN.BIxPress.UI.My.Resources.BIxPressUI.String4
        Me.ucConnection.PathVisible = True
        Me.ucConnection.ProjectExtension = Global.ZENMEFEN.BIxPress.UI.My.Resources.BIxPressUI.String6
        Me.ucConnection.RecentFileSystemPath = Nothing
        Me.ucConnection.RecentMSDBPath = Global.ZENMEFEN.BIxPress.UI.My.Resources.BIxPressUI.String4
        Me.ucConnection.RecentProjectPath = Nothing
        Me.ucConnection.RecentSolutionPath = Nothing
        Me.ucConnection.RecentSSISStorePath = Global.ZENMEFEN.BIxPress.UI.My.Resources.BIxPressUI.String4
        Me.ucConnection.Recursive = False
        Me.ucConnection.RecursiveVisible = True
        Me.ucConnection.Server = ""
        Me.ucConnection.ShowDatabase = False
        Me.ucConnection.ShowNewDatabase = False
        Me.ucConnection.Size = New System.Drawing.Size(492, 71)
        Me.ucConnection.SolutionExtension = Global.ZENMEFEN.BIxPress.UI.My.Resources.BIxPressUI.String5
        Me.ucConnection.TabIndex = 1
        Me.ucConnection.UserName = ""
        Me.ucConnection.UseWinAuth = True
        Me.ucConnection.Version = ZENMEFEN.Common.WrapperGlobalDef.enumSqlVersion.SQL_V_90
        '
        'ucItemSelection
        '
        Me.ucItemSelection.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ucItemSelection.FileExtenstion = Global.ZENMEFEN.BIxPress.UI.My.Resources.BIxPressUI.StringEx
        Me.ucItemSelection.Location = New System.Drawing.Point(0, 121)
        Me.ucItemSelection.MinimumSize = New System.Drawing.Size(576, 170)
        Me.ucItemSelection.Name = "ucItemSelection"
        Me.ucItemSelection.SearchFilter = ""
        Me.ucItemSelection.Size = New System.Drawing.Size(582, 195)
        Me.ucItemSelection.TabIndex = 1
        '
        'lblSaveWarning
        '
        Me.lblSaveWarning.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSaveWarning.Location = New System.Drawing.Point(504, 24)
        Me.lblSaveWarning.Name = "lblSaveWarning"
        Me.lblSaveWarning.Size = New System.Drawing.Size(73, 93)
        Me.lblSaveWarning.TabIndex = 3
        Me.lblSaveWarning.Text = "Warning, item will be OVERWRITTEN if existing."
        '
        'BIObjectSelection
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.ucItemSelection)
        Me.Controls.Add(Me.GroupControl1)
        Me.MinimumSize = New System.Drawing.Size(582, 299)
        Me.Name = "BIObjectSelection"
        Me.Size = New System.Drawing.Size(582, 316)
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupControl1 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents ucLocation As ZENMEFEN.BIxPress.UI.BIObjectLocation
    Friend WithEvents ucConnection As ZENMEFEN.BIxPress.UI.BIObjectConnection
    Friend WithEvents ucItemSelection As ZENMEFEN.BIxPress.UI.TreeListItemSelector
    Friend WithEvents cmdRefreshList As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents lblSaveWarning As System.Windows.Forms.Label

End Class
