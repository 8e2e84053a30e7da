Imports System.Text
Imports ZENMEFEN.Common.DatabaseHelper
Imports System.Xml.Serialization
Imports System.Security.Cryptography
Imports System.IO
Imports System.Runtime.Serialization

''' <summary>
''' Encapsulates a connection to a server
''' </summary>
<Serializable()> _
Public Class ConnectionInfo

#Region "Member variables"

    '-----------------------------------------

    Public IsFileConnection As Boolean
    Public IsRemoteFileSystem As Boolean
    ''' <summary>
    ''' Backing field for ConnectionLocationType; its setter keeps IsFileConnection in step with it.
    ''' A later direct assignment to IsFileConnection can still make the two disagree.
    ''' </summary>
    Private m_ConnectionLocationType As WrapperGlobalDef.enumConnectionLocationType
    Public SSISFolder As String
    Public SSISStoreFolder As String

    '-----------------------------------------

    Public DataSource As String
    Public UserName As String
    ''' <summary>
    ''' The plain password is excluded from both binary and XML serialization. For formatter-based
    ''' serialization, the OnSerializing callback puts an encrypted copy into EncryptedPassword, and
    ''' OnDeserialized restores Password from it.
    ''' </summary>
    <NonSerialized()> _
    <XmlIgnore()> _
    Public Password As String
    Public Port As String
    Public DefaultCatalog As String

    ''' <summary>
    ''' Provider is compared upper-cased against the ProviderName values in GetSqlConnectionString,
    ''' but it is written into the connection string with its own casing. It must not be Nothing,
    ''' because ToUpper is called on it.
    ''' </summary>
    Public Provider As String = ZENMEFEN.Defaults.DEFAULT_CONN_PROVIDER 'this is different from ADO.Net Data provider
    Public ExtendedAttributes As String = ""
    ''' <summary>
    ''' Because this defaults to True, an instance built with the parameterless constructor produces
    ''' integrated-security connection strings until this is cleared.
    ''' </summary>
    Public UseWindowsAuthentication As Boolean = True
    Public CommandTimeOut As Integer = 300
    Public ConnectionTimeOut As Integer = 60
    Public Recursive As Boolean
    ''' <summary>
    ''' Holds the Base64 DES ciphertext of Password. The key is derived from
    ''' MachineInfoHelper.MachineHash, so the value can be decrypted only where that hash starts
    ''' with the same eight characters.
    ''' </summary>
    Public EncryptedPassword As String

    '-----------------------------------------

    ''' <summary>
    ''' Composition of the fields in your database connection, esp. with userid and password information
    ''' </summary>
    <NonSerialized()> _
    <XmlIgnore()> _
    Private m_ConnectionString As String
    '-----------------------------------------
    <NonSerialized()> _
    <XmlIgnore()> _
    Private m_ProviderDetail As ProviderInfo
    '-----------------------------------------
    Private m_RememberSetting As WrapperGlobalDef.enumRememberSettingsOption
    '-----------------------------------------
    <NonSerialized()> _
    <XmlIgnore()> _
    Private m_NewConnectionInfo As ConnectionInfo
    '-----------------------------------------
    Private m_RemoteServerName As String
    Private m_RemoteDrive As String
    Private m_RemoteSharedFolder As String
    Private m_UseSharedFolderAsRemotePath As Boolean

#End Region

#Region "Properties"
    '----------------------------------------------------------------

    Public Property ConnectionLocationType() As WrapperGlobalDef.enumConnectionLocationType
        Get
            Return m_ConnectionLocationType
        End Get
        Set(ByVal value As WrapperGlobalDef.enumConnectionLocationType)

            'unchanged
            If m_ConnectionLocationType = value Then Return

            ' FILESYSTEM, VS_SSISProject and VS_Solution count as file-based and set
            ' IsFileConnection. Any other location type clears it. An unchanged value returns
            ' early above and leaves the flag untouched.
            If value = WrapperGlobalDef.enumConnectionLocationType.FILESYSTEM _
                Or value = WrapperGlobalDef.enumConnectionLocationType.VS_SSISProject _
                Or value = WrapperGlobalDef.enumConnectionLocationType.VS_Solution Then

                IsFileConnection = True
            Else
                IsFileConnection = False
            End If
            m_ConnectionLocationType = value
        End Set
    End Property
    '-----------------------------------------------
    Public Property RemoteServerName() As String
        Get
            Return m_RemoteServerName
        End Get
        Set(ByVal value As String)
            m_RemoteServerName = value
        End Set
    End Property
    '-----------------------------------------------
    Public Property RemoteDrive() As String
        Get
            Return m_RemoteDrive
        End Get
        Set(ByVal value As String)
            m_RemoteDrive = value
        End Set
    End Property
    '-----------------------------------------------
    Public Property RemoteSharedFolder() As String
        Get
            Return m_RemoteSharedFolder
        End Get
        Set(ByVal value As String)
            m_RemoteSharedFolder = value
        End Set
    End Property
    '-----------------------------------------------
    Public Property UseSharedFolderAsRemotePath() As Boolean
        Get
            Return m_UseSharedFolderAsRemotePath
        End Get
        Set(ByVal value As Boolean)
            m_UseSharedFolderAsRemotePath = value
        End Set
    End Property
    '-------------------------------------------------------------
    Public Property ProviderDetail() As ProviderInfo
        Get
            ' Marked NonSerialized, so this is Nothing after deserialization and must be set again
            ' by the caller. The same holds for NewConnectionInfo.
            Return m_ProviderDetail
        End Get
        Set(ByVal value As ProviderInfo)
            m_ProviderDetail = value
        End Set
    End Property

    Public Property RememberSetting() As WrapperGlobalDef.enumRememberSettingsOption
        Get
            Return m_RememberSetting
        End Get
        Set(ByVal value As WrapperGlobalDef.enumRememberSettingsOption)
            m_RememberSetting = value
        End Set
    End Property

    '-------------------------------------------------------------------

    Public Property NewConnectionInfo() As ConnectionInfo
        Get
            Return m_NewConnectionInfo
        End Get
        Set(ByVal value As ConnectionInfo)
            m_NewConnectionInfo = value
        End Set
    End Property


#End Region

    ''' <summary>
    ''' A blank provider keeps the current Provider, which is the default unless changed earlier. In
    ''' Visual Basic, Nothing compares equal to "", so a Nothing provider also keeps it.
    ''' </summary>
    Public Sub SetConnectionInfo(ByVal sDataSource As String, ByVal sUserName As String, ByVal sPassword As String, ByVal bTrustedConn As Boolean, ByVal sDefaultCatalog As String, Optional ByVal sProvider As String = "")
        DataSource = sDataSource
        UserName = sUserName
        Password = sPassword
        UseWindowsAuthentication = bTrustedConn
        DefaultCatalog = sDefaultCatalog
        If (sProvider <> "") Then
            Provider = sProvider
        End If
    End Sub

    ''' <summary>
    ''' The parameterless constructor is needed by XmlSerializer. It leaves every field at its
    ''' initializer or type default.
    ''' </summary>
    Public Sub New()
        MyBase.New()

    End Sub
    ''' <summary>
    ''' Passes the default provider explicitly, which gives the same result as leaving Provider at
    ''' its initializer.
    ''' </summary>
    Public Sub New(ByVal sDataSource As String, ByVal sUserName As String, ByVal sPassword As String, ByVal bTrustedConn As Boolean, ByVal sDefaultCatalog As String)
        MyBase.New()
        SetConnectionInfo(sDataSource, sUserName, sPassword, bTrustedConn, sDefaultCatalog, ZENMEFEN.Defaults.DEFAULT_CONN_PROVIDER)
    End Sub

    Public Sub New(ByVal sDataSource As String, ByVal sUserName As String, ByVal sPassword As String, ByVal bTrustedConn As Boolean, ByVal sDefaultCatalog As String, ByVal sProvider As String)
        MyBase.New()
        SetConnectionInfo(sDataSource, sUserName, sPassword, bTrustedConn, sDefaultCatalog, sProvider)
    End Sub

    ''' <summary>
    ''' ExtendedAttributes is read only by the Oracle branch of GetSqlConnectionString.
    ''' </summary>
    Public Sub New(ByVal sDataSource As String, ByVal sUserName As String, ByVal sPassword As String, ByVal bTrustedConn As Boolean, ByVal sDefaultCatalog As String, ByVal sProvider As String, _
                   ByVal sExtendedAttributes As String)
        MyBase.New()
        SetConnectionInfo(sDataSource, sUserName, sPassword, bTrustedConn, sDefaultCatalog, sProvider)
        ExtendedAttributes = sExtendedAttributes
    End Sub

    'Connection string that you can use in your connection class to connect with database
    Public Property ConnectionString(Optional ByVal bHidePassword As Boolean = False) As String
        Get
            ' An explicitly assigned string wins and is returned exactly as stored, so
            ' bHidePassword has no effect on it. The field is not serialized, so after
            ' deserialization it is Nothing, which compares equal to "" and falls through to the
            ' built string. Assigning "" restores the built string too.
            If (Me.m_ConnectionString <> "") Then
                Return Me.m_ConnectionString
            End If
            Return Me.GetSqlConnectionString(bHidePassword)
        End Get
        Set(Value As String)
            Me.m_ConnectionString = Value
        End Set
    End Property

    ''' <summary>
    ''' This shares m_ConnectionString with ConnectionString, so setting either property overrides
    ''' both. When no string is assigned, it is built by GetNativeConnectionString rather than
    ''' GetSqlConnectionString.
    ''' </summary>
    Public Property SqlConnectionString(Optional ByVal bHidePassword As Boolean = False) As String
        Get
            If (Me.m_ConnectionString <> "") Then
                Return Me.m_ConnectionString
            End If

            Return Me.GetNativeConnectionString(bHidePassword)
        End Get
        Set(Value As String)
            Me.m_ConnectionString = Value
        End Set
    End Property

    ''' <summary>
    ''' The provider is checked in order: SQLOLE, then ORACLE, then every other provider. The first
    ''' match returns.
    ''' </summary>
    Private Function GetSqlConnectionString(Optional ByVal bHidePassword As Boolean = False) As String
        'udl file connection

        If (Me.Provider.ToUpper = ProviderName.SQLOLE) Then
            ' Data Source is omitted when blank. User ID and Password are included unless hidden,
            ' even when Integrated Security is also appended. For example, DataSource "srv",
            ' catalog "db", user "u", password "p", Windows authentication off and nothing hidden
            ' gives "Provider=…;Data Source=srv;Initial Catalog=db;User ID=u;Password=p;".
            Return "Provider=" & Me.Provider & ";" & IIf(Me.DataSource <> "", _
                    "Data Source=" & Me.DataSource & ";", "") & _
                "Initial Catalog=" & Me.DefaultCatalog & ";" & _
                IIf(bHidePassword = True, "", "User ID=" & Me.UserName & ";Password=" & Me.Password & ";") & _
                IIf(Me.UseWindowsAuthentication = True, "Integrated Security=True;", "")
        End If
        If (Me.Provider.ToUpper = ProviderName.ORACLE) Then
            ' Oracle strings have no Initial Catalog or Integrated Security, whatever
            ' UseWindowsAuthentication says. Data Source is always written, even when blank.
            ' Trimmed ExtendedAttributes go between Data Source and User Id, and User Id stays
            ' when the password is hidden.
            If (StringHelper.IsBlank(Me.ExtendedAttributes)) Then
                Return "Provider=" & Me.Provider & ";" & _
                "Data Source=" & Me.DataSource & ";" & _
                "User Id=" & Me.UserName & ";" & IIf(bHidePassword = True, "", "Password=" & Me.Password & ";")
            Else
                Return "Provider=" & Me.Provider & ";" & _
                "Data Source=" & Me.DataSource & ";" & _
                 Me.ExtendedAttributes.Trim & ";" & _
                "User Id=" & Me.UserName & ";" & IIf(bHidePassword = True, "", "Password=" & Me.Password & ";")
            End If
        End If

        ' With SQL authentication, Persist Security Info=True and User ID are always written, and
        ' only the password is dropped when hidden. With Windows authentication, no credentials
        ' appear at all.
        If Not Me.UseWindowsAuthentication Then
            Return "Provider=" & Me.Provider & ";" & _
                IIf(Me.DataSource <> "", "Data Source=" & Me.DataSource & ";", "") & _
                "Initial Catalog=" & Me.DefaultCatalog & ";" & _
                "Persist Security Info=True;User ID=" & Me.UserName & ";" & _
                IIf(bHidePassword = True, "", "Password=" & Me.Password & ";")
        Else
            Return "Provider=" & Me.Provider & ";" & _
                IIf(Me.DataSource <> "", "Data Source=" & Me.DataSource & ";", "") & _
                "Initial Catalog=" & Me.DefaultCatalog & ";" & _
                "Integrated Security=True;"
        End If
    End Function

    ''' <summary>
    ''' The result starts with the bare DataSource and no key, uses a "Catalog=" key, and ends the
    ''' password without a semicolon. For example, "srv", "db", "u", "p" gives
    ''' "srv;Catalog=db;Persist Security Info=True;User ID=u;Password=p", while hiding the password
    ''' ends the string at "User ID=u;".
    ''' </summary>
    Private Function GetNativeConnectionString(Optional ByVal bHidePassword As Boolean = False) As String

        If Not Me.UseWindowsAuthentication Then
            Return "" & Me.DataSource & ";" & _
            "Catalog=" & Me.DefaultCatalog & ";" & _
            "Persist Security Info=True;" & _
            "User ID=" & Me.UserName & ";" & _
            IIf(bHidePassword = True, "", "Password=" & Me.Password)
        Else
            Return "" & Me.DataSource & ";" & _
                "Catalog=" & Me.DefaultCatalog & ";" & _
            "Integrated Security=True;"
        End If
    End Function

    ''' <summary>
    ''' Runs before the formatter writes the fields. An empty password leaves EncryptedPassword as
    ''' it already was. Any exception is caught, so serialization carries on with whatever
    ''' EncryptedPassword held before.
    ''' </summary>
    <OnSerializing()> _
    Friend Sub OnSerializing(ByVal c As StreamingContext)
        ' Encrypt the password member
        Try
            If Not String.IsNullOrEmpty(Me.Password) Then
                Dim sHash As String = MachineInfoHelper.MachineHash
                EncryptedPassword = _
                    EncryptStringUsingDes(Me.Password, sHash)
            End If
        Catch e As Exception
            ' Do nothing...
        End Try
    End Sub
    ''' <summary>
    ''' Password is NonSerialized, so it arrives as Nothing and is filled only here. A decryption
    ''' failure is rethrown by DecryptStringUsingDes and caught below, which leaves Password as
    ''' Nothing without failing deserialization.
    ''' </summary>
    <OnDeserialized()> _
    Friend Sub OnDeserialized(ByVal c As StreamingContext)
        ' Decrypt the password member
        Try
            If Not String.IsNullOrEmpty(Me.EncryptedPassword) Then
                Dim sHash As String = MachineInfoHelper.MachineHash
                Me.Password = DecryptStringUsingDes(Me.EncryptedPassword, sHash)
            End If
        Catch e As Exception
            ' Do nothing...
        End Try
    End Sub
    ''' <summary>
    '''
    ''' Encrypts a string using DES based encryption.
    '''
    ''' </summary>
    ''' <param name="StringToEncrypt" type="String">
    ''' <para>
    ''' String to encrypt.
    ''' </para>
    ''' </param>
    ''' <param name="Key" type="String">
    ''' <para>
    ''' Pass phrase to key the encryption.
    ''' </para>
    ''' </param>
    ''' <returns>
    ''' String. Base 64 string of the encrypted input string.
    ''' </returns>
    Private Function EncryptStringUsingDes(ByVal StringToEncrypt As String, ByVal Key As String) As String
        ' The key is the UTF-8 bytes of the first eight characters of Key, and DES accepts only an
        ' eight-byte key. A Key shorter than eight characters, or one containing multi-byte
        ' characters, gives a different length and makes CreateEncryptor throw.
        Dim Result As String
        Dim InPutByteArray() As Byte = New Byte(-1) {}
        ' Fixed initialization vector. DecryptStringUsingDes must use the same eight bytes, or
        ' decryption fails or yields wrong text.
        Dim Vector() As Byte = New Byte(7) {&H12, &H34, &H56, &H78, &H90, &HAB, &HCD, &HEF}
        Dim EncryptionStream As CryptoStream
        Dim EncryptionDesProvider As DESCryptoServiceProvider
        Dim outputByteArray() As Byte
        Dim MemStream As MemoryStream
        Try
            ' Derive the cryptographic key...
            InPutByteArray = Encoding.UTF8.GetBytes(Left(Key, 8))
            ' Create a DES cryptographic provider
            EncryptionDesProvider = New DESCryptoServiceProvider()
            ' Encrypt the input string...
            outputByteArray = Encoding.UTF8.GetBytes(StringToEncrypt)
            MemStream = New System.IO.MemoryStream()
            ' The CryptoStream writes ciphertext into MemStream. FlushFinalBlock adds the padding
            ' block (PKCS7 by default), so the output is always a whole number of eight-byte
            ' blocks. For example, a 5-byte password gives 8 bytes, or 12 Base64 characters, and
            ' an 8-byte password gives 16 bytes, or 24 characters.
            EncryptionStream = New System.Security.Cryptography.CryptoStream(MemStream, EncryptionDesProvider.CreateEncryptor(InPutByteArray, Vector), CryptoStreamMode.Write)
            EncryptionStream.Write(outputByteArray, 0, outputByteArray.Length)
            EncryptionStream.FlushFinalBlock()
            ' Collect the encrypted string...
            Result = Convert.ToBase64String(MemStream.ToArray())
        Catch e As Exception
            Result = e.Message
        End Try
        Return Result
    End Function
    ''' <summary>
    '''
    ''' Decrypts a string encrypted by EncryptStringUsingDes().
    '''
    ''' </summary>
    ''' <param name="StringToDecrypt" type="String">
    ''' <para>
    ''' String to decrypt.
    ''' </para>
    ''' </param>
    ''' <param name="Key" type="String">
    ''' <para>
    ''' Pass phrase to key the decryption.
    ''' </para>
    ''' </param>
    ''' <returns>
    ''' String. Decrypted string.
    ''' </returns>
    Private Function DecryptStringUsingDes(ByVal StringToDecrypt As String, ByVal Key As String) As String
        Dim Result As String
        Dim inputByteArray() As Byte = New Byte(-1) {}
        Dim Vector() As Byte = New Byte(7) {&H12, &H34, &H56, &H78, &H90, &HAB, &HCD, &HEF}
        Dim DecryptionStream As CryptoStream
        Dim DecryptionDesProvider As DESCryptoServiceProvider
        Dim outputByteArray() As Byte
        Dim MemStream As MemoryStream
        Dim strEncoding As System.Text.Encoding
        Try
            ' Derive the cryptographic key...
            inputByteArray = Encoding.UTF8.GetBytes(Left(Key, 8))
            ReDim outputByteArray(StringToDecrypt.Length)
            ' Decrypt the input string...
            DecryptionDesProvider = New DESCryptoServiceProvider()
            ' A string that is not valid Base64 throws a FormatException here. A wrong key or IV
            ' usually surfaces as a CryptographicException from FlushFinalBlock.
            outputByteArray = Convert.FromBase64String(StringToDecrypt)
            MemStream = New MemoryStream()
            DecryptionStream = New CryptoStream(MemStream, DecryptionDesProvider.CreateDecryptor(inputByteArray, Vector), CryptoStreamMode.Write)
            DecryptionStream.Write(outputByteArray, 0, outputByteArray.Length)
            DecryptionStream.FlushFinalBlock()
            ' Collect the decrypted string...
            strEncoding = Encoding.UTF8
            Result = strEncoding.GetString(MemStream.ToArray())
        Catch e As Exception
            ' Rethrows with the original stack. OnDeserialized is the caller that absorbs the
            ' failure.
            Throw
        End Try
        Return Result
    End Function

    ''' <summary>
    ''' Gives a package file's list item its connection (Tag): oConnInfo when given, else a file
    ''' system connection on the file's folder. An item whose Value is no path keeps its Tag.
    ''' </summary>
    Public Shared Sub TryCreateByFileName(ByVal oItem As ListItem, ByVal oConnInfo As ConnectionInfo)
        ' A supplied connection is used even when Value is not a path.
        If oConnInfo IsNot Nothing Then
            oItem.Tag = oConnInfo
        ElseIf TypeOf oItem.Value Is String AndAlso Not String.IsNullOrEmpty(CStr(oItem.Value)) Then
            Dim oFileConnInfo As New ConnectionInfo
            ' If FILESYSTEM is already the stored type, the setter returns early without touching
            ' IsFileConnection, so the flag is set explicitly next.
            oFileConnInfo.ConnectionLocationType = WrapperGlobalDef.enumConnectionLocationType.FILESYSTEM
            oFileConnInfo.IsFileConnection = True
            ' DataSource becomes the folder of the file. For example, "C:\pkgs\a.dtsx" gives
            ' "C:\pkgs", while a root path such as "C:\" gives Nothing from Path.GetDirectoryName.
            oFileConnInfo.DataSource = Path.GetDirectoryName(CStr(oItem.Value))
            oItem.Tag = oFileConnInfo
        End If
    End Sub

End Class
