Imports System.IO
Imports System.Text
Imports System.Xml
Imports Microsoft.SqlServer.Dts.Runtime
Imports Microsoft.SqlServer.Dts.Tasks.ExecuteSQLTask
Imports Microsoft.SqlServer.Dts.Pipeline.Wrapper
Imports ZENMEFEN.Common
Imports ZENMEFEN.Common.WrapperGlobalDef
Imports ZENMEFEN.SSISCommon

''' <summary>
''' The members the other PackageManager pieces call: package loading, logging, the auditing
''' framework's event handlers and configuration file, and the SSISOps removal helpers.
''' </summary>
Partial Public Class PackageManager

#Region " Events "
    ''' <summary>
    ''' GetPackage raises this before it asks the SSIS tools to load anything, so subscribers get
    ''' the message even when the load then throws. The message is the cDTSBeforeLoadPackage text,
    ''' then the package path, then a closing single quote.
    ''' </summary>
    Public Event OnBeforeLoadPackage(ByVal sender As Object, ByVal Message As String)
    Public Event OnBeforeStorePackage(ByVal sender As Object, ByVal Message As String)
    Public Event OnBeforeCfgFileGeneration(ByVal sender As Object, ByVal Message As String)
    Public Event OnAuditingEventHandlerInAction(ByVal sender As Object, ByVal Message As String)
    ''' <summary>
    ''' Two members raise this event with different senders. WriteToGlobalProcessInformation passes
    ''' Me, but PriWriteToLogAndGlobalProcessInformation passes whatever sender its caller supplies,
    ''' so handlers cannot assume the sender is a PackageManager.
    ''' </summary>
    Public Event GProcessInformation(ByVal sender As Object, ByVal Message As String)
#End Region

#Region " Member Variables "
    ''' <summary>
    ''' This field backs the read-only ExecutingSubProcess property. Nothing in this part of the
    ''' class assigns it, so it keeps its default of False until another member sets it.
    ''' </summary>
    Private m_ExecutingSubProcess As Boolean
    Private m_SubProcess As Boolean
    ''' <summary>
    ''' This field backs SubProcessEx. It stays Nothing until some member stores an exception here,
    ''' so readers must check for Nothing before using it.
    ''' </summary>
    Private m_SubProcessEx As Exception
    ''' <summary>
    ''' This field backs the read-only CWBegin property.
    ''' </summary>
    Private m_bCWBegin As Boolean
    ''' <summary>
    ''' This field is created together with the instance, so ProcessArgs is not Nothing unless some
    ''' member later replaces the field.
    ''' </summary>
    Private m_ProcessArgs As New ProcessArgInfo

    ''' <summary>
    ''' Message texts of the SSISOps removal pieces; hidden in this build, so each entry is blank.
    ''' </summary>
    Private Shared ReadOnly _Text() As String = Enumerable.Repeat(String.Empty, 35).ToArray()
    ''' <summary>
    ''' This separator joins a framework identifier to the rest of an object name, as in identifier,
    ''' "_", name. IsSSISOpsName checks for the identifier followed by this separator, so changing
    ''' it changes which existing package objects are recognised and removed.
    ''' </summary>
    Private Const _SEPARATOR As String = "_"
    ''' <summary>
    ''' This is the SSIS user-namespace qualifier. AssignParameterValues writes the same "User::"
    ''' text inline rather than reading this constant.
    ''' </summary>
    Private Const _SOURCE As String = "User::"
    Private Const _FROM As String = "["
    Private Const _TO As String = "]"
    Private Const _FORMAT As String = " "
#End Region

#Region " Properties "
    ''' <summary>
    ''' This property reports the m_bCWBegin flag; it has no setter, so only members of the class
    ''' can change the value.
    ''' </summary>
    Public ReadOnly Property CWBegin() As Boolean
        Get
            Return m_bCWBegin
        End Get
    End Property

    Public ReadOnly Property ExecutingSubProcess() As Boolean
        Get
            Return m_ExecutingSubProcess
        End Get
    End Property

    ''' <summary>
    ''' This property returns the exception recorded for the sub-process, or Nothing when none has
    ''' been stored.
    ''' </summary>
    Public ReadOnly Property SubProcessEx() As Exception
        Get
            Return m_SubProcessEx
        End Get
    End Property

    ''' <summary>
    ''' This property returns the same ProcessArgInfo instance on every call, so callers that change
    ''' its fields change the shared process state.
    ''' </summary>
    Public ReadOnly Property ProcessArgs() As ProcessArgInfo
        Get
            Return m_ProcessArgs
        End Get
    End Property

    ''' <summary>
    ''' The package the current action works on: the one ProcessPackageActions or a Get/Load step opened.
    ''' </summary>
    Public ReadOnly Property DynamicPackage() As Package
        Get
            ' The save overload of SetPackageLoggingControl sets m_PackageInstance to Nothing
            ' after saving. From then on this property returns Nothing until another load fills
            ' the field again.
            Return m_PackageInstance
        End Get
    End Property

    ''' <summary>
    ''' This engine opens no child, shared or exchange packages beside the main one.
    ''' </summary>
    Public ReadOnly Property ChildPackages() As Object
        Get
            ' This property returns Nothing on every call. Callers that iterate the result must
            ' test it for Nothing first.
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' This property returns Nothing on every call, just as ChildPackages does.
    ''' </summary>
    Public ReadOnly Property SharedPackages() As Object
        Get
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' This property returns Nothing on every call, so there is no exchange event handler object to
    ''' work with.
    ''' </summary>
    Public ReadOnly Property xCHangeEH() As Object
        Get
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' The connection the auditing handlers log through: the name the add call was given, else the
    ''' framework's default.
    ''' </summary>
    Public ReadOnly Property EHConnectionName() As String
        Get
            ' String.IsNullOrEmpty treats both Nothing and "" as unset. In either case the
            ' framework default connection name from WrapperGlobalDef is used instead.
            If String.IsNullOrEmpty(strEHConnName) Then Return WrapperGlobalDef.EH_CONN_NAME
            Return strEHConnName
        End Get
    End Property

    ''' <summary>
    ''' The language of the task listings; this build holds the English texts.
    ''' </summary>
    Public ReadOnly Property Language() As WrapperGlobalDef.enumLanguage
        Get
            ' This property returns English no matter what ScriptLanguage or other settings hold.
            Return WrapperGlobalDef.enumLanguage.English
        End Get
    End Property

    Private ReadOnly Property SSISREGISTRY_MODELS_CODE_VB() As String
        Get
            ' The VB source of the notification script model comes from the SSISCommon resource
            ' helper, not from text built in this class.
            Return ZENMEFEN.SSISCommon.ResourceHelper.SSISOpsNotify_Common_VB
        End Get
    End Property

    Private ReadOnly Property SSISREGISTRY_MODELS_CODE_CSHARP() As String
        Get
            ' This is the C# counterpart of SSISREGISTRY_MODELS_CODE_VB and is read from the same
            ' resource helper.
            Return ZENMEFEN.SSISCommon.ResourceHelper.SSISOpsNotify_Common_CS
        End Get
    End Property
#End Region

#Region " Shared helpers "
    Public Shared ReadOnly Property ComponentVersion() As Integer
        Get
            ' The component version is the constant 1.
            Return 1
        End Get
    End Property

    ''' <summary>
    ''' A new identifier for a component that has no fixed class ID.
    ''' </summary>
    Public Shared Function GenerateGUID(ByVal iVersion As Integer) As Guid
        ' Each call returns a new random Guid. iVersion plays no part, so two calls with the same
        ' version still give different identifiers.
        Return Guid.NewGuid()
    End Function

    Public Shared Function GetObjectProperty(ByVal oObject As Object, ByVal sPropertyName As String) As Object
        ' The cast throws InvalidCastException for any object that does not implement
        ' IDTSPropertiesProvider. The property is then read by name from that provider, with the
        ' same object passed to GetValue.
        Dim oProvider As IDTSPropertiesProvider = CType(oObject, IDTSPropertiesProvider)
        Return oProvider.Properties(sPropertyName).GetValue(oObject)
    End Function

    Private Shared Sub SetPackageExecutionStatus(ByVal oPM As PackageManager, ByVal bReset As Boolean, Optional ByVal iStatus As WrapperGlobalDef.enumProcessStatus = WrapperGlobalDef.enumProcessStatus.UNKNOWN)
        ' This writes through the indexed ProcessStatus property. When no status is given, the
        ' default argument writes UNKNOWN.
        oPM.ProcessStatus(bReset) = iStatus
    End Sub

    Private Shared Sub SetPackageValidationStatus(ByVal oPM As PackageManager, ByVal bValidated As Boolean)
        ' The alert count is cleared only when bValidated is False. A validated package keeps
        ' whatever count it already had.
        If Not bValidated Then oPM.TotalValidateAlerts = 0
    End Sub

    Private Shared Function GetParent(ByVal oSender As Object) As Object
        ' The sender comes back unchanged; no parent lookup takes place.
        Return oSender
    End Function

    Private Shared Function AddLogEntry(ByVal oPM As PackageManager, ByVal oLogEntries As LogEntryCollection, ByVal sMessage As String, ByVal iIconType As enumIconType, ByVal sLongMessage As String, ByVal oAttributes As Hashtable, ByVal sHelpLink As String, ByVal bFireEvent As Boolean) As LogEntry
        ' This shared wrapper still needs a PackageManager in oPM, because the work is done by
        ' that instance's AddLogEntryToCollection.
        Return oPM.AddLogEntryToCollection(oLogEntries, sMessage, iIconType, sLongMessage, oAttributes, sHelpLink, bFireEvent)
    End Function

    Private Shared Function DeriveFullyQualifiedPackageName(ByVal sPackagePath As String, ByVal sPackageName As String) As String
        ' The package path and name are joined by GeneralFunctions.BuildFullPath, the same helper
        ' DeriveFQConfigPath uses.
        Return GeneralFunctions.BuildFullPath(sPackagePath, sPackageName)
    End Function

    Private Shared Function DeriveFQConfigPath(ByVal sConfigPath As String, ByVal sFileName As String) As String
        ' The configuration folder and file name are joined by the same BuildFullPath helper used
        ' for package names.
        Return GeneralFunctions.BuildFullPath(sConfigPath, sFileName)
    End Function

    ''' <summary>
    ''' The configuration entry of an auditing configuration file; the SSISOps prefix lets the
    ''' remove action find it again.
    ''' </summary>
    Private Shared Function DeriveEHConfigurationName(ByVal sConfigFile As String) As String
        ' Only the base file name survives. For example, "C:\Cfg\Sales.dtsConfig" gives
        ' SSISOPS_IDENTIFIER, "_", "Sales". Two files with the same base name in different folders
        ' therefore map to the same configuration name.
        Return WrapperGlobalDef.SSISOPS_IDENTIFIER & _SEPARATOR & System.IO.Path.GetFileNameWithoutExtension(sConfigFile)
    End Function

    Private Shared Function ConcatString(ByVal iHelpKey As Integer) As String
        ' The help key number is turned into its text key by GeneralFunctions.GetHashKey.
        Return GeneralFunctions.GetHashKey(iHelpKey)
    End Function

    Private Shared Function GetDetailFromException(ByVal oEx As Exception) As String
        ' This returns the exception's stack trace, which is Nothing for an exception object that
        ' was never thrown.
        Return oEx.StackTrace
    End Function

    Private Shared Function GetHelpContextFromException(ByVal oEx As Exception) As String
        ' This returns the exception's HelpLink property as it stands.
        Return oEx.HelpLink
    End Function

    Private Shared Function IsCharacterNull(ByVal sText As String) As Boolean
        ' The result is True for Nothing, for "" and for text made only of spaces, such as "   ".
        Return String.IsNullOrEmpty(sText) OrElse sText.Trim() = ""
    End Function

    Private Shared Function TaskExistsInList(ByVal sTaskList As String, ByVal sTaskID As String) As Boolean
        ' This is a case-insensitive substring test, not a match on whole list entries. For
        ' example, searching for "Task1" in "Task10;Task20" returns True. A missing list or
        ' missing ID returns False.
        Return Not String.IsNullOrEmpty(sTaskID) AndAlso Not String.IsNullOrEmpty(sTaskList) AndAlso sTaskList.IndexOf(sTaskID, StringComparison.OrdinalIgnoreCase) >= 0
    End Function
