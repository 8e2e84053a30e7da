<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SharedImageList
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SharedImageList))
        Me.ImageList_16x16 = New System.Windows.Forms.ImageList(Me.components)
        Me.SuspendLayout()
        '
        'ImageList_16x16
        '
        Me.ImageList_16x16.ImageStream = CType(resources.GetObject("ImageList_16x16.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList_16x16.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList_16x16.Images.SetKeyName(0, "PrefsGeneral.png")
        Me.ImageList_16x16.Images.SetKeyName(1, "PrefsDisplay.png")
        Me.ImageList_16x16.Images.SetKeyName(2, "PrefsPerUser.png")
        Me.ImageList_16x16.Images.SetKeyName(3, "Cancel.png")
        Me.ImageList_16x16.Images.SetKeyName(4, "Delete.png")
        Me.ImageList_16x16.Images.SetKeyName(5, "Duplicate.png")
        Me.ImageList_16x16.Images.SetKeyName(6, "Edit.png")
        Me.ImageList_16x16.Images.SetKeyName(7, "New0.png")
        Me.ImageList_16x16.Images.SetKeyName(8, "New1.png")
        Me.ImageList_16x16.Images.SetKeyName(9, "Group.png")
        Me.ImageList_16x16.Images.SetKeyName(10, "Ungroup.png")
        Me.ImageList_16x16.Images.SetKeyName(11, "Import.png")
        Me.ImageList_16x16.Images.SetKeyName(12, "Export.png")
        Me.ImageList_16x16.Images.SetKeyName(13, "EditPassword.png")
        Me.ImageList_16x16.Images.SetKeyName(14, "CopyPassword.png")
        Me.ImageList_16x16.Images.SetKeyName(15, "URLBrowse.png")
        Me.ImageList_16x16.Images.SetKeyName(16, "URLCopy.png")
        Me.ImageList_16x16.Images.SetKeyName(17, "Find.png")
        Me.ImageList_16x16.Images.SetKeyName(18, "Save.png")
        Me.ImageList_16x16.Images.SetKeyName(19, "New.png")
        Me.ImageList_16x16.Images.SetKeyName(20, "Open.png")
        Me.ImageList_16x16.Images.SetKeyName(21, "Switch.png")
        Me.ImageList_16x16.Images.SetKeyName(22, "TAN.png")
        Me.ImageList_16x16.Images.SetKeyName(23, "Exit.png")
        Me.ImageList_16x16.Images.SetKeyName(24, "Message1.png")
        Me.ImageList_16x16.Images.SetKeyName(25, "Message2.png")
        Me.ImageList_16x16.Images.SetKeyName(26, "Message3.png")
        Me.ImageList_16x16.Images.SetKeyName(27, "Group-Expanded.png")
        Me.ImageList_16x16.Images.SetKeyName(28, "BrowserTAN.png")
        Me.ImageList_16x16.Images.SetKeyName(29, "Sync.png")
        Me.ImageList_16x16.Images.SetKeyName(30, "Sync-Import.png")
        Me.ImageList_16x16.Images.SetKeyName(31, "Sync-Export.png")
        Me.ImageList_16x16.Images.SetKeyName(32, "Sync-Merge.png")
        Me.ImageList_16x16.Images.SetKeyName(33, "FolderClose.png")
        Me.ImageList_16x16.Images.SetKeyName(34, "FolderOpen.png")
        Me.ImageList_16x16.Images.SetKeyName(35, "Help.png")
        Me.ImageList_16x16.Images.SetKeyName(36, "VersionInfo.png")
        Me.ImageList_16x16.Images.SetKeyName(37, "AutoType.png")
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Name = "SharedImageList"
        Me.Size = New System.Drawing.Size(150, 32)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ImageList_16x16 As System.Windows.Forms.ImageList

End Class
