' Loads an SSIS package into the shared m_PackageInstance field, then either attaches or removes
' notification event handlers and logging settings, or validates the package and runs a set of
' best-practice checks on it. Each public entry point first clears the error, warning and
' information counters. Unless a sub-process is running, it also clears the start message. It
' loads the package only when m_PackageInstance is still Nothing, so a later call works on the
' package an earlier call loaded. Exceptions are caught in each entry point, written to the error
' log and turned into a False result, and a Finally block writes a closing log line when
' SubProcessEx is Nothing. A private helper builds connection managers with OLE DB or ADO.NET
' connection strings.
Imports ZENMEFEN.Common.WrapperGlobalDef
Imports ZENMEFEN.Common

Partial Public Class PackageManager
    Implements ZENMEFEN.Common.IPackageManagerFramework, Microsoft.SqlServer.Dts.Runtime.IDTSEvents

    ''' <summary>
    ''' Handed to OnProcessStart through the event arguments; AddNotificationEventHandler reads it
    ''' right after raising that event to decide whether to stop before loading or changing the
    ''' package.
    ''' </summary>
    Private m_bSkipPackage As Boolean
    ''' <summary>
    ''' Reset to empty at the start of each public entry point unless m_ExecutingSubProcess is True,
    ''' so a running sub-process keeps the caller's start message; it is passed to OnProcessStart,
    ''' GetPackage and OnProcessCompleted.
    ''' </summary>
    Private m_ProcessStartMsg As String
    ''' <summary>
    ''' Read-only flag handed to GetPackage by AddNotificationEventHandler and ValidatePackage;
    ''' RemoveNotificationEventHandler passes True in its place.
    ''' </summary>
    Private m_OpenReadOnly As Boolean

#Region "Public Events/Properties/Methods"

#Region "Methods"

