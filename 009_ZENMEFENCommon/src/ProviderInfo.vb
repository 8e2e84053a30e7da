''' <summary>
''' Holds a serializable description of one data provider: identifying names, vendor, API type,
''' free-text version and connection string format, and per-feature and per-platform support states.
''' Every property is a plain get/set over its own private field, with no validation, defaults or
''' links between properties, so callers fill each one in separately. ToString returns the friendly
''' name, so lists or controls that show the object display that name. BuildConnectionString hands
''' the whole instance, with the caller's credentials, to DatabaseHelper to produce the final
''' string.
''' </summary>
<Serializable()> _
Public Class ProviderInfo

#Region " Class Variables"
    Private _id As Integer
    Private _DataSource As String
    Private _vendor As String
    Private _apiType As enumProviderType
    Private _supportedVersion As String
    ''' <summary>
    ''' Each enumSupportState field is independent. Setting one support flag never changes another,
    ''' so related flags can disagree unless callers keep them consistent.
    ''' </summary>
    Private _SSISSupport As enumSupportState
    Private _queryParamSupport As enumSupportState
    Private _storedProcParamSupport As enumSupportState
    Private _friendlyName As String
    Private _providerName As String
    Private _LikeSearch As enumSupportState
    Private _Qualifier As String
    Private _PreferenceOrder As Integer
    Private _ConnectionStringFormat As String
    ''' <summary>
    ''' The general 64-bit flag and the x64, IA64 and HPIntegrity flags are stored separately.
    ''' Setting Has64bitSupport does not set x64Support or IA64Support, nor the reverse.
    ''' </summary>
    Private _has64bitSupport As enumSupportState
    Private _x64Support As enumSupportState
    Private _ia64Support As enumSupportState
    Private _HPIntegrity As enumSupportState
    Private _IntegratedSecurityValue As String
    ''' <summary>
    ''' A Boolean field starts as False, so a provider counts as not third-party until
    ''' Is3rdPartyDriver is set.
    ''' </summary>
    Private _3rdPartyDriver As Boolean
#End Region

#Region " Class methods"
    Public Property Is3rdPartyDriver() As Boolean

        Get
            Return _3rdPartyDriver
        End Get
        Set(ByVal Value As Boolean)
            _3rdPartyDriver = Value
        End Set
    End Property
    ''' <summary>
    ''' Kept as a raw string and returned exactly as assigned. Nothing in this class interprets or
    ''' checks the value.
    ''' </summary>
    Public Property IntegratedSecurityValue() As String

        Get
            Return _IntegratedSecurityValue
        End Get
        Set(ByVal Value As String)
            _IntegratedSecurityValue = Value
        End Set
    End Property
    ''' <summary>
    ''' Returns Nothing when FriendlyName was never set, because a String field starts as Nothing. A
    ''' control that shows this object may then display an empty entry.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return _friendlyName
    End Function
#End Region

#Region " Constructor"
#End Region
#Region " Class Properties"
    '//     ProviderInfo Class Properties

    Public Property ID() As Integer

        Get
            Return _id
        End Get
        Set(ByVal Value As Integer)
            _id = Value
        End Set
    End Property
    Public Property DataSource() As String

        Get
            Return _DataSource
        End Get
        Set(ByVal Value As String)
            _DataSource = Value
        End Set
    End Property
    Public Property Vendor() As String

        Get
            Return _vendor
        End Get
        Set(ByVal Value As String)
            _vendor = Value
        End Set
    End Property
    Public Property APIType() As enumProviderType

        Get
            Return _apiType
        End Get
        Set(ByVal Value As enumProviderType)
            _apiType = Value
        End Set
    End Property

    ''' <summary>
    ''' The plural property name is backed by the singular field _supportedVersion. The text is
    ''' stored as given and never parsed into separate versions.
    ''' </summary>
    Public Property SupportedVersions() As String

        Get
            Return _supportedVersion
        End Get
        Set(ByVal Value As String)
            _supportedVersion = Value
        End Set
    End Property
    Public Property SSISSupport() As enumSupportState

        Get
            Return _SSISSupport
        End Get
        Set(ByVal Value As enumSupportState)
            _SSISSupport = Value
        End Set
    End Property
    Public Property QueryParamSupport() As enumSupportState

        Get
            Return _queryParamSupport
        End Get
        Set(ByVal Value As enumSupportState)
            _queryParamSupport = Value
        End Set
    End Property
    Public Property StoredProcParamSupport() As enumSupportState

        Get
            Return _storedProcParamSupport
        End Get
        Set(ByVal Value As enumSupportState)
            _storedProcParamSupport = Value
        End Set
    End Property
    Public Property FriendlyName() As String

        Get
            Return _friendlyName
        End Get
        Set(ByVal Value As String)
            _friendlyName = Value
        End Set
    End Property
    Public Property ProviderName() As String

        Get
            Return _providerName
        End Get
        Set(ByVal Value As String)
            _providerName = Value
        End Set
    End Property
    Public Property LikeSearch() As enumSupportState

        Get
            Return _LikeSearch
        End Get
        Set(ByVal Value As enumSupportState)
            _LikeSearch = Value
        End Set
    End Property
    Public Property Qualifier() As String

        Get
            Return _Qualifier
        End Get
        Set(ByVal Value As String)
            _Qualifier = Value
        End Set
    End Property
    ''' <summary>
    ''' Starts at 0 when unset. This class does not compare or sort by the value, and it does not
    ''' stop two providers from having the same order.
    ''' </summary>
    Public Property PreferenceOrder() As Integer

        Get
            Return _PreferenceOrder
        End Get
        Set(ByVal Value As Integer)
            _PreferenceOrder = Value
        End Set
    End Property
    ''' <summary>
    ''' Stored but never read inside this class. It stays reachable through the instance that
    ''' BuildConnectionString passes on as Me.
    ''' </summary>
    Public Property ConnectionStringFormat() As String

        Get
            Return _ConnectionStringFormat
        End Get
        Set(ByVal Value As String)
            _ConnectionStringFormat = Value
        End Set
    End Property
    Public Property Has64bitSupport() As enumSupportState

        Get
            Return _has64bitSupport
        End Get
        Set(ByVal Value As enumSupportState)
            _has64bitSupport = Value
        End Set
    End Property
    Public Property x64Support() As enumSupportState

        Get
            Return _x64Support
        End Get
        Set(ByVal Value As enumSupportState)
            _x64Support = Value
        End Set
    End Property
    Public Property IA64Support() As enumSupportState

        Get
            Return _ia64Support
        End Get
        Set(ByVal Value As enumSupportState)
            _ia64Support = Value
        End Set
    End Property
    Public Property HPIntegrity() As enumSupportState

        Get
            Return _HPIntegrity
        End Get
        Set(ByVal Value As enumSupportState)
            _HPIntegrity = Value
        End Set
    End Property

#End Region

#Region " Class Methods"
    '//     ProviderInfo Class Methods
    Public Function BuildConnectionString(ByVal DataSource As String, ByVal UserName As String, ByVal Password As String, ByVal TrustedConnection As String, ByVal ExtendedAttr As String) As String
        ' The DataSource parameter hides the DataSource property inside this method. The value
        ' passed to the helper is therefore the argument, not the stored property. Any further
        ' provider detail the helper needs can only come through Me, so the properties should be
        ' set before this call.
        Return DatabaseHelper.BuildConnectionString(Me, DataSource, UserName, Password, TrustedConnection, ExtendedAttr)
    End Function

#End Region


End Class
