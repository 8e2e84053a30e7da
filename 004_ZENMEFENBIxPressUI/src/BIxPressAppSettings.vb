Imports System.Xml.Serialization

Imports ZENMEFEN.Common

''' <summary>
''' Holds the open profile's folder and the SSIS settings loaded from it, and routes load, save and
''' default calls to the SSIS settings object.
''' </summary>
Public Class BIxPressAppSettings : Implements ZENMEFEN.Common.IAppSettings
    'holds SSIS settings for open profile
    Private _SSISSetting As SSISAppSettings
    Private _ProfileFolderPath As String
    Public Property SSISSettings() As SSISAppSettings
        Get
            Return _SSISSetting
        End Get
        Set(ByVal Value As SSISAppSettings)
            _SSISSetting = Value
        End Set
    End Property
    Public Property ProfileFolderPath() As String Implements ZENMEFEN.Common.IAppSettings.ProfileFolderPath
        Get
            Return _ProfileFolderPath
        End Get
        Set(ByVal Value As String)
            _ProfileFolderPath = Value
        End Set
    End Property

    ''' <summary>
    ''' Records the folder before anything else so that every fallback SSISAppSettings built below
    ''' gets the same folder. A folder that cannot be created shows an error, resets to defaults and
    ''' skips reading the file. For a profile type other than ALL or SSIS, the current SSIS settings
    ''' are left as they were.
    ''' </summary>
    Public Sub LoadSettings(ByVal sProfilePath As String, ByVal iProfileType As ZENMEFEN.Common.enumProfileType)
        ProfileFolderPath = sProfilePath
        Try
            If Not IO.Directory.Exists(sProfilePath) Then
                IO.Directory.CreateDirectory(sProfilePath)
            End If
        Catch ex As Exception

            BIxPressUtil.ShowErrorMessage(GlobalDeclare.STR_ErrorLoadProfile & ex.Message, False, GlobalDeclare.STR_Caption_Error, Nothing)
            LoadDefaultSettings(iProfileType)

            Exit Sub
        End Try
        Try
            If iProfileType = enumProfileType.ALL Or iProfileType = enumProfileType.SSIS Then
                Dim sSSISProfile As String = IO.Path.Combine(sProfilePath, GlobalDeclare.STR_Profile_SSIS_File)
                If IO.File.Exists(sSSISProfile) Then
                    ' Reads the SSIS settings back with the profile formatter. Any failure in
                    ' reading or casting falls through to the catch, which replaces the settings
                    ' with defaults.
                    _SSISSetting = ApplicationHelper.DeSerializeObject(sSSISProfile, GetType(SSISAppSettings), GlobalDeclare.PROFILE_FORMATTER)
                    ' The file path is not persisted (it is NonSerialized and XmlIgnore), so it
                    ' must be set again after reading, or the later SaveSettings would exit
                    ' without writing.
                    _SSISSetting.SettingFilePath = sSSISProfile
                Else
                    ' With no file yet, fresh defaults are created for this folder. Their
                    ' SettingFilePath already points at the same file name, so the first save
                    ' creates it.
                    _SSISSetting = New SSISAppSettings(True, Me.ProfileFolderPath)
                End If
            End If
        Catch ex As Exception
            BIxPressUtil.ShowErrorMessage(GlobalDeclare.STR_ErrorCustomSecretKeyProfileFile & ex.Message, False, GlobalDeclare.STR_Caption_Error, Nothing)
            ' Reports the failure and falls back to defaults instead of leaving a partly read
            ' object. The bad file stays on disk until the next save overwrites it.
            _SSISSetting = New SSISAppSettings(True, Me.ProfileFolderPath)

        End Try
    End Sub

    ''' <summary>
    ''' The actual write is done by SSISAppSettings.SaveSettings. Any exception it throws is caught
    ''' here and shown, so the caller never sees it.
    ''' </summary>
    Public Sub SaveSettings(ByVal iProfileType As ZENMEFEN.Common.enumProfileType) Implements ZENMEFEN.Common.IAppSettings.SaveSettings
        Try
            If iProfileType = enumProfileType.ALL Or iProfileType = enumProfileType.SSIS Then
                SSISSettings.SaveSettings(enumProfileType.SSIS)

            End If
        Catch ex As Exception
            BIxPressUtil.ShowErrorMessage(GlobalDeclare.STR_ErrorSaveProfileSetting & ex.Message, False, GlobalDeclare.STR_Caption_Error, Nothing)
        End Try

    End Sub

    Public Sub LoadDefaultSettings(ByVal iProfileType As ZENMEFEN.Common.enumProfileType) Implements ZENMEFEN.Common.IAppSettings.LoadDefaultSettings
        If iProfileType = enumProfileType.ALL Or iProfileType = enumProfileType.SSIS Then
            ' With no SSIS object yet, a new one is built, which loads defaults in its
            ' constructor. Otherwise the existing object is reset in place, which keeps its paths
            ' and MRU list.
            If SSISSettings Is Nothing Then
                SSISSettings = New SSISAppSettings(True, Me.ProfileFolderPath)
            Else
                SSISSettings.LoadDefaultSettings(enumProfileType.SSIS)
            End If

        End If
    End Sub

    ''' <summary>
    ''' Nothing in the settings needs adjusting around serialization.
    ''' </summary>
    Public Sub AdjustAfterDeSerialize(ByVal setting As ZENMEFEN.Common.IAppSettings) Implements ZENMEFEN.Common.IAppSettings.AdjustAfterDeSerialize
    End Sub

    ''' <summary>
    ''' Like AdjustAfterDeSerialize, this has nothing to adjust.
    ''' </summary>
    Public Sub AdjustBeforeSerialize(ByVal setting As ZENMEFEN.Common.IAppSettings) Implements ZENMEFEN.Common.IAppSettings.AdjustBeforeSerialize
    End Sub

    ''' <summary>
    ''' These three properties start at 0 and are not set anywhere in this class.
    ''' </summary>
    Public Property AppSettingMajor() As Int32 Implements ZENMEFEN.Common.IAppSettings.AppSettingMajor
    Public Property AppSettingMinor() As Int32 Implements ZENMEFEN.Common.IAppSettings.AppSettingMinor
    Public Property AppSettingBuild() As Int32 Implements ZENMEFEN.Common.IAppSettings.AppSettingBuild

End Class

''' <summary>
''' Bundles all persisted SSIS settings into one serializable object, so a whole profile is read or
''' written in a single call.
''' </summary>
<Serializable()> Public Class SSISAppSettings
    Implements ZENMEFEN.Common.IAppSettings

    'MRU list for server connection
    Public MRUServers As New ArrayList

    'actual settings which persist
    Private _AuditReportSettings As ArgAuditReport
    Private _AuditSettings As ArgAudit
    Private _NotificationSettings As ArgNotification
    Private _DeploymentSettings As ArgDeploy
    Private _SnippetSettings As ArgSnippet

    ''' <summary>
    ''' Both path fields are marked NonSerialized, so they are never written to the profile file and
    ''' must be filled in again after each load.
    ''' </summary>
    <NonSerialized()> Private _ProfileFolderPath As String
    <NonSerialized()> Private _SettingFilePath As String

    'new instance is used to pass in SSIS setting in one object, instead of 4 settings object, so sending 1 object is easier
    Public Sub New(ByVal bLoadDefault As Boolean, ByVal sProfileFolderPath As String)
        ' SettingFilePath is set only when a folder is given. With Nothing or "" it stays empty,
        ' and SaveSettings then does nothing.
        ProfileFolderPath = sProfileFolderPath
        If Not String.IsNullOrEmpty(sProfileFolderPath) Then SettingFilePath = IO.Path.Combine(sProfileFolderPath, GlobalDeclare.STR_Profile_SSIS_File)
        'put empty item which is on top of list
        MRUServers.Add(My.Resources.CON_QAServerMRUListEmptyItem)
        ' Runs after the MRU item is added. It only fills the five settings objects and does not
        ' touch MRUServers.
        LoadDefaultSettings(enumProfileType.SSIS)
    End Sub

    'default sub is needed for serialize object
    Public Sub New()

        'put empty item which is on top of list as first item, so server name is by default empty
        MRUServers.Add(My.Resources.CON_QAServerMRUListEmptyItem)
    End Sub


    'make the property only for setting purpose (no unique ID is propagated), then can be used to create persistent storage
    Public Property AuditReportSettings() As ArgAuditReport
        Get
            Return _AuditReportSettings
        End Get
        Set(ByVal value As ArgAuditReport)
            _AuditReportSettings = value
        End Set
    End Property

    Public Property AuditSettings() As ArgAudit
        Get
            Return _AuditSettings
        End Get
        Set(ByVal value As ArgAudit)
            _AuditSettings = value
        End Set
    End Property

    Public Property NotificationSettings() As ArgNotification
        Get
            Return _NotificationSettings
        End Get
        Set(ByVal value As ArgNotification)
            _NotificationSettings = value
        End Set
    End Property

    Public Property DeploymentSettings() As ArgDeploy
        Get
            Return _DeploymentSettings
        End Get
        Set(ByVal value As ArgDeploy)
            _DeploymentSettings = value
        End Set
    End Property

    Public Property SnippetSettings() As ArgSnippet
        Get
            Return _SnippetSettings
        End Get
        Set(ByVal value As ArgSnippet)
            _SnippetSettings = value
        End Set
    End Property


    ''' <summary>
    ''' Replaces all five settings objects with new instances built with True. Callers holding the
    ''' old instances keep stale copies. MRUServers is not cleared. For a type other than ALL or
    ''' SSIS, nothing changes.
    ''' </summary>
    Public Sub LoadDefaultSettings(ByVal SettingType As ZENMEFEN.Common.enumProfileType) Implements ZENMEFEN.Common.IAppSettings.LoadDefaultSettings
        If SettingType = enumProfileType.ALL Or SettingType = enumProfileType.SSIS Then
            _AuditSettings = New ArgAudit(True)
            _AuditReportSettings = New ArgAuditReport(True)
            _NotificationSettings = New ArgNotification(True)
            _DeploymentSettings = New ArgDeploy(True)
            _SnippetSettings = New ArgSnippet(True)
        End If
    End Sub

    Public Property ProfileFolderPath() As String Implements ZENMEFEN.Common.IAppSettings.ProfileFolderPath
        Get
            Return _ProfileFolderPath
        End Get
        Set(ByVal value As String)
            _ProfileFolderPath = value
        End Set
    End Property

    ''' <summary>
    ''' XmlIgnore keeps this path out of XML output as well, to match the NonSerialized field behind
    ''' it.
    ''' </summary>
    <XmlIgnore()> Public Property SettingFilePath() As String
        Get
            Return _SettingFilePath
        End Get
        Set(ByVal value As String)
            _SettingFilePath = value
        End Set
    End Property


    Public Sub SaveSettings(ByVal SettingType As ZENMEFEN.Common.enumProfileType) Implements ZENMEFEN.Common.IAppSettings.SaveSettings
        ' Skips the write when no path is known, for example for an object built without a folder,
        ' or one read back without its path being set again.
        If String.IsNullOrEmpty(SettingFilePath) Then
            Exit Sub
        End If
        ' Writes the whole object, including the MRU list and all five settings objects.
        ' Exceptions are not caught here; BIxPressAppSettings.SaveSettings catches them.
        ApplicationHelper.SerializeObject(Me, Me.SettingFilePath, GlobalDeclare.PROFILE_FORMATTER)
    End Sub

    ''' <summary>
    ''' Nothing in the settings needs adjusting around serialization.
    ''' </summary>
    Public Sub AdjustAfterDeSerialize(ByVal setting As ZENMEFEN.Common.IAppSettings) Implements ZENMEFEN.Common.IAppSettings.AdjustAfterDeSerialize
    End Sub

    Public Sub AdjustBeforeSerialize(ByVal setting As ZENMEFEN.Common.IAppSettings) Implements ZENMEFEN.Common.IAppSettings.AdjustBeforeSerialize
    End Sub

    ''' <summary>
    ''' Auto-properties that keep their default of 0 unless set by a caller or restored when the
    ''' object is read back.
    ''' </summary>
    Public Property AppSettingMajor() As Int32 Implements ZENMEFEN.Common.IAppSettings.AppSettingMajor
    Public Property AppSettingMinor() As Int32 Implements ZENMEFEN.Common.IAppSettings.AppSettingMinor
    Public Property AppSettingBuild() As Int32 Implements ZENMEFEN.Common.IAppSettings.AppSettingBuild

End Class