#End Region

#Region " Logging and status "
    Private Sub SetError(ByVal iErrorCount As Integer)
        ' This overwrites the error count. WriteToErrorLog, by contrast, adds one per error entry.
        Me.m_NumberOfErrors = iErrorCount
    End Sub

    Public Sub ResetCancelFlag(ByVal bCancel As Boolean, Optional ByVal iStatus As WrapperGlobalDef.enumProcessStatus = WrapperGlobalDef.enumProcessStatus.UNKNOWN)
        ' The cancel flag is set before the status is considered, so it changes even when the
        ' status is left alone.
        Me.m_bProcessCancelled = bCancel
        ' UNKNOWN means "leave the status as it is". Any other value is written with the reset
        ' argument set to True.
        If iStatus <> WrapperGlobalDef.enumProcessStatus.UNKNOWN Then Me.ProcessStatus(True) = iStatus
    End Sub

    Public Sub WriteToStatusBar(ByVal bReset As Boolean, ByVal iStatus As WrapperGlobalDef.enumProcessStatus)
        ' The bReset flag is passed straight through as the index of the ProcessStatus property.
        Me.ProcessStatus(bReset) = iStatus
    End Sub

    ''' <summary>
    ''' Logs under oLogEntry (when given) and counts the entry as an error, warning or information.
    ''' </summary>
    Public Sub WriteToErrorLog(ByVal sMessage As String, ByVal oLogEntry As LogEntry, ByVal iIconType As enumIconType, ByVal sLongMessage As String, ByVal oAttributes As Hashtable, ByVal sHelpLink As String, Optional ByVal bFireEvent As Boolean = False)
        ' Counting happens before the log-entry check, so the counters go up even when oLogEntry
        ' is Nothing and nothing is actually written. ICON_INFO and every other icon type that is
        ' neither error nor warning count as information messages.
        Select Case iIconType
            Case enumIconType.ICON_ERROR
                Me.m_NumberOfErrors += 1
            Case enumIconType.ICON_WARNING
                Me.m_NumberOfWarnings += 1
            Case Else
                Me.m_NumberOfInformationMessages += 1
        End Select
        If oLogEntry IsNot Nothing Then
            ' Only a supplied parent entry gets a child entry. bFireEvent is forwarded so that
            ' AddLogEntryToParent decides whether an event is raised.
            Me.AddLogEntryToParent(oLogEntry, sMessage, iIconType, sLongMessage, oAttributes, sHelpLink, bFireEvent)
        End If
    End Sub

    Public Sub LogMessage(ByVal oLogEntry As LogEntry, ByVal sMessage As String, ByVal iIconType As enumIconType, ByVal sLongMessage As String, ByVal oAttributes As Hashtable, ByVal sHelpLink As String, ByVal bFireEvent As Boolean)
        ' This only reorders the arguments into WriteToErrorLog's order, so counting and logging
        ' behave exactly as described there.
        Me.WriteToErrorLog(sMessage, oLogEntry, iIconType, sLongMessage, oAttributes, sHelpLink, bFireEvent)
    End Sub

    Public Sub RaiseException(ByVal sMessage As String)
        ' The message goes to OnProcessError subscribers; nothing is thrown here.
        RaiseEvent OnProcessError(Me, sMessage)
    End Sub

    Public Sub GetExceptionMessage(ByVal sMessage As String)
        ' This raises OnProcessError exactly as RaiseException does and returns no value.
        RaiseEvent OnProcessError(Me, sMessage)
    End Sub

    Public Function GetMessageFromException(ByVal oEx As Exception) As String
        ' Only the top-level Message is returned; inner exceptions are not included.
        Return oEx.Message
    End Function

    Private Sub WriteToGlobalProcessInformation(ByVal sText As String)
        ' The sender is always this PackageManager.
        RaiseEvent GProcessInformation(Me, sText)
    End Sub

    Private Sub PriWriteToLogAndGlobalProcessInformation(ByVal oSender As Object, ByVal oLogEntry As LogEntry, ByVal sText As String)
        ' The text goes into the log entry only when one is given. The event below is raised
        ' either way.
        If oLogEntry IsNot Nothing Then oLogEntry.DescriptionInfo(sText)
        RaiseEvent GProcessInformation(oSender, sText)
    End Sub

    Private Function CompileProcessArgsInformation(ByVal sPrefix As String, ByVal sObjectName As String) As String
        ' The verb is fixed as "Adding", so every message built here describes an add.
        Return GeneralFunctions.BuildOnProcessInformationMessage(sPrefix, "Adding", sObjectName)
    End Function

    ''' <summary>
    ''' The message template at iIndex filled with the arguments; a blank template gives the
    ''' arguments alone.
    ''' </summary>
    Private Shared Function GetFormattedText(ByVal aText() As String, ByVal iIndex As Integer, ByVal ParamArray oArgs() As Object) As String
        ' iIndex must lie inside aText, otherwise an IndexOutOfRangeException is thrown; for _Text
        ' that means 0 to 34. When the entry is Nothing or blank, the arguments are passed to
        ' BuildOnProcessInformationMessage instead of String.Format.
        If String.IsNullOrEmpty(aText(iIndex)) Then Return GeneralFunctions.BuildOnProcessInformationMessage(oArgs)
        Return String.Format(aText(iIndex), oArgs)
    End Function

    Private Shared Function GetFormattedText(ByVal aText() As String, ByVal sName As String) As String
        ' The single-name overload always uses the template at index 0.
        Return GetFormattedText(aText, 0, sName)
    End Function
#End Region

#Region " Packages "
    Public Sub SetModelReference(ByVal iLanguage As WrapperGlobalDef.enumLanguage)
        ' Only ScriptLanguage changes here; no model code is loaded at this point.
        Me.ScriptLanguage = iLanguage
    End Sub

    ''' <summary>
    ''' Loads a package through the SSIS tools with the remembered package password.
    ''' </summary>
    Public Function GetPackage(ByVal bSubProcess As Boolean, ByVal iLocation As WrapperGlobalDef.enumConnectionLocationType, ByVal sPackagePath As String, ByVal sServer As String, ByVal sUserName As String, ByVal sPassword As String, ByVal bUseWindowsAuthentication As Boolean, ByRef sMessage As String, ByVal bReadOnly As Boolean) As Package
        RaiseEvent OnBeforeLoadPackage(Me, cDTSBeforeLoadPackage & sPackagePath & "'")
        ' The package password and the remember flag come from instance fields, so they must be
        ' set before this call. If the loader returns an object that is not a Package, the CType
        ' throws InvalidCastException.
        Return CType(Me.m_SSISToolsInstance.LoadSSISPackage(iLocation, sPackagePath, sServer, sUserName, sPassword, bUseWindowsAuthentication, Me.m_strPackagePassword, Me.m_bRememberPackagePswd), Package)
    End Function

    ''' <summary>
    ''' Saves the open package back where it came from (only when this call's caller loaded it)
    ''' and releases it.
    ''' </summary>
    Public Sub SetPackageLoggingControl(ByVal PkgConnInfo As ConnectionInfo, ByVal PackagePath As String, ByVal PackageName As String, ByVal oParentLogEntry As LogEntry)
        ' The package is saved first. Clearing m_PackageInstance afterwards means DynamicPackage
        ' returns Nothing once this call has finished.
        Me.SavePackage(PkgConnInfo, PackagePath, PackageName, oParentLogEntry)
        Me.m_PackageInstance = Nothing
    End Sub

    ''' <summary>
    ''' Package-level logging is switched on while a framework's handlers are in the package.
    ''' </summary>
    Public Sub SetPackageLoggingControl(ByVal oPackage As Package, ByVal iArgType As WrapperGlobalDef.enumProcessArgType, ByVal bSpecificRelated As Boolean, ByVal oLogEntry As LogEntry, ByVal bProcessRelated As Boolean)
        ' The decision rests only on whether the package holds any event handlers at all,
        ' framework-owned or not.
        If oPackage.EventHandlers.Count > 0 Then
            oPackage.LoggingMode = DTSLoggingMode.Enabled
        Else
            ' With no handlers left, the package goes back to its parent's logging setting, so
            ' removing the last handler undoes the Enabled mode set above.
            oPackage.LoggingMode = DTSLoggingMode.UseParentSetting
        End If
    End Sub

    ''' <summary>
    ''' A text-file log provider is kept while event handlers are in the package and removed
    ''' when none are left.
    ''' </summary>
    Public Sub SetPackageLoggingProvider(ByVal oPackage As Package, ByVal iArgType As WrapperGlobalDef.enumProcessArgType, ByVal bSpecificRelated As Boolean, ByVal oLogEntry As LogEntry, ByVal bProcessRelated As Boolean)
        Dim bFound As Boolean
        ' Every provider is checked, and bFound becomes True if any of them has the logging
        ' connection's name. The comparison is an exact, case-sensitive string match.
        For Each oProvider As LogProvider In oPackage.LogProviders
            If oProvider.Name = WrapperGlobalDef.LOGGING_CONNECTION_NAME Then bFound = True
        Next
        ' There are four cases. Handlers present with no provider adds one; no handlers with a
        ' provider removes it; the other two combinations change nothing. An empty filter argument
        ' makes DeriveEventFilterSettings return the default event list.
        If oPackage.EventHandlers.Count > 0 AndAlso Not bFound Then
            AddLogProvider(oPackage, Nothing, enumLogProvider.TEXTFILE, DeriveEventFilterSettings("", iArgType))
            ' An info entry is written only when a log entry is given, so that WriteToErrorLog has
            ' a parent to write under.
            If oLogEntry IsNot Nothing Then Me.WriteToErrorLog("Added log provider '" & WrapperGlobalDef.LOGGING_CONNECTION_NAME & "'", oLogEntry, enumIconType.ICON_INFO, "", Nothing, "")
        ElseIf oPackage.EventHandlers.Count = 0 AndAlso bFound Then
            ' The provider is removed by the same name used in the search above.
            oPackage.LogProviders.Remove(WrapperGlobalDef.LOGGING_CONNECTION_NAME)
        End If
    End Sub

    Public Sub SetPackageLoggingEvents(ByVal oPackage As Package, ByVal iArgType As WrapperGlobalDef.enumProcessArgType, ByVal bSpecificRelated As Boolean, ByVal oLogEntry As LogEntry, ByVal bProcessRelated As Boolean)
        ' The filter is applied only when the package has at least one log provider. Otherwise the
        ' logging options are left as they are.
        If oPackage.LogProviders.Count > 0 Then
            oPackage.LoggingOptions.EventFilterKind = DTSEventFilterKind.Inclusion
            ' The default event list joined with ";" is split back into one array element per
            ' event name. Inclusion mode means only those events are logged.
            oPackage.LoggingOptions.EventFilter = Split(DeriveEventFilterSettings("", iArgType), ";")
        End If
    End Sub
#End Region

#Region " Task listing "
    ''' <summary>
    ''' One line per container, then its executables one level deeper.
    ''' </summary>
    Private Sub AppendForEachLoopText(ByVal oPackage As Package, ByVal sb As StringBuilder, ByVal iLevel As Integer, ByVal htContainerTasks As Hashtable, ByVal sSelectedTaskName As String, ByVal oExecutable As Executable, ByVal oContainer As ForEachLoop)
        ' Each level indents by two spaces, so a container at level 2 starts after four spaces.
        ' Its children are listed through GetExecutablesText one level deeper, with the
        ' container's name as their parent.
        sb.Append(Space(iLevel * 2) & oContainer.Name & vbCrLf)
        Me.GetExecutablesText(oPackage, oContainer.Executables, sb, oContainer.Name, iLevel + 1, htContainerTasks, sSelectedTaskName)
    End Sub

    Private Sub AppendForLoopText(ByVal oPackage As Package, ByVal sb As StringBuilder, ByVal iLevel As Integer, ByVal htContainerTasks As Hashtable, ByVal sSelectedTaskName As String, ByVal oExecutable As Executable, ByVal oContainer As ForLoop)
        ' This follows the same indentation and recursion rule as the ForEach loop listing.
        sb.Append(Space(iLevel * 2) & oContainer.Name & vbCrLf)
        Me.GetExecutablesText(oPackage, oContainer.Executables, sb, oContainer.Name, iLevel + 1, htContainerTasks, sSelectedTaskName)
    End Sub

    Private Sub AppendSequenceText(ByVal oPackage As Package, ByVal sb As StringBuilder, ByVal iLevel As Integer, ByVal htContainerTasks As Hashtable, ByVal sSelectedTaskName As String, ByVal oExecutable As Executable, ByVal oContainer As Sequence)
        ' This follows the same indentation and recursion rule as the ForEach loop listing.
        sb.Append(Space(iLevel * 2) & oContainer.Name & vbCrLf)
        Me.GetExecutablesText(oPackage, oContainer.Executables, sb, oContainer.Name, iLevel + 1, htContainerTasks, sSelectedTaskName)
    End Sub
#End Region

#Region " Backup "
    ''' <summary>
    ''' Saves a copy of the package into BackupFolder, named after the package and the time
    ''' (sSufix is the date format), encrypted with EncryptPassword when one is given.
    ''' </summary>
    Public Function BackupPackage(ByVal oSSISPackage As Object, ByVal oParentLogEntry As LogEntry, ByVal EncryptPassword As String, Optional ByVal sSufix As String = "_MM_dd_yyyy_hh_mm_ss") As Boolean Implements ZENMEFEN.Common.IPackageManagerFramework.BackupPackage
        ' The cast sits outside the Try block, so an object that is not a Package throws to the
        ' caller instead of being logged.
        Dim oPackage As Package = CType(oSSISPackage, Package)
        Dim sFile As String
        Try
            ' The backup folder is created on demand. If creation fails, the Catch below logs the
            ' error and the function returns False.
            If Not Directory.Exists(Me.BackupFolder) Then Directory.CreateDirectory(Me.BackupFolder)
            ' The file name is the package name, followed by the current local time formatted with
            ' sSufix, followed by ".dtsx", all inside BackupFolder.
            sFile = System.IO.Path.Combine(Me.BackupFolder, oPackage.Name & Now.ToString(sSufix) & ".dtsx")
            If Not String.IsNullOrEmpty(EncryptPassword) Then
                ' These settings are applied to the package object that was passed in, so it stays
                ' encrypted with this password after the backup as well.
                oPackage.ProtectionLevel = DTSProtectionLevel.EncryptAllWithPassword
                oPackage.PackagePassword = EncryptPassword
            End If
            ' A new Application object saves the package as XML to the file. Nothing is passed for
            ' events, so save progress is not reported.
            Call New Application().SaveToXml(sFile, oPackage, Nothing)
            Me.WriteToErrorLog("Backup of package '" & oPackage.Name & "' saved to '" & sFile & "'", oParentLogEntry, enumIconType.ICON_INFO, "", Nothing, "")
            Return True
        Catch ex As Exception
            Me.WriteToErrorLog("Backup of package '" & oPackage.Name & "' failed: " & ex.Message, oParentLogEntry, enumIconType.ICON_ERROR, "", Nothing, "")
            ' The exception is swallowed. Callers learn of the failure only from the False result
            ' and from the error entry, which also raises the error count.
            Return False
        End Try
    End Function
#End Region

#Region " Configurations "
    Private Function GetPackageConfiguration(ByVal oPackage As Package) As Configurations
        ' This returns the package's live collection, so changes made through it affect the
        ' package directly.
        Return oPackage.Configurations
    End Function

    Private Function GetConfiguration(ByVal oConfigurations As Configurations) As Configuration
        ' Add appends an empty configuration to the package at once. The Set... helpers below then
        ' fill in its name, type and string.
        Return oConfigurations.Add()
    End Function

    Private Sub SetConfigurationEnable(ByVal oPackage As Package, ByVal bEnable As Boolean)
        ' Configurations in the package only take effect when this flag is True.
        oPackage.EnableConfigurations = bEnable
    End Sub

    Private Function GetConfigFileName(ByVal sConfigFilePath As String) As String
        ' The folder and extension are dropped, so "C:\Cfg\Sales.dtsConfig" becomes "Sales".
        Return System.IO.Path.GetFileNameWithoutExtension(sConfigFilePath)
    End Function

    Private Sub SetConfigurationXMLFile(ByVal oConfig As Configuration, ByVal sName As String)
        ' The name uses the notification identifier. IsSSISOpsName counts any name containing that
        ' identifier as a notification object, so configurations named here are removed together
        ' with the notification framework.
        oConfig.Name = WrapperGlobalDef.SSISOPS_NOTIFY_IDENTIFIER & _SEPARATOR & sName
    End Sub

    Private Sub SetConfigurationFilePath(ByVal oConfig As Configuration, ByVal sConfigFilePath As String)
        ' This sets the same ConfigurationString property that SetConfigurationConfigurationString
        ' sets, but without its blank check.
        oConfig.ConfigurationString = sConfigFilePath
    End Sub

    Private Sub SetConfigurationType(ByVal oConfig As Configuration, ByVal iType As DTSConfigurationType)
        oConfig.ConfigurationType = iType
    End Sub

    Private Sub SetConfigurationConfigurationString(ByVal oConfig As Configuration, ByVal sConfigurationString As String)
        ' A Nothing or empty value leaves the existing configuration string in place.
        If Not String.IsNullOrEmpty(sConfigurationString) Then oConfig.ConfigurationString = sConfigurationString
    End Sub

    Private Sub DeriveAndSaveConnectionInfoToConfigurationFile(ByVal oConnMgr As ConnectionManager, ByVal oConnInfo As ConnectionInfo, ByVal sConfigFile As String)
        ' This passes the call straight through to CreateAndSaveConnectionInfoToConfigurationFile.
        Me.CreateAndSaveConnectionInfoToConfigurationFile(oConnMgr, oConnInfo, sConfigFile)
    End Sub

    ''' <summary>
    ''' Writes an XML configuration file that sets the connection string of oConnMgr.
    ''' </summary>
    Private Sub CreateAndSaveConnectionInfoToConfigurationFile(ByVal oConnMgr As ConnectionManager, ByVal oConnInfo As ConnectionInfo, ByVal sConfigFile As String)
        ' GetDirectoryName returns an empty string for a bare file name. In that case no folder is
        ' created and the file is written relative to the current directory.
        Dim sFolder As String = System.IO.Path.GetDirectoryName(sConfigFile)
        If Not String.IsNullOrEmpty(sFolder) AndAlso Not Directory.Exists(sFolder) Then Directory.CreateDirectory(sFolder)
        ' The writer creates the file, replacing any existing one, with UTF-8 encoding. The Using
        ' block closes the file even if a write throws.
        Using oWriter As New XmlTextWriter(sConfigFile, Encoding.UTF8)
            oWriter.Formatting = Formatting.Indented
            oWriter.WriteStartDocument()
            oWriter.WriteStartElement("DTSConfiguration")
            ' The heading records the Windows user name and the local time in the sortable "s"
            ' format.
            oWriter.WriteStartElement("DTSConfigurationHeading")
            oWriter.WriteStartElement("DTSConfigurationFileInfo")
            oWriter.WriteAttributeString("GeneratedBy", Environment.UserName)
            oWriter.WriteAttributeString("GeneratedDate", Now.ToString("s"))
            oWriter.WriteEndElement()
            oWriter.WriteEndElement()
            ' Exactly one Configuration element is written. It sets the connection manager's
            ' ConnectionString property.
            oWriter.WriteStartElement("Configuration")
            oWriter.WriteAttributeString("ConfiguredType", "Property")
            ' For a connection named "Src", the path becomes
            ' \Package.Connections[Src].Properties[ConnectionString].
            oWriter.WriteAttributeString("Path", "\Package.Connections[" & oConnMgr.Name & "].Properties[ConnectionString]")
            oWriter.WriteAttributeString("ValueType", "String")
            ' The value written is the manager's current ConnectionString; the contents of
            ' oConnInfo do not appear in the file.
            oWriter.WriteElementString("ConfiguredValue", oConnMgr.ConnectionString)
            oWriter.WriteEndElement()
            oWriter.WriteEndElement()
            ' WriteEndDocument closes any elements still open before the document ends.
            oWriter.WriteEndDocument()
        End Using
    End Sub
#End Region

#Region " Auditing framework "
    ''' <summary>
    ''' The events the auditing handlers cover.
    ''' </summary>
    Private Function DeriveEventFilterSettings(ByVal sEventFilter As String, ByVal iArgType As WrapperGlobalDef.enumProcessArgType) As String
        ' A caller-supplied filter wins as long as it is not empty.
        If Not String.IsNullOrEmpty(sEventFilter) Then Return sEventFilter
        ' The default covers four events (error, warning, pre-execute and post-execute), joined
        ' with ";" so that callers can Split them again.
        Return String.Join(";", New String() {gc_OnError, gc_OnWarning, gc_OnPreExecute, gc_OnPostExecute})
    End Function

    Private Function ValidateConnInfo(ByVal sConnectionString As String, ByVal iArgType As WrapperGlobalDef.enumProcessArgType) As Boolean
        ' The string must contain "Data Source=" in any letter case. "data source=srv;..." passes,
        ' while "Server=srv;..." and blank strings fail.
        Return Not String.IsNullOrEmpty(sConnectionString) AndAlso sConnectionString.IndexOf("Data Source=", StringComparison.OrdinalIgnoreCase) >= 0
    End Function

    ''' <summary>
    ''' No stored settings override the logging connection here, so the string comes back as it is.
    ''' </summary>
    Private Function ResetCFGAttributesForOpsDBConn(ByVal sConnectionString As String, ByVal iArgType As WrapperGlobalDef.enumProcessArgType) As String
        Return sConnectionString
    End Function

    ''' <summary>
    ''' Sets the expressions of a "Property=Expression;..." list on the connection; entries without
    ''' "=" are skipped.
    ''' </summary>
    Private Sub SetPropertyExpression(ByVal oConnMgr As ConnectionManager, ByVal sExpressionList As String)
        ' Nothing or an empty list sets no expressions.
        If String.IsNullOrEmpty(sExpressionList) Then Exit Sub
        For Each sEntry As String In sExpressionList.Split(";"c)
            Dim iPos As Integer = sEntry.IndexOf("="c)
            ' An entry is used only when "=" appears after at least one character. The property
            ' name is trimmed but the expression is not. For example, " ServerName=@[User::Srv]"
            ' sets ServerName, while "=x" and entries without "=" are skipped.
            If iPos > 0 Then oConnMgr.SetExpression(sEntry.Substring(0, iPos).Trim(), sEntry.Substring(iPos + 1))
        Next
    End Sub

    Private Sub Deploy_SetEventFilters(ByVal oEventHandler As DtsEventHandler, ByVal sEventFilterList As String)
        ' A missing handler or an empty list leaves the handler's logging options untouched.
        If oEventHandler Is Nothing OrElse String.IsNullOrEmpty(sEventFilterList) Then Exit Sub
        oEventHandler.LoggingOptions.EventFilterKind = DTSEventFilterKind.Inclusion
        ' Splitting on ";" turns each listed event into one filter entry. Inclusion mode then
        ' limits the handler to logging those events.
        oEventHandler.LoggingOptions.EventFilter = Split(sEventFilterList, ";")
    End Sub

    ''' <summary>
    ''' Custom logging stays on only when at least one custom value is named.
    ''' </summary>
    Private Function HasCustomLoggingValues(ByVal ParamArray sValues() As String) As Boolean
        ' The first value that is not blank returns True. When no arguments are passed, the loop
        ' does not run and the result is False.
        For Each sValue As String In sValues
            If Not String.IsNullOrEmpty(sValue) Then Return True
        Next
        Return False
    End Function

    Private Sub ConfigureRowCountEH(ByVal oPackage As Package, ByVal iArgType As WrapperGlobalDef.enumProcessArgType, ByVal oLogEntry As LogEntry, ByVal bLogSQLStmt As Boolean, ByVal bLogConnectionString As Boolean, ByVal bSourceRowCount As Boolean, ByVal bDestRowCount As Boolean, ByVal bThrowException As Boolean, ByVal oConnMgr As ConnectionManager, ByVal htLog As Hashtable, ByVal oSBScript As StringBuilder, ByRef bConfigureEHForLoggingTaskProp As Boolean)
        ' The row count script task goes into the package's OnPostValidate handler.
        Me.GetDtsEventHandler(oPackage.EventHandlers, CONS_SSIS_EVENTHANDLER_ONPOSTVALIDATE, WrapperGlobalDef.enumProcessArgType.Audit)
        ' All the flags, the connection manager, the log table, the script builder and the ByRef
        ' flag are handed on unchanged, so the row count configuration can update
        ' bConfigureEHForLoggingTaskProp for the caller.
        Me.ConfigureEventHandler_RowCount(oPackage, oPackage.Executables, oLogEntry, bLogSQLStmt, bLogConnectionString, bSourceRowCount, bDestRowCount, bThrowException, oConnMgr, htLog, oSBScript, bConfigureEHForLoggingTaskProp)
    End Sub

    ''' <summary>
    ''' Adds, or reuses, the handler for sEventName with an Execute SQL task that writes the event
    ''' to the audit log table through sConnMgrName. Each call also makes sure the framework's own
    ''' handler (CONS_SSIS_EVENTHANDLER_ONPREVALIDATE) holds the source type and task list variables that
    ''' IsAuditingFrameworkFound and GetAuditingTaskInfoVariable read.
    ''' </summary>
    Private Function ConfigureEventHandlerInCollection(ByVal oSSISPackage As Package, _
                                                            ByVal oEventHandlers As DtsEventHandlers, _
                                                            ByVal sEventName As String, _
                                                            ByVal sConnMgrName As String, _
                                                            ByVal bEnableRowCountLogging As Boolean, _
                                                            ByVal bLogTaskStartStopTime As Boolean, _
                                                            ByVal arrExcludeAlerts As System.Collections.ObjectModel.Collection(Of AuditWarning), _
                                                            ByVal bLogTaskTypeAndParent As Boolean, _
                                                            ByVal MaxIterationsToLog As Integer, _
                                                            ByVal oContainerVarList As Hashtable, _
                                                            ByVal bCustLoggingSupport As Boolean, _
                                                            ByVal bCustLoggingPackageScope As Boolean, _
                                                            ByVal bCustLoggingTaskScope As Boolean, _
                                                            ByVal ParamArray varCustomValues() As String) As DtsEventHandler
        Dim oReplacer As DtsEventHandler
        Dim oEventHandler As DtsEventHandler
        Dim oVariable As Variable
        Dim sTaskName As String
        Dim oTaskHost As TaskHost
        Dim oSqlTask As ExecuteSQLTask

        ' The framework's own pre-validate handler is fetched first, so the variables it must hold
        ' exist before any task in another handler binds to them.
        oReplacer = Me.GetDtsEventHandler(oSSISPackage.EventHandlers, CONS_SSIS_EVENTHANDLER_ONPREVALIDATE, WrapperGlobalDef.enumProcessArgType.Audit)
        ' The Contains checks make repeated calls safe. The values are set only when the variables
        ' are first created, so later calls do not refresh them. The source type value is the .NET
        ' type name of the package object.
        If Not oReplacer.Variables.Contains(WrapperGlobalDef.SSISOPS_VAR_SOURCETYPE) Then
            oVariable = oReplacer.Variables.Add(WrapperGlobalDef.SSISOPS_VAR_SOURCETYPE, False, "User", oSSISPackage.GetType().Name)
        End If
        If Not oReplacer.Variables.Contains(WrapperGlobalDef.SSISOPS_VAR_TASKLIST) Then
            ' The task list value is built once, from the package's task list and the row count
            ' and iteration settings of the first call.
            oVariable = oReplacer.Variables.Add(WrapperGlobalDef.SSISOPS_VAR_TASKLIST, False, "User", GetSSISTaskListInfo(oSSISPackage, True, GetAuditAttributesString(bEnableRowCountLogging, False, False, MaxIterationsToLog)))
        End If

        oEventHandler = Me.GetDtsEventHandler(oEventHandlers, sEventName, WrapperGlobalDef.enumProcessArgType.Audit)
        ' The task name is the framework prefix, then "_", then the event name. With one task per
        ' event per handler, the Contains check below stops a second add from duplicating it.
        sTaskName = WrapperGlobalDef.SSISOPS_EH_OBJECT_PREFIX & _SEPARATOR & sEventName
        If Not oEventHandler.Executables.Contains(sTaskName) Then
            ' The event name is written into the statement text, while the two ? placeholders are
            ' filled from variables. The description gets the audit framework marker so that
            ' framework objects can be told apart from the user's own.
            oTaskHost = CType(AddExecuteSQLTask(oEventHandler.Executables, sConnMgrName, False, _
                                    "INSERT INTO " & CMN_AUDIT_LOGTABLENAME & " (EventName, SourceType, ParentSourceID, LogTime) VALUES ('" & sEventName & "', ?, ?, GETDATE())", _
                                    SqlStatementSourceType.DirectInput, ResultSetType.ResultSetType_None, sTaskName, _
                                    AddFrameworkMarker(String.Empty, WrapperGlobalDef.enumProcessArgType.Audit)), TaskHost)
            oSqlTask = CType(oTaskHost.InnerObject, ExecuteSQLTask)
            ' Bindings are matched by ordinal: "0" fills the first ? with the source type and "1"
            ' fills the second with the parent source ID.
            AddSQLTaskParameterBinding(oSqlTask, "0", WrapperGlobalDef.SSISOPS_VAR_SOURCETYPE)
            AddSQLTaskParameterBinding(oSqlTask, "1", WrapperGlobalDef.SSISOPS_VAR_PARENTSOURCEID)
        End If

        ' The handler is returned whether its task was just added or was already there.
        Return oEventHandler
    End Function

    ''' <summary>
    ''' Takes the auditing (or notification) framework out of one package, or out of each package
    ''' of a collection: its event handler tasks and variables, package variables, configurations
    ''' and logging connection.
    ''' </summary>
    Public Sub RemoveAuditingEventHandlers(ByVal oPackages As Object, ByVal iArgType As WrapperGlobalDef.enumProcessArgType, ByVal bSpecificRelated As Boolean, ByVal oLogEntry As LogEntry, ByVal bProcessRelated As Boolean)
        ' Nothing means there is nothing to remove, so no log entries are written.
        If oPackages Is Nothing Then Exit Sub
        If TypeOf oPackages Is Package Then
            Dim oPackage As Package = CType(oPackages, Package)
            ' The removal runs in a fixed order: event handlers first, then variables, then
            ' configurations, and finally connection managers.
            Me.RemoveAllEventHandlers(oPackage, iArgType, bSpecificRelated, oLogEntry, bProcessRelated)
            Me.RemoveAllVariables(oPackage, iArgType, bSpecificRelated, oLogEntry, bProcessRelated)
            Me.RemoveAllConfigurations(oPackage, iArgType, bSpecificRelated, oLogEntry)
            Me.RemoveAllConnectionManagers(oPackage, iArgType, bSpecificRelated, oLogEntry, bProcessRelated)
        ElseIf TypeOf oPackages Is IEnumerable Then
            For Each oPackage As Object In CType(oPackages, IEnumerable)
                Me.RemoveAuditingEventHandlers(oPackage, iArgType, bSpecificRelated, oLogEntry, bProcessRelated)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Walks the executables of a container and adds each task's logging line to oSBScript,
    ''' descending into ForEach, For and Sequence containers.
    ''' </summary>
    Private Sub ConfigureEventHandler_ContainerTask(ByVal oSSISPackage As Package, ByVal oExecutables As Executables, ByVal oSBScript As StringBuilder, ByVal sParentDescription As String, ByVal iIterationCount As Integer, ByVal oContainerVarList As Hashtable, ByRef sFirstContainerTaskID As String)
        For Each oExecutable As Executable In oExecutables
            If TypeOf oExecutable Is ForEachLoop OrElse TypeOf oExecutable Is ForLoop OrElse TypeOf oExecutable Is Sequence Then
                ' Loop and sequence containers are handed to the iteration helper, which may fill
                ' sFirstContainerTaskID by reference for the caller.
                Me.ConfigureEventHandler_ContainerTaskIteration(oSSISPackage, oSBScript, iIterationCount, oContainerVarList, sFirstContainerTaskID, oExecutable, oExecutable)
            Else
                ' Any other executable adds one commented script line made of the parent
                ' description, ": " and the executable's name; no handler is created for it.
                oSBScript.Append(vbNewLine & "    ' " & sParentDescription & ": " & CType(oExecutable, DtsContainer).Name)
            End If
        Next
    End Sub

    Private Shared Function GetIterationVariableName(ByVal sContainerDescription As String, ByVal sSuffix As String) As String
        ' Only spaces are removed. For example, container "Loop Files" with suffix "Count" gives
        ' the identifier, "_LoopFiles_Count".
        Return WrapperGlobalDef.SSISOPS_IDENTIFIER & _SEPARATOR & sContainerDescription.Replace(" ", "") & _SEPARATOR & sSuffix
    End Function

    Private Shared Function GetExecutableType(ByVal oExecutable As Executable) As ListItem
        Dim sTypeName As String = oExecutable.GetType().Name
        ' The runtime type name serves as both the display text and the value, for example
        ' "TaskHost".
        Return New ListItem(sTypeName, sTypeName)
    End Function

    Private Shared Function GetTaskType(ByVal oTask As TaskHost) As String
        ' A data flow is recognised by its inner MainPipe object. Every other task reports its
        ' CreationName instead.
        If TypeOf oTask.InnerObject Is MainPipe Then Return TaskTypes.DataFlowTask
        Return oTask.CreationName
    End Function

    Private Shared Function GetComponentObjectType(ByVal oComponent As IDTSComponentMetaData100) As enumDataFlowComponent
        ' The class ID is upper-cased before the comparison, so a constant matches only if it is
        ' also written in upper case. Unrecognised components give UNKNOWN.
        Select Case oComponent.ComponentClassID.ToUpper()
            Case OleDbSourceClassID
                Return enumDataFlowComponent.OledbSource
            Case OleDbDestinationClassID
                Return enumDataFlowComponent.OledbDest
            Case FlatFileSourceClassID
                Return enumDataFlowComponent.FlatFileSrc
            Case FlatFileDestinationClassID
                Return enumDataFlowComponent.FlatFileDest
            Case Else
                Return enumDataFlowComponent.UNKNOWN
        End Select
    End Function

    Private Shared Function isFastLoadDestination(ByVal oComponent As IDTSComponentMetaData100) As Boolean
        ' The same upper-case rule applies as in GetComponentObjectType.
        Return oComponent.ComponentClassID.ToUpper() = DbDestinationClassID
    End Function

    ''' <summary>
    ''' Adds an Execute SQL task to the data flow task's OnPostExecute handler that logs the rows
    ''' of one source or destination component.
    ''' </summary>
    Private Sub AddEventHandler_ExecuteSQL(ByVal oSSISPackage As Package, ByVal oComponent As IDTSComponentMetaData100, ByVal oTask As TaskHost, ByVal bSource As Boolean, ByVal iRowCount As Integer, ByVal oLogEntry As LogEntry, ByVal bLogSQLStmt As Boolean, ByVal bLogConnectionString As Boolean, ByVal oSBScript As StringBuilder, ByVal bThrowException As Boolean, ByVal oConnMgr As ConnectionManager)
        ' The handler is placed on the data flow task's own handler collection, not on the
        ' package's, so it fires only after that task.
        Dim oEventHandler As DtsEventHandler = Me.GetDtsEventHandler(oTask.EventHandlers, gc_OnPostExecute, WrapperGlobalDef.enumProcessArgType.Audit)
        ' The task name includes iRowCount, so each number gets its own task, and a repeat call
        ' with the same number reuses the existing one.
        Dim sTaskName As String = WrapperGlobalDef.SSISOPS_EH_OBJECT_PREFIX & _SEPARATOR & "RowCount" & _SEPARATOR & CStr(iRowCount)
        Dim sConnection As String = ""
        ' Without a connection manager, the task is added with an empty connection name.
        If oConnMgr IsNot Nothing Then sConnection = oConnMgr.Name
        If Not oEventHandler.Executables.Contains(sTaskName) Then
            ' The three ? placeholders are filled by bindings "0", "1" and "2", in that order.
            Dim oTaskHost As TaskHost = CType(AddExecuteSQLTask(oEventHandler.Executables, sConnection, False, _
                        "INSERT INTO " & CMN_AUDIT_LOGTABLENAME & "_RowCount (TaskName, ComponentName, IsSource, LogTime) VALUES (?, ?, ?, GETDATE())", _
                        SqlStatementSourceType.DirectInput, ResultSetType.ResultSetType_None, sTaskName, _
                        AddFrameworkMarker(String.Empty, WrapperGlobalDef.enumProcessArgType.Audit)), TaskHost)
            Dim oSqlTask As ExecuteSQLTask = CType(oTaskHost.InnerObject, ExecuteSQLTask)
            AddSQLTaskParameterBinding(oSqlTask, "0", WrapperGlobalDef.SSISOPS_VAR_SOURCETYPE)
            AddSQLTaskParameterBinding(oSqlTask, "1", WrapperGlobalDef.SSISOPS_VAR_PARENTSOURCEID)
            AddSQLTaskParameterBinding(oSqlTask, "2", WrapperGlobalDef.SSISOPS_VAR_TASKLIST)
        End If
        ' The script line and the log entry are added on every call, even when the task already
        ' existed.
        oSBScript.Append(vbNewLine & "    ' " & oTask.Name & ": " & oComponent.Name)
        If oLogEntry IsNot Nothing Then Me.WriteToErrorLog("Row count logging added for '" & oComponent.Name & "' in '" & oTask.Name & "'", oLogEntry, enumIconType.ICON_INFO, "", Nothing, "")
    End Sub
#End Region

#Region " SSISOps objects "
    ''' <summary>
    ''' True when the name belongs to the framework the argument type names: "SSISOps_..." for
    ''' auditing, the notification prefix or identifier for notification, either for Unknown.
    ''' </summary>
    Private Function IsSSISOpsName(ByVal sName As String, ByVal iArgType As WrapperGlobalDef.enumProcessArgType) As Boolean
        If String.IsNullOrEmpty(sName) Then Return False
        ' The notification test runs first. A name that matches both the notification and the
        ' audit patterns counts only as notification, because bAudit requires bNotify to be False.
        Dim bNotify As Boolean = sName.StartsWith(WrapperGlobalDef.SSISOPS_NF_OBJECT_PREFIX) OrElse sName.Contains(WrapperGlobalDef.SSISOPS_NOTIFY_IDENTIFIER)
        ' Both tests are case-sensitive. For example, SSISOPS_IDENTIFIER, "_", "Conn" counts as
        ' audit, while the identifier with no separator after it does not.
        Dim bAudit As Boolean = Not bNotify AndAlso sName.StartsWith(WrapperGlobalDef.SSISOPS_IDENTIFIER & _SEPARATOR)
        Select Case iArgType
            Case WrapperGlobalDef.enumProcessArgType.Audit
                Return bAudit
            Case WrapperGlobalDef.enumProcessArgType.Notification
                Return bNotify
            Case WrapperGlobalDef.enumProcessArgType.Unknown
                Return bAudit OrElse bNotify
        End Select
        ' Argument types other than the three listed match nothing.
        Return False
    End Function

    Private Function IsSSISOpsComponentName(ByVal sName As String, ByVal iArgType As WrapperGlobalDef.enumProcessArgType) As Boolean
        Return Me.IsSSISOpsName(sName, iArgType)
    End Function

    Private Function GetWorkTaskName(ByVal oExecutable As Executable, ByVal sPrefix As String) As String
        ' The prefix is joined directly to the name with no separator. The cast throws for
        ' executables that are not DtsContainer objects.
        Return sPrefix & CType(oExecutable, DtsContainer).Name
    End Function

    Private Function GetWorkConnectionName(ByVal oConnMgr As ConnectionManager) As String
        Return oConnMgr.Name
    End Function

    Private Function GetSSISOpsConfigurationname(ByVal oConfig As Configuration) As String
        Return oConfig.Name
    End Function

    Private Function GetSSISOpsFriendlyStringFromVariable(ByVal oVariable As Variable) As String
        Return oVariable.QualifiedName
    End Function

    Private Function GetSSISOpsFriendlyStringFromConnectionString(ByVal oConnMgr As ConnectionManager) As String
        Return oConnMgr.Name
    End Function

    Private Function GetSSISOpsComponentClassID() As String
        ' The managed component class ID comes from the shared constant, not from any particular
        ' component.
        Return ManagedComponentClassID
    End Function

    Private Function GetSSISOpsName(ByVal oComponent As IDTSComponentMetaData100) As String
        Return oComponent.Name
    End Function

    ''' <summary>
    ''' The marker that tells a framework object (its description) from the user's own.
    ''' </summary>
    Private Shared Function GetFrameworkMarker(ByVal iArgType As WrapperGlobalDef.enumProcessArgType) As String
        ' Notification gets its own bracketed marker. Audit, Unknown and every other argument type
        ' get the audit marker.
        If iArgType = WrapperGlobalDef.enumProcessArgType.Notification Then Return "[" & WrapperGlobalDef.SSISOPS_NOTIFY_IDENTIFIER & "]"
        Return "[" & WrapperGlobalDef.SSISOPS_IDENTIFIER & "]"
    End Function

    Private Shared Function AddFrameworkMarker(ByVal sDescription As String, ByVal iArgType As WrapperGlobalDef.enumProcessArgType) As String
        ' A description that already carries the marker is returned unchanged, so repeated calls
        ' do not stack markers.
        If HasFrameworkMarker(sDescription, iArgType) Then Return sDescription
        ' The Trim drops the joining space when the description is empty, leaving the bracketed
        ' marker alone.
        Return (sDescription & " " & GetFrameworkMarker(iArgType)).Trim()
    End Function

    Private Shared Function HasFrameworkMarker(ByVal sDescription As String, ByVal iArgType As WrapperGlobalDef.enumProcessArgType) As Boolean
        ' The check is a case-sensitive Contains, so the marker is found anywhere in the
        ' description.
        Return Not String.IsNullOrEmpty(sDescription) AndAlso sDescription.Contains(GetFrameworkMarker(iArgType))
    End Function
#End Region

#Region " Notification framework "
    ''' <summary>
    ''' Puts the notification framework into oPackage: its settings variables and the OnError,
    ''' OnWarning and completion handlers (see AddOverriddenConfigVariables, which
    ''' AddNotificationEventHandler calls right after this with the arguments).
    ''' </summary>
    Public Sub AddNotificationEventHandler(ByVal oPackage As Package, ByVal iArgType As WrapperGlobalDef.enumProcessArgType, ByVal bSpecificRelated As Boolean, ByVal oLogEntry As LogEntry)
        ' The previous copy of the framework goes first, so a second add leaves one copy.
        Me.RemoveNotificationEventHandler(oPackage, iArgType, bSpecificRelated, Nothing)
        ' The removal above was given Nothing as its log entry, so it writes nothing under
        ' oLogEntry. This line still raises the information count even when oLogEntry is Nothing.
        Me.WriteToErrorLog("Adding the notification framework to package '" & oPackage.Name & "'", oLogEntry, enumIconType.ICON_INFO, "", Nothing, "")
    End Sub

    Public Sub RemoveNotificationEventHandler(ByVal oPackage As Package, ByVal iArgType As WrapperGlobalDef.enumProcessArgType, ByVal bSpecificRelated As Boolean, ByVal oLogEntry As LogEntry)
        ' Whatever iArgType says, the removal runs with Notification and with bProcessRelated set
        ' to True, so IsSSISOpsName keeps audit-only objects out of it.
        Me.RemoveAuditingEventHandlers(oPackage, WrapperGlobalDef.enumProcessArgType.Notification, bSpecificRelated, oLogEntry, True)
    End Sub

    ''' <summary>
    ''' The value of an executable's property, or oDefault when it has no such property.
    ''' </summary>
    Private Shared Function GetProperty(ByVal oExecutable As Executable, ByVal sPropertyName As String, ByVal iTaskType As WrapperGlobalDef.enumSSISTaskType, ByVal oDefault As Object) As Object
        Dim oProvider As IDTSPropertiesProvider = CType(oExecutable, IDTSPropertiesProvider)
        ' The lookup goes through GetDtsProperty on the executable's own property collection.
        Dim oValue As Object = GetDtsProperty(oProvider, oProvider.Properties, sPropertyName)
        ' A missing property and a property whose value is Nothing both give oDefault.
        If oValue Is Nothing Then Return oDefault
        Return oValue
    End Function

    ''' <summary>
    ''' Sets an executable's property when it has one by that name; other names are skipped.
    ''' </summary>
    Private Shared Sub SetProperty(ByVal oExecutable As Executable, ByVal sPropertyName As String, ByVal oValue As Object)
        Dim oProvider As IDTSPropertiesProvider = CType(oExecutable, IDTSPropertiesProvider)
        ' Whether an unknown name is skipped is up to SetDtsProperty, which receives the provider
        ' and its properties.
        SetDtsProperty(oProvider, oProvider.Properties, sPropertyName, oValue)
    End Sub

    ''' <summary>
    ''' Adds the variable, or sets the value of the one already there.
    ''' </summary>
    Private Shared Function AddReadWriteVariable(ByVal oVariables As Variables, ByVal sName As String, ByVal bReadOnly As Boolean, ByVal sNameSpace As String, ByVal oValue As Object) As Variable
        ' A blank namespace is treated as the user namespace.
        If String.IsNullOrEmpty(sNameSpace) Then sNameSpace = "User"
        ' The lookup uses the qualified name, the namespace joined by SSISNamespaceSeparator to
        ' the name. For example, "Count" with no namespace is looked up as User, separator, Count.
        If oVariables.Contains(sNameSpace & SSISNamespaceSeparator & sName) Then
            Dim oVariable As Variable = oVariables(sNameSpace & SSISNamespaceSeparator & sName)
            ' An existing variable only gets its value replaced; bReadOnly is not applied to it.
            oVariable.Value = oValue
            Return oVariable
        End If
        Return oVariables.Add(sName, bReadOnly, sNameSpace, oValue)
    End Function

    Private Shared Function GetScriptProjectName() As String
        ' The name is "ST_" followed by 32 hex digits without hyphens ("N" format), and each call
        ' gives a new one.
        Return "ST_" & Guid.NewGuid().ToString("N")
    End Function

    Private Shared Function GetVBDefaultVariableList() As String
        ' The doubled quotes in the literal produce a VB field line that initialises the package
        ' ID to an empty string literal.
        Return "    Private m_sPackageID As String = """"" & vbNewLine
    End Function

    Private Shared Function GetVBCodeEncloseClass() As String
        ' This produces a VB comment line carrying the version placeholder text.
        Return "    ' " & WrapperGlobalDef.PLACEHOLDER_VERSION & vbNewLine
    End Function

    Private Shared Function GetCSharpDefaultVariableList() As String
        ' This is the C# form of the VB field line, ending with a semicolon.
        Return "    private string m_sPackageID = """";" & vbNewLine
    End Function

    Private Shared Function GetCSharpCodeEncloseClass() As String
        ' This is the C# form of the placeholder comment line, using "//".
        Return "    // " & WrapperGlobalDef.PLACEHOLDER_VERSION & vbNewLine
    End Function

    ''' <summary>
    ''' Adds a script task named sTaskName holding sMainCode to oExecutables.
    ''' </summary>
    Private Function CreateExecFromTask_ExecProc(ByVal oExecutables As Executables, ByVal iLanguage As WrapperGlobalDef.enumLanguage, ByVal bFullCode As Boolean, ByVal sReadWriteVariables As String, ByVal sReadOnlyVariables As String, ByVal sTaskName As String, ByVal sMainCode As String, ByVal iRetErrCode As Integer, ByVal sExtraMainCode As String, ByVal bAddReadWriteVariableCode As Boolean, ByVal sNameSpaceImport As String, ByVal sCopyRights As String, ByVal sCategory As String, ByVal sProjectName As String, ByVal sBinaryCodeDLL As String, ByVal sBinaryCodePDB As String, ByVal oAssemblyRefList As ArrayList) As Executable
        ' AddScriptTask takes its arguments in a different order: sProjectName comes before an
        ' empty string argument, and only then sNameSpaceImport. sCategory is not passed on.
        Return AddScriptTask(oExecutables, iLanguage, bFullCode, sReadWriteVariables, sReadOnlyVariables, sTaskName, sMainCode, iRetErrCode, sExtraMainCode, bAddReadWriteVariableCode, sProjectName, "", sNameSpaceImport, sCopyRights, sBinaryCodeDLL, sBinaryCodePDB, oAssemblyRefList)
    End Function

    Private Function GetSQLStatement(ByVal sAlertName As String, ByVal sEventName As String, ByVal bUseSampleSubject As Boolean, ByVal bEnableAggregatingSubjectLines As Boolean, ByVal bEnableAggregatingInstance As Boolean, ByVal sNotifyCompleteDescription As String, ByVal sErrorMessageInstruction As String, ByVal sSSISServer As String, ByVal sSSISFolder As String, ByVal sSSISPackageService As String, ByVal sSSISPackageName As String, ByVal sSSISPackageVersionMajor As String, ByVal sSSISPackageVersionMinor As String, ByVal sSSISPackageVersionBuild As String) As String
        ' This overload calls the full overload with bBypassFrameworkSettings set to False.
        Return Me.GetSQLStatement(sAlertName, sEventName, False, bUseSampleSubject, bEnableAggregatingSubjectLines, bEnableAggregatingInstance, sNotifyCompleteDescription, sErrorMessageInstruction, sSSISServer, sSSISFolder, sSSISPackageService, sSSISPackageName, sSSISPackageVersionMajor, sSSISPackageVersionMinor, sSSISPackageVersionBuild)
    End Function

    ''' <summary>
    ''' The insert that records an alert; the values come in as parameters.
    ''' </summary>
    Private Function GetSQLStatement(ByVal sAlertName As String, ByVal sEventName As String, ByVal bBypassFrameworkSettings As Boolean, ByVal bUseSampleSubject As Boolean, ByVal bEnableAggregatingSubjectLines As Boolean, ByVal bEnableAggregatingInstance As Boolean, ByVal sNotifyCompleteDescription As String, ByVal sErrorMessageInstruction As String, ByVal sSSISServer As String, ByVal sSSISFolder As String, ByVal sSSISPackageService As String, ByVal sSSISPackageName As String, ByVal sSSISPackageVersionMajor As String, ByVal sSSISPackageVersionMinor As String, ByVal sSSISPackageVersionBuild As String) As String
        ' A blank event name gives the six-column insert that includes FolderName, with
        ' placeholders 0 to 5.
        If String.IsNullOrEmpty(sEventName) Then
            Return "INSERT INTO " & WrapperGlobalDef.SSISOPS_NOTIFY_IDENTIFIER & "_Alert (AlertName, EventName, ServerName, FolderName, PackageName, Message) VALUES (?, ?, ?, ?, ?, ?)"
        End If
        ' With an event name, the insert has five columns and placeholders 0 to 4. The values are
        ' bound later, not built into the text.
        Return "INSERT INTO " & WrapperGlobalDef.SSISOPS_NOTIFY_IDENTIFIER & "_Alert (AlertName, EventName, ServerName, PackageName, Message) VALUES (?, ?, ?, ?, ?)"
    End Function

    ''' <summary>
    ''' Points the statement's bindings 0..iLastIndex at the notification variables of the alert.
    ''' </summary>
    Private Sub AssignParameterValues(ByVal oSqlTask As ExecuteSQLTask, ByVal sAlertName As String, ByVal iLastIndex As Integer, ByVal bUseSampleSubject As Boolean, ByVal bEnableAggregatingSubjectLines As Boolean, ByVal bEnableAggregatingInstance As Boolean, ByVal sNotifyCompleteDescription As String, ByVal sErrorMessageInstruction As String, ByVal sSSISServer As String, ByVal sSSISFolder As String, ByVal sSSISPackageService As String, ByVal sSSISPackageName As String, ByVal sSSISPackageVersionMajor As String, ByVal sSSISPackageVersionMinor As String, ByVal sSSISPackageVersionBuild As String)
        Dim iIndex As Integer = 0
        ' Bindings are named in collection order. For alert "A1", binding 2 points to User::, the
        ' notification identifier, "_A1_2".
        For Each oBinding As IDTSParameterBinding In oSqlTask.ParameterBindings
            ' The loop stops after iLastIndex. Bindings beyond that keep their old variables, and
            ' a negative iLastIndex changes none of them.
            If iIndex > iLastIndex Then Exit For
            oBinding.VariableName = "User::" & WrapperGlobalDef.SSISOPS_NOTIFY_IDENTIFIER & _SEPARATOR & sAlertName & _SEPARATOR & CStr(iIndex)
            iIndex += 1
        Next
    End Sub

    ''' <summary>
    ''' Adds the raise-error task to the OnError handler of the given handler collection.
    ''' </summary>
    Private Function AppendTask_RaiseError(ByVal __tPackage As Package, ByVal __tEventHandlers As DtsEventHandlers, ByVal __sFromAddress As String, ByVal __sToAddress As String, ByVal __bEnableFromAddressOverride As Boolean, ByVal __bEnableToAddressOverride As Boolean, ByVal __tAlertEventList As System.Collections.ObjectModel.Collection(Of AuditWarning), ByVal __bBypassFrameworkSettings As Boolean, ByVal __nAlertSequenceIndex As Integer, ByVal __hsRunTimeSettings As Hashtable, ByVal __bUseSampleSubject As Boolean, ByVal __bEnableAggregatingSubjectLines As Boolean, ByVal __bEnableAggregatingInstance As Boolean, ByVal __sNotifyCompleteDescription As String, ByVal __sErrorMessageInstruction As String, ByVal __sSSISServer As String, ByVal __sSSISFolder As String, ByVal __sSSISPackageService As String, ByVal __sSSISPackageName As String, ByVal __sSSISPackageVersionMajor As String, ByVal __sSSISPackageVersionMinor As String, ByVal __sSSISPackageVersionBuild As String) As DtsEventHandler
        ' The OnError handler is looked up, or created, under the notification framework's own
        ' event name.
        Dim tOnError As DtsEventHandler = Me.GetDtsEventHandler(__tEventHandlers, GlobalDeclare.NOTIFICATION_FRAMEWORK_EVENT_ONERROR_NAME, WrapperGlobalDef.enumProcessArgType.Notification)
        ' The alert sequence index is passed as text, and the framework's default connection name
        ' is used, not EHConnectionName.
        Me.AppendEventHandlerTask(tOnError, GlobalDeclare.NOTIFICATION_FRAMEWORK_EVENT_ONERROR_NAME, CStr(__nAlertSequenceIndex), String.Empty, WrapperGlobalDef.EH_CONN_NAME, __bBypassFrameworkSettings, _
                                  __bUseSampleSubject, __bEnableAggregatingSubjectLines, __bEnableAggregatingInstance, __sNotifyCompleteDescription, __sErrorMessageInstruction, _
                                  __sSSISServer, __sSSISFolder, __sSSISPackageService, __sSSISPackageName, __sSSISPackageVersionMajor, __sSSISPackageVersionMinor, __sSSISPackageVersionBuild)
        ' The same OnError handler that received the task is returned to the caller.
        Return tOnError
    End Function
