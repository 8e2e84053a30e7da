''' <summary>
''' Wizard window captions (WizardAction).
''' </summary>
Public Class Localized
    ''' <summary>
    ''' Captions are built by plain concatenation with the suffixes below, e.g. WizAuditFramework
    ''' &amp; Ver100 gives "Auditing Framework Wizard (SSIS 2008)".
    ''' </summary>
    Public Const WizAuditFramework As String = "Auditing Framework Wizard"
    Public Const WizSnippetFramework As String = "Snippet Wizard"
    Public Const WizNotifyFramework As String = "Notification Framework Wizard"
    Public Const WizDeployFramework As String = "Deployment Wizard"
    ''' <summary>
    ''' Each version suffix carries its own leading space and parentheses, so it is appended with no
    ''' separator.
    ''' </summary>
    Public Const Ver50 As String = " (SSIS 2005)"
    Public Const Ver100 As String = " (SSIS 2008)"
End Class

Public Module LocalizedText
    ''' <summary>
    ''' The leading space and dash let this constant be appended straight after a caption, including
    ''' one that already has a version suffix.
    ''' </summary>
    Public Const WizAppName As String = " - BIxPress"

    ''' <summary>
    ''' Hidden text looked up by key: blank placeholder.
    ''' </summary>
    Public Function LA(ByVal sKey As String) As String
        ' sKey is never read, so every key, Nothing included, gives the same String.Empty result.
        Return String.Empty
    End Function
End Module

''' <summary>
''' Hidden texts (SSISAlertList): blank placeholders.
''' </summary>
Friend Class a
    ''' <summary>
    ''' Every property of this nested class is Shared and read-only, so callers reach them through
    ''' the two class names without creating an instance. Each one returns String.Empty on every
    ''' call.
    ''' </summary>
    Friend Class g
        Friend Shared ReadOnly Property asb() As String
            Get
                Return String.Empty
            End Get
        End Property
        Friend Shared ReadOnly Property bcd() As String
            Get
                Return String.Empty
            End Get
        End Property
        Friend Shared ReadOnly Property bhs() As String
            Get
                Return String.Empty
            End Get
        End Property
        Friend Shared ReadOnly Property bnp() As String
            Get
                Return String.Empty
            End Get
        End Property
        Friend Shared ReadOnly Property bnq() As String
            Get
                Return String.Empty
            End Get
        End Property
        Friend Shared ReadOnly Property bnr() As String
            Get
                Return String.Empty
            End Get
        End Property
        Friend Shared ReadOnly Property bns() As String
            Get
                Return String.Empty
            End Get
        End Property
        Friend Shared ReadOnly Property bnt() As String
            Get
                Return String.Empty
            End Get
        End Property
        Friend Shared ReadOnly Property bnu() As String
            Get
                Return String.Empty
            End Get
        End Property
        Friend Shared ReadOnly Property bnv() As String
            Get
                Return String.Empty
            End Get
        End Property
        Friend Shared ReadOnly Property bnw() As String
            Get
                Return String.Empty
            End Get
        End Property
        Friend Shared ReadOnly Property bnx() As String
            Get
                Return String.Empty
            End Get
        End Property
        Friend Shared ReadOnly Property bny() As String
            Get
                Return String.Empty
            End Get
        End Property
        Friend Shared ReadOnly Property bnz() As String
            Get
                Return String.Empty
            End Get
        End Property
        Friend Shared ReadOnly Property boa() As String
            Get
                Return String.Empty
            End Get
        End Property
        Friend Shared ReadOnly Property bob() As String
            Get
                Return String.Empty
            End Get
        End Property
        Friend Shared ReadOnly Property boc() As String
            Get
                Return String.Empty
            End Get
        End Property
        Friend Shared ReadOnly Property bod() As String
            Get
                Return String.Empty
            End Get
        End Property
        Friend Shared ReadOnly Property boe() As String
            Get
                Return String.Empty
            End Get
        End Property
        Friend Shared ReadOnly Property bof() As String
            Get
                Return String.Empty
            End Get
        End Property
    End Class
End Class

''' <summary>
''' Hidden texts (BIObjectLocation location names): blank placeholders.
''' </summary>
Friend Class Res
    ''' <summary>
    ''' All five Shared properties return String.Empty on every call and take no arguments.
    ''' </summary>
    Friend Shared ReadOnly Property _10284() As String
        Get
            Return String.Empty
        End Get
    End Property
    Friend Shared ReadOnly Property _10285() As String
        Get
            Return String.Empty
        End Get
    End Property
    Friend Shared ReadOnly Property _10286() As String
        Get
            Return String.Empty
        End Get
    End Property
    Friend Shared ReadOnly Property _10287() As String
        Get
            Return String.Empty
        End Get
    End Property
    Friend Shared ReadOnly Property _10288() As String
        Get
            Return String.Empty
        End Get
    End Property
