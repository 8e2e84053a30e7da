' Holds the shared names and values the BIDS add-in works with. These are enums with matching GUID
' strings for project and view kinds, command IDs for BIDS toolbar buttons and view menu items,
' and the string keys, captions, command names and message texts used for menus, toolbars and
' dialogs. Most keys are built at compile time by joining a prefix with a command bar name, so
' changing a prefix renames every key that uses it. GetCaptionForCommandBar turns one of those
' popup or toolbar keys back into its display caption.
Option Strict On
Option Explicit On 
Option Infer On

Imports System.Windows.Forms

Namespace ZENMEFEN.BIxPress.BIDSAddIn
''' <summary>
''' Globally use to define BIDS project types
''' </summary>
Public Module BIDSProjectKinds
    ''' <summary>
    ''' Enum members take implicit values from 0, so UNKNOWN is 0 and is the default of an unset
    ''' variable. The string constants with the same names below hold the GUID text, and nothing in
    ''' this module maps the enum to the strings.
    ''' </summary>
    Public Enum enumProjectKinds
        UNKNOWN
        SSIS
        SSAS
        SSRS
    End Enum

    Public Const SSAS As String = "{d2abab84-bf74-430a-b69e-9dc6d40dda17}"
    Public Const SSIS As String = "{d183a3d8-5fd8-494b-b014-37f57b35e655}"
    Public Const SSRS As String = "{f14b399a-7131-4c87-9e4b-1186c45ef12d}"
End Module

