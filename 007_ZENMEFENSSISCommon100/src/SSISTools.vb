' Wraps one SSIS Runtime Application object to check, save, delete, list and move packages and
' folders kept as files, in a SQL Server instance or in the Integration Services store, and to
' read the variables and connections of a loaded package. Several server calls share one shape:
' the server name goes through FileFodersHelper.ParseServerName, the location picks between the
' DtsServer and SqlServer methods, and Windows authentication sends empty credentials.
' TransferSSISPackages drives a copy or cut of selected items. For each item it calls
' SSISPackageExists, LoadSSISPackage, ChangeProjectFilesLocation and SaveSSISPackage, and it
' reports through the class events and message boxes. ChangeProjectFilesLocation, GetServerInfo,
' GetPathRootValid, EnsureTargetConfigFolder and CopyConfigFile handle the configuration-file side
' of a deployment. They share a per-transfer hashtable of placed config files and the instance's
' network drive collection, which Dispose unmaps.
Imports System.IO
Imports System.Windows.Forms
Imports Microsoft.SqlServer.Dts.Runtime


Imports ZENMEFEN.Common
Imports ZENMEFEN.SSISCommon


Partial Public Class SSISTools
    Implements ZENMEFEN.Common.ISSISTools, IDisposable

    ''' <summary>
    ''' Of these events, TransferSSISPackages and ChangeProjectFilesLocation raise the following.
    ''' OnProcessStart fires once with the number of selected items. OnProgress fires after each
    ''' handled item. OnProcessComplete fires from a Finally block, so it follows every start.
    ''' OnInformation and OnError carry status text. OnMessageBox replaces MsgBox when the caller
    ''' asks for it. OnProcessRequestAction adds or deletes list entries. SettingsChanged fires
    ''' after remembered network credentials.
    ''' </summary>
    Public Event OnProcessStart As ZENMEFEN.Common.ISSISTools.OnProcessStartEventHandler Implements ZENMEFEN.Common.ISSISTools.OnProcessStart
    Public Event OnProgress As ZENMEFEN.Common.ISSISTools.OnProgressEventHandler Implements ZENMEFEN.Common.ISSISTools.OnProgress
    Public Event OnProcessComplete As ZENMEFEN.Common.ISSISTools.OnProcessCompleteEventHandler Implements ZENMEFEN.Common.ISSISTools.OnProcessComplete
    Public Event OnProcessRequestAction As ZENMEFEN.Common.ISSISTools.OnProcessRequestActionEventHandler Implements ZENMEFEN.Common.ISSISTools.OnProcessRequestAction
    Public Event OnBytesTransferred As ZENMEFEN.Common.ISSISTools.OnBytesTransferredEventHandler Implements ZENMEFEN.Common.ISSISTools.OnBytesTransferred
    Public Event OnError As ZENMEFEN.Common.ISSISTools.OnErrorEventHandler Implements ZENMEFEN.Common.ISSISTools.OnError
    Public Event OnInformation As ZENMEFEN.Common.ISSISTools.OnInformationEventHandler Implements ZENMEFEN.Common.ISSISTools.OnInformation
    Public Event OnMessageBox As ZENMEFEN.Common.ISSISTools.OnMessageBoxEventHandler Implements ZENMEFEN.Common.ISSISTools.OnMessageBox
    Public Event SettingsChanged As ZENMEFEN.Common.ISSISTools.SettingsChangedEventHandler Implements ZENMEFEN.Common.ISSISTools.SettingsChanged

    ''' <summary>
    ''' Cancellation flag read at the top of each item in TransferSSISPackages; the transfer sets it
    ''' back to False when it starts, so a stop request only affects the transfer running when it is
    ''' set.
    ''' </summary>
    Private mStopTransfer As Boolean
    Private mDefaultValue As Object = ""
    ''' <summary>
    ''' This collection is handed to NetworkHelper.GetRemotePath whenever a configuration path root
    ''' cannot be reached, and Dispose calls UnMapAll on it, so whatever it holds lives as long as
    ''' this instance and spans all its transfers.
    ''' </summary>
    Private mNetworkDrives As New ZENMEFEN.Common.NetworkDriveCollection
    ''' <summary>
    ''' Single Runtime Application created by the constructor; every package, folder and existence
    ''' call in this class, and the object returned by GetApplication, use this same instance.
    ''' </summary>
    Private mDTSApplication As Microsoft.SqlServer.Dts.Runtime.Application

    ''' <summary>
    ''' These fields are Shared, not per instance. The credential-dialog settings and network
    ''' credentials below are read and written through the instance properties near the end of the
    ''' class, so every SSISTools object sees the same values. TransferSSISPackages passes those
    ''' properties ByRef to ChangeProjectFilesLocation, and Visual Basic copies any changed value
    ''' back through the setters after the call.
    ''' </summary>
    Public Shared _UseCustomCredDialog As Boolean
    Public Shared _CustAuthenticationDilogType As System.Type
    Public Shared _NetworkUserName As String
    Public Shared _NetworkPassword As String
    Public Shared _NetworkRememberPassword As Boolean

    Public Sub New()
        mDTSApplication = New Microsoft.SqlServer.Dts.Runtime.Application
    End Sub

    ''' <summary>
    ''' A caller sets this True while a transfer runs. At the next item TransferSSISPackages asks
    ''' whether to stop, and because the flag is not cleared after a No answer, the question is
    ''' repeated before each remaining item.
    ''' </summary>
    Public Property StopTransfer() As Boolean Implements ZENMEFEN.Common.ISSISTools.StopTransfer
        Get
            Return mStopTransfer
        End Get
        Set(ByVal value As Boolean)
            mStopTransfer = value
        End Set
    End Property

