<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProviderConnectionInfo
    Inherits System.Windows.Forms.Form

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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmProviderConnectionInfo))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.rbDontRemeberSettings = New System.Windows.Forms.RadioButton
        Me.rbRememberForThisMigration = New System.Windows.Forms.RadioButton
        Me.rbRememberForThisPackage = New System.Windows.Forms.RadioButton
        Me.dgNewAttributes = New System.Windows.Forms.DataGridView
        Me.txtNewConnectionString = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.lblNote = New System.Windows.Forms.Label
        Me.lblHelpLink = New System.Windows.Forms.LinkLabel
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.lblPackageName = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.lblObjID = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.lblOldDataProvider = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.cmbSuggestedDataProviders = New System.Windows.Forms.ComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.lbl64BitSupport = New System.Windows.Forms.Label
        Me.m_lblNewProvider = New System.Windows.Forms.Label
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.dgNewAttributes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.cmdOK, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.cmdCancel, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(364, 475)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(234, 29)
        Me.TableLayoutPanel1.TabIndex = 2
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cmdOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.cmdOK.Location = New System.Drawing.Point(3, 3)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(111, 23)
        Me.cmdOK.TabIndex = 0
        Me.cmdOK.Text = "OK"
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(120, 3)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(111, 23)
        Me.cmdCancel.TabIndex = 1
        Me.cmdCancel.Text = "Cancel"
        '
        'Panel3
        '
        Me.Panel3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel3.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.rbDontRemeberSettings)
        Me.Panel3.Controls.Add(Me.rbRememberForThisMigration)
        Me.Panel3.Controls.Add(Me.rbRememberForThisPackage)
        Me.Panel3.Location = New System.Drawing.Point(12, 399)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(585, 68)
        Me.Panel3.TabIndex = 16
        '
        'rbDontRemeberSettings
        '
        Me.rbDontRemeberSettings.AutoSize = True
        Me.rbDontRemeberSettings.Location = New System.Drawing.Point(4, 48)
        Me.rbDontRemeberSettings.Name = "rbDontRemeberSettings"
        Me.rbDontRemeberSettings.Size = New System.Drawing.Size(339, 17)
        Me.rbDontRemeberSettings.TabIndex = 2
        Me.rbDontRemeberSettings.Text = "Do not remember this setting and continue to prompt me when needed"
        Me.rbDontRemeberSettings.UseVisualStyleBackColor = True
        '
        'rbRememberForThisMigration
        '
        Me.rbRememberForThisMigration.AutoSize = True
        Me.rbRememberForThisMigration.Checked = True
        Me.rbRememberForThisMigration.Location = New System.Drawing.Point(4, 3)
        Me.rbRememberForThisMigration.Name = "rbRememberForThisMigration"
        Me.rbRememberForThisMigration.Size = New System.Drawing.Size(236, 17)
        Me.rbRememberForThisMigration.TabIndex = 1
        Me.rbRememberForThisMigration.TabStop = True
        Me.rbRememberForThisMigration.Text = "Remember settings for this upgrade migration"
        Me.rbRememberForThisMigration.UseVisualStyleBackColor = True
        '
        'rbRememberForThisPackage
        '
        Me.rbRememberForThisPackage.AutoSize = True
        Me.rbRememberForThisPackage.Location = New System.Drawing.Point(4, 26)
        Me.rbRememberForThisPackage.Name = "rbRememberForThisPackage"
        Me.rbRememberForThisPackage.Size = New System.Drawing.Size(233, 17)
        Me.rbRememberForThisPackage.TabIndex = 0
        Me.rbRememberForThisPackage.Text = "Remember settings for the whole package"
        Me.rbRememberForThisPackage.UseVisualStyleBackColor = True
        '
        'dgNewAttributes
        '
        Me.dgNewAttributes.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgNewAttributes.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.dgNewAttributes.BackgroundColor = System.Drawing.SystemColors.GradientInactiveCaption
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgNewAttributes.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgNewAttributes.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgNewAttributes.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgNewAttributes.GridColor = System.Drawing.SystemColors.ControlLight
        Me.dgNewAttributes.Location = New System.Drawing.Point(12, 187)
        Me.dgNewAttributes.Name = "dgNewAttributes"
        Me.dgNewAttributes.Size = New System.Drawing.Size(585, 148)
        Me.dgNewAttributes.TabIndex = 17
        '
        'txtNewConnectionString
        '
        Me.txtNewConnectionString.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNewConnectionString.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtNewConnectionString.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNewConnectionString.Location = New System.Drawing.Point(12, 356)
        Me.txtNewConnectionString.Multiline = True
        Me.txtNewConnectionString.Name = "txtNewConnectionString"
        Me.txtNewConnectionString.ReadOnly = True
        Me.txtNewConnectionString.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNewConnectionString.Size = New System.Drawing.Size(585, 35)
        Me.txtNewConnectionString.TabIndex = 18
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(9, 338)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(246, 13)
        Me.Label1.TabIndex = 19
        Me.Label1.Text = "New Data Provider Connection String Attributes"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(5, 4)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(51, 54)
        Me.PictureBox1.TabIndex = 23
        Me.PictureBox1.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.SystemColors.Info
        Me.Panel1.Controls.Add(Me.lblNote)
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Location = New System.Drawing.Point(-1, -1)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(613, 62)
        Me.Panel1.TabIndex = 24
        '
        'lblNote
        '
        Me.lblNote.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblNote.Location = New System.Drawing.Point(59, 5)
        Me.lblNote.Name = "lblNote"
        Me.lblNote.Size = New System.Drawing.Size(550, 52)
        Me.lblNote.TabIndex = 24
        Me.lblNote.Text = resources.GetString("lblNote.Text")
        '
        'lblHelpLink
        '
        Me.lblHelpLink.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblHelpLink.AutoEllipsis = True
        Me.lblHelpLink.AutoSize = True
        Me.lblHelpLink.Location = New System.Drawing.Point(36, 483)
        Me.lblHelpLink.Name = "lblHelpLink"
        Me.lblHelpLink.Size = New System.Drawing.Size(282, 13)
        Me.lblHelpLink.TabIndex = 25
        Me.lblHelpLink.TabStop = True
        Me.lblHelpLink.Text = "Click here to view help topic for handling data providers"
        '
        'PictureBox2
        '
        Me.PictureBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(12, 481)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(19, 19)
        Me.PictureBox2.TabIndex = 26
        Me.PictureBox2.TabStop = False
        '
        'lblPackageName
        '
        Me.lblPackageName.AutoEllipsis = True
        Me.lblPackageName.Location = New System.Drawing.Point(167, 69)
        Me.lblPackageName.Name = "lblPackageName"
        Me.lblPackageName.Size = New System.Drawing.Size(222, 14)
        Me.lblPackageName.TabIndex = 34
        Me.lblPackageName.Text = "[Package Name]"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(9, 69)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(93, 13)
        Me.Label4.TabIndex = 33
        Me.Label4.Text = "Package Name:"
        '
        'lblObjID
        '
        Me.lblObjID.AutoEllipsis = True
        Me.lblObjID.Location = New System.Drawing.Point(167, 94)
        Me.lblObjID.Name = "lblObjID"
        Me.lblObjID.Size = New System.Drawing.Size(176, 14)
        Me.lblObjID.TabIndex = 31
        Me.lblObjID.Text = "[Package Name]"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(9, 94)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(107, 13)
        Me.Label7.TabIndex = 29
        Me.Label7.Text = "Connection ID:"
        '
        'lblOldDataProvider
        '
        Me.lblOldDataProvider.AutoSize = True
        Me.lblOldDataProvider.ForeColor = System.Drawing.Color.Maroon
        Me.lblOldDataProvider.Location = New System.Drawing.Point(169, 119)
        Me.lblOldDataProvider.Name = "lblOldDataProvider"
        Me.lblOldDataProvider.Size = New System.Drawing.Size(98, 13)
        Me.lblOldDataProvider.TabIndex = 38
        Me.lblOldDataProvider.Text = "[Original Provider]"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(9, 119)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(108, 13)
        Me.Label5.TabIndex = 37
        Me.Label5.Text = "Original Provider:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(9, 144)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(155, 13)
        Me.Label3.TabIndex = 36
        Me.Label3.Text = "Suggested Data Providers:"
        '
        'cmbSuggestedDataProviders
        '
        Me.cmbSuggestedDataProviders.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbSuggestedDataProviders.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSuggestedDataProviders.FormattingEnabled = True
        Me.cmbSuggestedDataProviders.Location = New System.Drawing.Point(172, 138)
        Me.cmbSuggestedDataProviders.Name = "cmbSuggestedDataProviders"
        Me.cmbSuggestedDataProviders.Size = New System.Drawing.Size(425, 21)
        Me.cmbSuggestedDataProviders.TabIndex = 35
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.DarkRed
        Me.Label6.Location = New System.Drawing.Point(9, 171)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(301, 13)
        Me.Label6.TabIndex = 39
        Me.Label6.Text = "Updated Connection String Attributes defined by data provider:"
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(417, 118)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(88, 13)
        Me.Label2.TabIndex = 40
        Me.Label2.Text = "64-bit Support:"
        '
        'lbl64BitSupport
        '
        Me.lbl64BitSupport.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl64BitSupport.AutoEllipsis = True
        Me.lbl64BitSupport.ForeColor = System.Drawing.Color.Maroon
        Me.lbl64BitSupport.Location = New System.Drawing.Point(511, 118)
        Me.lbl64BitSupport.Name = "lbl64BitSupport"
        Me.lbl64BitSupport.Size = New System.Drawing.Size(86, 14)
        Me.lbl64BitSupport.TabIndex = 41
        Me.lbl64BitSupport.Text = "[64-bit support]"
        '
        'm_lblNewProvider
        '
        Me.m_lblNewProvider.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.m_lblNewProvider.AutoEllipsis = True
        Me.m_lblNewProvider.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.m_lblNewProvider.Location = New System.Drawing.Point(417, 69)
        Me.m_lblNewProvider.Name = "m_lblNewProvider"
        Me.m_lblNewProvider.Size = New System.Drawing.Size(180, 14)
        Me.m_lblNewProvider.TabIndex = 42
        '
        'frmProviderConnectionInfo
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(609, 516)
        Me.Controls.Add(Me.m_lblNewProvider)
        Me.Controls.Add(Me.lbl64BitSupport)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.lblOldDataProvider)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cmbSuggestedDataProviders)
        Me.Controls.Add(Me.lblPackageName)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblObjID)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.lblHelpLink)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtNewConnectionString)
        Me.Controls.Add(Me.dgNewAttributes)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(591, 470)
        Me.Name = "frmProviderConnectionInfo"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Modify Data Provider"
        Me.TopMost = True
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.dgNewAttributes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents rbDontRemeberSettings As System.Windows.Forms.RadioButton
    Friend WithEvents rbRememberForThisMigration As System.Windows.Forms.RadioButton
    Friend WithEvents rbRememberForThisPackage As System.Windows.Forms.RadioButton
    Friend WithEvents dgNewAttributes As System.Windows.Forms.DataGridView
    Friend WithEvents txtNewConnectionString As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblNote As System.Windows.Forms.Label
    Friend WithEvents lblHelpLink As System.Windows.Forms.LinkLabel
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents lblPackageName As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblObjID As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblOldDataProvider As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmbSuggestedDataProviders As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lbl64BitSupport As System.Windows.Forms.Label
    ''' <summary>
    ''' Shows the kind of connection manager of the original provider.
    ''' </summary>
    Friend WithEvents m_lblNewProvider As System.Windows.Forms.Label
End Class