#End Region

End Class

''' <summary>
''' What the current process works with: its argument type, the package counter text the start
''' event carries and the configuration file the completion event names.
''' </summary>
Public Class ProcessArgInfo
    ''' <summary>
    ''' The package counter is kept as text and is empty until it is set.
    ''' </summary>
    Public PackageCount As String = ""
    ''' <summary>
    ''' The process argument type starts as Audit.
    ''' </summary>
    Public ProcessArgType As WrapperGlobalDef.enumProcessArgType = WrapperGlobalDef.enumProcessArgType.Audit
    ''' <summary>
    ''' The full path of the configuration file starts empty.
    ''' </summary>
    Public ConfigMgrFileFullPath As String = ""
End Class

''' <summary>
''' The task kinds the row count handlers are added for.
''' </summary>
Friend NotInheritable Class TaskTypes
    ''' <summary>
    ''' GetTaskType returns this text for any task whose inner object is a MainPipe. Comparisons
    ''' against it therefore cover data flows whatever their CreationName is.
    ''' </summary>
    Public Const DataFlowTask As String = "DataFlowTask"
    ''' <summary>
    ''' This is the task kind text used for the other task type covered by the row count handlers.
    ''' </summary>
    Public Const SQLPROCtask As String = "SQLPROCtask"
End Class
