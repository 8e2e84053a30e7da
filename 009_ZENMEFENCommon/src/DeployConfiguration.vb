' Stores the options for a deployment as a serializable set of flags, paths, overwrite choices and
' one credential object. Both constructors assign the same copy, overwrite and folder defaults.
' The credential is created only by the parameterless constructor or when bLoadDefault is True.
' The Cred* properties read through DatabaseHelper and write single members of that credential
' object, so they depend on it having been created. OfflineDeployPath is not stored: it is rebuilt
' from the user's Documents folder on every read.
Imports ZENMEFEN.Base

<Serializable()> Public Class DeployConfiguration
    Dim _bCopyPackages As Boolean
    Dim _bCopyConfigFiles As Boolean
    Dim _eOverWriteOptionForPackage As enumOverwriteOption
    Dim _eOverWriteOptionForConfig As enumOverwriteOption
    Dim _bChangeConfigPath As Boolean
    Dim _bChangeConfigValues As Boolean
    ''' <summary>
    ''' Neither constructor assigns this, so it starts as False like any unset Boolean field, and
    ''' NewCheckPointPath starts as Nothing.
    ''' </summary>
    Dim _bChangeCheckPointPath As Boolean
    Dim _bAutoCreateMissingFolders As Boolean
    Dim _bDeployFolderStructure As Boolean
    Dim _sNewConfigPath As String
    Dim _sNewCheckPointPath As String
    Dim _sCredDomainName As String
    ''' <summary>
    ''' The Cred* properties below dereference this object on every get and set. After New(False) it
    ''' is Nothing, because only the parameterless constructor and the bLoadDefault branch create
    ''' it.
    ''' </summary>
    Dim _oCredential As ConnectionInfo
    Dim _bChangePackageProtectionLevel As Boolean
    ''' <summary>
    ''' No constructor sets this, so it holds the enum's zero value until NewPackageProtectionLevel
    ''' is assigned.
    ''' </summary>
    Dim _iNewPackageProtectionLevel As enumProtectionLevel
    Dim _sNewPackageProtectionPassword As String
    Dim _bPreCompileScriptsDuringDeployment As Boolean

    Public Sub New()
        _bCopyPackages = True
        _bCopyConfigFiles = True
        _eOverWriteOptionForPackage = enumOverwriteOption.PROMPT_IF_EXIST
        _eOverWriteOptionForConfig = enumOverwriteOption.PROMPT_IF_DIFFERENT
        _bChangeConfigPath = False
        _bChangeConfigValues = False
        _bAutoCreateMissingFolders = True
        _bDeployFolderStructure = True
        _bChangePackageProtectionLevel = False
        ' CredUseCurrent, CredUserName and CredPassword change this same object in place later, so
        ' its initial arguments act only as starting values.
        _oCredential = New ConnectionInfo("", XPConvertDef.consUseCurrentCredential, "", True, "")
    End Sub

    Public Sub New(ByVal bLoadDefault As Boolean)
        _bCopyPackages = True
        _bCopyConfigFiles = True
        _eOverWriteOptionForPackage = enumOverwriteOption.PROMPT_IF_EXIST
        _eOverWriteOptionForConfig = enumOverwriteOption.PROMPT_IF_DIFFERENT
        _bChangeConfigPath = False
        _bChangeConfigValues = False
        _bAutoCreateMissingFolders = True
        _bDeployFolderStructure = True
        _bChangePackageProtectionLevel = False
        ' The property assignments in this branch repeat values already placed in the fields
        ' above. With True, the result matches the parameterless constructor. With False, the only
        ' difference is that _oCredential stays Nothing.
        If bLoadDefault Then
            _oCredential = New ConnectionInfo("", XPConvertDef.consUseCurrentCredential, "", True, "")
            CopyConfigFiles = True
            CopyPackages = True
            OverWriteOptionForPackage = enumOverwriteOption.PROMPT_IF_EXIST
            OverWriteOptionForConfig = enumOverwriteOption.PROMPT_IF_DIFFERENT
            PreCompileScriptsDuringDeployment = False
            DeployFolderStructure = True
            AutoCreateMissingFolders = True
        End If
    End Sub

    Public ReadOnly Property OfflineDeployPath As String
        Get
            ' Path.Combine inserts a separator between its parts. If ZSDeployPath were a rooted
            ' path, it would replace the Documents part entirely.
            Dim sTmp As String = System.IO.Path.Combine( _
                                    System.Environment.GetFolderPath(System.Environment.SpecialFolder.MyDocuments), ZENMEFEN.Base.ZD.ZSDeployPath)
            ' The version subfolder is appended last, so the result has the form Documents, then
            ' the deploy folder, then the version folder. Each call recomputes it, so a changed
            ' Documents location is picked up at once.
            Return System.IO.Path.Combine(sTmp, (FileFodersHelper.BuildAppVersionSubFolder()))
        End Get
    End Property

    Public Property PreCompileScriptsDuringDeployment As Boolean
        Get
            Return _bPreCompileScriptsDuringDeployment
        End Get
        Set(ByVal Value As Boolean)
            _bPreCompileScriptsDuringDeployment = Value
        End Set
    End Property


    Public Property ChangePackageProtectionLevel() As Boolean
        Get
            Return _bChangePackageProtectionLevel
        End Get
        Set(ByVal Value As Boolean)
            _bChangePackageProtectionLevel = Value
        End Set
    End Property

    Public Property NewPackageProtectionLevel() As enumProtectionLevel
        Get
            Return _iNewPackageProtectionLevel

        End Get
        Set(ByVal Value As enumProtectionLevel)
            _iNewPackageProtectionLevel = Value

        End Set
    End Property

    Public Property NewPackageProtectionPassword() As String
        Get
            Return _sNewPackageProtectionPassword

        End Get
        Set(ByVal Value As String)
            _sNewPackageProtectionPassword = Value

        End Set
    End Property


    Public Property CopyPackages() As Boolean
        Get
            Return _bCopyPackages

        End Get
        Set(ByVal Value As Boolean)
            _bCopyPackages = Value

        End Set
    End Property

    Public Property CopyConfigFiles() As Boolean
        Get
            Return _bCopyConfigFiles

        End Get
        Set(ByVal Value As Boolean)
            _bCopyConfigFiles = Value

        End Set
    End Property

    Public Property OverWriteOptionForPackage() As enumOverwriteOption
        Get
            Return _eOverWriteOptionForPackage

        End Get
        Set(ByVal Value As enumOverwriteOption)
            _eOverWriteOptionForPackage = Value

        End Set
    End Property

    Public Property OverWriteOptionForConfig() As enumOverwriteOption
        Get
            Return _eOverWriteOptionForConfig

        End Get
        Set(ByVal Value As enumOverwriteOption)
            _eOverWriteOptionForConfig = Value

        End Set
    End Property

    Public Property ChangeConfigPath() As Boolean
        Get
            Return _bChangeConfigPath

        End Get
        Set(ByVal Value As Boolean)
            _bChangeConfigPath = Value

        End Set
    End Property

    Public Property NewConfigPath() As String
        Get
            Return _sNewConfigPath

        End Get
        Set(ByVal Value As String)
            _sNewConfigPath = Value

        End Set
    End Property

    Public Property ChangeConfigValues() As Boolean
        Get
            Return _bChangeConfigValues

        End Get
        Set(ByVal Value As Boolean)
            _bChangeConfigValues = Value

        End Set
    End Property

    Public Property ChangeCheckPointPath() As Boolean
        Get
            Return _bChangeCheckPointPath

        End Get
        Set(ByVal Value As Boolean)
            _bChangeCheckPointPath = Value

        End Set
    End Property

    Public Property AutoCreateMissingFolders() As Boolean
        Get
            Return _bAutoCreateMissingFolders

        End Get
        Set(ByVal Value As Boolean)
            _bAutoCreateMissingFolders = Value

        End Set
    End Property

    Public Property DeployFolderStructure() As Boolean
        Get
            Return _bDeployFolderStructure

        End Get
        Set(ByVal Value As Boolean)
            _bDeployFolderStructure = Value

        End Set
    End Property

    Public Property NewCheckPointPath() As String
        Get
            Return _sNewCheckPointPath

        End Get
        Set(ByVal Value As String)
            _sNewCheckPointPath = Value

        End Set
    End Property

    ''' <summary>
    ''' The domain is kept in its own field, not inside _oCredential, so changing it does not touch
    ''' the credential that the other Cred* properties use.
    ''' </summary>
    Public Property CredDomainName() As String
        Get
            Return _sCredDomainName

        End Get
        Set(ByVal Value As String)
            _sCredDomainName = Value

        End Set
    End Property

    Public Property CredUseCurrent() As Boolean
        Get
            ' Reads go through a DatabaseHelper call that takes the whole credential, while the
            ' setter below writes UseWindowsAuthentication directly. The value read back is
            ' whatever that helper derives, not necessarily the raw flag.
            Return DatabaseHelper.CredUseCurrent(_oCredential)

        End Get
        Set(ByVal Value As Boolean)
            _oCredential.UseWindowsAuthentication = Value

        End Set
    End Property

    Public Property CredUserName() As String
        Get
            ' As with CredUseCurrent, the getter asks DatabaseHelper for the user name while the
            ' setter writes the UserName member directly.
            Return DatabaseHelper.CredUserName(_oCredential)

        End Get
        Set(ByVal Value As String)
            _oCredential.UserName = Value

        End Set
    End Property

    Public Property CredPassword() As String
        Get
            ' The getter returns the DatabaseHelper result for the credential, and the setter
            ' writes the Password member directly. Like all other fields, the ConnectionInfo
            ' object is part of what gets serialized with this class.
            Return DatabaseHelper.CredPassword(_oCredential)

        End Get
        Set(ByVal Value As String)
            _oCredential.Password = Value

        End Set
    End Property

End Class
