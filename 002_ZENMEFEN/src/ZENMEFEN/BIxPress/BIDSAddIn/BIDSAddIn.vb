' Turns .NET images into the COM picture objects that the Visual Studio automation model takes,
' and looks up the add-in's embedded icons and strings. It also holds the fixed command names,
' command bar placement strings and messages that describe the add-in's commands.
' UIHirarchyNodeInfo carries what is known about one selected hierarchy node and loads that node's
' SSIS package on first request, keeping it for later calls. VSAddInCommand pairs a command class
' with a VSAddinCommandArg. That argument is a value type carrying a command's name, host objects,
' placement string, tooltip, icon and menu flags.
Imports System.Drawing
Imports System.Windows.Forms
Imports Microsoft.SqlServer.Dts.Runtime
Imports ZENMEFEN.BIxPress.UI
Imports EnvDTE
Imports EnvDTE80
Imports stdole
Imports App.Resources2

Namespace ZENMEFEN.BIxPress.BIDSAddIn
''' <summary>
''' Inherits AxHost only to reach its protected shared picture conversion helper; the shared
''' functions here host no control.
''' </summary>
Public Class ImageToPictureDispConverter
    Inherits AxHost

    ''' <summary>
    ''' AxHost has no parameterless constructor, so a class id string must be passed; neither shared
    ''' function creates an instance.
    ''' </summary>
    Public Sub New()
        MyBase.New("119eac31-3669-4e86-910b-a5e01e9e13f9")
    End Sub
    ' Convert an Image to an IPictureDisp.
    Public Shared Function GetIPictureDispFromImage( _
        ByVal objImage As Image) As IPictureDisp
        ' Use AxHost's GetIPictureDispFromPicture method.
        Return _
            DirectCast( _
                GetIPictureDispFromPicture(objImage), IPictureDisp)
    End Function

    ''' <summary>
    ''' Builds a two-colour mask from the alpha channel: a fully transparent pixel (A = 0) becomes
    ''' white and every other pixel becomes black, even one with A = 1. For example ARGB(0, 255, 0,
    ''' 0) turns white and ARGB(128, 255, 0, 0) turns black. The mask is returned through
    ''' GetIPictureDispFromImage.
    ''' </summary>
    Public Shared Function GetMaskIPictureDispFromBitmap(ByVal bmp As Bitmap) As IPictureDisp
        ' Works on a copy so the caller's bitmap keeps its pixels; GetPixel and SetPixel are
        ' called once per pixel, so the cost grows with width times height.
        Dim bmpTmp As Bitmap = New Bitmap(bmp)
        Try
            For iX As Integer = 0 To bmpTmp.Width - 1
                For iY As Integer = 0 To bmpTmp.Height - 1
                    If bmpTmp.GetPixel(iX, iY).A = 0 Then
                        bmpTmp.SetPixel(iX, iY, Color.White)
                    Else
                        bmpTmp.SetPixel(iX, iY, Color.Black)
                    End If
                Next iY
            Next iX
            Return GetIPictureDispFromImage(bmpTmp)
        Finally
            ' Finally runs after the Return value has been computed, so the conversion reads the
            ' finished mask before the copy is disposed; the copy is also disposed if a pixel call
            ' or the conversion throws.
            bmpTmp.Dispose()
        End Try
    End Function
End Class

