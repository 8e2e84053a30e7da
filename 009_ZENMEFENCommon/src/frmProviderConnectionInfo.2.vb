Imports System
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms
Imports Microsoft.Win32

Partial Public Class frmProviderConnectionInfo
    Inherits System.Windows.Forms.Form


#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region


    Private m_oLogEntries As LogEntryCollection
    Dim iImageIndex As Integer = 8


    Private m_sConnectionString As String
    Private m_sConnectionStringNoPassword As String


#Region " Public Property"


    ''' <summary>
    ''' Reprsents the package name that the connection belongs to
    ''' </summary>
    Friend WriteOnly Property PackageName() As String
        Set(ByVal Value As String)
            m_sPackageName = Value
        End Set
    End Property


    ''' <summary>
    ''' Represents the name of the new provider selected from the user.
    ''' m_cboProvider.SelectedValue
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    Public Property NewProvider() As ProviderInfo
        Get
            Return m_NewProviderInfo
        End Get
        Set(ByVal Value As ProviderInfo)
            m_NewProviderInfo = Value
        End Set
    End Property


    ''' <summary>
    ''' Writes straight into the no-password text box, which GetNewProviderFromUser reads back on OK
    ''' as a result.
    ''' </summary>
    Public WriteOnly Property ConnectionStringNoPassword() As String
        Set(ByVal value As String)
            m_TextBoxConnectionStringNoPassword.Text = value
        End Set
    End Property


    ''' <summary>
    ''' Type of the data source used in dialog box
    ''' </summary>
    ''' <remarks>
    ''' The selection does not affect the return connection string. It is 
    ''' for display purpose only.
    ''' </remarks>
    Public WriteOnly Property ConnectionTypeMode() As enumConnectionType
        Set(ByVal Value As enumConnectionType)
            m_oConnectionTypeMode = CInt(Value)
        End Set
    End Property

#End Region

    ''' <summary>
    ''' The constructor whcih creates a list of providers that will be posted to the m_cboDataProvider control.
    ''' </summary>
    ''' <param name="sPackageName">Used for display purposed.  Not used in the factory program.</param>
    ''' <param name="sObjectID">Used for display purposed.  Not used in the factory program.</param>
    ''' <param name="iPromptOption"></param>
    ''' <param name="sOldProviderName"></param>
    ''' <param name="UseTrustedConnection"></param>
    ''' <param name="sDataSource"></param>
    ''' <param name="sCatalog"></param>
    ''' <param name="sUserID"></param>
    ''' <param name="sPassword"></param>
    ''' <param name="bShowADONET">Indicate if ADO.NET provider should be shown.</param>
    ''' <param name="bShow3rdPartyDrivers">Indicate if 3rd party data provider in package like Teradata and Stelant</param>
    Public Sub SetData(ByVal sPackageName As String, _
                       ByVal sObjectID As String, _
                       ByVal iPromptOption As enumPromptOption, _
                       ByVal sOldProviderName As String, _
                       ByVal UseTrustedConnection As Boolean, _
                       ByVal sDataSource As String, _
                       ByVal sCatalog As String, _
                       ByVal sUserID As String, _
                       ByVal sPassword As String, _
                       ByVal bShowADONET As Boolean, _
                       ByVal bShowOLEDB As Boolean, _
                       ByVal bSupportForX64 As Boolean, _
                       ByVal bSupportForIA64 As Boolean, _
                       ByVal bSupportForHPIntegrity As Boolean, _
                       ByVal bShow3rdPartyDrivers As Boolean)
        ' SetData writes the same display flags as the ShowOLEDB, ShowADONET and platform
        ' properties, so whichever runs last wins.
        Try

            m_bShowOLEDB = bShowOLEDB
            m_bShowADONET = bShowADONET
            m_bSupportForX64 = bSupportForX64
            m_bSupportForIA64 = bSupportForIA64
            m_bSupportForHPIntegrity = bSupportForHPIntegrity
            m_bShow3rdPartyDrivers = bShow3rdPartyDrivers
            m_bUseTrustedConnection = UseTrustedConnection
            m_sDataSource = sDataSource
            m_sCatalog = sCatalog
            m_sUserID = sUserID
            m_sPassword = sPassword

            ' OriginalProvider must be set before this call because it supplies the header. The
            ' bare Throw below rethrows with the original stack trace.
            m_lblNewProvider.Text = OriginalProvider.ProviderInfoSource.ToString + " Connection Manager"
        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' DataSource and Catalog hold the values passed in. GetNewProviderFromUser takes its results
    ''' from the connection string instead.
    ''' </summary>
    Public Property DataSource() As String
        Get
            Return m_sDataSource
        End Get
        Set(ByVal Value As String)
            m_sDataSource = Value
        End Set
    End Property

    Public Property Catalog() As String
        Get
            Return m_sCatalog
        End Get
        Set(ByVal Value As String)
            m_sCatalog = Value
        End Set
    End Property

    Public ReadOnly Property PromptOptionSelection() As Integer
        Get
            ' Returns the raw combo index, which is -1 when nothing is selected.
            Return m_cboPromptOption.SelectedIndex
        End Get
    End Property


    ''' <summary>
    ''' Indicates if ODBC should be shown.
    ''' </summary>
    ''' <remarks>
    ''' This is used to selectively show all available provider in your package.
    ''' </remarks>
    Public WriteOnly Property ShowODBC() As Boolean
        Set(ByVal Value As Boolean)
            m_bShowODBC = Value
        End Set
    End Property

    ''' <summary>
    ''' Indicates if ADO should be shown.
    ''' </summary>
    ''' <remarks>
    ''' This is used to selectively show all available provider in your package.
    ''' </remarks>
    Public WriteOnly Property ShowADONET() As Boolean
        Set(ByVal Value As Boolean)
            m_bShowADONET = Value
        End Set
    End Property

    ''' <summary>
    ''' Indicates if OLEDB should be shown.
    ''' </summary>
    ''' <remarks>
    ''' This is used to selectively show all available provider in your package.
    ''' </remarks>
    Public WriteOnly Property ShowOLEDB() As Boolean
        Set(ByVal Value As Boolean)
            m_bShowOLEDB = Value
        End Set
    End Property

    Public WriteOnly Property ConnectionName() As String
        Set(ByVal value As String)
            m_sConnectionName = value
        End Set
    End Property

    Public WriteOnly Property SupportForX64() As Boolean
        Set(ByVal Value As Boolean)
            m_bSupportForX64 = Value
        End Set
    End Property

    Public WriteOnly Property SupportForIA64() As Boolean
        Set(ByVal Value As Boolean)
            m_bSupportForIA64 = Value
        End Set
    End Property

    Public WriteOnly Property SupportForHPIntegrity() As Boolean
        Set(ByVal Value As Boolean)
            m_bSupportForHPIntegrity = Value
        End Set
    End Property

    Public WriteOnly Property Show3rdPartyDrivers() As Boolean
        Set(ByVal Value As Boolean)
            m_bShow3rdPartyDrivers = Value
        End Set
    End Property


    Public Property Providers() As ProviderInfoCollection
        Get
            Return m_oProviders
        End Get
        Set(ByVal value As ProviderInfoCollection)
            m_oProviders = value
        End Set
    End Property


    '''<summary>
    '''Single write only property that represents the trusted connection information.
    '''</summary>
    Public WriteOnly Property UseTrustedConnection() As Boolean
        Set(ByVal Value As Boolean)
            m_bUseTrustedConnection = Value
        End Set
    End Property


    Public WriteOnly Property UserID() As String
        Set(ByVal Value As String)
            m_sUserID = Value
        End Set
    End Property

    Public WriteOnly Property Password() As String
        Set(ByVal Value As String)
            m_sPassword = Value
        End Set
    End Property

    ''' <summary>
    ''' Represents the selection of the remember connection option.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    Public Property RememberSettingOption() As enumRememberSettingsOption
        Get
            ' The getter reads the combo box while the setter stores to a field, so reading does
            ' not return a value just set unless the form copies it into the combo. -1 means no
            ' selection.
            Return CInt(Me.m_cboRememberSettingsOnPackageLevel.SelectedIndex)
        End Get
        Set(ByVal Value As enumRememberSettingsOption)
            m_oRememberSettingsOnPackageLevel = CInt(Value)
        End Set
    End Property

    ''' <summary>
    ''' Connection string return from the form.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    Public ReadOnly Property ConnectionString() As String
        Get
            ' Reads the visible text box, so it reflects any edit the user typed.
            Return m_TextBoxConnectionString.Text
        End Get
    End Property
End Class
