Imports Microsoft.SqlServer.Dts.Runtime
Imports ZENMEFEN.Common
Imports ZENMEFEN.SSISCommon

''' <summary>
''' The package steps PackageManager.ProcessPackageActions runs around each action (load, log,
''' status, save and release), the snippet action, and the generic task adder of SSISTools.
''' </summary>
Partial Public Class SnippetManager

#Region "Package steps"
    ''' <summary>
    ''' Loads the package from the location the connection names (file, SSIS store or SQL Server).
    ''' </summary>
    Public Shared Function LoadPackageFromSQLServer(ByVal oPackageManager As PackageManager, ByVal PkgConnInfo As ConnectionInfo, ByVal sPackagePath As String, ByVal sServer As String, ByVal sUserName As String, ByVal sPassword As String, ByVal bUseWindowsAuthentication As Boolean, ByVal sPackagePassword As String, ByVal bRememberPassword As Boolean) As Object
        ' Only ConnectionLocationType is read from PkgConnInfo; the server, credentials and
        ' package password come from the separate arguments. The loaded package comes back typed
        ' as Object, so callers must cast it.
        Return oPackageManager.SSISToolsInstance.LoadSSISPackage(PkgConnInfo.ConnectionLocationType, sPackagePath, sServer, sUserName, sPassword, bUseWindowsAuthentication, sPackagePassword, bRememberPassword)
    End Function

    ''' <summary>
    ''' The new entry is added under oParentLogEntry and returned, so later steps can nest their own
    ''' entries under it. oParentLogEntry is dereferenced here and must not be Nothing.
    ''' </summary>
    Public Shared Function CreateLogEntry(ByVal oPackageManager As PackageManager, ByVal oParentLogEntry As LogEntry, ByVal sMessage As String, ByVal iIconType As enumIconType, ByVal sLongMessage As String, ByVal oAttributes As Hashtable, ByVal sHelpLink As String, ByVal bOpenEditor As Boolean) As LogEntry
        Return oParentLogEntry.ChildLogEntries.Add(sMessage, iIconType, sLongMessage, oAttributes, sHelpLink)
    End Function

    ''' <summary>
    ''' Records how far the package got; no editor is opened by this engine.
    ''' </summary>
    Public Shared Sub OpenPackage(ByVal oPackageManager As PackageManager, ByVal bOpenEditor As Boolean, ByVal iStatus As WrapperGlobalDef.enumProcessStatus)
        oPackageManager.ProcessStatus = iStatus
    End Sub

    ''' <summary>
    ''' Saves the package the actions changed back where it came from and releases it.
    ''' </summary>
    Public Shared Sub UnloadPackage(ByVal oPackageManager As PackageManager, ByVal PkgConnInfo As ConnectionInfo, ByVal sPackagePath As String, ByVal sPackageName As String, ByVal oPackage As Package)
        ' The save runs before the package reference is cleared. If SavePackage throws,
        ' SSISPackage keeps its value. The save's own messages go under the manager's
        ' CurrentParentLogEntry.
        oPackageManager.SavePackage(PkgConnInfo, sPackagePath, sPackageName, oPackageManager.CurrentParentLogEntry)
        oPackageManager.SSISPackage = Nothing
    End Sub

    Public Shared Sub LogEntryError(ByVal oPackageManager As PackageManager, ByVal oSSISTools As SSISTools, ByVal sMessage As String, ByVal iIconType As enumIconType, ByVal sLongMessage As String, ByVal oAttributes As Hashtable, ByVal sHelpLink As String, ByVal bFireEvent As Boolean)
        ' Errors always go under the manager's CurrentParentLogEntry, not under any entry the
        ' caller holds, so the caller must set that parent before calling this.
        oPackageManager.AddLogEntryToParent(oPackageManager.CurrentParentLogEntry, sMessage, iIconType, sLongMessage, oAttributes, sHelpLink, bFireEvent)
    End Sub

    ''' <summary>
    ''' Log steps of the frameworks' settings processing.
    ''' </summary>
    Public NotInheritable Class AuditHelper
        Public Shared Sub AuditFrameworkSettingsProcessing(ByVal oPackageManager As PackageManager, ByVal oLogEntry As LogEntry, ByVal sMessage As String, ByVal iIconType As enumIconType, ByVal sLongMessage As String, ByVal oAttributes As Hashtable, ByVal sHelpLink As String, ByVal bFireEvent As Boolean)
            ' WriteToErrorLog takes the message before the log entry, so the arguments are
            ' reordered here. Swapping them would not compile, because one is a String and the
            ' other a LogEntry.
            oPackageManager.WriteToErrorLog(sMessage, oLogEntry, iIconType, sLongMessage, oAttributes, sHelpLink, bFireEvent)
        End Sub
    End Class
#End Region

#Region "Snippets"
    ''' <summary>
    ''' Puts the snippet's variables and tasks into the package (loaded here unless one is open)
    ''' and saves it.
    ''' </summary>
    Public Function SnipPkg(ByVal PkgConnInfo As ConnectionInfo, ByVal PackageName As String, ByVal PackagePath As String, ByVal oArg As ArgSnippet, ByVal oParentLogEntry As LogEntry, ByVal oPackageManager As PackageManager) As Boolean
        ' A package the manager already holds in DynamicPackage is used as is; bLoaded then stays
        ' False and nothing is loaded here.
        Dim oPackage As Package = oPackageManager.DynamicPackage
        Dim bLoaded As Boolean
        ' CType throws InvalidCastException when oArg.Snippet holds another type. If it holds
        ' Nothing, oSnippet is Nothing and the For Each over oSnippet.Variables below throws
        ' NullReferenceException.
        Dim oSnippet As Snippet = CType(oArg.Snippet, Snippet)

        Me.PackageManagerInstance = oPackageManager
        If oPackage Is Nothing Then
            ' The path is built from PackagePath and PackageName, and the credentials come from
            ' PkgConnInfo. The package password is passed as "". The result is also stored in
            ' SSISPackage so the manager holds the package it loaded.
            oPackage = oPackageManager.GetPackage(False, PkgConnInfo.ConnectionLocationType, GeneralFunctions.BuildFullPath(PackagePath, PackageName), PkgConnInfo.DataSource, PkgConnInfo.UserName, PkgConnInfo.Password, PkgConnInfo.UseWindowsAuthentication, "", False)
            oPackageManager.SSISPackage = oPackage
            bLoaded = True
        End If

        For Each oVariable As SnippetVariable In oSnippet.Variables
            ' Variables whose name already exists in the package are skipped without a log entry,
            ' so running the same snippet twice does not add them twice.
            If Not oPackage.Variables.Contains(oVariable.Name) Then
                ' The snippet's type name becomes a TypeCode and is passed by its enum name; for
                ' example, a type of System.Int32 gives "Int32".
                SSISHelper.AddSSISVariable(oPackage.Variables, oVariable.Name, ReflectionHelper.GetTypeCodeFromTypeName(oVariable.TypeName).ToString(), oVariable.Value, oVariable.Description)
                oParentLogEntry.ChildLogEntries.Add("Variable '" & oVariable.Name & "' added", enumIconType.ICON_VARIABLE, "", Nothing, "")
            End If
        Next
        For Each oTask As SnippetTask In oSnippet.Tasks
            ' oTask.TypeName is passed as the moniker, so the task type is used only when TypeName
            ' is empty. UseUniqueName is True, so a task whose name is already taken gets the name
            ' GetUniqueName returns.
            Dim oExecutable As Executable = CType(AddSSISTaskGeneric(oTask.Type, oPackage.Executables, oTask.Name, oTask.Description, oTask.TypeName, Nothing, Nothing, True), Executable)
            If oTask.Properties IsNot Nothing Then
                For Each oProperty As SnippetProperty In oTask.Properties
                    ' A property whose value is a collection of SnippetCode is script source for
                    ' the task, not a DTS property, so it goes to AddSnippetCode.
                    If TypeOf oProperty.Value Is ObjectModel.Collection(Of SnippetCode) Then
                        Me.AddSnippetCode(oExecutable, CType(oProperty.Value, ObjectModel.Collection(Of SnippetCode)), oArg.ScriptLanguage)
                    Else
                        ' CType throws if the new executable does not implement
                        ' IDTSPropertiesProvider.
                        Dim oProvider As IDTSPropertiesProvider = CType(oExecutable, IDTSPropertiesProvider)
                        SSISHelper.SetDtsProperty(oProvider, oProvider.Properties, oProperty.Name, oProperty.Value)
                    End If
                Next
            End If
            ' The message uses the snippet's task name, which can differ from the unique name the
            ' task actually received.
            oParentLogEntry.ChildLogEntries.Add("Task '" & oTask.Name & "' added", enumIconType.ICON_TASK, "", Nothing, "")
        Next

        ' Logging control is set up only for a package this method loaded, never for one taken
        ' from DynamicPackage. The method returns True whenever it finishes; failures reach the
        ' caller as exceptions.
        If bLoaded Then oPackageManager.SetPackageLoggingControl(PkgConnInfo, PackagePath, PackageName, oParentLogEntry)
        Return True
    End Function

    ''' <summary>
    ''' Puts the snippet code of the chosen language (else the first one) into the script task,
    ''' with its assembly references.
    ''' </summary>
    Private Sub AddSnippetCode(ByVal oExecutable As Executable, ByVal colCode As ObjectModel.Collection(Of SnippetCode), ByVal iLanguage As WrapperGlobalDef.enumLanguage)
        ' An empty collection leaves the script task untouched.
        If colCode.Count = 0 Then Exit Sub
        Dim oCode As SnippetCode = colCode(0)
        ' The loop does not stop at the first match, so the last entry in the chosen language
        ' wins; with entries C#, VB, VB and VB chosen, the third is used. With no match, the first
        ' entry stays.
        For Each oCandidate As SnippetCode In colCode
            If oCandidate.Language = iLanguage Then oCode = oCandidate
        Next
        ' The chosen entry's own Language is passed, so when the method falls back to the first
        ' entry, that entry's language is used rather than iLanguage.
        SSISHelper.AddScriptToScriptTask(oExecutable, oCode.GetSourceCode(True), False, oCode.Language, True, "", "", "", "", "", "", "", "", "", Me.SnippetCode_GetAssemblyReferenceSourceCodeArrayList(oCode))
    End Sub

    ''' <summary>
    ''' Adds a task of iTaskType (or of sMoniker when given) to oExecutables, names it, sets the
    ''' given properties and expressions and returns it.
    ''' </summary>
    Public Shared Function AddSSISTaskGeneric(ByVal iTaskType As WrapperGlobalDef.enumSSISTaskType, ByVal oExecutables As Executables, ByVal sTaskName As String, ByVal sDescription As String, Optional ByVal sMoniker As String = "", Optional ByVal Properties As Hashtable = Nothing, Optional ByVal Expressions As Hashtable = Nothing, Optional ByVal UseUniqueName As Boolean = False, Optional ByRef sRetUniqueName As String = "", Optional ByVal oSite As System.ComponentModel.ISite = Nothing, Optional ByVal oParentLogEntry As LogEntry = Nothing) As Object
        Dim oExecutable As Executable
        ' A nonempty sMoniker wins over iTaskType; the task type is turned into a moniker only
        ' when no moniker is given.
        If String.IsNullOrEmpty(sMoniker) Then sMoniker = SSISHelper.GetSSISMonikerFromTaskType(iTaskType)
        If UseUniqueName Then sTaskName = CStr(SSISHelper.GetUniqueName(enumSnippetObjectType.SnippetTask, oExecutables, sTaskName))
        ' sRetUniqueName always receives the final name, which is the unchanged sTaskName when
        ' UseUniqueName is False.
        sRetUniqueName = sTaskName

        ' The task is added to the collection first and then named, so GetUniqueName above checked
        ' the names that were present before this task existed.
        oExecutable = oExecutables.Add(sMoniker)
        CType(oExecutable, DtsContainer).Name = sTaskName
        CType(oExecutable, DtsContainer).Description = sDescription
        If Properties IsNot Nothing Then
            For Each oEntry As DictionaryEntry In Properties
                SSISHelper.SetTaskProperty(oExecutable, CStr(oEntry.Key), oEntry.Value)
            Next
        End If
        ' Expressions are set after the properties, so both are applied and in that order.
        If Expressions IsNot Nothing Then
            For Each oEntry As DictionaryEntry In Expressions
                SSISHelper.SetTaskExpression(oExecutable, CStr(oEntry.Key), oEntry.Value)
            Next
        End If
        ' The executable joins the site's container only when it is an IComponent; oSite.Container
        ' must then be non-Nothing.
        If oSite IsNot Nothing AndAlso TypeOf oExecutable Is System.ComponentModel.IComponent Then
            oSite.Container.Add(CType(oExecutable, System.ComponentModel.IComponent), Nothing)
        End If
        ' A log entry is written only when a parent entry is given; SnipPkg passes none and logs
        ' the task itself.
        If oParentLogEntry IsNot Nothing Then oParentLogEntry.ChildLogEntries.Add("Task '" & sTaskName & "' added", enumIconType.ICON_TASK, "", Nothing, "")
        ' The Executable is returned as Object, so callers cast it, as SnipPkg does.
        Return oExecutable
    End Function
#End Region

End Class

''' <summary>
''' Step names the frameworks log while they process their settings.
''' </summary>
Friend NotInheritable Class ScriptTaskLogEntryNames
    ''' <summary>
    ''' One fixed text, so every framework logs this step under the same name.
    ''' </summary>
    Public Const ConfigAdjustment As String = "Adjusting the framework settings of the package"
End Class