#Region "Public Methods"


    ''' <summary>
    ''' Returns the global SSIS application object for low level access to SQL SSIS
    ''' </summary>
    ''' <returns>Microsoft.SqlServer.Dts.Runtime.Application</returns>
    Public Function GetApplication() As Object Implements ZENMEFEN.Common.ISSISTools.GetApplication

        ' Returned typed as Object; callers cast it back to
        ' Microsoft.SqlServer.Dts.Runtime.Application to use it, and receive the same instance on
        ' every call.
        Return mDTSApplication

    End Function

    ''' <summary>
    ''' Shows frmMSDBFolderList as a modal dialog seeded with the current path, connection, location
    ''' and package flag. Returns the path the user picked, or an empty string when the dialog
    ''' closes with anything but OK.
    ''' </summary>
    Public Function GetMSDBFolderList(ByVal oConnInfo As ZENMEFEN.Common.ConnectionInfo, ByVal iPackageLocation As ZENMEFEN.Common.WrapperGlobalDef.enumConnectionLocationType, ByVal sSelectedPath As String, Optional ByVal bShowPackage As Boolean = False) As String Implements ZENMEFEN.Common.ISSISTools.GetMSDBFolderList

        Dim oSelectMSDBFolder As New ZENMEFEN.SSISCommon100.frmMSDBFolderList
        Try
            oSelectMSDBFolder.SelectedPath = sSelectedPath
            oSelectMSDBFolder.ConnectionInfo = oConnInfo
            oSelectMSDBFolder.ShowPackage = bShowPackage
            oSelectMSDBFolder.PackageLocation = iPackageLocation

            ' ShowDialog blocks until the form closes; SelectedPath is read here, before the
            ' Finally block disposes the form.
            If oSelectMSDBFolder.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                Return oSelectMSDBFolder.SelectedPath
            End If

            Return ""

        Finally
            ' The Finally block runs on both returns and on any exception from the property
            ' setters, so the form is disposed in every case.
            If Not oSelectMSDBFolder Is Nothing Then
                oSelectMSDBFolder.Dispose()
            End If
        End Try

    End Function
    ''' <summary>
    ''' Checks if a SSIS package exists
    ''' </summary>
    ''' <param name="sSSISPackageNameOrPath">The name without path or the path to the package, depends on the Location parameter</param>
    ''' <param name="sSSISServer">Only required if the Location is msdb</param>
    ''' <param name="sSSISUserName">SQL user name</param>
    ''' <param name="sSSISPassword">SQL password</param>
    ''' <param name="bUseWindowsAuthentication">Use windows password to connect to the SQL sever</param>
    ''' <param name="iPackageLocation">Where the package is stored</param>
    Public Function SSISPackageExists(ByVal sSSISPackageNameOrPath As String, ByVal sSSISServer As String, ByVal sSSISUserName As String, ByVal sSSISPassword As String, ByVal bUseWindowsAuthentication As Boolean, ByVal iPackageLocation As WrapperGlobalDef.enumConnectionLocationType) As Boolean Implements ZENMEFEN.Common.ISSISTools.SSISPackageExists

        ' The server name is passed through FileFodersHelper.ParseServerName before any branch,
        ' and its result decides whether the check below is a plain file check at all.
        sSSISServer = FileFodersHelper.ParseServerName(sSSISServer)

        ' An empty parsed server name makes sSSISPackageNameOrPath a local file path, checked with
        ' File.Exists whatever iPackageLocation says.
        If sSSISServer = "" Then
            Return System.IO.File.Exists(sSSISPackageNameOrPath)
        ElseIf HasInvalidCharacters(Path.GetFileName(sSSISPackageNameOrPath)) Then
            Return PackageExists(Me.mDTSApplication, sSSISPackageNameOrPath, sSSISServer, sSSISUserName, sSSISPassword, bUseWindowsAuthentication, iPackageLocation)
        ElseIf iPackageLocation = WrapperGlobalDef.enumConnectionLocationType.SSISSTORE Then
            ' The Integration Services store takes only a path and a server; no credentials are
            ' passed for this location.
            Return mDTSApplication.ExistsOnDtsServer(sSSISPackageNameOrPath, sSSISServer)
        ElseIf bUseWindowsAuthentication Then
            ' Windows authentication passes empty user and password strings, so sSSISUserName and
            ' sSSISPassword are ignored on this branch.
            Return mDTSApplication.ExistsOnSqlServer(sSSISPackageNameOrPath, sSSISServer, "", "")
        Else
            Return mDTSApplication.ExistsOnSqlServer(sSSISPackageNameOrPath, sSSISServer, sSSISUserName, sSSISPassword)
        End If

    End Function
    ''' <summary>
    ''' Checks if a string has invalid characters
    ''' </summary>
    ''' <param name="sName">String to check</param>
    ''' <returns>True if the string has invalid characters</returns>
    Public Function HasInvalidCharacters(ByVal sName As String) As Boolean Implements ZENMEFEN.Common.ISSISTools.HasInvalidCharacters

        ' The name comes back unchanged from RemoveInvalidCharacters exactly when it held nothing
        ' to strip, so any difference, even one removed character, reports invalid characters.
        If FileFodersHelper.RemoveInvalidCharacters(sName, "") = sName Then
            Return False
        End If

        Return True

    End Function

    ''' <summary>
    ''' Checks if an IntegrationServices package exists inside a folder
    ''' </summary>
    ''' <param name="oApplication">InetegrationServices global application object</param>
    ''' <param name="sSSISFolderPath">Full path to the remote package.</param>
    ''' <param name="sSSISServer">Only required if the Location is msdb</param>
    ''' <param name="sSSISUserName">SQL user name</param>
    ''' <param name="sSSISPassword">SQL password</param>
    ''' <param name="bUseWindowsAuthentication">Use windows password to connect to the SQL sever</param>
    Private Function PackageExists(ByVal oApplication As Microsoft.SqlServer.Dts.Runtime.Application, ByVal sSSISFolderPath As String, ByVal sSSISServer As String, ByVal sSSISUserName As String, ByVal sSSISPassword As String, ByVal bUseWindowsAuthentication As Boolean, ByVal iPackageLocation As WrapperGlobalDef.enumConnectionLocationType) As Boolean

        ' Lists the package's parent folder and scans it by name instead of asking the Runtime for
        ' the path directly. iPackageLocation must be SQLServer or SSISSTORE; every other location
        ' returns False without contacting a server.
        Dim oPackages As Microsoft.SqlServer.Dts.Runtime.PackageInfos = Nothing

        ' Windows authentication is selected by blanking both credentials before GetPackageInfos
        ' is called.
        If bUseWindowsAuthentication Then
            sSSISUserName = ""
            sSSISPassword = ""
        End If

        If iPackageLocation = WrapperGlobalDef.enumConnectionLocationType.SQLServer Then

            ' Path.GetDirectoryName gives the folder to list and Path.GetFileName, in the loop,
            ' gives the name to find: "\Sales\Load" lists "\Sales" and looks for "Load".
            oPackages = oApplication.GetPackageInfos(Path.GetDirectoryName(sSSISFolderPath), sSSISServer, sSSISUserName, sSSISPassword)

        ElseIf iPackageLocation = WrapperGlobalDef.enumConnectionLocationType.SSISSTORE Then
            ' The store listing takes no credentials, so the user name and password are not used
            ' on this branch.
            oPackages = oApplication.GetDtsServerPackageInfos(Path.GetDirectoryName(sSSISFolderPath), sSSISServer)

        Else
            Return False
        End If

        Dim oPkgInfo As PackageInfo
        Dim oPackagesEnum As PackageInfoEnumerator = oPackages.GetEnumerator

        ' Linear scan over the folder listing; it returns at the first match and returns False
        ' only after every entry has been compared.
        Do While oPackagesEnum.MoveNext
            oPkgInfo = oPackagesEnum.Current
            ' The comparison uses ToUpper on both sides, so "load" in the listing matches
            ' "\Sales\LOAD". Folder entries in the listing are compared too, so a subfolder with
            ' the same name also counts as found.
            If oPkgInfo.Name.ToUpper = Path.GetFileName(sSSISFolderPath).ToUpper Then
                Return True
            End If

        Loop
        Return False

    End Function

    ''' <summary>
    ''' Saves SQL-SSIS package
    ''' </summary>
    ''' <param name="objSSISPkg">SQL SSIS object to save</param>
    ''' <param name="iSaveToPackageLocation">SQL SSIS package type: can be: FileSystem (stored as .dtsx file), DtsServer (Integration Services service) or SQLServer (SQL Server instance)</param>
    ''' <param name="sSSISPackageNameOrPath">Full path and package name: D:\SSIS\Sample.dtsx (FileSystem) or Sample (DtsServer and SQLServer)</param>
    ''' <param name="sSSISServer">SQL-SSIS server name</param>
    ''' <param name="sSSISUserName">SQL User Name</param>
    ''' <param name="sSSISPassword">SQL Password</param>
    ''' <param name="bUseWindowsAuthentication">Use Windows Authentication to connect to SQL Server</param>
    Public Sub SaveSSISPackage(ByVal objSSISPkg As Object, ByVal iSaveToPackageLocation As ZENMEFEN.Common.WrapperGlobalDef.enumConnectionLocationType, ByVal sSSISPackageNameOrPath As String, ByVal sSSISServer As String, ByVal sSSISUserName As String, ByVal sSSISPassword As String, ByVal bUseWindowsAuthentication As Boolean) Implements ZENMEFEN.Common.ISSISTools.SaveSSISPackage

        ' The object must be a Runtime Package; CType throws InvalidCastException for anything
        ' else, before any save is attempted.
        Dim oPackage As Package = CType(objSSISPkg, Package)

        ' FileSystem and the packages of a project or solution (VS_SSISProject, VS_Solution) are written as an XML file at the given path.
        If iSaveToPackageLocation = WrapperGlobalDef.enumConnectionLocationType.FileSystem Or iSaveToPackageLocation = WrapperGlobalDef.enumConnectionLocationType.VS_SSISProject Or iSaveToPackageLocation = WrapperGlobalDef.enumConnectionLocationType.VS_Solution Then
            ' SaveToXml writes the package as XML to the full path given; the events argument is
            ' Nothing, so no save events are reported.
            Me.mDTSApplication.SaveToXml(sSSISPackageNameOrPath, oPackage, Nothing)

        ElseIf iSaveToPackageLocation = WrapperGlobalDef.enumConnectionLocationType.SSISSTORE Then

            ' The store save takes the package name or path and the server only; unlike
            ' DeleteSSISPackage, this method does not pass the server name through
            ' ParseServerName.
            Me.mDTSApplication.SaveToDtsServer(oPackage, Nothing, sSSISPackageNameOrPath, sSSISServer)

        ElseIf bUseWindowsAuthentication Then

            ' Every location other than the file-based ones and SSISSTORE is saved to the SQL
            ' Server instance with SaveToSqlServerAs, and Windows authentication sends empty
            ' credentials.
            Me.mDTSApplication.SaveToSqlServerAs(oPackage, Nothing, sSSISPackageNameOrPath, sSSISServer, "", "")
        Else
            Me.mDTSApplication.SaveToSqlServerAs(oPackage, Nothing, sSSISPackageNameOrPath, sSSISServer, sSSISUserName, sSSISPassword)

        End If

    End Sub
    ''' <summary>
    ''' Deletes a SSIS package
    ''' </summary>
    ''' <param name="sSSISPackageNameOrPath">SSIS package name or path</param>
    ''' <param name="sSSISServer">SQL Server where the package is stored</param>
    ''' <param name="sSSISUserName">SQL User Name</param>
    ''' <param name="sSSISPassword">SQL Password</param>
    ''' <param name="bUseWindowsAuthentication">Use Windows Authentication to connect to SQL Server</param>
    ''' <param name="iPackageLocation">SQL-SSIS package type: can be: FileSystem (stored as .dtsx file), DtsServer (Integration Services service) or SQLServer (SQL Server instance)</param>
    ''' <remarks>
    ''' <code source="Examples.vb" region="DeleteSSISPackage" lang="VB" />
    ''' </remarks>
    Public Sub DeleteSSISPackage(ByVal sSSISPackageNameOrPath As String, ByVal sSSISServer As String, ByVal sSSISUserName As String, ByVal sSSISPassword As String, ByVal bUseWindowsAuthentication As Boolean, ByVal iPackageLocation As WrapperGlobalDef.enumConnectionLocationType) Implements ZENMEFEN.Common.ISSISTools.DeleteSSISPackage

        ' Same server-name handling and location choice as SSISPackageExists, but with no
        ' file-system branch: every location other than SSISSTORE goes to RemoveFromSqlServer.
        ' File sources being cut are deleted by TransferSSISPackages with File.Delete instead.
        sSSISServer = FileFodersHelper.ParseServerName(sSSISServer)


        If iPackageLocation = WrapperGlobalDef.enumConnectionLocationType.SSISSTORE Then
            Me.mDTSApplication.RemoveFromDtsServer(sSSISPackageNameOrPath, sSSISServer)
        ElseIf bUseWindowsAuthentication Then
            Me.mDTSApplication.RemoveFromSqlServer(sSSISPackageNameOrPath, sSSISServer, "", "")
        Else
            Me.mDTSApplication.RemoveFromSqlServer(sSSISPackageNameOrPath, sSSISServer, sSSISUserName, sSSISPassword)
        End If


    End Sub

    ''' <summary>
    ''' Copies or moves each selected item into the folder held in oTargetParentNode.Tag and returns
    ''' how many items counted as transferred. For each item it derives the target path, checks for
    ''' an existing target and settles the overwrite question. It then either copies a config file
    ''' or loads, adjusts and saves a package, and for a Cut it deletes the source.
    ''' ChangeProjectFilesLocation sets the ByRef bConfigCopyExceptions flag when a config file had
    ''' to go to the offline folder.
    ''' </summary>
    Public Function TransferSSISPackages(ByVal SourceConnInfo As ZENMEFEN.Common.ConnectionInfo, ByVal TargetConnInfo As ZENMEFEN.Common.ConnectionInfo, ByVal ArrSelectedPackages As System.Collections.ArrayList, ByVal iClipboardAction As ZENMEFEN.Common.enumClipBoardAction, ByVal oTargetParentNode As Object, Optional ByVal oDeploySettings As ZENMEFEN.Common.DeployConfiguration = Nothing, Optional ByRef bConfigCopyExceptions As Boolean = False, Optional ByRef bPkgCopyExceptions As Boolean = False, Optional ByVal oRootLogEntry As LogEntry = Nothing, Optional ByVal oPreLoadedSSISPackage As Object = Nothing, Optional ByVal bFireEventInsteadOfMessageBox As Boolean = False) As Integer Implements ISSISTools.TransferSSISPackages

        Dim bGroup As Boolean, bPackageDeployedSuccessfully As Boolean
        Dim iSuccessfulTransfers As Integer
        Dim oPackage As Package
        Dim oSourceDriveInfoEx As DriveInfoEx, oTargetDriveInfoEx As ZENMEFEN.Common.DriveInfoEx
        Dim bIsConfigFile As Boolean
        Dim sWhyNot As String
        StopTransfer = False
        Dim bCopyPackages As Boolean, bCopyConfigFiles As Boolean
        Dim bOverwrite As Boolean, bConfigAlreadyPlaced As Boolean, bPlainFileCopy As Boolean, bTargetExists As Boolean
        Dim iIndex As Integer, iCounter As Integer
        Dim oExistingpackageOverwriteOption As ZENMEFEN.Common.WrapperGlobalDef.enumOverwriteOption
        Dim oExistingConfigOverwriteOption As ZENMEFEN.Common.WrapperGlobalDef.enumOverwriteOption
        Dim oTreeNodeSel As TreeNode
        Dim ovListItemSel As ListItem
        Dim oPkgLogEntry As LogEntry
        Dim oTransferedPackages As New ArrayList
        oTreeNodeSel = Nothing
        ovListItemSel = Nothing
        Dim oPlacedConfigFiles As Hashtable
        Dim sCounterText As String, sMsg As String
        Dim sPackagePassword As String = ""
        Dim sOldSourceBasePath As String
        Dim sSourceBasePath As String = ""
        sOldSourceBasePath = ""
        iCounter = 0
        ' StopTransfer is cleared before the loop, so a stop request left over from an earlier run
        ' does not end this one.
        StopTransfer = False
        ' Keys are upper-cased source paths of config files already handled in this call. The same
        ' table goes to ChangeProjectFilesLocation, so a config file selected directly and one
        ' referenced by a package are each copied at most once per transfer, with paths matched
        ' ignoring case.
        oPlacedConfigFiles = New Hashtable
        Dim FilePath As String, sSourcePkgBasePath As String, sTargetRoot As String
        Dim sTargetPath As String, sTargetPathOrig As String, sTargetpackageBasePath As String
        Dim sExtension As String
        Dim bCopied As Boolean
        Dim oMsgEventArgs As ZENMEFEN.Common.MessageBoxEventArg
        Dim oNewListItem As ZENMEFEN.Common.ListItem
        Dim dtLoadStart As DateTime, dtLoadEnd As DateTime, dtSaveStart As DateTime, dtSaveEnd As DateTime

        Try
            ' ArrSelectedPackages must not be Nothing. Its Count is the total the progress
            ' consumer receives, and that total includes folder items that are skipped.
            RaiseEvent OnProcessStart(Me, ArrSelectedPackages.Count)

            ' Without deploy settings, both packages and config files are copied and an existing
            ' target triggers a prompt; with settings, their copy flags and overwrite options are
            ' used as given.
            If Not oDeploySettings Is Nothing Then
                oExistingpackageOverwriteOption = oDeploySettings.OverWriteOptionForPackage
                oExistingConfigOverwriteOption = oDeploySettings.OverWriteOptionForConfig
                bCopyPackages = oDeploySettings.CopyPackages
                bCopyConfigFiles = oDeploySettings.CopyConfigFiles
            Else
                bCopyPackages = True
                bCopyConfigFiles = True
                oExistingpackageOverwriteOption = WrapperGlobalDef.enumOverwriteOption.PROMPT_IF_EXIST
                oExistingConfigOverwriteOption = WrapperGlobalDef.enumOverwriteOption.PROMPT_IF_EXIST
            End If
            ' Decided once for the whole run. It is True only when both sides are file connections
            ' and no setting asks for the package to be changed; packages are then copied as files
            ' and never loaded.
            bPlainFileCopy = IsPlainFileCopy(SourceConnInfo, TargetConnInfo, oDeploySettings)

            ' oTargetParentNode must be a TreeNode whose Tag is the target folder path, or the
            ' cast throws; the target drive info is resolved once here and reused for every item.
            sTargetpackageBasePath = CStr(CType(oTargetParentNode, TreeNode).Tag)
            ' With an empty or missing Tag, oTargetDriveInfoEx stays Nothing, which GetServerInfo
            ' treats as not a network drive.
            If Not String.IsNullOrEmpty(sTargetpackageBasePath) Then
                sTargetRoot = Path.GetPathRoot(sTargetpackageBasePath)
                oTargetDriveInfoEx = FileFodersHelper.GetDriveInfoEx(sTargetRoot)
            End If

            ' Items are handled from the last selected to the first, while iCounter still counts
            ' up from 1 for the progress text.
            For iIndex = ArrSelectedPackages.Count - 1 To 0 Step -1
                ' Three item kinds are accepted. A ListItem's Tag says whether it is a group and
                ' its Value is the path. A TreeNode is a group when
                ' ControlsHelper.IsFolderOrDriveNode says so, and its Tag is the path. Anything
                ' else is converted to a path string with CStr.
                If TypeOf ArrSelectedPackages(iIndex) Is ListItem Then
                    ovListItemSel = CType(ArrSelectedPackages(iIndex), ListItem)
                    bGroup = CBool(ovListItemSel.Tag)
                    FilePath = CStr(ovListItemSel.Value)
                ElseIf TypeOf ArrSelectedPackages(iIndex) Is TreeNode Then
                    oTreeNodeSel = CType(ArrSelectedPackages(iIndex), TreeNode)
                    bGroup = ControlsHelper.IsFolderOrDriveNode(oTreeNodeSel)
                    FilePath = CStr(oTreeNodeSel.Tag)
                Else
                    FilePath = CStr(ArrSelectedPackages(iIndex))
                End If
                sSourcePkgBasePath = FilePath

                ' A stop request is confirmed with a Yes/No question, through OnMessageBox or
                ' MsgBox. Yes leaves the loop, and the Finally block below still raises
                ' OnProcessComplete.
                If StopTransfer Then
                    sMsg = ""
                    If bFireEventInsteadOfMessageBox Then
                        oMsgEventArgs = New ZENMEFEN.Common.MessageBoxEventArg(sMsg, "", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                        RaiseEvent OnMessageBox(Me, oMsgEventArgs)
                        If oMsgEventArgs.Result = DialogResult.Yes Then
                            Exit For
                        End If
                    Else
                        If MsgBox(sMsg, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "") = MsgBoxResult.Yes Then
                            Exit For
                        End If
                    End If
                End If

                iCounter = iCounter + 1
                ' Progress text is built from the item's position and the total count of selected
                ' items.
                sCounterText = "" & iCounter & "" & ArrSelectedPackages.Count & ""
                ' Group items (folders and drives) get no transfer and no OnProgress, although
                ' they were already counted in iCounter above.
                If bGroup Then
                Else
                    bOverwrite = True
                    ' A file source keeps its base name. For a disk target it gets ".dtsConfig" if
                    ' it is a config file or ".dtsx" otherwise; for a server target it loses its
                    ' extension. Example: "C:\Pkgs\Load.dtsx" into "D:\Deploy" becomes
                    ' "D:\Deploy\Load.dtsx", and into server folder "\Sales" it becomes
                    ' "\Sales\Load".
                    sExtension = Path.GetExtension(FilePath)
                    If SourceConnInfo.IsFileConnection Then
                        ' The extension test is case-insensitive, so ".dtsconfig" and ".DTSCONFIG"
                        ' both mark a config file.
                        If Not String.IsNullOrEmpty(sExtension) AndAlso sExtension.ToUpper.EndsWith(".DTSCONFIG") Then
                            bIsConfigFile = True
                        Else
                            bIsConfigFile = False
                        End If

                        If TargetConnInfo.IsFileConnection Then
                            sTargetPath = Path.Combine(sTargetpackageBasePath, Path.GetFileNameWithoutExtension(FilePath)) & IIf(bIsConfigFile, ".dtsConfig", ".dtsx")
                        Else
                            sTargetPath = Path.Combine(sTargetpackageBasePath, Path.GetFileNameWithoutExtension(FilePath))
                        End If
                    Else
                        ' A server source has no extension, so its whole name is kept and ".dtsx"
                        ' is appended for a disk target: "\Sales\Load" into "D:\Deploy" becomes
                        ' "D:\Deploy\Load.dtsx".
                        If TargetConnInfo.IsFileConnection Then
                            sTargetPath = Path.Combine(sTargetpackageBasePath, Path.GetFileName(FilePath)) & IIf(bIsConfigFile, "", ".dtsx")
                        Else
                            sTargetPath = Path.Combine(sTargetpackageBasePath, Path.GetFileName(FilePath))
                        End If
                    End If

                    ' Per-item log entries exist only when the caller passed oRootLogEntry; every
                    ' later log write checks oPkgLogEntry for Nothing first.
                    If oRootLogEntry Is Nothing Then
                        oPkgLogEntry = Nothing
                    ElseIf bIsConfigFile Then
                        oPkgLogEntry = oRootLogEntry.ChildLogEntries.Add(Path.GetFileName(FilePath), enumIconType.ICON_SSIS_PACKAGE, "", Nothing, "")
                    Else
                        oPkgLogEntry = oRootLogEntry.ChildLogEntries.Add(Path.GetFileName(FilePath), enumIconType.ICON_SSIS_PACKAGE, "", Nothing, "")
                    End If
                    ' The untouched target path is kept for the tag of any list item or tree node
                    ' added for the new target, and for the same-location test of a server Cut.
                    sTargetPathOrig = sTargetPath

                    ' A config file already placed earlier in this run, whether selected directly
                    ' or referenced by a package, is only recorded in the log below.
                    If bIsConfigFile AndAlso oPlacedConfigFiles.ContainsKey(FilePath.ToUpper) Then
                        bConfigAlreadyPlaced = True
                    Else
                        bConfigAlreadyPlaced = False
                    End If

                    RaiseEvent OnInformation(Me, sCounterText & "" & Path.GetFileName(FilePath) & "")

                    ' Disk targets are checked with File.Exists. Server targets are checked with
                    ' SSISPackageExists, using the target connection's server, credentials and
                    ' location.
                    If TargetConnInfo.IsFileConnection Then
                        If File.Exists(sTargetPath) Then
                            bTargetExists = True
                        Else
                            bTargetExists = False
                        End If
                    Else
                        bTargetExists = False
                        bTargetExists = SSISPackageExists(sTargetPath, TargetConnInfo.DataSource, TargetConnInfo.UserName, TargetConnInfo.Password, TargetConnInfo.UseWindowsAuthentication, TargetConnInfo.ConnectionLocationType)
                    End If

                    If bTargetExists Then
                        ' Overwrite rules for an existing target: PROMPT_IF_EXIST asks,
                        ' ALWAYS_OVERWRITE proceeds, and every other option, including
                        ' OVERWRITE_IF_DIFFERENT and PROMPT_IF_DIFFERENT, declines. A missing
                        ' target is always written.
                        If oExistingpackageOverwriteOption = WrapperGlobalDef.enumOverwriteOption.PROMPT_IF_EXIST Then
                            sMsg = FilePath & ""
                            If bFireEventInsteadOfMessageBox Then
                                oMsgEventArgs = New ZENMEFEN.Common.MessageBoxEventArg(sMsg, "", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
                                RaiseEvent OnMessageBox(Me, oMsgEventArgs)
                                If oMsgEventArgs.Result = DialogResult.Yes Then
                                    bOverwrite = True
                                Else
                                    bOverwrite = False
                                End If
                            Else
                                If MsgBox(sMsg, MsgBoxStyle.YesNo Or MsgBoxStyle.Exclamation, "") = MsgBoxResult.Yes Then
                                    bOverwrite = True
                                Else
                                    bOverwrite = False
                                End If
                            End If
                        Else
                            If oExistingpackageOverwriteOption = WrapperGlobalDef.enumOverwriteOption.ALWAYS_OVERWRITE Then
                                bOverwrite = True
                            Else
                                bOverwrite = False
                            End If
                        End If
                    Else
                        bOverwrite = True
                    End If

                    ' A declined item is logged and reported to OnProgress, and because bOverwrite
                    ' is False it is never deleted by a Cut.
                    If Not bOverwrite Then
                        sMsg = ""
                        If Not oPkgLogEntry Is Nothing Then oPkgLogEntry.ChildLogEntries.Add(sMsg, enumIconType.ICON_ERROR, "", Nothing, "")
                        RaiseEvent OnProgress(Me, FilePath, iCounter)
                    Else
                        ' The path is recorded as placed before the copy, so it is not attempted
                        ' again later in this run even if the copy fails.
                        If bIsConfigFile AndAlso Not bConfigAlreadyPlaced Then
                            oPlacedConfigFiles.Add(FilePath.ToUpper, "")
                            ' Config files can only be copied to a disk folder. For a server
                            ' target the user is told, and the item is skipped without OnProgress
                            ' and without counting.
                            If Not TargetConnInfo.IsFileConnection Then
                                sMsg = "" & FilePath & ""
                                If bFireEventInsteadOfMessageBox Then
                                    oMsgEventArgs = New ZENMEFEN.Common.MessageBoxEventArg(sMsg, "", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                                    RaiseEvent OnMessageBox(Me, oMsgEventArgs)
                                Else
                                    MsgBox(sMsg, MsgBoxStyle.Critical, "")
                                End If
                                Continue For
                            End If

                            Try
                                ' Existence is checked again because it decides between the two
                                ' success log messages and whether a new entry is added to the
                                ' view.
                                If File.Exists(sTargetPath) Then
                                    bTargetExists = True
                                Else
                                    bTargetExists = False
                                End If
                                ' CopyConfigFile applies the config overwrite option from
                                ' oDeploySettings, or prompts when the settings are Nothing. A
                                ' False result with sWhyNot filled means the option or the user
                                ' declined, not an error.
                                bCopied = CopyConfigFile(oDeploySettings, FilePath, sTargetPath, sWhyNot)
                                iSuccessfulTransfers += 1
                                bOverwrite = True
                                If bTargetExists AndAlso bCopied Then
                                    If Not oPkgLogEntry Is Nothing Then oPkgLogEntry.ChildLogEntries.Add("" & sTargetPath & "", enumIconType.ICON_INFO, "", Nothing, "")
                                ElseIf bCopied Then
                                    If Not oPkgLogEntry Is Nothing Then oPkgLogEntry.ChildLogEntries.Add("" & sTargetPath & "" & FilePath & "", enumIconType.ICON_INFO, "", Nothing, "")
                                ElseIf Not bCopied Then
                                    If Not oPkgLogEntry Is Nothing Then oPkgLogEntry.ChildLogEntries.Add("" & Path.GetFileName(FilePath) & "" & sWhyNot, enumIconType.ICON_INFO, "", Nothing, "")
                                End If

                                ' A new view entry is added only for a target that did not exist
                                ' before. ListItem selections are added through
                                ' OnProcessRequestAction; TreeNode selections are added as a child
                                ' of oTargetParentNode through AddSSISNode.
                                If Not bTargetExists Then
                                    If Not ovListItemSel Is Nothing Then
                                        oNewListItem = New ZENMEFEN.Common.ListItem(Path.GetFileName(sTargetPath), sTargetPathOrig)
                                        RaiseEvent OnProcessRequestAction(Me, New ZENMEFEN.Common.ProcessRequestActionEventArgs(oTargetParentNode, oNewListItem, enumActionType.Add))
                                    Else
                                        AddSSISNode(oTargetParentNode.Nodes, Path.GetFileName(sTargetPath), sTargetPathOrig, "")
                                    End If
                                End If
                                bPackageDeployedSuccessfully = True
                            Catch ex As Exception
                                ' A failed config copy is reported through OnError, the log and a
                                ' message box, and leaves bPackageDeployedSuccessfully False so a
                                ' Cut keeps the source.
                                bPackageDeployedSuccessfully = False
                                sMsg = "" & FilePath & "" & ex.Message
                                RaiseEvent OnError(Me, sMsg)
                                If Not oPkgLogEntry Is Nothing Then oPkgLogEntry.ChildLogEntries.Add(sMsg, enumIconType.ICON_ERROR, "", Nothing, "")
                                MsgBox(sMsg, MsgBoxStyle.Critical, "")
                            Finally
                                ' OnProgress is raised in Finally, once per config item whether
                                ' the copy succeeded or failed.
                                RaiseEvent OnProgress(Me, FilePath, iCounter)
                            End Try
                        Else
                            If bIsConfigFile AndAlso bConfigAlreadyPlaced Then
                                ' Only logged; the file was already written earlier in this run.
                                If Not oPkgLogEntry Is Nothing Then oPkgLogEntry.ChildLogEntries.Add("" & sTargetPath & "", enumIconType.ICON_INFO, "", Nothing, "")
                            Else
                                Try
                                    ' With a plain file copy no package object is loaded.
                                    ' IsPlainFileCopy ensures that none of the settings that read
                                    ' or change oPackage below is on, so oPackage is not used on
                                    ' that path.
                                    If Not bPlainFileCopy Then
                                        ' A preloaded package, when given, is used in place of
                                        ' loading for every selected item, whatever FilePath
                                        ' names.
                                        If oPreLoadedSSISPackage Is Nothing Then
                                            RaiseEvent OnInformation(Me, sCounterText & "" & Path.GetFileName(FilePath) & "")
                                            dtLoadStart = Now
                                            ' LoadSSISPackage reads the package from the source
                                            ' location with the source connection's server and
                                            ' credentials.
                                            oPackage = CType(LoadSSISPackage(SourceConnInfo.ConnectionLocationType, FilePath, SourceConnInfo.DataSource, SourceConnInfo.UserName, SourceConnInfo.Password, SourceConnInfo.UseWindowsAuthentication, sPackagePassword, True), Package)
                                            dtLoadEnd = Now
                                            ' Load time is measured between dtLoadStart and
                                            ' dtLoadEnd and logged through
                                            ' StringHelper.GetTimeDiff; the server name is
                                            ' included only for SQLServer and SSISSTORE sources.
                                            If Not oPkgLogEntry Is Nothing Then oPkgLogEntry.ChildLogEntries.Add("" & IIf(SourceConnInfo.ConnectionLocationType = WrapperGlobalDef.enumConnectionLocationType.SQLServer Or SourceConnInfo.ConnectionLocationType = WrapperGlobalDef.enumConnectionLocationType.SSISSTORE, SourceConnInfo.DataSource & "", "") & FilePath & "" & StringHelper.GetTimeDiff(dtLoadStart, dtLoadEnd) & "", enumIconType.ICON_INFO, "", Nothing, "")
                                        Else
                                            oPackage = CType(oPreLoadedSSISPackage, Package)
                                        End If
                                    End If

                                    If Not oDeploySettings Is Nothing AndAlso oDeploySettings.ChangePackageProtectionLevel Then
                                        ' The wrapper's protection level is cast straight to
                                        ' DTSProtectionLevel, so the two enums must share numeric
                                        ' values. A package password is set only for the two
                                        ' password-based levels.
                                        oPackage.ProtectionLevel = CType(oDeploySettings.NewPackageProtectionLevel, DTSProtectionLevel)
                                        If oDeploySettings.NewPackageProtectionLevel = WrapperGlobalDef.enumProtectionLevel.EncryptAllWithPassword Or oDeploySettings.NewPackageProtectionLevel = WrapperGlobalDef.enumProtectionLevel.EncryptSensitiveWithPassword Then
                                            oPackage.PackagePassword = oDeploySettings.NewPackageProtectionPassword
                                        End If
                                        If Not oPkgLogEntry Is Nothing Then oPkgLogEntry.ChildLogEntries.Add("" & oDeploySettings.NewPackageProtectionLevel.ToString & "", enumIconType.ICON_INFO, "", Nothing, "")
                                    End If

                                    If Not oDeploySettings Is Nothing AndAlso oDeploySettings.ChangeCheckPointPath Then
                                        ' Only packages that use checkpoints get the new folder,
                                        ' and the checkpoint file name is kept. Example:
                                        ' "C:\Chk\Load.chk" with NewCheckPointPath "E:\Chk"
                                        ' becomes "E:\Chk\Load.chk".
                                        If Not oPackage.CheckpointUsage = DTSCheckpointUsage.Never Then
                                            oPackage.CheckpointFileName = Path.Combine(oDeploySettings.NewCheckPointPath, Path.GetFileName(oPackage.CheckpointFileName))
                                            If Not oPkgLogEntry Is Nothing Then oPkgLogEntry.ChildLogEntries.Add("" & oDeploySettings.NewCheckPointPath & "", enumIconType.ICON_INFO, "", Nothing, "")
                                        End If
                                    End If

                                    ' Source drive info is looked up only when the path root
                                    ' differs from the previous item's, so a run of packages under
                                    ' "C:\" resolves it once.
                                    sSourceBasePath = Path.GetPathRoot(FilePath)
                                    If Not sSourceBasePath = sOldSourceBasePath Then
                                        oSourceDriveInfoEx = FileFodersHelper.GetDriveInfoEx(sSourceBasePath)
                                    End If
                                    sOldSourceBasePath = sSourceBasePath

                                    ' Rewrites and copies the package's config files when the
                                    ' settings ask for it. The shared credential properties are
                                    ' passed ByRef, so any value changed during the call is
                                    ' written back through their setters.
                                    ChangeProjectFilesLocation(oPackage, oDeploySettings, SourceConnInfo, TargetConnInfo, bConfigCopyExceptions, oPkgLogEntry, oPlacedConfigFiles, oSourceDriveInfoEx, oTargetDriveInfoEx, UseCustomCredDialog, CustAuthenticationDilogType, NetworkUserName, NetworkPassword, NetworkRememberPassword)

                                    ' bOverwrite is always True on this branch. With bCopyPackages
                                    ' False the save is skipped, but the item still counts below.
                                    If bCopyPackages AndAlso bOverwrite Then
                                        RaiseEvent OnInformation(Me, sCounterText & "" & Path.GetFileName(FilePath) & "")
                                        dtSaveStart = Now
                                        If SourceConnInfo.IsFileConnection Then
                                            ' A plain file-to-file copy copies the source file
                                            ' itself, overwriting the target. Every other
                                            ' combination saves the loaded, and possibly changed,
                                            ' package object to the target location.
                                            If TargetConnInfo.IsFileConnection AndAlso bPlainFileCopy Then
                                                File.Copy(FilePath, sTargetPath, True)
                                            Else
                                                SaveSSISPackage(oPackage, TargetConnInfo.ConnectionLocationType, sTargetPath, TargetConnInfo.DataSource, TargetConnInfo.UserName, TargetConnInfo.Password, TargetConnInfo.UseWindowsAuthentication)
                                            End If
                                        Else
                                            SaveSSISPackage(oPackage, TargetConnInfo.ConnectionLocationType, sTargetPath, TargetConnInfo.DataSource, TargetConnInfo.UserName, TargetConnInfo.Password, TargetConnInfo.UseWindowsAuthentication)
                                        End If
                                        dtSaveEnd = Now
                                        ' Save time is logged the same way as load time, with the
                                        ' target server name for server targets.
                                        If Not oPkgLogEntry Is Nothing Then oPkgLogEntry.ChildLogEntries.Add("" & IIf(TargetConnInfo.ConnectionLocationType = WrapperGlobalDef.enumConnectionLocationType.SQLServer Or TargetConnInfo.ConnectionLocationType = WrapperGlobalDef.enumConnectionLocationType.SSISSTORE, TargetConnInfo.DataSource & "", "") & sTargetPath & "" & StringHelper.GetTimeDiff(dtSaveStart, dtSaveEnd) & "", enumIconType.ICON_INFO, "", Nothing, "")

                                        ' Same rule as for config files: only a target that did
                                        ' not exist before gets a new entry in the view.
                                        If Not bTargetExists Then
                                            If Not ovListItemSel Is Nothing Then
                                                oNewListItem = New ZENMEFEN.Common.ListItem(Path.GetFileName(sTargetPath), sTargetPathOrig)
                                                RaiseEvent OnProcessRequestAction(Me, New ZENMEFEN.Common.ProcessRequestActionEventArgs(oTargetParentNode, oNewListItem, enumActionType.Add))
                                            Else
                                                AddSSISNode(oTargetParentNode.Nodes, Path.GetFileName(sTargetPath), sTargetPathOrig, "")
                                            End If
                                        End If
                                    End If

                                    iSuccessfulTransfers += 1
                                    ' With package copying off nothing was written, so a Cut keeps
                                    ' its source.
                                    bPackageDeployedSuccessfully = bCopyPackages
                                Catch ex As Exception
                                    ' A failed package is logged and reported through OnError,
                                    ' then the user is asked Yes/No/Cancel. No stops the remaining
                                    ' items; Yes and Cancel both go on to the next one.
                                    bPackageDeployedSuccessfully = False
                                    sMsg = "" & FilePath & "" & ex.Message
                                    RaiseEvent OnError(Me, sMsg)
                                    If Not oPkgLogEntry Is Nothing Then oPkgLogEntry.ChildLogEntries.Add(sMsg, enumIconType.ICON_ERROR, "", Nothing, "")
                                    sMsg = "" & FilePath & "" & ex.Message
                                    If bFireEventInsteadOfMessageBox Then
                                        oMsgEventArgs = New ZENMEFEN.Common.MessageBoxEventArg(sMsg, "", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Hand)
                                        RaiseEvent OnMessageBox(Me, oMsgEventArgs)
                                        If oMsgEventArgs.Result = DialogResult.No Then
                                            Exit For
                                        End If
                                    Else
                                        If MsgBox(sMsg, MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Critical, "") = MsgBoxResult.No Then
                                            Exit For
                                        End If
                                    End If
                                Finally
                                    ' OnProgress is raised in Finally, so every package item
                                    ' reports progress once whether it saved or failed.
                                    RaiseEvent OnProgress(Me, FilePath, iCounter)
                                End Try
                            End If
                        End If

                        ' The source is removed only for a Cut, and only after this item deployed
                        ' and was not declined. A package pasted into its own folder is the
                        ' target itself, whatever the case of its path, so it is neither deleted
                        ' nor taken out of the view.
                        If bPackageDeployedSuccessfully AndAlso bOverwrite AndAlso iClipboardAction = enumClipBoardAction.Cut Then
                            ' A disk source is the target itself when both paths match ignoring
                            ' case. Otherwise the file is deleted and its entry removed, by event
                            ' for a ListItem or by removing the TreeNode.
                            If SourceConnInfo.IsFileConnection Then
                                If FilePath.ToUpper <> sTargetPath.ToUpper Then
                                    File.Delete(FilePath)
                                    If Not ovListItemSel Is Nothing Then
                                        RaiseEvent OnProcessRequestAction(Me, New ZENMEFEN.Common.ProcessRequestActionEventArgs(Nothing, ovListItemSel, enumActionType.Delete))
                                    Else
                                        oTreeNodeSel.Remove()
                                    End If
                                End If
                            Else
                                ' For server sources the package is the target itself when both
                                ' the path and the parsed server name match it.
                                If sSourcePkgBasePath.ToUpper <> sTargetPathOrig.ToUpper Or FileFodersHelper.ParseServerName(SourceConnInfo.DataSource).ToUpper <> FileFodersHelper.ParseServerName(TargetConnInfo.DataSource).ToUpper Then
                                    ' DeleteSSISPackage removes the source from the store or the
                                    ' SQL Server instance, according to the source connection's
                                    ' location.
                                    DeleteSSISPackage(FilePath, SourceConnInfo.DataSource, SourceConnInfo.UserName, SourceConnInfo.Password, SourceConnInfo.UseWindowsAuthentication, SourceConnInfo.ConnectionLocationType)
                                    If Not ovListItemSel Is Nothing Then
                                        RaiseEvent OnProcessRequestAction(Me, New ZENMEFEN.Common.ProcessRequestActionEventArgs(oTargetParentNode, ovListItemSel, enumActionType.Delete))
                                    Else
                                        oTreeNodeSel.Remove()
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            Next

            ' Every config item that reaches CopyConfigFile without an exception counts, as does
            ' every package item that completes, including those with package copying turned off.
            ' Declined, skipped, group and failed items do not count.
            Return iSuccessfulTransfers
        Catch ex As System.Exception
            Throw ex
        Finally
            ' Raised on every exit path, including the early Exit For and a rethrown exception.
            RaiseEvent OnProcessComplete(Me)
        End Try
    End Function

    ''' <summary>
    ''' Returns True only when both connections are file connections and the settings are Nothing or
    ''' have all five package-changing options off. Example: a file-to-file transfer with only
    ''' ChangeCheckPointPath on returns False, so the package is loaded and saved instead of copied.
    ''' </summary>
    Private Shared Function IsPlainFileCopy(ByVal oSourceConnInfo As ZENMEFEN.Common.ConnectionInfo, ByVal oTargetConnInfo As ZENMEFEN.Common.ConnectionInfo, ByVal oDeployConfiguration As ZENMEFEN.Common.DeployConfiguration) As Boolean
        If oSourceConnInfo.IsFileConnection And oTargetConnInfo.IsFileConnection Then
            If oDeployConfiguration Is Nothing OrElse Not (oDeployConfiguration.ChangeCheckPointPath Or _
                                oDeployConfiguration.CopyConfigFiles Or _
                                oDeployConfiguration.ChangeConfigPath Or _
                                oDeployConfiguration.ChangeConfigValues Or _
                                oDeployConfiguration.ChangePackageProtectionLevel) Then
                Return True
            End If
        End If
        Return False
    End Function

    ''' <summary>
    ''' Populates a list or other collections with the SSIS packages in the root or a specific folder
    ''' </summary>
    ''' <param name="lst">List to fill</param>
    ''' <param name="iPackageLocation">Where the packages are stored</param>
    ''' <param name="bClearList">Clear the list before filling it</param>
    ''' <param name="ConnInfo">Required for iPackageLocation package location</param>
    ''' <param name="sMSDBPath">Path of the root folder to get the packages from</param>
    ''' <param name="bRecursive">Search sub folders recrusively</param>
    ''' <param name="bItemAsListObject">If the list object is a ListControl then then ValueMember is the package path and the DisplayMember is the package name</param>
    ''' <param name="bUseWinAuth">Use trusted connection to SSIS database</param>
    ''' <param name="sqlUserName">SSIS SQL user name</param>
    ''' <param name="sqlPassword">SSIS SQL password</param>
    Public Sub PopulatePackageList(ByVal lst As System.Collections.IList, ByVal iPackageLocation As ZENMEFEN.Common.WrapperGlobalDef.enumConnectionLocationType, Optional ByVal bClearList As Boolean = True, Optional ByVal ConnInfo As ConnectionInfo = Nothing, Optional ByVal sMSDBPath As String = "", Optional ByVal bRecursive As Boolean = False, Optional ByVal bItemAsListObject As Boolean = False, Optional ByVal bUseWinAuth As Boolean = True, Optional ByVal sqlUserName As String = "", Optional ByVal sqlPassword As String = "") Implements ISSISTools.PopulatePackageList

        ' With bClearList False, results are appended to whatever lst already holds.
        If bClearList Then lst.Clear()

        ' Windows authentication replaces both credentials with Nothing before listing.
        If bUseWinAuth Then
            sqlUserName = Nothing : sqlPassword = Nothing
        End If

        ' ConnInfo is read here for its DataSource without a check, so it must be supplied
        ' although it is declared Optional; sMSDBPath is the folder to start from.
        PopulatePackageList(lst, mDTSApplication, ConnInfo.DataSource, sMSDBPath, bRecursive, iPackageLocation, bItemAsListObject, bUseWinAuth, sqlUserName, sqlPassword)

    End Sub


    ''' <summary>
    ''' Lists one folder of the store or the SQL Server instance and adds each package's full path
    ''' to lst, descending into subfolders when bRecursive is set.
    ''' </summary>
    Private Sub PopulatePackageList(ByVal lst As System.Collections.IList, ByVal oMSDTSApplication As Microsoft.SqlServer.Dts.Runtime.Application, ByVal sMSDBServer As String, ByVal sMSDBPath As String, ByVal bRecursive As Boolean, ByVal iPackageLocation As ZENMEFEN.Common.WrapperGlobalDef.enumConnectionLocationType, Optional ByVal bItemAsListObject As Boolean = False, Optional ByVal bUseWindowsAuthentication As Boolean = True, Optional ByVal sSQLUserName As String = "", Optional ByVal sSQLPassword As String = "")
        Dim oListItem As ListItem
        Dim sName As String
        Dim oPgkInfo As PackageInfo
        Dim oPkgInfos As Microsoft.SqlServer.Dts.Runtime.PackageInfos
        Dim sTempMSDBPath As String
        Dim oPkgInfoEnum As PackageInfoEnumerator

        If iPackageLocation = ZENMEFEN.Common.WrapperGlobalDef.enumConnectionLocationType.SSISSTORE Then
            ' The store is addressed by machine name, which
            ' DatabaseHelper.GetMachineNameFromInstance derives from the instance name; SQL Server
            ' listings use the instance name as given.
            oPkgInfos = oMSDTSApplication.GetDtsServerPackageInfos(sMSDBPath, DatabaseHelper.GetMachineNameFromInstance(sMSDBServer))
        Else
            sTempMSDBPath = sMSDBPath
            If bUseWindowsAuthentication Then
                sSQLUserName = Nothing
                sSQLPassword = Nothing
            End If
            oPkgInfos = oMSDTSApplication.GetPackageInfos(sTempMSDBPath, sMSDBServer, sSQLUserName, sSQLPassword)
        End If
        oPkgInfoEnum = oPkgInfos.GetEnumerator
        Do While oPkgInfoEnum.MoveNext
            oPgkInfo = oPkgInfoEnum.Current
            ' The full path joins folder and name: folder "\Sales" and name "Load" give
            ' "\Sales\Load". For a folder entry this is also the path handed to the recursive
            ' call.
            sName = IO.Path.Combine(oPgkInfo.Folder, oPgkInfo.Name)

            ' Flags is compared for equality with Folder, so an entry is treated as a folder only
            ' when Folder is its whole flag value.
            If oPgkInfo.Flags = DTSPackageInfoFlags.Folder Then
                If bRecursive Then
                    ' The recursive call passes the same server, credentials and list, so the
                    ' whole subtree ends up flat in lst, in listing order.
                    PopulatePackageList(lst, oMSDTSApplication, sMSDBServer, sName, bRecursive, iPackageLocation, bItemAsListObject, bUseWindowsAuthentication, sSQLUserName, sSQLPassword)
                End If
            Else
                ' With bItemAsListObject each entry is a ListItem whose text and value are both
                ' the full path; otherwise the plain path string is added.
                If bItemAsListObject Then
                    oListItem = New ListItem(sName, sName, Nothing)
                    lst.Add(oListItem)
                Else
                    lst.Add(IO.Path.Combine(oPgkInfo.Folder, oPgkInfo.Name))
                End If
            End If
        Loop
    End Sub


    ''' <summary>
    ''' Adds a child to the given collection with oTag as its Tag and sType as both image keys, then
    ''' EnsureVisible expands its ancestors and scrolls to it. The new node is returned.
    ''' </summary>
    Private Function AddSSISNode(ByVal ocolParentNodes As System.Windows.Forms.TreeNodeCollection, ByVal sName As String, ByVal oTag As String, Optional ByVal sType As String = "ssis") As TreeNode
        Dim oTreeNode As TreeNode

        oTreeNode = ocolParentNodes.Add(sName)
        oTreeNode.Tag = oTag
        oTreeNode.ImageKey = sType
        oTreeNode.SelectedImageKey = sType
        Call oTreeNode.EnsureVisible()
        Return oTreeNode
    End Function


    ''' <summary>
    ''' Acts only when settings exist and ask to copy config files or change the config path. For
    ''' each ConfigFile configuration it may point the path at NewConfigPath and copy the file from
    ''' source to target. Roots that cannot be reached go through NetworkHelper.GetRemotePath. A
    ''' failure there, or a refused target folder, ends processing for all remaining configurations
    ''' of this package.
    ''' </summary>
    Private Sub ChangeProjectFilesLocation(ByVal oPackage As Package, ByVal oDeployConfiguration As ZENMEFEN.Common.DeployConfiguration, ByVal oSourceConnInfo As ZENMEFEN.Common.ConnectionInfo, ByVal oTargetConnInfo As ZENMEFEN.Common.ConnectionInfo, ByRef bConfigCopyException As Boolean, ByVal oLogEntry As LogEntry, ByVal oPlacedConfigFiles As Hashtable, ByVal oSourceDriveInfoEx As DriveInfoEx, ByVal oTargetDriveInfoEx As DriveInfoEx, ByVal bUseCustomCredDialog As Boolean, Optional ByVal oFrmType As System.Type = Nothing, Optional ByRef sNetworkUserName As String = "", Optional ByRef sNetworkPassword As String = "", Optional ByRef bNetworkRememberPassword As Boolean = False)
        Dim bSourceIsLocal As Boolean, bTargetIsLocal As Boolean
        Dim bSourceRootValid As Boolean, bTargetRootValid As Boolean
        Dim bPathRootValid As Boolean, bConfigPathBackedUp As Boolean
        Dim bConfigPlaced As Boolean, bConfigCopied As Boolean
        Dim sConfigFileName As String, sPrevSourceRoot As String, sPrevTargetRoot As String, sRemotePath As String, sSourceConfigPath As String
        Dim sSourceServerName As String = ""
        Dim sTargetConfigPath As String
        Dim sTargetServerName As String = ""
        sPrevSourceRoot = ""
        sPrevTargetRoot = ""

        If Not oDeployConfiguration Is Nothing AndAlso (oDeployConfiguration.CopyConfigFiles Or oDeployConfiguration.ChangeConfigPath) Then

            ' Decides for each side whether it is this machine. For a remote side, GetServerInfo
            ' also writes RemoteServerName into the connection info, which the ParseAdminShare
            ' calls below read.
            Call Me.GetServerInfo(oSourceConnInfo, bSourceIsLocal, sSourceServerName, oSourceDriveInfoEx, oDeployConfiguration)
            Call Me.GetServerInfo(oTargetConnInfo, bTargetIsLocal, sTargetServerName, oTargetDriveInfoEx, oDeployConfiguration)

            Dim iConfigCount As Integer = oPackage.Configurations.Count
            Dim iConfigCounter As Integer = 0

            ' Configurations of every type are iterated and counted in the prefix text, but only
            ' ConfigFile configurations are rewritten or copied.
            For Each oConfig As Configuration In oPackage.Configurations

                bConfigCopied = False
                bConfigPlaced = False
                Dim bSourceFound As Boolean = False

                If Not oDeployConfiguration.ChangeConfigPath Then bConfigPathBackedUp = False

                sSourceConfigPath = oConfig.ConfigurationString
                iConfigCounter += 1
                ' The prefix text carries this configuration's position and the total count, for
                ' example the 2nd of 3.
                Dim sPrefix As String = "" & iConfigCounter & "" & iConfigCount & ""
                Dim iConfigType As DTSConfigurationType = oConfig.ConfigurationType
                sConfigFileName = Path.GetFileName(oConfig.ConfigurationString)
                Dim sConfigString As String = oConfig.ConfigurationString
                Dim sNewConfigString As String

                ' The new path keeps the file name and swaps the folder: "C:\Cfg\App.dtsConfig"
                ' with NewConfigPath "E:\Conf" becomes "E:\Conf\App.dtsConfig". The change is
                ' written into the package, which the caller saves afterwards.
                If oDeployConfiguration.ChangeConfigPath AndAlso iConfigType = DTSConfigurationType.ConfigFile Then
                    sNewConfigString = System.IO.Path.Combine(oDeployConfiguration.NewConfigPath, sConfigFileName)
                    oPackage.Configurations(oConfig.Name).ConfigurationString = sNewConfigString
                    If Not oLogEntry Is Nothing Then oLogEntry.ChildLogEntries.Add("" & sNewConfigString & "" & sConfigString & "", enumIconType.ICON_INFO, "", Nothing, "")
                Else
                    ' Without a path change sNewConfigString is empty, so the UNC tests on it
                    ' below are False and only target locality decides the remote branch.
                    sNewConfigString = ""
                End If

                If oDeployConfiguration.CopyConfigFiles AndAlso iConfigType = DTSConfigurationType.ConfigFile Then

                    Dim sErrorMessage As String
                    Try
                        ' The key is the configuration string as stored in the package,
                        ' upper-cased, so a config shared by several packages in one transfer is
                        ' copied only for the first. Continue For also skips the closing
                        ' information message for this configuration.
                        If oPlacedConfigFiles.ContainsKey(sConfigString.ToUpper) Then
                            bConfigPlaced = True
                            RaiseEvent OnInformation(Me, sPrefix & oPackage.Name & "" & sConfigFileName & "")
                            If Not oLogEntry Is Nothing Then oLogEntry.ChildLogEntries.Add("" & sConfigFileName & "", enumIconType.ICON_INFO, "", Nothing, "")
                            Continue For
                        End If

                        bConfigPlaced = False
                        ' Recorded before the copy, so a failed copy still marks the file as
                        ' placed for the rest of the run.
                        oPlacedConfigFiles.Add(sConfigString.ToUpper, "")

                        ' The source counts as remote when the source server is not this machine
                        ' or the string is already a UNC path; ParseAdminShare then maps it
                        ' against the source's RemoteServerName.
                        If Not bSourceIsLocal OrElse sConfigString.StartsWith("\\") Then
                            sSourceConfigPath = FileFodersHelper.ParseAdminShare(sConfigString, oSourceConnInfo.RemoteServerName)
                            Try
                                ' GetPathRootValid rechecks the root only when it differs from the
                                ' previous configuration's root, and otherwise keeps the earlier
                                ' result.
                                Call Me.GetPathRootValid(bSourceRootValid, sPrevSourceRoot, sSourceConfigPath)
                                If Not bSourceRootValid Then
                                    Dim sSourceMachine As String
                                    If sConfigString.StartsWith("\\") Then
                                        sSourceMachine = FileFodersHelper.GetMachineNameFromShare(sConfigString)
                                    Else
                                        sSourceMachine = oSourceConnInfo.RemoteServerName
                                    End If
                                    ' For a root that cannot be reached, the machine comes from
                                    ' the UNC path itself or from the source connection's remote
                                    ' server, and GetRemotePath receives the folder plus the
                                    ' shared credentials ByRef. An empty result ends the whole
                                    ' method, so later configurations are not processed.
                                    sRemotePath = NetworkHelper.GetRemotePath(bPathRootValid, False, oDeployConfiguration, mNetworkDrives, sSourceMachine, Path.GetDirectoryName(sSourceConfigPath), bUseCustomCredDialog, oFrmType, sNetworkUserName, sNetworkPassword, bNetworkRememberPassword)
                                    If String.IsNullOrEmpty(sRemotePath) Then
                                        If Not oLogEntry Is Nothing Then oLogEntry.ChildLogEntries.Add("" & sSourceConfigPath & "", enumIconType.ICON_ERROR, "", Nothing, "")
                                        Exit Sub
                                    End If
                                    ' SettingsChanged is raised whenever the remember flag is True
                                    ' after GetRemotePath returns.
                                    If bNetworkRememberPassword Then
                                        RaiseEvent SettingsChanged("")
                                    End If
                                End If
                                ' bSourceFound only skips the second existence check below; a
                                ' remote path that does not exist still fails that check.
                                If Not File.Exists(sSourceConfigPath) Then
                                    bSourceFound = False
                                Else
                                    bSourceFound = True
                                End If
                            Catch ex As Exception
                                ' Any exception while reaching the source ends processing of all
                                ' the package's remaining configurations, not just this one.
                                If Not oLogEntry Is Nothing Then oLogEntry.ChildLogEntries.Add("" & sSourceConfigPath & "" & ex.Message, enumIconType.ICON_ERROR, "", Nothing, "")
                                Exit Sub
                            End Try
                        Else
                            sSourceConfigPath = sConfigString
                        End If

                        ' A missing source file is logged and this configuration is skipped; the
                        ' loop goes on with the next one.
                        If Not bSourceFound AndAlso Not File.Exists(sSourceConfigPath) Then
                            If Not oLogEntry Is Nothing Then oLogEntry.ChildLogEntries.Add(sPrefix & oPackage.Name & "" & Path.GetFileName(sSourceConfigPath) & "" & sSourceConfigPath & "", enumIconType.ICON_ERROR, "", Nothing, "")
                            Continue For
                        End If

                        ' The target counts as remote when the target is not this machine or the
                        ' new path is a UNC path. The target file is then the new folder plus the
                        ' file name, or, without a path change, the original string mapped to the
                        ' target machine.
                        If Not bTargetIsLocal OrElse sNewConfigString.StartsWith("\\") Then
                            If oDeployConfiguration.ChangeConfigPath Then
                                sTargetConfigPath = FileFodersHelper.ParseAdminShare(oDeployConfiguration.NewConfigPath, oTargetConnInfo.RemoteServerName)
                                sTargetConfigPath = Path.Combine(sTargetConfigPath, sConfigFileName)
                            Else
                                sTargetConfigPath = FileFodersHelper.ParseAdminShare(sConfigString, oTargetConnInfo.RemoteServerName)
                            End If
                            Call Me.GetPathRootValid(bTargetRootValid, sPrevTargetRoot, sTargetConfigPath)
                            If Not bTargetRootValid Then
                                Dim sTargetMachine As String
                                If sNewConfigString.StartsWith("\\") Then
                                    sTargetMachine = FileFodersHelper.GetMachineNameFromShare(sNewConfigString)
                                Else
                                    sTargetMachine = oTargetConnInfo.RemoteServerName
                                End If
                                sRemotePath = NetworkHelper.GetRemotePath(bPathRootValid, False, oDeployConfiguration, mNetworkDrives, sTargetMachine, Path.GetDirectoryName(sTargetConfigPath), bUseCustomCredDialog, oFrmType, sNetworkUserName, sNetworkPassword, bNetworkRememberPassword)
                                If String.IsNullOrEmpty(sRemotePath) Then
                                    If Not oLogEntry Is Nothing Then oLogEntry.ChildLogEntries.Add("" & Path.GetDirectoryName(sTargetConfigPath) & "", enumIconType.ICON_ERROR, "", Nothing, "")
                                    Exit Sub
                                End If
                                If bNetworkRememberPassword Then
                                    RaiseEvent SettingsChanged("")
                                End If
                            End If
                            ' EnsureTargetConfigFolder offers to create a missing folder; a
                            ' refusal ends processing of this package's configurations.
                            If Not EnsureTargetConfigFolder(False, bTargetIsLocal, bConfigPathBackedUp, sTargetConfigPath, oLogEntry, bTargetRootValid, oDeployConfiguration) Then
                                Exit Sub
                            End If
                        Else
                            ' For a local target the file is the new folder plus the file name, or
                            ' the original configuration string when the path is not changed, in
                            ' which case source and target are the same file.
                            If oDeployConfiguration.ChangeConfigPath Then
                                sTargetConfigPath = Path.Combine(oDeployConfiguration.NewConfigPath, sConfigFileName)
                            Else
                                sTargetConfigPath = sConfigString
                            End If
                            Try
                                If Not EnsureTargetConfigFolder(True, bTargetIsLocal, bConfigPathBackedUp, sTargetConfigPath, oLogEntry, bTargetRootValid, oDeployConfiguration) Then
                                    Exit Sub
                                End If
                            Catch ex As Exception
                                If Not oLogEntry Is Nothing Then oLogEntry.ChildLogEntries.Add("" & Path.GetDirectoryName(sTargetConfigPath) & "" & ex.Message, enumIconType.ICON_ERROR, "", Nothing, "")
                                Exit Sub
                            End Try
                        End If

                        RaiseEvent OnInformation(Me, sPrefix & oPackage.Name & "" & sConfigFileName & "" & Path.GetDirectoryName(sTargetConfigPath) & "")

                        Dim sWhyNot As String = ""
                        ' A False result with sWhyNot filled means the overwrite option or the
                        ' user declined; it is logged as information rather than as an error.
                        Dim bCopied As Boolean = CopyConfigFile(oDeployConfiguration, sSourceConfigPath, sTargetConfigPath, sWhyNot)
                        If Not oLogEntry Is Nothing Then
                            If bCopied Then
                                oLogEntry.ChildLogEntries.Add("" & sTargetConfigPath & "" & sSourceConfigPath & "", enumIconType.ICON_SUCCESS, "", Nothing, "")
                            Else
                                oLogEntry.ChildLogEntries.Add("" & Path.GetFileName(sSourceConfigPath) & "" & sWhyNot & "", enumIconType.ICON_INFO, "", Nothing, "")
                            End If
                        End If
                        ' Set even when CopyConfigFile declined, because the file was handled
                        ' without an exception.
                        bConfigCopied = True

                    Catch ex As Exception
                        Try
                            ' The caller's bConfigCopyExceptions flag is raised. The source file
                            ' is then copied into OFFLINE_CONFIG_FOLDER below OfflineDeployPath,
                            ' which is created if needed, overwriting any copy already there.
                            bConfigCopyException = True
                            Dim sOfflineConfigFolder As String = System.IO.Path.Combine(oDeployConfiguration.OfflineDeployPath, WrapperGlobalDef.OFFLINE_CONFIG_FOLDER)
                            If Not Directory.Exists(sOfflineConfigFolder) Then
                                Directory.CreateDirectory(sOfflineConfigFolder)
                            End If
                            File.Copy(sSourceConfigPath, System.IO.Path.Combine(sOfflineConfigFolder, sConfigFileName), True)
                            sErrorMessage = sPrefix & oPackage.Name & "" & sConfigFileName & "" & oDeployConfiguration.OfflineDeployPath & "" & ex.Message
                            RaiseEvent OnError(Me, sErrorMessage)
                            bConfigCopied = True
                        Catch ex2 As Exception
                            ' If the offline copy fails too, only OnError and the log record it,
                            ' with the first exception's message, and the loop continues with the
                            ' next configuration.
                            bConfigCopied = False
                            sErrorMessage = sPrefix & oPackage.Name & "" & sConfigFileName & "" & oDeployConfiguration.OfflineDeployPath & "" & ex.Message
                            RaiseEvent OnError(Me, sErrorMessage)
                        End Try
                        If Not oLogEntry Is Nothing Then oLogEntry.ChildLogEntries.Add(sErrorMessage, enumIconType.ICON_ERROR, "", Nothing, "")
                    End Try
                End If

                ' One closing information message per ConfigFile configuration, chosen by whether
                ' it was copied.
                If iConfigType = DTSConfigurationType.ConfigFile Then
                    If Not bConfigCopied Then
                        RaiseEvent OnInformation(Me, sPrefix & oPackage.Name & "" & sConfigFileName & "")
                    Else
                        RaiseEvent OnInformation(Me, sPrefix & oPackage.Name & "" & sConfigFileName & "")
                    End If
                End If

            Next
        End If
    End Sub

    ''' <summary>
    ''' Caches a root check: Directory.Exists runs only when the root of the new path differs from
    ''' sRemotePrevSourceRootPath, and then the root is remembered. Example:
    ''' "\\SRV\Share\A\x.dtsConfig" and then "\\SRV\Share\B\y.dtsConfig" share the root
    ''' "\\SRV\Share", so the second call keeps the first result. Callers read the result from
    ''' bRemoteSourceRootValid.
    ''' </summary>
    Public Function GetPathRootValid(ByRef bRemoteSourceRootValid As Boolean, ByRef sRemotePrevSourceRootPath As String, ByVal sSourceConfigPath As String) As Boolean


        If Not sRemotePrevSourceRootPath = Path.GetPathRoot(sSourceConfigPath) Then
            bRemoteSourceRootValid = Directory.Exists(Path.GetPathRoot(sSourceConfigPath))
            'Store the last path inspected to avoid redoing the check every time (i.e. loop of thousands of packages)
        End If
        sRemotePrevSourceRootPath = Path.GetPathRoot(sSourceConfigPath)

    End Function

    ''' <summary>
    ''' Returns True when the target file's folder exists or the user agrees in a MsgBox to create
    ''' it, and in both cases sets both ByRef flags True. On a refusal it logs and returns False,
    ''' which tells the caller to stop. The prompt always uses MsgBox, even when the transfer was
    ''' asked to raise OnMessageBox.
    ''' </summary>
    Private Function EnsureTargetConfigFolder(ByVal bIsLocalPath As Boolean, ByVal bTargetIsLocal As Boolean, ByRef bConfigurationBackedUp As Boolean, ByRef sTargetConfigPath As String, ByVal oLogEntry As LogEntry, ByRef bTargetPathRootValid As Boolean, ByVal oDeployConfiguration As ZENMEFEN.Common.DeployConfiguration) As Boolean
        Dim iResult As MsgBoxResult

        If Not Directory.Exists(Path.GetDirectoryName(sTargetConfigPath)) Then
            iResult = MsgBox("" & Path.GetDirectoryName(sTargetConfigPath) & "", MsgBoxStyle.YesNo Or MsgBoxStyle.Critical, "")
            If iResult = MsgBoxResult.Yes Then
                Directory.CreateDirectory(Path.GetDirectoryName(sTargetConfigPath))
                bConfigurationBackedUp = True
                bTargetPathRootValid = True
            Else
                If Not oLogEntry Is Nothing Then oLogEntry.ChildLogEntries.Add("" & Path.GetDirectoryName(sTargetConfigPath) & "", enumIconType.ICON_ERROR, "", Nothing, "")
                Return False
            End If
        Else
            bConfigurationBackedUp = True
            bTargetPathRootValid = True
        End If
        Return True

    End Function

    ''' <summary>
    ''' A server connection is local when the machine part of its data source equals this computer's
    ''' name, ignoring case and surrounding spaces. A file connection is remote when marked
    ''' IsRemoteFileSystem, or when config files are copied and the drive is a network drive, whose
    ''' share machine becomes the server; otherwise it is local. oDeployConfiguration must not be
    ''' Nothing for file connections that reach the second test.
    ''' </summary>
    Private Sub GetServerInfo(ByVal oConnInfo As ZENMEFEN.Common.ConnectionInfo, ByRef bIsLocal As Boolean, ByRef sServerName As String, ByVal oDriveInfoEx As ZENMEFEN.Common.DriveInfoEx, ByVal oDeployConfiguration As ZENMEFEN.Common.DeployConfiguration)
        If Not oConnInfo.IsFileConnection Then
            sServerName = DatabaseHelper.GetMachineNameFromInstance(oConnInfo.DataSource)
            If sServerName.Trim.ToUpper = My.Computer.Name.ToUpper Then
                bIsLocal = True
            Else
                bIsLocal = False
                oConnInfo.RemoteServerName = sServerName
            End If
        Else
            If oConnInfo.IsRemoteFileSystem Then
                bIsLocal = False
                sServerName = oConnInfo.RemoteServerName
            ElseIf oDeployConfiguration.CopyConfigFiles AndAlso Not oDriveInfoEx Is Nothing AndAlso _
                   oDriveInfoEx.DriveInfo.DriveType = IO.DriveType.Network Then
                bIsLocal = False
                sServerName = oDriveInfoEx.ShareMachine
                oConnInfo.RemoteServerName = sServerName
            Else
                bIsLocal = True
                sServerName = My.Computer.Name
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns True only when the file was written, and fills sWhyNot when it was not. File.Copy
    ''' always overwrites, so the decision is made before copying. Without settings, an existing
    ''' target prompts and a missing one is copied.
    ''' </summary>
    Private Function CopyConfigFile(ByVal oDeployConfiguration As ZENMEFEN.Common.DeployConfiguration, ByVal sSourceFile As String, ByVal sTargetFile As String, ByRef sWhyNot As String) As Boolean

        If oDeployConfiguration Is Nothing Then
            If File.Exists(sTargetFile) Then
                If MsgBox("" & Path.GetFileName(sSourceFile) & "", MsgBoxStyle.YesNo Or MsgBoxStyle.Exclamation, "") = MsgBoxResult.Yes Then
                    File.Copy(sSourceFile, sTargetFile, True)
                    Return True
                End If
                sWhyNot = "" & Path.GetDirectoryName(sTargetFile) & ""
                Return False
            Else
                File.Copy(sSourceFile, sTargetFile, True)
                Return True
            End If
        End If

        ' Rules for an existing target: ALWAYS_OVERWRITE copies; OVERWRITE_IF_DIFFERENT copies
        ' only when FileFodersHelper.CompareFiles returns False; PROMPT_IF_DIFFERENT asks only in
        ' that case; PROMPT_IF_EXIST always asks; SKIP_IF_EXIST never copies. A missing target is
        ' copied under every named option, and an unlisted option value copies nothing.
        If oDeployConfiguration.OverWriteOptionForConfig = WrapperGlobalDef.enumOverwriteOption.ALWAYS_OVERWRITE Then
            File.Copy(sSourceFile, sTargetFile, True)
            Return True
        ElseIf oDeployConfiguration.OverWriteOptionForConfig = WrapperGlobalDef.enumOverwriteOption.OVERWRITE_IF_DIFFERENT Then
            If File.Exists(sTargetFile) Then
                If Not FileFodersHelper.CompareFiles(sSourceFile, sTargetFile) Then
                    File.Copy(sSourceFile, sTargetFile, True)
                    Return True
                Else
                    sWhyNot = "" & Path.GetDirectoryName(sSourceFile) & "" & Path.GetDirectoryName(sTargetFile) & "" & oDeployConfiguration.OverWriteOptionForConfig.ToString
                End If
            Else
                File.Copy(sSourceFile, sTargetFile, True)
                Return True
            End If
        ElseIf oDeployConfiguration.OverWriteOptionForConfig = WrapperGlobalDef.enumOverwriteOption.PROMPT_IF_DIFFERENT Then
            If File.Exists(sTargetFile) Then
                If Not FileFodersHelper.CompareFiles(sSourceFile, sTargetFile) Then
                    If MsgBox("" & Path.GetFileName(sSourceFile) & "", MsgBoxStyle.YesNo Or MsgBoxStyle.Exclamation, "") = MsgBoxResult.Yes Then
                        File.Copy(sSourceFile, sTargetFile, True)
                        Return True
                    Else
                        sWhyNot = "" & Path.GetDirectoryName(sSourceFile) & "" & Path.GetDirectoryName(sTargetFile) & "" & oDeployConfiguration.OverWriteOptionForConfig.ToString
                    End If
                Else
                    sWhyNot = "" & Path.GetDirectoryName(sSourceFile) & "" & Path.GetDirectoryName(sTargetFile) & "" & oDeployConfiguration.OverWriteOptionForConfig.ToString
                End If
            Else
                File.Copy(sSourceFile, sTargetFile, True)
                Return True
            End If
        ElseIf oDeployConfiguration.OverWriteOptionForConfig = WrapperGlobalDef.enumOverwriteOption.PROMPT_IF_EXIST Then
            If File.Exists(sTargetFile) Then
                If MsgBox("" & Path.GetFileName(sSourceFile) & "", MsgBoxStyle.YesNo Or MsgBoxStyle.Exclamation, "") = MsgBoxResult.Yes Then
                    File.Copy(sSourceFile, sTargetFile, True)
                    Return True
                Else
                    sWhyNot = "" & Path.GetDirectoryName(sSourceFile) & "" & Path.GetDirectoryName(sTargetFile) & "" & oDeployConfiguration.OverWriteOptionForConfig.ToString
                End If
            Else
                File.Copy(sSourceFile, sTargetFile, True)
                Return True
            End If
        ElseIf oDeployConfiguration.OverWriteOptionForConfig = WrapperGlobalDef.enumOverwriteOption.SKIP_IF_EXIST Then
            If Not File.Exists(sTargetFile) Then
                File.Copy(sSourceFile, sTargetFile, True)
                Return True
            Else
                sWhyNot = "" & Path.GetDirectoryName(sSourceFile) & "" & Path.GetDirectoryName(sTargetFile) & "" & oDeployConfiguration.OverWriteOptionForConfig.ToString
            End If
        Else
            sWhyNot = "" & Path.GetDirectoryName(sSourceFile) & "" & Path.GetDirectoryName(sTargetFile) & "" & oDeployConfiguration.OverWriteOptionForConfig.ToString
        End If

        Return False
    End Function

    ''' <summary>
    ''' Creates sNewFolderName under sParentFolderPath in the store or the SQL Server instance, with
    ''' the same server-name and credential handling as DeleteSSISPackage; there is no file-system
    ''' branch.
    ''' </summary>
    Public Sub CreateSSISFolder(ByVal sParentFolderPath As String, ByVal sNewFolderName As String, ByVal sSSISServer As String, ByVal sSSISUserName As String, ByVal sSSISPassword As String, ByVal bUseWindowsAuthentication As Boolean, ByVal iPackageLocation As WrapperGlobalDef.enumConnectionLocationType) Implements ZENMEFEN.Common.ISSISTools.CreateSSISFolder

        sSSISServer = FileFodersHelper.ParseServerName(sSSISServer)


        If iPackageLocation = WrapperGlobalDef.enumConnectionLocationType.SSISSTORE Then
            mDTSApplication.CreateFolderOnDtsServer(sParentFolderPath, sNewFolderName, sSSISServer)
        ElseIf bUseWindowsAuthentication Then
            mDTSApplication.CreateFolderOnSqlServer(sParentFolderPath, sNewFolderName, sSSISServer, "", "")
        Else
            mDTSApplication.CreateFolderOnSqlServer(sParentFolderPath, sNewFolderName, sSSISServer, sSSISUserName, sSSISPassword)
        End If

    End Sub

    ''' <summary>
    ''' Deletes an SSIS folder and the packages it may contain
    ''' </summary>
    ''' <param name="sSSISFolderPath">SSIS folder path</param>
    ''' <param name="sSSISServer">SQL Server instance</param>
    ''' <param name="sSSISUserName">SQL User Name</param>
    ''' <param name="sSSISPassword">SQL Password</param>
    ''' <param name="bUseWindowsAuthentication">Use Windows Authentication to connect to SQL Server</param>
    ''' <param name="iPackageLocation">SQL-SSIS package type: can be: FileSystem (stored as .dtsx file), DtsServer (Integration Services service) or SQLServer (SQL Server instance)</param>
    ''' <code source="Examples.vb" region="DeleteSSISFolder" lang="VB" />
    Public Sub DeleteSSISFolder(ByVal sSSISFolderPath As String, ByVal sSSISServer As String, ByVal sSSISUserName As String, ByVal sSSISPassword As String, ByVal bUseWindowsAuthentication As Boolean, ByVal iPackageLocation As WrapperGlobalDef.enumConnectionLocationType) Implements ZENMEFEN.Common.ISSISTools.DeleteSSISFolder

        ' Removes the folder from the store or the SQL Server instance chosen by iPackageLocation,
        ' sending empty credentials under Windows authentication.
        sSSISServer = FileFodersHelper.ParseServerName(sSSISServer)


        If iPackageLocation = WrapperGlobalDef.enumConnectionLocationType.SSISSTORE Then
            Me.mDTSApplication.RemoveFolderFromDtsServer(sSSISFolderPath, sSSISServer)
        ElseIf bUseWindowsAuthentication Then
            Me.mDTSApplication.RemoveFolderFromSqlServer(sSSISFolderPath, sSSISServer, "", "")
        Else
            Me.mDTSApplication.RemoveFolderFromSqlServer(sSSISFolderPath, sSSISServer, sSSISUserName, sSSISPassword)
        End If

    End Sub

    ''' <summary>
    ''' Same branch pattern as the other folder calls; the Runtime's answer is returned unchanged.
    ''' </summary>
    Public Function SSISFolderExists(ByVal sSSISFolderPath As String, ByVal sSSISServer As String, ByVal sSSISUserName As String, ByVal sSSISPassword As String, ByVal bUseWindowsAuthentication As Boolean, ByVal iPackageLocation As WrapperGlobalDef.enumConnectionLocationType) As Boolean Implements ZENMEFEN.Common.ISSISTools.SSISFolderExists

        sSSISServer = FileFodersHelper.ParseServerName(sSSISServer)


        If iPackageLocation = WrapperGlobalDef.enumConnectionLocationType.SSISSTORE Then
            Return mDTSApplication.FolderExistsOnDtsServer(sSSISFolderPath, sSSISServer)
        ElseIf bUseWindowsAuthentication Then
            Return mDTSApplication.FolderExistsOnSqlServer(sSSISFolderPath, sSSISServer, "", "")
        Else
            Return mDTSApplication.FolderExistsOnSqlServer(sSSISFolderPath, sSSISServer, sSSISUserName, sSSISPassword)
        End If

    End Function

    ''' <summary>
    ''' Instance wrappers over the Shared fields at the top of the class; setting one through any
    ''' instance changes it for all instances.
    ''' </summary>
    Public Property UseCustomCredDialog() As Boolean Implements ZENMEFEN.Common.ISSISTools.UseCustomCredDialog
        Get
            Return _UseCustomCredDialog
        End Get
        Set(ByVal value As Boolean)
            _UseCustomCredDialog = value
        End Set
    End Property
    Public Property CustAuthenticationDilogType() As System.Type Implements ZENMEFEN.Common.ISSISTools.CustAuthenticationDilogType
        Get
            Return _CustAuthenticationDilogType
        End Get
        Set(ByVal value As System.Type)
            _CustAuthenticationDilogType = value
        End Set
    End Property

    Public Property NetworkUserName() As String Implements ZENMEFEN.Common.ISSISTools.NetworkUserName
        Get
            Return _NetworkUserName
        End Get
        Set(ByVal value As String)
            _NetworkUserName = value
        End Set
    End Property

    Public Property NetworkPassword() As String Implements ZENMEFEN.Common.ISSISTools.NetworkPassword
        Get
            Return _NetworkPassword
        End Get
        Set(ByVal value As String)
            _NetworkPassword = value
        End Set
    End Property

    Public Property NetworkRememberPassword() As Boolean Implements ZENMEFEN.Common.ISSISTools.NetworkRememberPassword
        Get
            Return _NetworkRememberPassword
        End Get
        Set(ByVal value As Boolean)
            _NetworkRememberPassword = value
        End Set
    End Property

    ''' <summary>
    ''' Remote SSIS server settings that the package explorer (004 SSISPackageExplorer.OnReload_SSIS)
    ''' hands to the tools before it reloads a folder.
    ''' </summary>
    Public Property UseRemoteServer() As Boolean
    Public Property RemoteSSISServerName() As String
    Public Property RemoteSSISServerAuthType() As Integer
    Public Property RemoteSSISUserName() As String
    Public Property RemoteSSISPassword() As String
    Public Property FolderNode() As Object

#End Region


#Region " IDisposable Support "
    ''' <summary>
    ''' Makes Dispose idempotent, so network drives are unmapped only on the first call.
    ''' </summary>
    Private disposedValue As Boolean = False        ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
                ' Unmapping happens only when Dispose is called with disposing True, which the
                ' public Dispose does.
                mNetworkDrives.UnMapAll()
            End If
        End If
        Me.disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

#Region "Snippet Related Methods"
    ''' <summary>
    ''' Returns all SSIS variables
    ''' </summary>
    ''' <param name="exec">SSIS Package or Task object.</param>
    ''' <remarks>
    ''' <code source="PW_SSIS_Wrapper.vb" region="GetVariables" lang="VB" />
    ''' </remarks>
    ''' <example>Display the name of all SSIS variables in a MessageBox
    ''' <code>
    ''' Dim VariablesArray as System.Collections.ArrayList =  me.objSSISTools.GetVariables(myPackage)  
    ''' For each mVariable in VariablesArray
    '''     MsgBox(mVariable.Name)
    ''' Next
    ''' </code>
    ''' </example>
    Public Function GetVariables(ByVal exec As Object, ByVal bFillProperties As Boolean, ByVal bUserDefinedOnly As Boolean) As System.Collections.ArrayList Implements ZENMEFEN.Common.ISSISTools.GetVariables
        ' Wraps each variable of a Package or TaskHost in a SnippetVariable that holds the Runtime
        ' variable as Tag, its qualified name and its data type. With bUserDefinedOnly, system
        ' variables are left out. Nothing in gives Nothing out.
        Dim oVariableArray As ArrayList
        Dim myVar As ZENMEFEN.SSISCommon.SnippetVariable
        Dim myExec As Executable
        Dim oTask As Microsoft.SqlServer.Dts.Runtime.TaskHost
        Dim oVariable As Variable
        Dim oVariables As Variables
        Dim oVariableEnumerator As VariableEnumerator

        If exec Is Nothing Then Return Nothing

        oTask = Nothing
        ' The cast to Executable throws for objects that are not executables, before the type test
        ' below.
        myExec = CType(exec, Executable)

        ' A Package is recognised by its ToString text; everything else is cast to TaskHost, which
        ' throws for any other executable type.
        If exec.ToString = "Microsoft.SqlServer.Dts.Runtime.Package" Then
            oVariables = CType(CType(exec, Package).Variables, Variables)
        Else
            oTask = CType(exec, Microsoft.SqlServer.Dts.Runtime.TaskHost)
            oVariables = CType(oTask.Variables, Variables)
        End If

        oVariableArray = New ArrayList
        oVariableEnumerator = oVariables.GetEnumerator()
        Do While oVariableEnumerator.MoveNext
            oVariable = oVariableEnumerator.Current
            If bUserDefinedOnly AndAlso oVariable.SystemVariable Then
                'If system variables are excluded and the variable is a system variable, don't create a snippet for it
                GoTo Next_Variable
            End If

            myVar = New ZENMEFEN.SSISCommon.SnippetVariable
            myVar.Tag = oVariable
            ' QualifiedName includes the namespace, e.g. "User::Counter", so variables with the
            ' same name in different namespaces stay distinct.
            myVar.Name = oVariable.QualifiedName
            myVar.TypeCode = oVariable.DataType

            oVariableArray.Add(myVar)

Next_Variable:
        Loop

        Return oVariableArray
    End Function

    Public Function GetConnections( _
        ByVal oPkg As Object, _
        ByVal bFillProperties As Boolean, _
        Optional ByVal sConnectionTypes As String() = Nothing, _
        Optional ByVal sConnectionName As String = "") As System.Collections.ArrayList Implements ZENMEFEN.Common.ISSISTools.GetConnections

        Dim oConnArray As System.Collections.ArrayList
        Dim oConns As Microsoft.SqlServer.Dts.Runtime.Connections
        Dim oConn As ConnectionManager
        Dim oProp As DtsProperty
        Dim myConn As ZENMEFEN.SSISCommon.SnippetConnection
        Dim myProp As ZENMEFEN.SSISCommon.SnippetProperty
        Dim oPkgObj As Package
        Dim oConnEnumerator As ConnectionEnumerator
        Dim oPropEnumerator As PropertyEnumerator

        ' Returns Nothing for Nothing. Otherwise each connection manager of the package that
        ' passes both filters is wrapped in a SnippetConnection, with its properties when
        ' bFillProperties is set.
        If oPkg Is Nothing Then Return Nothing

        oPkgObj = CType(oPkg, Package)

        oConns = CType(oPkgObj.Connections, Microsoft.SqlServer.Dts.Runtime.Connections)
        oConnArray = New ArrayList

        oConnEnumerator = oConns.GetEnumerator
        Do While oConnEnumerator.MoveNext
            oConn = CType(oConnEnumerator.Current(), ConnectionManager)
            If Not sConnectionTypes Is Nothing Then
                ' The type filter matches CreationName exactly with Array.IndexOf, so case matters
                ' here, unlike in the name filter below.
                If Array.IndexOf(sConnectionTypes, oConn.CreationName) < 0 Then
                    GoTo Next_Conn
                End If
            End If
            ' An empty sConnectionName disables the name filter; otherwise names must match
            ' ignoring case.
            If Not String.IsNullOrEmpty(sConnectionName) AndAlso (oConn.Name.ToUpper <> sConnectionName.ToUpper) Then
                GoTo Next_Conn
            End If
            myConn = New ZENMEFEN.SSISCommon.SnippetConnection
            myConn.Tag = oConn
            myConn.Name = oConn.Name

            If bFillProperties Then
                ' Each DtsProperty is wrapped with its name and kept as Tag on the snippet
                ' property.
                oPropEnumerator = CType(oConn.Properties, DtsProperties).GetEnumerator
                Do While oPropEnumerator.MoveNext
                    oProp = CType(oPropEnumerator.Current(), DtsProperty)

                    myProp = New ZENMEFEN.SSISCommon.SnippetProperty
                    myProp.Tag = oProp
                    myProp.Name = oProp.Name

                    myConn.Properties.Add(myProp)
                Loop
            End If
            oConnArray.Add(myConn)

Next_Conn:
        Loop

        Return oConnArray
    End Function


    Public Function AddSSISVariable(ByVal oVariables As Object, _
                                    ByVal sName As String, _
                                    ByVal sDataType As String, _
                                    ByVal oVal As Object, _
                                    Optional ByVal sDescription As String = "", _
                                    Optional ByVal oSite As System.ComponentModel.ISite = Nothing, _
                                    Optional ByVal oParentLogEntry As LogEntry = Nothing) As Object Implements ZENMEFEN.Common.ISSISTools.AddSSISVariable
        ' Casts the collection to Variables, which throws for other objects, and delegates to
        ' SSISHelper.AddSSISVariable, returning its result.
        Return SSISHelper.AddSSISVariable(CType(oVariables, Variables), sName, sDataType, oVal, sDescription, oSite, Nothing)
    End Function

    Public Function AddSSISTask(ByVal iTaskType As WrapperGlobalDef.enumSSISTaskType, _
                                 ByVal oExecutables As Object, _
                                 ByVal sTaskName As String, _
                                 ByVal sDescription As String, _
                                 Optional ByVal sMoniker As String = "", _
                                 Optional ByVal Properties As System.Collections.Hashtable = Nothing, _
                                 Optional ByVal Expressions As System.Collections.Hashtable = Nothing, _
                                 Optional ByVal UseUniqueName As Boolean = False, _
                                 Optional ByRef sRetUniqueName As String = "", _
                                 Optional ByVal oSite As System.ComponentModel.ISite = Nothing, _
                                 Optional ByVal oParentLogEntry As LogEntry = Nothing) As Object Implements ZENMEFEN.Common.ISSISTools.AddSSISTask

        ' Casts oExecutables to Executables, which throws for other objects, and returns what
        ' SnippetManager.AddSSISTaskGeneric returns.
        Return SnippetManager.AddSSISTaskGeneric(iTaskType, _
                                                  CType(oExecutables, Executables), _
                                                  sTaskName, _
                                                  sDescription, _
                                                  sMoniker, _
                                                  Properties, _
                                                  Expressions, _
                                                  UseUniqueName, _
                                                  sRetUniqueName, _
                                                  oSite, _
                                                  Nothing)

    End Function


    ''' <summary>
    ''' Returns the value of a property from its path
    ''' </summary>
    ''' <param name="dtsObject">DtsObject to inspect</param>
    ''' <param name="propertyPath">Property path inside the DtsObject</param>
    ''' <returns>Property value</returns>
    ''' <remarks>
    ''' <code source="PW_SSIS_Wrapper.vb" region="GetPropertyValueFromPath" lang="VB" />
    ''' <code source="PW_SSIS_Wrapper.vb" region="SetPropertyValueFromPath" lang="VB" />
    ''' </remarks>
    ''' <example>
    ''' Log the variable expression after changing its value
    ''' <code>
    ''' Dim objValue As Object = me.objSSISTools.GetPropertyValueFromPath(myVariable.TaskHost.Variables("varName"),"Expression")  
    ''' me.objSSISTools.SetPropertyValueFromPath(myVariable.TaskHost.Variables("varLogText"),"Value", objValue )  
    ''' </code>
    ''' </example>
    Public Function GetPropertyValueFromPath(ByVal dtsObject As Object, ByVal propertyPath As String) As Object Implements ZENMEFEN.Common.ISSISTools.GetPropertyValueFromPath
        ' Casts to DtsObject, throwing for other objects, and returns whatever SSISHelper resolves
        ' for the path.
        Return SSISHelper.GetPropertyValueFromPath(CType(dtsObject, DtsObject), propertyPath)
    End Function

    ''' <summary>
    ''' Sets the property value from its path
    ''' </summary>
    ''' <param name="dtsObject">DtsObject to inspect</param>
    ''' <param name="propertyPath">Property path inside the DtsObject</param>
    ''' <param name="value">Property value</param>
    ''' <remarks>
    ''' <code source="PW_SSIS_Wrapper.vb" region="GetPropertyValueFromPath" lang="VB" />
    ''' <code source="PW_SSIS_Wrapper.vb" region="SetPropertyValueFromPath" lang="VB" />
    ''' </remarks>
    ''' <example>
    ''' Log the variable expression after changing its value
    ''' <code>
    ''' Dim objValue As Object = me.objSSISTools.GetPropertyValueFromPath(myVariable.TaskHost.Variables("varName"),"Expression")  
    ''' me.objSSISTools.SetPropertyValueFromPath(myVariable.TaskHost.Variables("varLogText"),"Value", objValue )  
    ''' </code>
    ''' </example>
    Public Function SetPropertyValueFromPath(ByVal dtsObject As Object, ByVal propertyPath As String, ByVal value As Object) As Object Implements ZENMEFEN.Common.ISSISTools.SetPropertyValueFromPath
        ' Same cast and delegation as GetPropertyValueFromPath, with the value to set passed
        ' through.
        Return SSISHelper.SetPropertyValueFromPath(CType(dtsObject, DtsObject), propertyPath, value)
    End Function

    Public Function GetVariableInfo(ByVal oVariables As Object, ByVal sVarName As String, Optional ByRef bRetFound As Boolean = False, Optional ByRef iRetDataType As System.TypeCode = TypeCode.String, Optional ByRef bRetIsSystemVar As Boolean = False, Optional ByRef bRetIsReadOnly As Boolean = False, Optional ByRef bRetEvaluateAsExpression As Boolean = False, Optional ByRef sRetExpression As String = "") As Object Implements ZENMEFEN.Common.ISSISTools.GetVariableInfo
        ' Casts to Variables and passes the variable name and all the out-parameters straight to
        ' SSISHelper.GetVariableInfo.
        Return SSISHelper.GetVariableInfo(CType(oVariables, Variables), sVarName, bRetFound, iRetDataType, bRetIsSystemVar, bRetIsReadOnly, bRetEvaluateAsExpression, sRetExpression)
    End Function

#End Region


End Class