#Region "Validation Methods"

    ''' <summary>
    ''' Returns True once the handler, logging control, provider, events and overridden config
    ''' variables have been applied to the cached package. Errors in the optional config-file step
    ''' are logged but do not change that result. Returns False when an OnProcessStart handler asks
    ''' to skip the package or when any other step throws.
    ''' </summary>
    Public Function AddNotificationEventHandler(ByVal PkgConnInfo As ZENMEFEN.Common.ConnectionInfo, ByVal PackageName As String, ByVal PackagePath As String, ByVal oArg As ZENMEFEN.Common.ArgNotification, ByVal oParentLogEntry As ZENMEFEN.Common.LogEntry) As Boolean Implements ZENMEFEN.Common.IPackageManagerFramework.AddNotificationEventHandler
        Dim retVal As Boolean
        Dim bPackageLoadedHere As Boolean
        Dim sOpText As String
        Dim sProcessStartMessage As String
        Dim sConfigFilePath As String
        Dim oConfig As Microsoft.SqlServer.Dts.Runtime.Configuration
        Dim oEx As System.Exception
        Dim oSubProcessEx As System.Exception

        If Not Me.m_ExecutingSubProcess Then Me.m_ProcessStartMsg = ""
        ' Cleared on every entry, whatever m_ExecutingSubProcess holds.
        Me.m_SubProcess = False


        Try

            ' Initialize error and warning
            Me.m_NumberOfErrors = 0
            Me.m_NumberOfWarnings = 0
            Me.m_NumberOfInformationMessages = 0

            ' Added parental log entry
            Me.WriteToErrorLog("Get package information", oParentLogEntry, ZENMEFEN.Common.enumIconType.ICON_INFO, "", Nothing, "", True)

            Me.m_bSkipPackage = False

            ' Log start process
            sProcessStartMessage = ""
            ' sProcessStartMessage is emptied before the raise; whatever it holds afterwards is
            ' the text logged with the error icon if the package is skipped.
            RaiseEvent OnProcessStart(Me, Me.m_ProcessStartMsg, Me.m_bSkipPackage, 0, sProcessStartMessage)

            ' m_bSkipPackage is cleared just before OnProcessStart, so this branch runs only if
            ' raising that event set it. The method then stops with retVal still False, and
            ' the Finally block still runs.
            If Me.m_bSkipPackage Then
                Me.WriteToErrorLog(sProcessStartMessage, oParentLogEntry, ZENMEFEN.Common.enumIconType.ICON_ERROR, "", Nothing, "")
                Return retVal
            Else
                ' The package is loaded once and kept in m_PackageInstance. Later calls reuse it, so
                ' PackageName and PackagePath then only feed the log messages, and
                ' bPackageLoadedHere stays False.
                If Me.m_PackageInstance Is Nothing Then
                    ' File connections get the standard 'Obtain package information ... Start'
                    ' message; other sources get a message naming the data source, with 'Start'
                    ' appended directly after the full path built from PackagePath and
                    ' PackageName.
                    If PkgConnInfo.IsFileConnection Then
                        RaiseEvent OnProcessInformation(Me, ZENMEFEN.Common.GeneralFunctions.BuildOnProcessInformationMessage("Obtain package information", ZENMEFEN.Common.GeneralFunctions.BuildFullPath(PackagePath, PackageName), "Start"))
                    Else
                        RaiseEvent OnProcessInformation(Me, "Source of " & PkgConnInfo.DataSource & " using " & ZENMEFEN.Common.GeneralFunctions.BuildFullPath(PackagePath, PackageName) & "Start")
                    End If

                    ' Recorded so the connection-info overload of SetPackageLoggingControl runs
                    ' after the setup steps only for a package loaded by this call.
                    bPackageLoadedHere = True

                    ' Loads the package from the connection's location type, full path, data
                    ' source and credentials; the result is cached in m_PackageInstance for every
                    ' later call on this instance.
                    Me.m_PackageInstance = Me.GetPackage(Me.ExecutingSubProcess, PkgConnInfo.ConnectionLocationType, ZENMEFEN.Common.GeneralFunctions.BuildFullPath(PackagePath, PackageName), PkgConnInfo.DataSource, PkgConnInfo.UserName, PkgConnInfo.Password, PkgConnInfo.UseWindowsAuthentication, Me.m_ProcessStartMsg, Me.m_OpenReadOnly)
                Else
                    bPackageLoadedHere = False
                End If

                ' The setup steps run in a fixed order on the cached package, each with the
                ' Notification argument type: attach the handler, then logging control, provider
                ' and events, then the overridden variables from oArg. An exception in any of them
                ' skips the rest and goes to the outer Catch.
                Call Me.AddNotificationEventHandler(Me.m_PackageInstance, ZENMEFEN.Common.WrapperGlobalDef.enumProcessArgType.Notification, True, oParentLogEntry)

                Call Me.SetPackageLoggingControl(Me.m_PackageInstance, ZENMEFEN.Common.WrapperGlobalDef.enumProcessArgType.Notification, True, oParentLogEntry, True)

                Call Me.SetPackageLoggingProvider(Me.m_PackageInstance, ZENMEFEN.Common.WrapperGlobalDef.enumProcessArgType.Notification, True, oParentLogEntry, True)

                Call Me.SetPackageLoggingEvents(Me.m_PackageInstance, ZENMEFEN.Common.WrapperGlobalDef.enumProcessArgType.Notification, True, oParentLogEntry, True)

                ' Runs whether or not a separate configuration file is requested below.
                Call Me.AddOverriddenConfigVariables(Me.m_PackageInstance, oArg, oParentLogEntry)

                sOpText = "Specifying Event Handler"
                Me.WriteToErrorLog(sOpText, oParentLogEntry, ZENMEFEN.Common.enumIconType.ICON_INFO, "", Nothing, ZENMEFEN.Common.GeneralFunctions.GetHashKey(4001), True)

                ' Generate Seperate Config File
                If oArg.GenerateConfigFile Then
                    ' Create a new configuration instance
                    sConfigFilePath = oArg.ConfigFilePath
                    ' The nested Try keeps a failure in the config-file steps away from the outer
                    ' Catch: the failure is logged with the error icon and the method still goes
                    ' on to return True.
                    Try
                        ' Gets the package's configuration through GetPackageConfiguration and
                        ' GetConfiguration, and enables configurations on the package. It then
                        ' sets the XML file name, the path, the ConfigFile type and the
                        ' configuration string, in that order.
                        oConfig = Me.GetConfiguration(Me.GetPackageConfiguration(Me.m_PackageInstance))

                        Me.SetConfigurationEnable(Me.m_PackageInstance, True)

                        Call Me.SetConfigurationXMLFile(oConfig, Me.GetConfigFileName(sConfigFilePath))
                        ' Indicate that the configuration is in an XML file
                        Call Me.SetConfigurationFilePath(oConfig, sConfigFilePath)
                        Call Me.SetConfigurationType(oConfig, Microsoft.SqlServer.Dts.Runtime.DTSConfigurationType.ConfigFile)

                        ' The configuration string comes from BuildFinalFilePath with an empty
                        ' path and the Notification type, not from sConfigFilePath.
                        Call Me.SetConfigurationConfigurationString(oConfig, ZENMEFEN.Common.GeneralFunctions.BuildFinalFilePath("", ZENMEFEN.Common.WrapperGlobalDef.enumProcessArgType.Notification))

                        ' The success message names the configuration by oConfig.ToString() and
                        ' the destination by sConfigFilePath.
                        Me.WriteToErrorLog("Added seperate configuration XML file '" & oConfig.ToString() & "' to " & sConfigFilePath & ".", oParentLogEntry, ZENMEFEN.Common.enumIconType.ICON_INFO, "", Nothing, "", True)


                    Catch oEx
                        Me.WriteToErrorLog(ZENMEFEN.Common.GeneralFunctions.BuildErrorMessage("Error setting seperate configuration XML file", Me.GetMessageFromException(oEx)), oParentLogEntry, ZENMEFEN.Common.enumIconType.ICON_ERROR, "", Nothing, "", True)

                    End Try

                End If

            End If

            ' Reached after the whole setup block, so a package found already cached in
            ' m_PackageInstance skips this overload that takes the connection info, path and name.
            If bPackageLoadedHere Then
                Me.SetPackageLoggingControl(PkgConnInfo, PackagePath, PackageName, oParentLogEntry)
            End If

            retVal = True

            ' OnProcessCompleted is raised with True only on this success path; the Catch raises
            ' it with False only when SubProcessEx is set.
            RaiseEvent OnProcessCompleted(Me, Me.m_ProcessStartMsg, True)

            Me.WriteToStatusBar(False, ZENMEFEN.Common.WrapperGlobalDef.enumProcessStatus.RUNNING)

        Catch oSubProcessEx
            ' The test reads the SubProcessEx member, which is separate from the caught exception
            ' variable. With no SubProcessEx, a detailed entry naming the package is logged with
            ' detail and help context from the exception. Otherwise, failure is reported through
            ' OnProcessCompleted and a shorter message is logged.
            If Me.SubProcessEx Is Nothing Then
                Me.WriteToErrorLog(ZENMEFEN.Common.GeneralFunctions.BuildErrorMessage("Error adding event handler to", PackageName, "package", Me.GetMessageFromException(oSubProcessEx)), oParentLogEntry, ZENMEFEN.Common.enumIconType.ICON_ERROR, GetDetailFromException(oSubProcessEx), Nothing, GetHelpContextFromException(oSubProcessEx), True)
            Else
                RaiseEvent OnProcessCompleted(Me, Me.m_ProcessStartMsg, False)

                Me.WriteToErrorLog(ZENMEFEN.Common.GeneralFunctions.BuildErrorMessage("Error setting seperate configuration XML file", Me.GetMessageFromException(oSubProcessEx)), oParentLogEntry, ZENMEFEN.Common.enumIconType.ICON_ERROR, "", Nothing, "", True)
            End If

            retVal = False

        Finally
            ' The closing 'Get package information' entry is written whenever SubProcessEx is
            ' Nothing, including after a skip or an error, and it uses the error icon in every
            ' case.
            If Me.SubProcessEx Is Nothing Then
                Me.WriteToErrorLog(ZENMEFEN.Common.GeneralFunctions.BuildOnDisplayEnd("Get package information", PackageName), oParentLogEntry, ZENMEFEN.Common.enumIconType.ICON_ERROR, "", Nothing, "")
            Else
                ' Nothing to do
            End If
        End Try

        Return retVal

    End Function

    ''' <summary>
    ''' Follows AddNotificationEventHandler without the OnProcessStart skip check, the overridden
    ''' variables or the config-file step. It loads the package if needed, removes the notification
    ''' handler, re-applies logging control, provider and events, and returns True, or False after
    ''' logging any exception.
    ''' </summary>
    Public Function RemoveNotificationEventHandler(ByVal PkgConnInfo As ZENMEFEN.Common.ConnectionInfo, ByVal PackageName As String, ByVal PackagePath As String, ByVal oParentLogEntry As ZENMEFEN.Common.LogEntry) As Boolean Implements ZENMEFEN.Common.IPackageManagerFramework.RemoveNotificationEventHandler
        Dim bPackageLoadedHere As Boolean
        Dim oEx As System.Exception

        If Not Me.m_ExecutingSubProcess Then Me.m_ProcessStartMsg = ""
        Me.m_SubProcess = False

        Try

            ' Initialize error and warning
            Me.m_NumberOfErrors = 0
            Me.m_NumberOfWarnings = 0
            Me.m_NumberOfInformationMessages = 0

            If Me.m_PackageInstance Is Nothing Then
                If PkgConnInfo.IsFileConnection Then
                    RaiseEvent OnProcessInformation(Me, ZENMEFEN.Common.GeneralFunctions.BuildOnProcessInformationMessage("Obtain package information", ZENMEFEN.Common.GeneralFunctions.BuildFullPath(PackagePath, PackageName), "Start"))
                Else
                    RaiseEvent OnProcessInformation(Me, "Source of " & PkgConnInfo.DataSource & " using " & ZENMEFEN.Common.GeneralFunctions.BuildFullPath(PackagePath, PackageName) & "Start")
                End If

                ' bPackageLoadedHere only records that this call loaded the package. The method
                ' returns True on success either way.
                bPackageLoadedHere = True

                ' Unlike the other entry points, the read-only argument is fixed to True here
                ' rather than taken from m_OpenReadOnly.
                Me.m_PackageInstance = Me.GetPackage(Me.ExecutingSubProcess, PkgConnInfo.ConnectionLocationType, ZENMEFEN.Common.GeneralFunctions.BuildFullPath(PackagePath, PackageName), PkgConnInfo.DataSource, PkgConnInfo.UserName, PkgConnInfo.Password, PkgConnInfo.UseWindowsAuthentication, Me.m_ProcessStartMsg, True)
            Else
                bPackageLoadedHere = False
            End If

            ' Same order as the add path: the handler change first, then logging control, provider
            ' and events, all with the Notification type.
            Call Me.RemoveNotificationEventHandler(Me.m_PackageInstance, ZENMEFEN.Common.WrapperGlobalDef.enumProcessArgType.Notification, True, oParentLogEntry)

            Call Me.SetPackageLoggingControl(Me.m_PackageInstance, ZENMEFEN.Common.WrapperGlobalDef.enumProcessArgType.Notification, True, oParentLogEntry, True)

            Call Me.SetPackageLoggingProvider(Me.m_PackageInstance, ZENMEFEN.Common.WrapperGlobalDef.enumProcessArgType.Notification, True, oParentLogEntry, True)

            Call Me.SetPackageLoggingEvents(Me.m_PackageInstance, ZENMEFEN.Common.WrapperGlobalDef.enumProcessArgType.Notification, True, oParentLogEntry, True)

            If bPackageLoadedHere Then
                Me.SetPackageLoggingControl(PkgConnInfo, PackagePath, PackageName, oParentLogEntry)
            End If

            Return True

        Catch oEx
            ' The exception message goes to GetExceptionMessage before the log entry is written;
            ' the log text then follows the same SubProcessEx split as the add path.
            Call Me.GetExceptionMessage(Me.GetMessageFromException(oEx))

            If Me.SubProcessEx Is Nothing Then
                Me.WriteToErrorLog(ZENMEFEN.Common.GeneralFunctions.BuildErrorMessage("Error adding event handler to", PackageName, "package", Me.GetMessageFromException(oEx)), oParentLogEntry, ZENMEFEN.Common.enumIconType.ICON_ERROR, GetDetailFromException(oEx), Nothing, GetHelpContextFromException(oEx))
            Else
                Me.WriteToErrorLog(ZENMEFEN.Common.GeneralFunctions.BuildErrorMessage("Error setting seperate configuration XML file", Me.GetMessageFromException(oEx)), oParentLogEntry, ZENMEFEN.Common.enumIconType.ICON_ERROR, "", Nothing, "")
            End If

            Return False

        Finally
            ' Runs after either Return, so the closing entry is still written when SubProcessEx is
            ' Nothing.
            If Me.SubProcessEx Is Nothing Then
                Me.WriteToErrorLog(ZENMEFEN.Common.GeneralFunctions.BuildOnDisplayEnd("Get package information", PackageName), oParentLogEntry, ZENMEFEN.Common.enumIconType.ICON_ERROR, "", Nothing, "")
            End If
        End Try

    End Function

