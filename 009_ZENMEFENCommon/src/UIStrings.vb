''' <summary>
''' Image keys and texts of the tree views ControlsHelper fills. The keys are lower case because
''' ControlsHelper lowers a node's image key before it compares it.
''' </summary>
Public Module UIStrings
    Public Const FolderIconKey As String = "folder"
    Public Const FolderImageKey As String = "closedfolder"
    Public Const FolderOpenImageKey As String = "openfolder"
    Public Const FileIconKey As String = "file"
    Public Const DriveIconKey As String = "drive"
    Public Const PackageCreationIconKey As String = "packagecreation"
    Public Const PackSimpleIconKey As String = "package"
    Public Const PackSmartIconKey As String = "packsmart"
    Public Const PackSlicedSmartIconKey As String = "packslicedsmart"
    Public Const PackSlicedSimpleIconKey As String = "packslicedsimple"
    Public Const SecretExportedIconKey As String = "secretexported"
    Public Const CollectionFolderIconKey As String = "collectionfolder"
    Public Const ChangeLogIconKey As String = "changelog"
    Public Const InfoIconKey As String = "info"
    Public Const WarningCriticalIconKey As String = "warningcritical"
    Public Const WarningIconKey As String = "warning"
    Public Const ConfigIconKey As String = "config"
    Public Const SpecialAttentionIconKey As String = "specialattention"
    Public Const ErrorIconKey As String = "error"
    Public Const OpenTargetFolderIconKey As String = "opentargetfolder"
    Public Const OpenSourceFolderIconKey As String = "opensourcefolder"
    Public Const ContentClipboardIconKey As String = "contentclipboard"

    ''' <summary>A drive node's text holds the drive root, e.g. "Local Disk (C:\)".</summary>
    Public Const DriveTextMarker As String = ":\"
    ''' <summary>Text export of a tree (one line a node, indented by level).</summary>
    Public Const IndentText As String = "    "
    Public Const FolderTextPrefix As String = "[Folder] "
    Public Const CollectionTextPrefix As String = "[Collection] "
    Public Const LineEnd As String = vbCrLf
    ''' <summary>One character put between the words dropped into a text box.</summary>
    Public Const DropSeparator As String = " "
End Module