End Class

''' <summary>
''' Hidden message texts (SSISPackageExplorer, SSISVariableEdit): blank placeholders.
''' </summary>
Friend Class MyFrameworkMessage
    ''' <summary>
    ''' Each of the four read-only properties returns String.Empty.
    ''' </summary>
    Friend Shared ReadOnly Property A1() As String
        Get
            Return String.Empty
        End Get
    End Property
    Friend Shared ReadOnly Property A2() As String
        Get
            Return String.Empty
        End Get
    End Property
    Friend Shared ReadOnly Property FC() As String
        Get
            Return String.Empty
        End Get
    End Property
    Friend Shared ReadOnly Property CT() As String
        Get
            Return String.Empty
        End Get
    End Property
End Class

''' <summary>
''' Product names and links (SupportControl).
''' </summary>
Public Class BIxPressGlobals
    Public Const ProductFullName As String = "BIxPress"
    ''' <summary>
    ''' The address is rebuilt on every read from the AutoUpdateURLFolder setting followed directly
    ''' by the page name. No separator is inserted, so the setting has to end with its own path
    ''' separator for a well-formed address.
    ''' </summary>
    Public Shared ReadOnly Property TechSupportUrl() As String
        Get
            Return My.Settings.AutoUpdateURLFolder & "support.htm"
        End Get
    End Property
    ''' <summary>
    ''' Built the same way as TechSupportUrl and differs only in the page name, so it depends on the
    ''' same setting and trailing separator.
    ''' </summary>
    Public Shared ReadOnly Property ContactUsUrl() As String
        Get
            Return My.Settings.AutoUpdateURLFolder & "contact.htm"
        End Get
    End Property
End Class

''' <summary>
''' Update dialog texts (frmUpdate).
''' </summary>
Public Class BIxPressUtilConst
    ''' <summary>
    ''' This is the only value in this class that is an upper-case token rather than display text.
    ''' </summary>
    Public Const DOWNLOAD_TYPE_BROWSER As String = "BROWSER"
    Public Const DOWNLOAD_BUTTON_LABEL As String = "Install"
    Public Const DOWNLOAD_BUTTON_LABEL_DOWNLOAD As String = "Download"
    Public Const DOWNLOAD_MESSAGE_DOWNLOAD_WARNING As String = "The update will be downloaded and installed. Do you want to continue?"
    Public Const DOWNLOAD_MESSAGE_STOPPED As String = "Do you want to stop the download?"
    Public Const MESSAGE_COPIED As String = "The text was copied to the clipboard."
    ''' <summary>
    ''' Ends with a colon and a space so that further text follows directly, e.g.
    ''' CHECK_FILE_DOWNLOAD &amp; "timeout" reads "Error downloading the update file: timeout".
    ''' </summary>
    Public Const CHECK_FILE_DOWNLOAD As String = "Error downloading the update file: "
End Class

''' <summary>
''' Message box titles are kept apart from the message texts in BIxPressUtilConst.
''' </summary>
Public Class BIxPressTitleConst
    Public Const MSGTITLE_UPDATE As String = "Update"
    Public Const MSGTITLE_INFO As String = "Information"
End Class

''' <summary>
''' Validation captions and descriptions (BIObjectConnection, SnippetBrowser).
''' </summary>
Public Class Constants
    Public Const CAPTION_VALIDATION_ERROR As String = "Validation Error"
    Public Const DESCRIPTION_SLDW_PROJECT As String = "Select the project file"
    ''' <summary>
    ''' The extension includes its leading dot, so name &amp; cDOT_SNIPPET gives name.snippet.
    ''' </summary>
    Public Const cDOT_SNIPPET As String = ".snippet"
    'Name of the script task's code property in a snippet file, upper case
    Public Const cVSTA_SCRIPT_CODE_PROPERTY As String = "SCRIPTTASK"
End Class

''' <summary>
''' Messages of the snippet wizard.
''' </summary>
Public Class ResString
    ''' <summary>
    ''' Like CHECK_FILE_DOWNLOAD, this ends with a colon and a space so further text can follow it
    ''' directly.
    ''' </summary>
    Public Const ERROR_Failed_to_load_selected_server As String = "Failed to load the selected server: "
    ''' <summary>
    ''' Unlike the prefix above, the two warnings are complete sentences with no trailing separator.
    ''' </summary>
    Public Const WARNING_Snippet_Supports_one_SSIS_Package_only As String = "A snippet can be added to one SSIS package only. Select one package."
    Public Const WARNING_No_Snippet_selected As String = "Select a snippet."
End Class