#End Region

#End Region

#End Region

#Region "Private Events/Properties/Methods"

#Region "Timer Events"

#End Region

#Region "Methods"

#Region "Request Methods"

#Region "Execution Methods"

    ''' <summary>
    ''' Loads the package if needed, optionally runs the best-practice checks and Validate, and
    ''' reports the error and warning counters through retErrors and retWarnings. Those counters
    ''' cover only what accumulated since the reset at the start of this call. Returns True only
    ''' when m_NumberOfErrors is zero.
    ''' </summary>
    Public Function ValidatePackage(ByVal PkgConnInfo As ZENMEFEN.Common.ConnectionInfo, ByVal PackageName As String, ByVal PackagePath As String, ByVal oParentLogEntry As ZENMEFEN.Common.LogEntry, ByVal bValidateForErrors As Boolean, ByVal bValidateForWarnings As Boolean, ByVal bValidateForBestPractices As Boolean, ByRef retErrors As Integer, ByRef retWarnings As Integer) As Boolean Implements ZENMEFEN.Common.IPackageManagerFramework.ValidatePackage
        Dim retVal As Boolean
        Dim oEx As System.Exception

        If Not Me.m_ExecutingSubProcess Then Me.m_ProcessStartMsg = ""
        Me.m_SubProcess = False

        Try

            ' Initialize error and warning
            Me.m_NumberOfErrors = 0
            Me.m_NumberOfWarnings = 0
            Me.m_NumberOfInformationMessages = 0

            If Me.m_PackageInstance Is Nothing Then
                If PkgConnInfo.IsFileConnection Then
                    RaiseEvent OnProcessInformation(Me, ZENMEFEN.Common.GeneralFunctions.BuildOnProcessInformationMessage("Obtain package information", ZENMEFEN.Common.GeneralFunctions.BuildFullPath(PackagePath, PackageName), "Start"))
                Else
                    RaiseEvent OnProcessInformation(Me, "Source of " & PkgConnInfo.DataSource & " using " & ZENMEFEN.Common.GeneralFunctions.BuildFullPath(PackagePath, PackageName) & "Start")
                End If

                ' No load flag is kept here; a package already cached in m_PackageInstance is
                ' validated as it stands.
                Me.m_PackageInstance = Me.GetPackage(Me.ExecutingSubProcess, PkgConnInfo.ConnectionLocationType, ZENMEFEN.Common.GeneralFunctions.BuildFullPath(PackagePath, PackageName), PkgConnInfo.DataSource, PkgConnInfo.UserName, PkgConnInfo.Password, PkgConnInfo.UseWindowsAuthentication, Me.m_ProcessStartMsg, Me.m_OpenReadOnly)

            End If

            If bValidateForBestPractices Then
                ' Best-practice checks run before Validate, so their messages are logged first.
                Call Me.CheckForBestPractices(Me.m_PackageInstance, oParentLogEntry)
            End If

            If bValidateForErrors Then
                Call Me.Validate()
            End If

            ' Return true if errors return zero
            If Me.m_NumberOfErrors > 0 Then
                retVal = False
            Else
                retVal = True
            End If

            ' Set references to counts
            retErrors = Me.m_NumberOfErrors
            retWarnings = Me.m_NumberOfWarnings

        Catch oEx
            ' The log texts are the same ones the notification methods use, so a validation
            ' failure is reported with their wording.
            If Me.SubProcessEx Is Nothing Then
                Me.WriteToErrorLog(ZENMEFEN.Common.GeneralFunctions.BuildErrorMessage("Error adding event handler to", PackageName, "package", Me.GetMessageFromException(oEx)), oParentLogEntry, ZENMEFEN.Common.enumIconType.ICON_ERROR, GetDetailFromException(oEx), Nothing, GetHelpContextFromException(oEx))
            Else
                Me.WriteToErrorLog(ZENMEFEN.Common.GeneralFunctions.BuildErrorMessage("Error setting seperate configuration XML file", Me.GetMessageFromException(oEx)), oParentLogEntry, ZENMEFEN.Common.enumIconType.ICON_ERROR, "", Nothing, "", True)
            End If

            retVal = False

        Finally
            If Me.SubProcessEx Is Nothing Then
                Me.WriteToErrorLog(ZENMEFEN.Common.GeneralFunctions.BuildOnDisplayEnd("Get package information", PackageName), oParentLogEntry, ZENMEFEN.Common.enumIconType.ICON_ERROR, "", Nothing, "")
            End If
        End Try

        Return retVal

    End Function

    ''' <summary>
    ''' Writes best-practice messages about logging and configuration for pkg and returns nothing;
    ''' an exception escaping the per-item handlers is swallowed by the outer empty Catch.
    ''' Configurations with an empty configuration string (config files) or an empty
    ''' GetTotalFileVariable result (environment variables) are collected in cfgFilesCol. Each
    ''' connection is then checked against that list and against its own properties.
    ''' </summary>
    Private Sub CheckForBestPractices(ByVal pkg As Microsoft.SqlServer.Dts.Runtime.Package, ByVal oLogEntry As ZENMEFEN.Common.LogEntry)
        Dim cfgFilesCol As New ArrayList
        Dim Config As Microsoft.SqlServer.Dts.Runtime.Configuration
        Dim cfgFileString As String
        Dim ex As System.Exception
        Dim bConfigFilesExist As Boolean
        Dim bRequiredConfigExist As Boolean
        Dim enumerator As Microsoft.SqlServer.Dts.Runtime.ConfigurationEnumerator
        Dim connenum As Microsoft.SqlServer.Dts.Runtime.ConnectionEnumerator
        Dim Conn As Microsoft.SqlServer.Dts.Runtime.ConnectionManager
        Dim exa As System.Exception
        Dim exb As System.Exception

        Try
            ' The condition reduces to: at least one event handler and no log providers; only then
            ' is the warning written.
            If Not (pkg.EventHandlers.Count <= 0 OrElse pkg.LogProviders.Count > 0) Then
                Me.WriteToErrorLog(ZENMEFEN.SSISCommon.GlobalDeclare.PREFIX_BESTPRACTICE & "Recommended to follow logging standards", oLogEntry, ZENMEFEN.Common.enumIconType.ICON_WARNING, "", Nothing, "", True)
            End If

            ' Check the package configurations
            If pkg.Configurations.Count > 0 Then
                ' Configurations that are present but disabled give the same warning text and skip
                ' the per-configuration loop; the connection loop still runs, with cfgFilesCol
                ' empty.
                If Not pkg.EnableConfigurations Then
                    Me.WriteToErrorLog(ZENMEFEN.SSISCommon.GlobalDeclare.PREFIX_BESTPRACTICE & "Recommended to follow logging standards", oLogEntry, ZENMEFEN.Common.enumIconType.ICON_WARNING, "", Nothing, "", True)
                Else
                    enumerator = pkg.Configurations.GetEnumerator()

                    While enumerator.MoveNext
                        Config = enumerator.Current
                        ' Each configuration has its own Try, so one unreadable entry is logged
                        ' with the error icon and the loop moves on.
                        Try

                            ' Only ConfigFile and EnvVariable types are examined; any other type
                            ' is passed over with no message and no list entry.
                            Select Case Config.ConfigurationType
                                Case Microsoft.SqlServer.Dts.Runtime.DTSConfigurationType.ConfigFile
                                    If Not GeneralFunctions.IsStringNullOrEmpty(Config.ConfigurationString) Then
                                        Me.WriteToErrorLog("Recommended to follow logging standards: " & Config.Name & vbTab & vbTab & "uses" & vbTab & ZENMEFEN.Common.GeneralFunctions.GetConfigurationEnum(enumDteSsisConfigType.cfgConfigFile) & ".", oLogEntry, ZENMEFEN.Common.enumIconType.ICON_WARNING, "", Nothing, "", True)
                                    Else
                                        ' The list entry is a message built from the config-file
                                        ' label and the configuration type; the connection check
                                        ' later searches these strings for a quoted connection
                                        ' name.
                                        cfgFilesCol.Add(GeneralFunctions.BuildOnProcessInformationMessage(ZENMEFEN.Common.GeneralFunctions.GetConfigurationEnum(enumDteSsisConfigType.cfgConfigFile), Config.ConfigurationType))
                                    End If
                                Case Microsoft.SqlServer.Dts.Runtime.DTSConfigurationType.EnvVariable
                                    ' The configuration string is passed through
                                    ' GetTotalFileVariable, and a non-empty result is named in the
                                    ' warning along with the configuration.
                                    If Not GeneralFunctions.IsStringNullOrEmpty(ZENMEFEN.Common.GeneralFunctions.GetTotalFileVariable(Config.ConfigurationString)) Then
                                        Me.WriteToErrorLog(ZENMEFEN.SSISCommon.GlobalDeclare.PREFIX_BESTPRACTICE & "Recommended to follow logging standards: " & ZENMEFEN.Common.GeneralFunctions.GetTotalFileVariable(Config.ConfigurationString) & " - " & Config.Name & vbTab & vbTab & "uses" & vbTab & ZENMEFEN.Common.GeneralFunctions.GetConfigurationEnum(enumDteSsisConfigType.cfgEnvVariable) & ".", oLogEntry, ZENMEFEN.Common.enumIconType.ICON_WARNING, "", Nothing, "", True)
                                    Else
                                        cfgFilesCol.Add(GeneralFunctions.BuildOnProcessInformationMessage(ZENMEFEN.Common.GeneralFunctions.GetConfigurationEnum(enumDteSsisConfigType.cfgEnvVariable), Config.ConfigurationType))
                                    End If
                                Case Else
                            End Select
                        Catch ex
                            Me.WriteToErrorLog(ZENMEFEN.SSISCommon.GlobalDeclare.PREFIX_BESTPRACTICE & "Recommended to follow logging standards: unable to determine" & vbTab & Config.Name & vbTab & "uses a configuration file", oLogEntry, ZENMEFEN.Common.enumIconType.ICON_ERROR, "", Nothing, "", True)
                        End Try
                    End While
                End If

                ' Connections should use a configuration file
                connenum = pkg.Connections.GetEnumerator

                ' Each connection is matched against cfgFilesCol first; its own properties are
                ' examined only when no entry contains its name in single quotes.
                While connenum.MoveNext
                    Conn = connenum.Current

                    ' Both flags are reset for each connection so a result never carries over from
                    ' the previous one.
                    bConfigFilesExist = False
                    bRequiredConfigExist = False

                    Try
                        For Each cfgFileString In cfgFilesCol
                            ' GetStringPosition must return above zero; a connection named Src
                            ' matches any entry containing 'Src' with the quotes.
                            If GeneralFunctions.GetStringPosition(cfgFileString.ToString, "'" & Conn.Name & "'") > 0 Then
                                bConfigFilesExist = True
                                Exit For
                            End If
                        Next
                        If Not bConfigFilesExist Then
                            ' A non-empty ConnectionString counts as configured by itself; only an
                            ' empty one leads to the per-type property check.
                            If GeneralFunctions.IsStringNullOrEmpty(Conn.Properties("ConnectionString").GetValue(Conn)) Then
                                ' The type comes from CreationName. Database, OLAP, SMO server and
                                ' SMTP types need a ServerName value, FlatFile needs FilePath and
                                ' File needs FileName. Any other type counts as not configured.
                                Select Case GeneralFunctions.GetConnectionTypeEnum(Conn.CreationName)
                                    Case enumConnectionType.OleDb, enumConnectionType.AdoNet, enumConnectionType.Odbc, enumConnectionType.OLEDB, enumConnectionType.SqlMobile, enumConnectionType.ODBC, enumConnectionType.MSOLAP90, enumConnectionType.MSOLAP100, enumConnectionType.SMOSERVER, enumConnectionType.Smtp
                                        If GeneralFunctions.IsStringNullOrEmpty(Conn.Properties("ServerName").GetValue(Conn)) Then
                                            bRequiredConfigExist = False
                                        Else
                                            bRequiredConfigExist = True
                                        End If
                                    Case enumConnectionType.FlatFile
                                        If GeneralFunctions.IsStringNullOrEmpty(Conn.Properties("FilePath").GetValue(Conn)) Then
                                            bRequiredConfigExist = False
                                        Else
                                            bRequiredConfigExist = True
                                        End If
                                    Case enumConnectionType.File
                                        If GeneralFunctions.IsStringNullOrEmpty(Conn.Properties("FileName").GetValue(Conn)) Then
                                            bRequiredConfigExist = False
                                        Else
                                            bRequiredConfigExist = True
                                        End If
                                    Case Else
                                        bRequiredConfigExist = False
                                End Select
                            Else
                                bRequiredConfigExist = True
                            End If
                        End If


                        ' A warning is written only when neither a matching list entry nor a
                        ' required property value was found.
                        If Not bConfigFilesExist AndAlso Not bRequiredConfigExist Then

                            Me.WriteToErrorLog(ZENMEFEN.SSISCommon.GlobalDeclare.PREFIX_BESTPRACTICE & "Recommended to follow logging standards: connection '" & Conn.Name & "' does not use a configuration file", oLogEntry, ZENMEFEN.Common.enumIconType.ICON_WARNING, "", Nothing, "", True)
                        End If
                    Catch exa
                        ' A property lookup that throws is logged with the error icon for that
                        ' connection, and the loop continues with the next one.
                        Me.WriteToErrorLog(ZENMEFEN.SSISCommon.GlobalDeclare.PREFIX_BESTPRACTICE & "Recommended to follow logging standards: unable to determine connection '" & Conn.Name & "' does not use a configuration file", oLogEntry, ZENMEFEN.Common.enumIconType.ICON_ERROR, "", Nothing, "", True)
                    End Try
                End While
            End If

        Catch exb
        End Try

    End Sub

#End Region

#Region "Connection Methods"

    ''' <summary>
    ''' Adds a connection of the given type to pPkg and names it. For the OLEDB and ADO.NET creation
    ''' names it also builds a connection string from the server, catalog and credentials; other
    ''' types come back with only the name set. An empty user name selects Windows integrated
    ''' security; otherwise the user ID and password are written into the string.
    ''' </summary>
    Private Function AddConnectionManager(ByVal pPkg As Microsoft.SqlServer.Dts.Runtime.Package, Optional ByVal p_ConnectionType As ZENMEFEN.Common.WrapperGlobalDef.enumConnectionType = enumConnectionType.OleDb, Optional ByVal p_ConnectionName As String = "", Optional ByVal p_ServerName As String = "", Optional ByVal p_UserName As String = "", Optional ByVal p_Password As String = "", Optional ByVal p_InitialCatalog As String = "", Optional ByVal p_Provider As String = "SQLOLEDB") As Microsoft.SqlServer.Dts.Runtime.ConnectionManager
        Dim newConn As Microsoft.SqlServer.Dts.Runtime.ConnectionManager
        Dim sProvider As String
        Dim sCreationName As String
        Dim sSelectedProvider As String

        ' Determine Provider if null
        p_Provider = GeneralFunctions.GetConnectionProvider(p_Provider)

        ' Add new connection
        newConn = pPkg.Connections.Add(GeneralFunctions.GetConnectionType(p_ConnectionType))

        ' Set connection name
        If p_ConnectionName = "" Then
            ' Add has already run, so Count includes the new connection. A package with 2
            ' connections gets the name "<type> 3".
            p_ConnectionName = GeneralFunctions.GetConnectionType(p_ConnectionType) & " " & CStr(pPkg.Connections.Count)
        End If

        ' The name is either the caller's p_ConnectionName or the generated type-and-count name
        ' from above.
        newConn.Name = p_ConnectionName


        ' Get the connection type
        sCreationName = GeneralFunctions.GetConnectionType(p_ConnectionType)

        ' Determine connection type and set parameters
        If sCreationName = "OLEDB" Then
            sSelectedProvider = p_Provider
            ' Only the SQLOLEDB provider gets the short form with no Initial Catalog. Any other
            ' provider is replaced by PROVIDER_SQLNCLI_100, so the provider argument only chooses
            ' between these two forms.
            If sSelectedProvider = "SQLOLEDB" Then
                If p_UserName = "" Then
                    newConn.ConnectionString = "Provider=SQLOLEDB;Integrated Security=SSPI;Data Source=" & p_ServerName & ";"
                Else
                    newConn.ConnectionString = "Provider=SQLOLEDB;User ID=" & p_UserName & ";Password=" & p_Password & ";Data Source=" & p_ServerName & ";"
                End If
            Else
                sProvider = ZENMEFEN.Common.WrapperGlobalDef.PROVIDER_SQLNCLI_100
                ' The catalog part is added only when p_InitialCatalog is non-empty; server S,
                ' catalog C and no user give Integrated Security=SSPI;Initial Catalog=C;Data
                ' Source=S;Auto Translate=False; after the provider.
                If p_UserName = "" Then
                    newConn.ConnectionString = "Provider=" & sProvider & ";Integrated Security=SSPI;" & IIf(p_InitialCatalog = "", "", "Initial Catalog=" & p_InitialCatalog & ";") & "Data Source=" & p_ServerName & ";Auto Translate=False;"
                Else
                    newConn.ConnectionString = "Provider=" & sProvider & ";User ID=" & p_UserName & ";Password=" & p_Password & ";" & IIf(p_InitialCatalog = "", "", "Initial Catalog=" & p_InitialCatalog & ";") & "Data Source=" & p_ServerName & ";"
                End If
            End If
        Else
            If sCreationName = "ADO.NET" Then
                ' ADO.NET strings name no provider; user U, password P, server S and no catalog
                ' give User ID=U;Password=P;Data Source=S;Persist Security Info=False;.
                If p_UserName = "" Then
                    newConn.ConnectionString = "Integrated Security=True;" & IIf(p_InitialCatalog = "", "", "Initial Catalog=" & p_InitialCatalog & ";") & "Data Source=" & p_ServerName & ";"
                Else
                    newConn.ConnectionString = "User ID=" & p_UserName & ";Password=" & p_Password & ";" & IIf(p_InitialCatalog = "", "", "Initial Catalog=" & p_InitialCatalog & ";") & "Data Source=" & p_ServerName & ";Persist Security Info=False;"
                End If
            Else
            End If
        End If

        ' Return the connection info
        Return newConn

    End Function

#End Region

#End Region

#End Region

#End Region

End Class
