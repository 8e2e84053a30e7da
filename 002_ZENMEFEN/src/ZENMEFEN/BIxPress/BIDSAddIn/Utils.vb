Namespace ZENMEFEN.BIxPress.BIDSAddIn

''' <summary>
''' Names and message texts used while the commands put their buttons on the command bars.
''' </summary>
Public Module Utils

    ''' <summary>
    ''' Prefixes of the add-in's own bar names in a CommandHolders list: a popup menu, a popup under the
    ''' Tools menu, a toolbar.
    ''' </summary>
    Public Const UserDefinedObjectMenu As String = GlobalDeclare.BIX_POPUP_PREFIX
    Public Const UserDefinedSubMenu As String = GlobalDeclare.BIX_POPUP_PREFIX & GlobalDeclare.VS_CMDBAR_MENUBAR & "." & GlobalDeclare.VS_CMDBAR_TOOLS
    Public Const UserDefinedToolbar As String = GlobalDeclare.BIX_TOOLBAR_PREFIX

    ''' <summary>
    ''' The popups AddUserDefinedPopup can create.
    ''' </summary>
    Public Const ProjectExplorerMenuName As String = GlobalDeclare.BIX_POPUP_PREFIX & "ProjectExplorer"
    Public Const ObjectExplorerMenuName As String = GlobalDeclare.BIX_POPUP_PREFIX & "ObjectExplorer"
    Public Const SsisDesignerMenuName As String = GlobalDeclare.BIX_POPUP_PREFIX & "SSISDesigner"
    Public Const SqlQueryMenuName As String = GlobalDeclare.BIX_POPUP_PREFIX & "SqlQuery"

    ''' <summary>
    ''' Host bars the popups are put on.
    ''' </summary>
    Public Const CodeWindowName As String = "Code Window"
    Public Const Standard As String = "Standard"

    ''' <summary>
    ''' Short name of the command whose toolbar button shows its caption, and that caption.
    ''' </summary>
    Public Const BIxPress As String = "BIxPress"
    Public Const BIxPressToolbar As String = GlobalDeclare.BIX_POPUP_MENUBAR_BIXPRESSTOOLS_CAPTION

    ''' <summary>
    ''' Output window pane.
    ''' </summary>
    Public Const IntegrationServices As String = "Integration Services"

    Public Const CommadBarPositionCannotBeFound As String = "The command bar "
    Public Const IsMisnamed As String = " cannot be found: it is misnamed or missing."
    Public Const ErrorMsgAddCommand As String = "Error adding the command "
    Public Const ColonWithTab As String = ":" & vbTab
    Public Const UserDefinedMenuUnknown As String = "Unknown user-defined menu."
    Public Const ErrorMsgAddUserDefinedMenu As String = "Error adding the user-defined menu "
    Public Const ErrorMsgAddUserDefinedToolbar As String = "Error adding the user-defined toolbar "
    Public Const Behind As String = ": "
    Public Const CommandBarPopupLookUp As String = "CommandBarPopup lookup:"
    Public Const isListOfControlsBelow As String = "The list of controls is below."

End Module

''' <summary>
''' Button text of the logo command, which the options page does not list.
''' </summary>
Public NotInheritable Class ConfigSettingConst
    Public Const Logo_Name As String = "Logo"
End Class

End Namespace
