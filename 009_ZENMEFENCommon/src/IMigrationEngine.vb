' Declares a package migration engine. Callers set options through properties, such as connection
' details, validation flags, SMTP settings and overwrite mode, then call MigratePackage, whose
' enumMigrationType argument picks one of four source-to-target pairs. Progress and outcome come
' back through the On* events, whose migration events share their signatures with
' IMigrationEvents. Log and validation messages are exposed as read-only LogEntryCollection
' properties, and totals as a MigrationCounter. The DTS* and SSIS* properties hold the same
' connection values that MigratePackage also accepts as parameters.
Imports System.Collections.ObjectModel

Public Interface IMigrationEngine

#Region " Events "
    Event OnValidationWarning(ByVal sender As Object, ByVal warningCode As Integer, ByVal subComponent As String, ByVal description As String, ByVal helpFile As String, ByVal helpContext As Integer, ByVal idofInterfaceWithError As String)
    ''' <summary>
    ''' fireAgain is ByRef, so a handler can write a value back to the code that raised the event;
    ''' the warning and error events have no such parameter.
    ''' </summary>
    Event OnValidationInformation(ByVal sender As Object, ByVal informationCode As Integer, ByVal subComponent As String, ByVal description As String, ByVal helpFile As String, ByVal helpContext As Integer, ByVal idofInterfaceWithError As String, ByRef fireAgain As Boolean)
    Event OnValidationError(ByVal sender As Object, ByVal errorCode As Integer, ByVal subComponent As String, ByVal description As String, ByVal helpFile As String, ByVal helpContext As Integer, ByVal idofInterfaceWithError As String)
    ''' <summary>
    ''' SkipThisPackage is ByRef, so a value a handler sets is visible to the raiser once the event
    ''' returns.
    ''' </summary>
    Event OnMigrationStart(ByVal sender As Object, ByVal PkgGUID As String, ByRef SkipThisPackage As Boolean, ByVal MaxCounter As Integer)
    Event OnMigrationComplete(ByVal sender As Object, ByVal PkgGUID As String, ByVal Success As Boolean)
    Event OnMigrationWarning(ByVal sender As Object, ByVal Message As String)
    Event OnMigrationInformation(ByVal sender As Object, ByVal Message As String)
    Event OnMigrationError(ByVal sender As Object, ByVal Message As String)
    Event OnMigrationProgress(ByVal sender As Object, ByVal CurrentCounter As Integer, ByVal CurrentMsg As String)
    Event OnMigrationAttention(ByVal sender As Object, ByVal Message As String)
#End Region

#Region " Properties "
    Property MigrationRules() As MigrationRuleCollection

    Property MigrationType() As enumMigrationType

    Property ValidateMetaData() As Boolean

    Property ValidatePackageAfterMigration() As Boolean

    Property TotalValidateAlerts() As Integer

    Property ScriptLanguage() As WrapperGlobalDef.enumLanguage

    Property CheckFor64BitSupport() As enumSupportState
    ReadOnly Property EngineType() As WrapperGlobalDef.enumSqlVersion
    ReadOnly Property Description() As String
    Property TempPath() As String
    Property SMTPServer() As String

    Property SMTPRememberSettingOption() As WrapperGlobalDef.enumRememberSettingsOption
    Property SMTPFromEmail() As String
    Property SMTPUseSSL() As Boolean
    Property SMTPUseWinAuth() As Boolean
    Property OverwriteOption() As WrapperGlobalDef.enumOverwriteOption
    Property MigrationCancelled() As Boolean
    Property TargetPackageLocation() As WrapperGlobalDef.enumConnectionLocationType
    Property MigrationHelpDocuments() As Collection(Of HelpDocument)

#End Region

