Namespace ZENMEFEN.BIxPress.BIDSAddIn
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BIxPressOptionsPage
    Inherits System.Windows.Forms.UserControl

#Region " Windows Form Designer generated code "

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Private WithEvents lstPlugins As System.Windows.Forms.CheckedListBox
    Private WithEvents lblTitle As System.Windows.Forms.Label
    Private WithEvents lblCurrentlyDisabled As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lstPlugins = New System.Windows.Forms.CheckedListBox
        Me.lblTitle = New System.Windows.Forms.Label
        Me.lblCurrentlyDisabled = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'lstPlugins
        '
        Me.lstPlugins.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstPlugins.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstPlugins.FormattingEnabled = True
        Me.lstPlugins.Location = New System.Drawing.Point(5, 20)
        Me.lstPlugins.Name = "lstPlugins"
        Me.lstPlugins.Size = New System.Drawing.Size(389, 257)
        Me.lstPlugins.Sorted = True
        Me.lstPlugins.TabIndex = 5
        Me.lstPlugins.Visible = False
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.Location = New System.Drawing.Point(1, 4)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(130, 13)
        Me.lblTitle.TabIndex = 4
        Me.lblTitle.Text = "Select functions to disable"
        Me.lblTitle.Visible = False
        '
        'lblCurrentlyDisabled
        '
        Me.lblCurrentlyDisabled.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCurrentlyDisabled.BackColor = System.Drawing.Color.Transparent
        Me.lblCurrentlyDisabled.Location = New System.Drawing.Point(12, 41)
        Me.lblCurrentlyDisabled.Name = "lblCurrentlyDisabled"
        Me.lblCurrentlyDisabled.Size = New System.Drawing.Size(372, 218)
        Me.lblCurrentlyDisabled.TabIndex = 6
        Me.lblCurrentlyDisabled.Text = "No functions are currently available to be disabled."
        Me.lblCurrentlyDisabled.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'BIxPressOptionsPage
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblCurrentlyDisabled)
        Me.Controls.Add(Me.lstPlugins)
        Me.Name = "BIxPressOptionsPage"
        Me.Size = New System.Drawing.Size(400, 280)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

End Class
End Namespace