''' <summary>
''' Resource lookups read the add-in's resource set with its Culture setting; the constants below
''' name commands, their command bar placements and progress or error texts.
''' </summary>
Public Module ResourceHelper
    ''' <summary>
    ''' ResourceManager.GetObject gives Nothing for an unknown name, so this returns Nothing then; a
    ''' resource of another type makes CType throw InvalidCastException.
    ''' </summary>
    Public Function ResourceIcon(ByVal sResourceName As String) As Icon
        Dim objIcon As Object
        objIcon = My.Resources.Resources.ResourceManager.GetObject(sResourceName, My.Resources.Resources.Culture)
        Return CType(objIcon, Icon)
    End Function

    ''' <summary>
    ''' Same lookup as ResourceIcon for text: an unknown name yields Nothing, and a resource that is
    ''' not a string makes GetString throw InvalidOperationException.
    ''' </summary>
    Public Function ResourceString(ByVal sResourceName As String) As String
        Return My.Resources.Resources.ResourceManager.GetString(sResourceName, My.Resources.Resources.Culture)
    End Function

    ''' <summary>
    ''' The hidden texts read by key ("C_nn", "B_nn"). They are hidden from a reader in the shipped program and
    ''' are not restored here: each one is a blank placeholder.
    ''' </summary>
    Public Function GetString(ByVal sKey As String) As String
        Return String.Empty
    End Function

    ''' <summary>
    ''' Command names of BuildCommandList: each is the command's class name and the key of its icon.
    ''' </summary>
    Public Const CMD_CM_OPTIONS As String = GlobalDeclare.STR_BIxCommandCommonOptions
    Public Const CMD_CM_HELP As String = GlobalDeclare.STR_BIxCommandCommonHelp
    Public Const CMD_SSIS_AUDITING_ADD As String = GlobalDeclare.STR_BIxCommandSSISAuditingAdd
    Public Const CMD_SSIS_AUDITING_REMOVE As String = GlobalDeclare.STR_BIxCommandSSISAuditingRemove
    Public Const CMD_SSIS_AUDITING_VIEW_REPORTS As String = GlobalDeclare.STR_BIxCommandSSISAuditingViewReports
    Public Const CMD_SSIS_NOTIFICATION_ADD As String = GlobalDeclare.STR_BIxCommandSSISNotificationAdd
    Public Const CMD_SSIS_NOTIFICATION_REMOVE As String = GlobalDeclare.STR_BIxCommandSSISNotificationRemove
    Public Const CMD_SSIS_DEPLOYMENT As String = GlobalDeclare.STR_BIxCommandSSISDeployment
    Public Const CMD_SSIS_SNIPPET_ADD As String = GlobalDeclare.STR_BIxCommandSSISSnippetAdd

    ''' <summary>
    ''' Namespace of the command classes; the command name is appended to find the type.
    ''' </summary>
    Public Const BIDX_CMD_NAMESPACE As String = GlobalDeclare.STR_PWBIxPressBIDSAddIn & "."

    ''' <summary>
    ''' Where each command's buttons go (CommandHolders): a comma list of command bar names, each optionally
    ''' followed by ":index" (999 = at the end).
    ''' </summary>
    Public Const BIDX_CONTEXT_GUID As String = GlobalDeclare.VS_CMDBAR_TOOLS & ":999," & GlobalDeclare.BIX_TOOLBAR_COMMON
    ''' <summary>
    ''' SSIS commands go to the item and project node context menus and the SSIS toolbar; no
    ''' ":index" is given here, unlike the ":999" end position used for the Tools menu above.
    ''' </summary>
    Public Const BIDX_SSIS_CONTEXT_GUID As String = GlobalDeclare.VS_CMDBAR_ITEM & "," & GlobalDeclare.VS_CMDBAR_PROJECT_NODE & "," & GlobalDeclare.BIX_TOOLBAR_SSIS
    ''' <summary>
    ''' The audit removal, report, notification and deployment placements are aliases of
    ''' BIDX_SSIS_CONTEXT_GUID, so changing that constant moves all of them; give one its own value
    ''' here to place it apart.
    ''' </summary>
    Public Const BIDX_SSIS_AUDIT_REMOVE_CONTEXT_GUID As String = BIDX_SSIS_CONTEXT_GUID
    Public Const BIDX_SSIS_AUDIT_REPORTS_CONTEXT_GUID As String = BIDX_SSIS_CONTEXT_GUID
    Public Const BIDX_SSIS_NOTIFY_ADD_CONTEXT_GUID As String = BIDX_SSIS_CONTEXT_GUID
    Public Const BIDX_SSIS_NOTIFY_REMOVE_CONTEXT_GUID As String = BIDX_SSIS_CONTEXT_GUID
    Public Const BIDX_SSIS_DEPLOY_CONTEXT_GUID As String = BIDX_SSIS_CONTEXT_GUID
    ''' <summary>
    ''' The snippet command is placed on the SSIS designer command bar alone, not in the context
    ''' menus used by the other SSIS commands.
    ''' </summary>
    Public Const BIDX_SSIS_SNIPPET_CONTEXT_GUID As String = GlobalDeclare.VS_CMDBAR_SSIS_DESIGNER

    ''' <summary>
    ''' MSG_LOADING_COMMAND ends with a space, so MSG_LOADING_COMMAND &amp; "X" &amp;
    ''' MSG_LOADING_COMMAND_SUFFIX reads "Loading command X...".
    ''' </summary>
    Public Const MSG_BUILDING_CMD_LIST As String = "Building the command list."
    Public Const MSG_LOADING_COMMAND As String = "Loading command "
    Public Const MSG_LOADING_COMMAND_SUFFIX As String = "..."
    ''' <summary>
    ''' Starts with ": " so the text can follow another text and be followed by a value.
    ''' </summary>
    Public Const inMSG_MSG_SB_PROBLEM_SWITCHING_CONFIGS As String = ": the command status could not be found: "

    ''' <summary>
    ''' For the name "X" this returns "The command X has no constructor taking a VSAddinCommandArg."
    ''' </summary>
    Public Function ERR_ADDIN_CTOR_INVOKATION(ByVal sTypeName As String) As String
        Return "The command " & sTypeName & " has no constructor taking a VSAddinCommandArg."
    End Function

    ''' <summary>
    ''' Format of the expiry date shown to a term licence holder.
    ''' </summary>
    Public Const ConstDateFormat As String = "yyyy-MM-dd"

    ''' <summary>
    ''' Registry value (under RegistryBasePath) of the elevation warning setting, and the registry group name.
    ''' </summary>
    Public Const CONST_BIDX_ELEV_DONT_EXISTS As String = "EnableElevationWarning"
    Public Const CONST_BIDX_REG_GROUP As String = "BIDSAddIn"

End Module

''' <summary>
''' Gathers what is known about one selected node: its hierarchy item, solution, project, project
''' item, their paths and kinds, and whether the item is saved. The package field is private and is
''' reached only through GetPackageFromNode.
''' </summary>
Public Class UIHirarchyNodeInfo
    Implements IProjectItem

    Public UIHierItem As UIHierarchyItem
    Public SolutionPath As String

    Public ProjectType As BIDSProjectKinds.enumProjectKinds

    Public ProjectPath As String

    ''' <summary>
    ''' Cache filled by GetPackageFromNode; it stays Nothing until that method has loaded a package.
    ''' </summary>
    Private Package As Package

    Public ItemType As GlobalDeclare.enumVSHirerachyItemType

    Public ItemPath As String

    Public ItemSaved As Boolean

    Public Project As Project

    Public Solution As EnvDTE.Solution

    Public ProjectItem As ProjectItem

    ''' <summary>
    ''' Returns the cached package if present, otherwise loads it from ProjectItem and caches it;
    ''' with no ProjectItem it returns Nothing. A Nothing from the loader leaves the cache empty, so
    ''' the next call tries again. Once a package is cached, a later change of ProjectItem does not
    ''' replace it.
    ''' </summary>
    Public Function GetPackageFromNode() As Object Implements IProjectItem.GetPackageFromNode
        If Not Me.Package Is Nothing Then
            Return Me.Package
        ElseIf Not ProjectItem Is Nothing Then
            Me.Package = PackageHelper.GetPackageFromItem(ProjectItem, False)
            Return Me.Package
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Acts on the cached field, not through GetPackageFromNode, so GetPackageFromNode must have
    ''' run first for a loaded package to be marked.
    ''' </summary>
    Public Sub MarkPackageDirty() Implements IProjectItem.MarkPackageDirty
        PackageHelper.MarkPackageDirty(Package)
    End Sub
End Class

''' <summary>
''' Pairs a command class, held as a Type, with the argument describing that command; it only stores
''' the two values.
''' </summary>
Public Class VSAddInCommand
    Public VSAddInCmdType As Type
    Public VSAddInCmdArg As VSAddinCommandArg
    Public Sub New(ByVal oVSAddInCmdType As Type, ByVal oVSAddInCmdArg As VSAddinCommandArg)
        Me.VSAddInCmdArg = oVSAddInCmdArg
        Me.VSAddInCmdType = oVSAddInCmdType
    End Sub
End Class

''' <summary>
''' Being a Structure, a VSAddinCommandArg is copied on assignment and when passed ByVal, so a
''' property set on a copy leaves the original unchanged. Fields a constructor does not set keep
''' their defaults: Nothing, False or 0.
''' </summary>
Public Structure VSAddinCommandArg

    ''' <summary>
    ''' MenuName is stored as CommandHolders, a placement string in the format of the
    ''' BIDX_*_CONTEXT_GUID constants; ShouldPositionAtEnd, Checked and Bitmap stay False, False and
    ''' 0.
    ''' </summary>
    Public Sub New(ByVal CommandName As String, ByVal ConnectObject As Connect, _
    ByVal AppObject As DTE2, ByVal AddinInstance As AddIn, ByVal MenuName As String, _
                   ByVal Tooltip As String, ByVal CustomMenuIcon As Icon, ByVal BeginMenugroup As Boolean, _
                   ByVal EndMenuGroup As Boolean)
        Me._CommandName = CommandName
        Me._ConnectObject = ConnectObject
        Me._AppObject = AppObject
        Me._AddinInstance = AddinInstance
        Me._Tooltip = Tooltip
        Me._CommandHolders = MenuName
        Me._CustomMenuIcon = CustomMenuIcon
        Me._BeginMenugroup = BeginMenugroup
        Me._EndMenugroup = EndMenuGroup
    End Sub

    ''' <summary>
    ''' Leaves every Boolean False and Bitmap 0, so BeginMenugroup and EndMenugroup read False.
    ''' </summary>
    Public Sub New(ByVal CommandName As String, ByVal ConnectObject As Connect, _
       ByVal AppObject As DTE2, ByVal AddinInstance As AddIn, ByVal MenuName As String, _
                      ByVal Tooltip As String, ByVal CustomMenuIcon As Icon)
        Me._CommandName = CommandName
        Me._ConnectObject = ConnectObject
        Me._AppObject = AppObject
        Me._AddinInstance = AddinInstance
        Me._Tooltip = Tooltip
        Me._CommandHolders = MenuName
        Me._CustomMenuIcon = CustomMenuIcon
    End Sub

    ''' <summary>
    ''' Sets the name, host objects and placement only; Tooltip and CustomMenuIcon stay Nothing.
    ''' </summary>
    Public Sub New(ByVal CommandName As String, ByVal ConnectObject As Connect, _
   ByVal AppObject As DTE2, ByVal AddinInstance As AddIn, ByVal MenuName As String)
        Me._CommandName = CommandName
        Me._ConnectObject = ConnectObject
        Me._AppObject = AppObject
        Me._AddinInstance = AddinInstance
        Me._CommandHolders = MenuName
    End Sub

    ''' <summary>
    ''' The only constructor that sets ShouldPositionAtEnd, Checked and Bitmap.
    ''' </summary>
    Public Sub New(ByVal CommandName As String, ByVal ConnectObject As Connect, _
       ByVal AppObject As DTE2, ByVal AddinInstance As AddIn, ByVal MenuName As String, _
                   ByVal Tooltip As String, ByVal CustomMenuIcon As Icon, _
                   ByVal ShouldPositionAtEnd As Boolean, ByVal BeginMenugroup As Boolean, _
                   ByVal EndMenugroup As Boolean, ByVal Checked As Boolean, ByVal Bitmap As Integer)
        Me._CommandName = CommandName
        Me._ConnectObject = ConnectObject
        Me._AppObject = AppObject
        Me._AddinInstance = AddinInstance
        Me._ShouldPositionAtEnd = ShouldPositionAtEnd
        Me._BeginMenugroup = BeginMenugroup
        Me._EndMenugroup = EndMenugroup
        Me._Tooltip = Tooltip
        Me._Checked = Checked
        Me._Bitmap = Bitmap
        Me._CommandHolders = MenuName
        Me._CustomMenuIcon = CustomMenuIcon
    End Sub

    Private _CommandName As String
    Private _ConnectObject As Connect
    Private _AppObject As DTE2
    Private _AddinInstance As AddIn
    Private _ShouldPositionAtEnd As Boolean
    Private _BeginMenugroup As Boolean
    Private _EndMenugroup As Boolean


    Private _Tooltip As String
    Private _Checked As Boolean
    Private _Bitmap As Integer
    Private _CommandHolders As String

    Private _CustomMenuIcon As Icon
    ''' <summary>
    ''' No constructor sets Description; only its property fills it.
    ''' </summary>
    Private _Description As String


    Public Property CommandName() As String
        Get
            Return Me._CommandName
        End Get
        Set(ByVal Value As String)

            ' The setters only assign, so the equality check changes nothing but this: Visual
            ' Basic's = treats Nothing and "" as equal strings, so assigning "" to a name that is
            ' Nothing leaves it Nothing.
            If Me._CommandName = Value Then Return

            Me._CommandName = Value
        End Set
    End Property

    Public Property ConnectObject() As Connect
        Get
            Return Me._ConnectObject
        End Get
        Set(ByVal Value As Connect)
            Me._ConnectObject = Value
        End Set
    End Property

    Public Property AppObject() As DTE2
        Get
            Return Me._AppObject
        End Get
        Set(ByVal Value As DTE2)
            Me._AppObject = Value
        End Set
    End Property

    Public Property AddinInstance() As AddIn
        Get
            Return Me._AddinInstance
        End Get
        Set(ByVal Value As AddIn)
            Me._AddinInstance = Value
        End Set
    End Property

    Public Property ShouldPositionAtEnd() As Boolean
        Get
            Return Me._ShouldPositionAtEnd
        End Get
        Set(ByVal Value As Boolean)
            If Me._ShouldPositionAtEnd = Value Then Return

            Me._ShouldPositionAtEnd = Value
        End Set
    End Property

    Public Property BeginMenugroup() As Boolean
        Get
            Return Me._BeginMenugroup
        End Get
        Set(ByVal Value As Boolean)
            If Me._BeginMenugroup = Value Then Return

            Me._BeginMenugroup = Value
        End Set
    End Property

    Public Property EndMenugroup() As Boolean
        Get
            Return Me._EndMenugroup
        End Get
        Set(ByVal Value As Boolean)
            If Me._EndMenugroup = Value Then Return

            Me._EndMenugroup = Value
        End Set
    End Property


    Public Property Tooltip() As String
        Get
            Return Me._Tooltip
        End Get
        Set(ByVal Value As String)

            If Me._Tooltip = Value Then Return

            Me._Tooltip = Value
        End Set
    End Property

    Public Property Checked() As Boolean
        Get
            Return Me._Checked
        End Get
        Set(ByVal Value As Boolean)
            If Me._Checked = Value Then Return

            Me._Checked = Value
        End Set
    End Property

    Public Property Bitmap() As Integer
        Get
            Return Me._Bitmap
        End Get
        Set(ByVal Value As Integer)
            If Me._Bitmap = Value Then Return

            Me._Bitmap = Value
        End Set
    End Property

    Public Property CommandHolders() As String
        Get
            Return Me._CommandHolders
        End Get
        Set(ByVal Value As String)

            If Me._CommandHolders = Value Then Return

            Me._CommandHolders = Value
        End Set
    End Property

    Public Property CustomMenuIcon() As Icon
        Get
            Return _CustomMenuIcon
        End Get
        Set(ByVal Value As Icon)
            _CustomMenuIcon = Value
        End Set
    End Property

    ''' <summary>
    ''' As with CommandName and Tooltip, Nothing and "" compare equal here, so assigning one never
    ''' replaces the other.
    ''' </summary>
    Public Property Description() As String
        Get
            Return Me._Description
        End Get
        Set(ByVal Value As String)

            If Me._Description = Value Then Return

            Me._Description = Value
        End Set
    End Property

End Structure
End Namespace