#Region " Methods "

    ''' <summary>
    ''' sURL defaults to an empty string, so callers may pass only the help topic.
    ''' </summary>
    Sub AddHelpDoc(ByVal iTopic As HelpHelper.enumDTSxChangeHelpTopic, Optional ByVal sURL As String = "")

#End Region

#Region " Log File "
    ReadOnly Property LogEntries() As LogEntryCollection
    ReadOnly Property ValidationEntries() As LogEntryCollection
#End Region

    ReadOnly Property Providers() As ProviderInfoCollection

    ''' <summary>
    ''' The property is read-only, so the collection reference cannot be swapped; AddSavedConnection
    ''' returns a Boolean for each addition.
    ''' </summary>
    ReadOnly Property SavedConnections() As ConnectionInfoCollection

    Property ConnectionRememberSettingOption() As WrapperGlobalDef.enumRememberSettingsOption

    ''' <summary>
    ''' Credentials are passed with each call here rather than read from the SSIS* properties, and
    ''' there is no package-location argument, unlike ISSISTools.SSISPackageExists.
    ''' </summary>
    Function SSISPackageExists(ByVal PackagePath As String, ByVal sServer As String, ByVal sUserName As String, ByVal sPassword As String, ByVal bUseWindowsAuthentication As Boolean) As Boolean

    Function ShouldSaveThisPackage(ByVal oDTSPackage As Object) As Boolean

    Function AddSavedConnection(ByVal oConn As ConnectionInfo) As Boolean
    ''' <summary>
    ''' Takes a ConnectionInfo as the search key and returns a ConnectionInfo; bExcludeADONet must
    ''' be supplied on every lookup.
    ''' </summary>
    Function GetSavedConnection(ByVal oConn As ConnectionInfo, ByVal bExcludeADONet As Boolean) As ConnectionInfo


    Sub Validate()

    Sub InitializeEngine()

    Sub UnInitializeEngine()

    ''' <summary>
    ''' Every argument after iMigrationType is optional. Both servers default to "(local)" with
    ''' Windows authentication, both validation flags default to True, oParentDTSPackage defaults to
    ''' Nothing, and overwrite defaults to ALWAYS_OVERWRITE. A call that passes only DTS_TO_DTSX
    ''' therefore runs with all of these values. The result is Object, so the caller must cast it.
    ''' </summary>
    Function MigratePackage(ByVal iMigrationType As enumMigrationType, _
            Optional ByVal sDTSPackagePath As String = "", _
            Optional ByVal sDTSPackageName As String = "", _
            Optional ByVal sDTSServer As String = "(local)", _
            Optional ByVal sDTSUserName As String = "", _
            Optional ByVal sDTSPassword As String = "", _
            Optional ByVal bDTSUseWindowsAuthentication As Boolean = True, _
            Optional ByVal sDTSPackageVersion As String = "", _
            Optional ByVal sDTSPackagePassword As String = "", _
            Optional ByVal sSSISPackagePath As String = "", _
            Optional ByVal sSSISPackageName As String = "", _
            Optional ByVal sSSISServer As String = "(local)", _
            Optional ByVal sSSISUserName As String = "", _
            Optional ByVal sSSISPassword As String = "", _
            Optional ByVal bSSISUseWindowsAuthentication As Boolean = True, _
            Optional ByVal bValidateMetaData As Boolean = True, _
            Optional ByVal bValidatePackageAfterMigration As Boolean = True, _
            Optional ByVal oParentDTSPackage As IMigrationObject = Nothing, _
            Optional ByVal iOverwriteOption As WrapperGlobalDef.enumOverwriteOption = WrapperGlobalDef.enumOverwriteOption.ALWAYS_OVERWRITE) As Object


    Property MigrationSummary() As MigrationCounter
    Sub ResetMigrationSummary()

    ''' <summary>
    ''' The DTS* properties mirror the sDTS* parameters of MigratePackage, including the package
    ''' version and the package password.
    ''' </summary>
    Property DTSPackagePath() As String
    Property DTSPackageName() As String
    Property DTSServer() As String
    Property DTSUserName() As String
    Property DTSPassword() As String
    Property DTSUseWindowsAuthentication() As Boolean
    Property DTSPackageVersion() As String
    Property DTSPackagePassword() As String

    ''' <summary>
    ''' The SSIS* properties mirror the sSSIS* parameters; RememberDTSPackagePassword, at the end,
    ''' belongs with the DTS password properties above.
    ''' </summary>
    Property SSISPackagePath() As String
    Property SSISPackageName() As String
    Property SSISServer() As String
    Property SSISUserName() As String
    Property SSISPassword() As String
    Property SSISUseWindowsAuthentication() As Boolean
    Property RememberDTSPackagePassword() As Boolean
End Interface
