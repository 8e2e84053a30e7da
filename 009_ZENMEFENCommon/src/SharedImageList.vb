''' <summary>
''' Each new instance is added by weak reference to a shared list, then publishes the folder icon
''' indexes globally.
''' </summary>
Public Class SharedImageList

    Private Shared Instances As New ArrayList

    Public Sub New()
        Instances.Add(New WeakReference(Me))
        InitializeComponent()

        ' IndexOfKey returns -1 when the key is missing, and that -1 is stored.
        WrapperGlobalDef.ImgIdx_ClosedFolder = ImageList_16x16.Images.IndexOfKey("FolderClose.png")
        WrapperGlobalDef.ImgIdx_OpenFolder = ImageList_16x16.Images.IndexOfKey("FolderOpen.png")

    End Sub

End Class
