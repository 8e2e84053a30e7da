' Declares SSIS helpers. They load, save, delete and check packages and folders, transfer packages
' between connections, list packages, and read or add variables, connections, tasks and property
' values. Packages and their parts are passed as Object, so callers hand back what earlier calls
' returned. OnProcessStart carries a maximum, while OnProgress and OnBytesTransferred carry
' running counts. System.ComponentModel is imported for the ISite that the add methods accept.
Imports System.ComponentModel

Public Interface ISSISTools

#Region " Properties "
    Property StopTransfer() As Boolean
#End Region

#Region " Events "
    Event OnInformation(ByVal Sender As Object, ByVal Msg As String)
    Event OnError(ByVal Sender As Object, ByVal Msg As String)
    Event OnProcessStart(ByVal Sender As Object, ByVal ProcessMax As Integer)
    Event OnProgress(ByVal Sender As Object, ByVal PkgName As String, ByVal ProgressCount As Integer)
    Event OnBytesTransferred(ByVal Sender As Object, ByVal FileName As String, ByVal Bytes As Integer)
    Event OnProcessComplete(ByVal Sender As Object)
    Event OnProcessRequestAction(ByVal Sender As Object, ByVal e As ProcessRequestActionEventArgs)
    Event OnMessageBox(ByVal Sender As Object, ByVal e As MessageBoxEventArg)
    ''' <summary>
    ''' Unlike the other events, SettingsChanged has no sender, only the setting name.
    ''' </summary>
    Event SettingsChanged(ByVal sSettingName As String)
#End Region

#Region " Functions "

    Function GetApplication() As Object
    Function GetMSDBFolderList(ByVal oConnInfo As ConnectionInfo, ByVal iPackageLocation As WrapperGlobalDef.enumConnectionLocationType, ByVal sSelectedPath As String, Optional ByVal bShowPackage As Boolean = False) As String

    ''' <summary>
    ''' Argument order varies here. SSISPackageExists, DeleteSSISPackage, CreateSSISFolder,
    ''' DeleteSSISFolder and SSISFolderExists take iPackageLocation last, LoadSSISPackage takes it
    ''' first, and SaveSSISPackage takes it second.
    ''' </summary>
    Function SSISPackageExists(ByVal sSSISPackageNameOrPath As String, ByVal sSSISServer As String, ByVal sSSISUserName As String, ByVal sSSISPassword As String, ByVal bUseWindowsAuthentication As Boolean, ByVal iPackageLocation As WrapperGlobalDef.enumConnectionLocationType) As Boolean

    ''' <summary>
    ''' sPackagePassword is ByRef, so the caller's variable may hold a new value afterward.
    ''' bRememberPassword is an Optional ByRef defaulting to True; if a caller omits it, any value
    ''' written back is lost.
    ''' </summary>
    Function LoadSSISPackage(ByVal iPackageLocation As WrapperGlobalDef.enumConnectionLocationType, _
                ByVal sSSISPackageNameOrPath As String, _
                ByVal sSSISServer As String, _
                ByVal sSSISUserName As String, _
                ByVal sSSISPassword As String, _
                ByVal bUseWindowsAuthentication As Boolean, _
                ByRef sPackagePassword As String, _
                Optional ByRef bRememberPassword As Boolean = True) As Object

    Sub SaveSSISPackage(ByVal objSSISPkg As Object, _
                        ByVal iPackageLocation As WrapperGlobalDef.enumConnectionLocationType, _
                        ByVal sSSISPackageNameOrPath As String, _
                        ByVal sSSISServer As String, _
                        ByVal sSSISUserName As String, _
                        ByVal sSSISPassword As String, _
                        ByVal bUseWindowsAuthentication As Boolean)

    Sub DeleteSSISPackage(ByVal sSSISPackageNameOrPath As String, _
                ByVal sSSISServer As String, _
                ByVal sSSISUserName As String, _
                ByVal sSSISPassword As String, _
                ByVal bUseWindowsAuthentication As Boolean, _
                ByVal iPackageLocation As WrapperGlobalDef.enumConnectionLocationType)
    Sub CreateSSISFolder(ByVal sSSISParentFolderPath As String, _
                    ByVal sNewFolderName As String, _
                    ByVal sSSISServer As String, _
                    ByVal sSSISUserName As String, _
                    ByVal sSSISPassword As String, _
                    ByVal bUseWindowsAuthentication As Boolean, _
                    ByVal iPackageLocation As WrapperGlobalDef.enumConnectionLocationType)

    Sub DeleteSSISFolder(ByVal sSSISFolderPath As String, _
                    ByVal sSSISServer As String, _
                    ByVal sSSISUserName As String, _
                    ByVal sSSISPassword As String, _
                    ByVal bUseWindowsAuthentication As Boolean, _
                    ByVal iPackageLocation As WrapperGlobalDef.enumConnectionLocationType)

    ''' <summary>
    ''' iClipboardAction takes enumClipBoardAction (NONE, CUT or COPY). bConfigCopyExceptions and
    ''' bPkgCopyExceptions are ByRef flags the caller reads after the call, alongside the Integer
    ''' result.
    ''' </summary>
    Function TransferSSISPackages(ByVal SourceConnInfo As ConnectionInfo, ByVal TargetConnInfo As ConnectionInfo, ByVal ArrSelectedPackages As ArrayList, ByVal iClipboardAction As enumClipBoardAction, ByVal oParentNode As Object, Optional ByVal oDeploySettings As DeployConfiguration = Nothing, Optional ByRef bConfigCopyExceptions As Boolean = False, Optional ByRef bPkgCopyExceptions As Boolean = False, Optional ByVal oParentLogEntry As LogEntry = Nothing, Optional ByVal oPreLoadedSSISPackage As Object = Nothing, Optional ByVal bFireEventInsteadOfMessageBox As Boolean = False) As Integer

    ''' <summary>
    ''' Nothing is returned, so results go into lst. A call passing only lst and a location uses the
    ''' defaults: Windows authentication, no ConnInfo, an empty MSDB path and no recursion.
    ''' </summary>
    Sub PopulatePackageList(ByVal lst As System.Collections.IList, _
                            ByVal iPackageLocation As WrapperGlobalDef.enumConnectionLocationType, _
                            Optional ByVal bClearList As Boolean = True, _
                            Optional ByVal ConnInfo As ConnectionInfo = Nothing, _
                            Optional ByVal sMSDBPath As String = "", _
                            Optional ByVal bRecursive As Boolean = False, _
                            Optional ByVal bItemAsListObject As Boolean = False, _
                            Optional ByVal bUseWinAuth As Boolean = True, _
                            Optional ByVal sqlUserName As String = "", _
                            Optional ByVal sqlPassword As String = "")


    Function GetVariables(ByVal oExecutable As Object _
                                                     , ByVal bFillProperties As Boolean _
                                                     , ByVal bUserDefinedOnly As Boolean) As ArrayList

    ''' <summary>
    ''' With the defaults, GetConnections(pkg, False) passes Nothing for sConnectionTypes and an
    ''' empty sConnectionName.
    ''' </summary>
    Function GetConnections(ByVal oPkg As Object, ByVal bFillProperties As Boolean, Optional ByVal sConnectionTypes() As String = Nothing, Optional ByVal sConnectionName As String = "") As ArrayList

    ''' <summary>
    ''' The data type is given as a String name, whereas GetVariableInfo reports a TypeCode.
    ''' </summary>
    Function AddSSISVariable(ByVal oVariables As Object, ByVal sName As String, ByVal sDataType As String, ByVal oVal As Object, Optional ByVal sDescription As String = "", Optional ByVal oSite As ISite = Nothing, Optional ByVal oParentLogEntry As LogEntry = Nothing) As Object
    ''' <summary>
    ''' sRetUniqueName is an Optional ByRef, so a caller that sets UseUniqueName must pass its own
    ''' variable to see the name written back.
    ''' </summary>
    Function AddSSISTask(ByVal iTaskType As WrapperGlobalDef.enumSSISTaskType, ByVal oExecutables As Object, ByVal sTaskName As String, ByVal sDescription As String, Optional ByVal sMoniker As String = "", Optional ByVal Properties As Hashtable = Nothing, Optional ByVal Expressions As Hashtable = Nothing, Optional ByVal UseUniqueName As Boolean = False, Optional ByRef sRetUniqueName As String = "", Optional ByVal oSite As ISite = Nothing, Optional ByVal oParentLogEntry As LogEntry = Nothing) As Object

    ''' <summary>
    ''' Every output is an Optional ByRef with a default, so callers pass only what they need;
    ''' iRetDataType starts as TypeCode.String.
    ''' </summary>
    Function GetVariableInfo(ByVal oVariables As Object, ByVal sVarName As String, Optional ByRef bRetFound As Boolean = False, Optional ByRef iRetDataType As TypeCode = TypeCode.String, Optional ByRef bRetIsSystemVar As Boolean = False, Optional ByRef bRetIsReadOnly As Boolean = False, Optional ByRef bRetEvaluateAsExpression As Boolean = False, Optional ByRef sRetExpression As String = "") As Object

    Function GetPropertyValueFromPath(ByVal dtsObject As Object, ByVal propertyPath As String) As Object
    Function SetPropertyValueFromPath(ByVal dtsObject As Object, ByVal propertyPath As String, ByVal value As Object) As Object

    Property UseCustomCredDialog() As Boolean
    Property CustAuthenticationDilogType() As System.Type

    Property NetworkUserName() As String
    Property NetworkPassword() As String
    Property NetworkRememberPassword() As Boolean

#End Region
    Function HasInvalidCharacters(ByVal sName As String) As Boolean
    Function SSISFolderExists(ByVal sSSISFolderPath As String, ByVal sSSISServer As String, ByVal sSSISUserName As String, ByVal sSSISPassword As String, ByVal bUseWindowsAuthentication As Boolean, ByVal iPackageLocation As WrapperGlobalDef.enumConnectionLocationType) As Boolean
End Interface