''' <summary>
''' Globally use to define BIDS Views
''' </summary>
Public Module BIDSViewKinds
    Public Enum enumViewKinds
        UNKNOWN
        Designer
        SolutionExplorer
        SSISVariableWindow
    End Enum

    ''' <summary>
    ''' Designer is the view kind PackageHelper passes to ProjectItem.IsOpen and ProjectItem.Open,
    ''' so changing it changes which window those lookups find.
    ''' </summary>
    Public Const Designer As String = "{7651A702-06E5-11D1-8EBD-00A0C90F26EA}"
    Public Const SolutionExplorer As String = "{EEFA5220-E298-11D0-8F78-00A0C9110057}"
    Public Const SSISVariableWindow As String = "{587B69DC-A87E-42B6-B92A-714016B29C6D}"
End Module


''' <summary>
''' Encapsulated in globally-available module
''' </summary>
Public Module GlobalDeclare

    ''' <summary>
    ''' Each member carries an explicit hexadecimal value, so reordering or inserting members leaves
    ''' the other values unchanged.
    ''' </summary>
    Public Enum BIDSToolbarButtonID
        FormView = &H3236
        ScriptView = &H3235
        CalculationProperties = &H324B
        ProjectPropertiesAlternate = &H2001E
        ProjectProperties = &H6001E
    End Enum


    ''' <summary>
    ''' Same pattern for view menu items: the values are explicit and not contiguous (&amp;H3261,
    ''' &amp;H3263, &amp;H3266, &amp;H3268), so they must not be renumbered as a sequence.
    ''' </summary>
    Public Enum BIDSViewMenuItemCommandID
        Calculations = &H3263
        CubeStructure = &H3261
        Partitions = &H3266
        Perspectives = &H3268
    End Enum

    ''' <summary>
    ''' Implicit values 0 to 3 in declaration order, with UNKNOWN as the default 0.
    ''' </summary>
    Public Enum enumVSHirerachyItemType
        UNKNOWN
        SOLUTION
        PROJECT
        PROJECT_ITEM
    End Enum


    Public Const STR_PWBIxPressBIDSAddIn As String = "ZENMEFEN.BIxPress.BIDSAddIn"
    ''' <summary>
    ''' For example, the About command's short name plus this suffix gives
    ''' "BIxCommandCommonAbout_Desc".
    ''' </summary>
    Public Const STR_CommandDesc_Suffix As String = "_Desc"
    ''' <summary>
    ''' MenuBar, Tools and Item are also joined into the popup keys below, so renaming one of them
    ''' changes those keys.
    ''' </summary>
    Public Const VS_CMDBAR_MENUBAR As String = "MenuBar"
    Public Const VS_CMDBAR_TOOLS As String = "Tools"
    Public Const VS_CMDBAR_ITEM As String = "Item"
    Public Const VS_CMDBAR_PROJECT_NODE As String = "Project Node"
    Public Const VS_CMDBAR_PROJECT As String = "Project"
    Public Const VS_CMDBAR_SOLUTION As String = "Solution"
    Public Const VS_CMDBAR_SSIS_DESIGNER As String = "SSIS Designer"
    Public Const VS_CMDBAR_SSIS_DATAFLOW_DESIGNER As String = "Component Menu"

    ''' <summary>
    ''' Every popup key below starts with the first prefix and every toolbar key with the second.
    ''' </summary>
    Public Const BIX_POPUP_PREFIX As String = "BIxPress.Popup."
    Public Const BIX_TOOLBAR_PREFIX As String = "BIxPress.Toolbar."

    ''' <summary>
    ''' Evaluates to "BIxPress.Popup.MenuBar.BIxPressTools". The next line inserts the Tools
    ''' segment, giving "BIxPress.Popup.MenuBar.Tools.BIxPressTools".
    ''' </summary>
    Public Const BIX_POPUP_MENUBAR_BIXPRESSTOOLS As String = BIX_POPUP_PREFIX & BIDSAddIn.GlobalDeclare.VS_CMDBAR_MENUBAR & ".BIxPressTools"
    Public Const BIX_POPUP_MENUBAR_TOOLS_BIXPRESSTOOLS As String = BIX_POPUP_PREFIX & BIDSAddIn.GlobalDeclare.VS_CMDBAR_MENUBAR & "." & BIDSAddIn.GlobalDeclare.VS_CMDBAR_TOOLS & ".BIxPressTools"
    ''' <summary>
    ''' Item popups follow the same form, for example "BIxPress.Popup.Item.Auditing".
    ''' </summary>
    Public Const BIX_POPUP_ITEM_AUDITING As String = BIX_POPUP_PREFIX & BIDSAddIn.GlobalDeclare.VS_CMDBAR_ITEM & ".Auditing"
    Public Const BIX_POPUP_ITEM_NOTIFICATION As String = BIX_POPUP_PREFIX & BIDSAddIn.GlobalDeclare.VS_CMDBAR_ITEM & ".Notification"
    Public Const BIX_POPUP_ITEM_DEPLOYMENT As String = BIX_POPUP_PREFIX & BIDSAddIn.GlobalDeclare.VS_CMDBAR_ITEM & ".Deployment"

    ''' <summary>
    ''' Toolbar keys are the toolbar prefix plus a fixed name, for example
    ''' "BIxPress.Toolbar.SSISTools".
    ''' </summary>
    Public Const BIX_TOOLBAR_SSIS As String = BIX_TOOLBAR_PREFIX & "SSISTools"
    Public Const BIX_TOOLBAR_SSRS As String = BIX_TOOLBAR_PREFIX & "SSRSTools"
    Public Const BIX_TOOLBAR_SSAS As String = BIX_TOOLBAR_PREFIX & "SSASTools"
    Public Const BIX_TOOLBAR_COMMON As String = BIX_TOOLBAR_PREFIX & "CommonTools"

    Public Const BIX_POPUP_MENUBAR_BIXPRESSTOOLS_CAPTION As String = "BI xPress"
    ''' <summary>
    ''' Built from the menu bar caption, so it reads "BI xPress Tools".
    ''' </summary>
    Public Const BIX_POPUP_MENUBAR_TOOLS_BIXPRESSTOOLS_CAPTION As String = BIX_POPUP_MENUBAR_BIXPRESSTOOLS_CAPTION & " Tools"
    Public Const BIX_POPUP_ITEM_AUDITING_CAPTION As String = "Auditing"
    Public Const BIX_POPUP_ITEM_NOTIFICATION_CAPTION As String = "Notification"
    Public Const BIX_POPUP_ITEM_DEPLOYMENT_CAPTION As String = "Deployment"

    Public Const BIX_TOOLBAR_SSIS_CAPTION As String = "SSIS Tools"
    Public Const BIX_TOOLBAR_SSRS_CAPTION As String = "SSRS Tools"
    Public Const BIX_TOOLBAR_SSAS_CAPTION As String = "SSAS Tools"
    Public Const BIX_TOOLBAR_COMMON_CAPTION As String = "Common Tools"

    ''' <summary>
    ''' Command class names. The CMD_ constants further down reuse these as the commands' short
    ''' names.
    ''' </summary>
    Public Const STR_BIxCommandSSISAuditingAdd As String = "BIxCommandSSISAuditingAdd"
    Public Const STR_BIxCommandSSISAuditingRemove As String = "BIxCommandSSISAuditingRemove"
    Public Const STR_BIxCommandSSISAuditingViewReports As String = "BIxCommandSSISAuditingViewReports"

    Public Const STR_BIxCommandSSISSnippetAdd As String = "BIxCommandSSISSnippetAdd"

    Public Const STR_BIxCommandSSISNotificationAdd As String = "BIxCommandSSISNotificationAdd"
    Public Const STR_BIxCommandSSISNotificationRemove As String = "BIxCommandSSISNotificationRemove"

    Public Const STR_BIxCommandSSISValidation As String = "BIxCommandSSISValidation"
    Public Const STR_BIxCommandSSISDeployment As String = "BIxCommandSSISDeployment"

    Public Const STR_BIxCommandSSISResetGUID As String = "BIxCommandSSISResetGUID"
    Public Const STR_BIxCommandSSISSortProject As String = "BIxCommandSSISSortProject"
    Public Const STR_BIxCommandSSISVariableTools As String = "BIxCommandSSISVariableTools"

    Public Const STR_BIxCommandCommonHelp As String = "BIxCommandCommonHelp"
    Public Const STR_BIxCommandCommonOptions As String = "BIxCommandCommonOptions"
    Public Const STR_BIxCommandCommonAbout As String = "BIxCommandCommonAbout"

    ''' <summary>
    ''' Short names (the class names) and button texts of the commands.
    ''' </summary>
    Public Const CMD_ABOUT As String = STR_BIxCommandCommonAbout
    Public Const CMD_ABOUT_NAME As String = "About"
    Public Const CMD_HELP As String = STR_BIxCommandCommonHelp
    Public Const CMD_HELP_NAME As String = "Help"
    Public Const CMD_OPTIONS As String = STR_BIxCommandCommonOptions
    Public Const CMD_OPTIONS_NAME As String = "Options"
    Public Const CMD_AUDIT_ADD As String = STR_BIxCommandSSISAuditingAdd
    Public Const CMD_AUDIT_ADD_NAME As String = "Add Auditing Framework"
    Public Const CMD_AUDIT_REMOVE As String = STR_BIxCommandSSISAuditingRemove
    Public Const CMD_AUDIT_REMOVE_NAME As String = "Remove Auditing Framework"
    Public Const CMD_AUDIT_REPORTS As String = STR_BIxCommandSSISAuditingViewReports
    Public Const CMD_AUDIT_REPORTS_NAME As String = "View Auditing Reports"
    Public Const CMD_NOTIFICATION_ADD As String = STR_BIxCommandSSISNotificationAdd
    Public Const CMD_NOTIFICATION_ADD_NAME As String = "Add Notification Framework"
    Public Const CMD_DEPLOYMENT As String = STR_BIxCommandSSISDeployment
    Public Const CMD_DEPLOYMENT_NAME As String = "Deploy Packages"
    ''' <summary>
    ''' Suffix of a command's description resource (short name + suffix).
    ''' </summary>
    Public Const CMD_DESCRIPTION As String = STR_CommandDesc_Suffix

    ''' <summary>
    ''' Package file extension: lower case for the checks on lower-cased names, upper case for the project filter,
    ''' which compares upper-cased paths. The menu keys are the captions of the item popups.
    ''' </summary>
    Public Const STR_SSIS_PACKAGE_EXTENSION As String = ".dtsx"
    Public Const CMD_SSIS_NAME As String = ".DTSX"
    Public Const CMD_AUDIT_NAME As String = BIX_POPUP_ITEM_AUDITING_CAPTION
    Public Const CMD_NOTIFICATION_NAME As String = BIX_POPUP_ITEM_NOTIFICATION_CAPTION

    ''' <summary>
    ''' Texts of the command messages and log lines.
    ''' </summary>
    Public Const DIALOG_ERROR As String = "Error"
    ''' <summary>
    ''' These pieces start or end with a space so they can be joined around a package name. For
    ''' example, "Package " &amp; "Load.dtsx" &amp; DIALOG_MESSAGE_AUDIT_VARIABLE_NOT_FOUND reads as
    ''' one sentence.
    ''' </summary>
    Public Const DIALOG_MESSAGE_PACKAGE As String = "Package "
    Public Const DIALOG_MESSAGE_AUDIT_VARIABLE_NOT_FOUND As String = " holds the auditing framework, but its audit task list variable was not found."
    Public Const DIALOG_TITLE_PACKAGE_NOT_FOUND As String = "Audit Variable Not Found"
    Public Const DIALOG_MESSAGE_AUDIT_UPDATE_REQUIRED As String = " has unsaved changes and its auditing framework must be updated. Update and save the package now?"
    Public Const DIALOG_TITLE_PACKAGE_AUDIT_UPDATED As String = "Auditing Framework Update"
    Public Const DIALOG_MESSAGE_CONTINUE_PROMPT As String = " was changed by the auditing framework update. Open the auditing wizard for it now?"
    Public Const DIALOG_TITLE_PACKAGE_CHANGES As String = "Package Changes"
    ''' <summary>
    ''' This plain form has no name slot and ends with ": ", ready for an error text to follow.
    ''' </summary>
    Public Const AUDIT_LOG_WINDOWCLOSE As String = "Auditing check on window closing failed: "
    ''' <summary>
    ''' The next two constants bracket an item name the same way, giving "Auditing check on closing
    ''' " &amp; name &amp; " failed: " followed by the error text.
    ''' </summary>
    Public Const AUDIT_LOG_WINDOWCLOSE_NAME As String = "Auditing check on closing "
    Public Const AUDIT_LOG_WINDOWCLOSE_END As String = " failed: "
    Public Const ERROR_AUDIT_REPORTS As String = "Auditing Reports"


    ''' <summary>
    ''' Maps a popup or toolbar key from this module to its display caption by exact match on the
    ''' full key. For example, "BIxPress.Popup.Item.Deployment" gives "Deployment" and
    ''' "BIxPress.Toolbar.SSASTools" gives "SSAS Tools".
    ''' </summary>
    Public Function GetCaptionForCommandBar(ByVal sCmdBar As String) As String
        Select Case sCmdBar
            Case GlobalDeclare.BIX_POPUP_MENUBAR_BIXPRESSTOOLS
                Return GlobalDeclare.BIX_POPUP_MENUBAR_BIXPRESSTOOLS_CAPTION
            ' This key differs from the one above only by its ".Tools" segment, so it is matched
            ' separately and gets "BI xPress Tools" rather than "BI xPress".
            Case GlobalDeclare.BIX_POPUP_MENUBAR_TOOLS_BIXPRESSTOOLS
                Return GlobalDeclare.BIX_POPUP_MENUBAR_TOOLS_BIXPRESSTOOLS_CAPTION
            Case GlobalDeclare.BIX_POPUP_ITEM_AUDITING
                Return GlobalDeclare.BIX_POPUP_ITEM_AUDITING_CAPTION
            Case GlobalDeclare.BIX_POPUP_ITEM_NOTIFICATION
                Return GlobalDeclare.BIX_POPUP_ITEM_NOTIFICATION_CAPTION
            Case GlobalDeclare.BIX_POPUP_ITEM_DEPLOYMENT
                Return GlobalDeclare.BIX_POPUP_ITEM_DEPLOYMENT_CAPTION
            Case GlobalDeclare.BIX_TOOLBAR_SSIS
                Return GlobalDeclare.BIX_TOOLBAR_SSIS_CAPTION
            Case GlobalDeclare.BIX_TOOLBAR_SSRS
                Return GlobalDeclare.BIX_TOOLBAR_SSRS_CAPTION
            Case GlobalDeclare.BIX_TOOLBAR_SSAS
                Return GlobalDeclare.BIX_TOOLBAR_SSAS_CAPTION
            Case GlobalDeclare.BIX_TOOLBAR_COMMON
                Return GlobalDeclare.BIX_TOOLBAR_COMMON_CAPTION
            Case Else
                Return GlobalDeclare.BIX_TOOLBAR_COMMON
        End Select
    End Function

End Module
End Namespace
