' Stand-in for the SSIS Application object and its package stores (Microsoft.SqlServer.Dts.Runtime).
' Packages load from and save to .dtsx files in the stand-in's plain XML. The MSDB store of a SQL
' Server and the package store of the SSIS service are folders on this machine, under the directory
' that the environment variable SSIS_STUB_STORE names (default: SSISStubStore in the user's local
' application data): MSDB\<server>\<folder>\<name>.dtsx and DtsServer\<server>\File System\...;
' a service path that starts with \MSDB goes to the MSDB store of the same server. No server is
' contacted and user names and passwords are not checked.
Imports System.IO

Namespace Microsoft.SqlServer.Dts.Runtime

    Public Class Application
        Private m_Password As String

        ''' <summary>The password used for packages protected with one.</summary>
        Public WriteOnly Property PackagePassword() As String
            Set(ByVal value As String)
                m_Password = value
            End Set
        End Property

#Region "Files"
        ''' <summary>
        ''' The events argument is ignored in this stub, so no errors or warnings reach it, unlike
        ''' SSIS, which reports load problems through IDTSEvents; here a failed load shows up only
        ''' as a thrown DtsRuntimeException.
        ''' </summary>
        Public Function LoadPackage(ByVal fileName As String, ByVal events As IDTSEvents) As Package
            Return PackageStore.LoadFile(fileName, m_Password)
        End Function

        ''' <summary>
        ''' As in the overload above, events and ignoreWarnings have no effect in this stub.
        ''' </summary>
        Public Function LoadPackage(ByVal fileName As String, ByVal events As IDTSEvents, ByVal ignoreWarnings As Boolean) As Package
            Return PackageStore.LoadFile(fileName, m_Password)
        End Function

        ''' <summary>
        ''' The events argument is ignored here as well, unlike SSIS, which reports save errors
        ''' through IDTSEvents.
        ''' </summary>
        Public Sub SaveToXml(ByVal fileName As String, ByVal package As Package, ByVal events As IDTSEvents)
            PackageStore.SaveFile(fileName, package)
        End Sub
#End Region

#Region "MSDB (SQL Server) store"
        Public Function LoadFromSqlServer(ByVal packagePath As String, ByVal serverName As String, ByVal serverUserName As String, ByVal serverPassword As String, ByVal events As IDTSEvents) As Package
            Return PackageStore.LoadFile(PackageStore.SqlPackageFile(serverName, packagePath, True), m_Password)
        End Function

        Public Sub SaveToSqlServer(ByVal package As Package, ByVal events As IDTSEvents, ByVal serverName As String, ByVal serverUserName As String, ByVal serverPassword As String)
            SaveToSqlServerAs(package, events, "\" & package.Name, serverName, serverUserName, serverPassword)
        End Sub

        Public Sub SaveToSqlServerAs(ByVal package As Package, ByVal events As IDTSEvents, ByVal packagePath As String, ByVal serverName As String, ByVal serverUserName As String, ByVal serverPassword As String)
            PackageStore.SaveFile(PackageStore.SqlPackageFile(serverName, packagePath, False), package)
        End Sub

        Public Function ExistsOnSqlServer(ByVal packagePath As String, ByVal serverName As String, ByVal serverUserName As String, ByVal serverPassword As String) As Boolean
            ' Even this existence check creates the server's folder under the store root as a side
            ' effect, through SqlRoot, whereas SSIS only queries msdb and changes nothing.
            Return File.Exists(PackageStore.SqlPackageFile(serverName, packagePath, False))
        End Function

        Public Sub RemoveFromSqlServer(ByVal packagePath As String, ByVal serverName As String, ByVal serverUserName As String, ByVal serverPassword As String)
            File.Delete(PackageStore.SqlPackageFile(serverName, packagePath, True))
        End Sub

        Public Sub CreateFolderOnSqlServer(ByVal parentFolderPath As String, ByVal newFolderName As String, ByVal serverName As String, ByVal serverUserName As String, ByVal serverPassword As String)
            PackageStore.CreateFolder(PackageStore.SqlFolder(serverName, parentFolderPath), newFolderName)
        End Sub

        Public Function FolderExistsOnSqlServer(ByVal folderPath As String, ByVal serverName As String, ByVal serverUserName As String, ByVal serverPassword As String) As Boolean
            Return Directory.Exists(PackageStore.SqlFolder(serverName, folderPath))
        End Function

        Public Sub RemoveFolderFromSqlServer(ByVal folderPath As String, ByVal serverName As String, ByVal serverUserName As String, ByVal serverPassword As String)
            PackageStore.RemoveFolder(PackageStore.SqlFolder(serverName, folderPath), folderPath)
        End Sub

        Public Function GetPackageInfos(ByVal folder As String, ByVal serverName As String, ByVal serverUserName As String, ByVal serverPassword As String) As PackageInfos
            Return PackageStore.List(PackageStore.SqlFolder(serverName, folder), folder)
        End Function
#End Region

#Region "SSIS service store"
        Public Function LoadFromDtsServer(ByVal packagePath As String, ByVal serverName As String, ByVal events As IDTSEvents) As Package
            Return PackageStore.LoadFile(PackageStore.DtsPackageFile(serverName, packagePath, True), m_Password)
        End Function

        Public Sub SaveToDtsServer(ByVal package As Package, ByVal events As IDTSEvents, ByVal packagePath As String, ByVal serverName As String)
            PackageStore.SaveFile(PackageStore.DtsPackageFile(serverName, packagePath, False), package)
        End Sub

        Public Function ExistsOnDtsServer(ByVal packagePath As String, ByVal serverName As String) As Boolean
            ' Like ExistsOnSqlServer, this check creates the server's folder and its File System
            ' folder on disk, where SSIS would only query the service.
            Return File.Exists(PackageStore.DtsPackageFile(serverName, packagePath, False))
        End Function

        Public Sub RemoveFromDtsServer(ByVal packagePath As String, ByVal serverName As String)
            File.Delete(PackageStore.DtsPackageFile(serverName, packagePath, True))
        End Sub

        Public Sub CreateFolderOnDtsServer(ByVal parentFolderPath As String, ByVal newFolderName As String, ByVal serverName As String)
            PackageStore.CreateFolder(PackageStore.DtsFolder(serverName, parentFolderPath), newFolderName)
        End Sub

        Public Function FolderExistsOnDtsServer(ByVal folderPath As String, ByVal serverName As String) As Boolean
            Return Directory.Exists(PackageStore.DtsFolder(serverName, folderPath))
        End Function

        Public Sub RemoveFolderFromDtsServer(ByVal folderPath As String, ByVal serverName As String)
            PackageStore.RemoveFolder(PackageStore.DtsFolder(serverName, folderPath), folderPath)
        End Sub

        ''' <summary>The service root lists the File System and MSDB folders.</summary>
        Public Function GetDtsServerPackageInfos(ByVal folder As String, ByVal serverName As String) As PackageInfos
            Dim dir As String = PackageStore.DtsFolder(serverName, folder)
            Dim infos As PackageInfos = PackageStore.List(dir, folder)
            If PackageStore.Segments(folder).Length = 0 Then
                Dim msdb As New PackageInfo()
                msdb.Name = "MSDB"
                msdb.Folder = "\"
                msdb.Flags = DTSPackageInfoFlags.Folder
                infos.m_Items.Add(msdb)
            End If
            Return infos
        End Function
#End Region
    End Class

    ''' <summary>The packages and folders in a store folder.</summary>
    Public Class PackageInfos
        Implements IEnumerable

        Friend ReadOnly m_Items As New List(Of PackageInfo)

        Friend Sub New()
        End Sub

        Public ReadOnly Property Count() As Integer
            Get
                Return m_Items.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Object) As PackageInfo
            Get
                If TypeOf index Is Integer Then Return m_Items(CInt(index))
                For Each p As PackageInfo In m_Items
                    If String.Equals(p.Name, CStr(index), StringComparison.OrdinalIgnoreCase) Then Return p
                Next
                Throw New DtsRuntimeException("The element cannot be found in a collection. Index: " & CStr(index) & ".")
            End Get
        End Property

        Public Function Contains(ByVal index As Object) As Boolean
            For Each p As PackageInfo In m_Items
                If String.Equals(p.Name, CStr(index), StringComparison.OrdinalIgnoreCase) Then Return True
            Next
            Return False
        End Function

        Public Function GetEnumerator() As PackageInfoEnumerator
            Return New PackageInfoEnumerator(m_Items)
        End Function

        Private Function GetEnumeratorCore() As IEnumerator Implements IEnumerable.GetEnumerator
            Return m_Items.GetEnumerator()
        End Function
    End Class

    Public Class PackageInfoEnumerator
        Inherits DtsEnumerator
        Friend Sub New(ByVal items As IEnumerable)
            MyBase.New(items)
        End Sub
        Public ReadOnly Property Current() As PackageInfo
            Get
                Return DirectCast(CurrentItem, PackageInfo)
            End Get
        End Property
    End Class

    ''' <summary>One entry of a store folder: a package or a sub folder.</summary>
    Public Class PackageInfo
        Public Property Name() As String = ""
        Public Property Folder() As String = "\"
        Public Property Flags() As DTSPackageInfoFlags
        Public Property PackageID() As String = ""
        Public Property Description() As String = ""
    End Class

    ''' <summary>File work behind Application: package files and the folder-backed stores.</summary>
    Friend Module PackageStore
        Private Const PackageExtension As String = ".dtsx"

        ''' <summary>The stores' root: SSIS_STUB_STORE, or SSISStubStore in local application data.</summary>
        Friend Function Root() As String
            Dim s As String = Environment.GetEnvironmentVariable("SSIS_STUB_STORE")
            If String.IsNullOrEmpty(s) Then
                s = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "SSISStubStore")
            End If
            Return s
        End Function

        ''' <summary>One folder name per server: ".", "(local)" and "localhost" mean this machine.</summary>
        Friend Function ServerKey(ByVal server As String) As String
            Dim s As String = If(server, "").Trim()
            Dim inst As String = ""
            Dim i As Integer = s.IndexOf("\"c)
            If i >= 0 Then
                inst = s.Substring(i + 1)
                s = s.Substring(0, i)
            End If
            Select Case s.ToLowerInvariant()
                Case "", ".", "(local)", "localhost", "127.0.0.1", "(localdb)"
                    s = Environment.MachineName
            End Select
            If inst <> "" Then s = s & "$" & inst
            For Each c As Char In Path.GetInvalidFileNameChars()
                s = s.Replace(c, "_"c)
            Next
            Return s.ToUpperInvariant()
        End Function

        ''' <summary>The names in a store path; both \ and / separate, empty parts are skipped.</summary>
        Friend Function Segments(ByVal storePath As String) As String()
            Dim parts As New List(Of String)
            For Each p As String In If(storePath, "").Split(New Char() {"\"c, "/"c}, StringSplitOptions.RemoveEmptyEntries)
                Dim t As String = p.Trim()
                If t.Length = 0 Then Continue For
                If t = "." OrElse t = ".." OrElse t.IndexOfAny(Path.GetInvalidFileNameChars()) >= 0 Then
                    Throw New DtsRuntimeException("The store path """ & storePath & """ is not valid.")
                End If
                parts.Add(t)
            Next
            Return parts.ToArray()
        End Function

        Private Function Under(ByVal baseDir As String, ByVal parts As IEnumerable(Of String)) As String
            Dim d As String = baseDir
            For Each p As String In parts
                d = Path.Combine(d, p)
            Next
            Return d
        End Function

        Private Function SqlRoot(ByVal server As String) As String
            Dim d As String = Path.Combine(Path.Combine(Root(), "MSDB"), ServerKey(server))
            Directory.CreateDirectory(d)
            Return d
        End Function

        Private Function DtsRoot(ByVal server As String) As String
            Dim d As String = Path.Combine(Path.Combine(Root(), "DtsServer"), ServerKey(server))
            Directory.CreateDirectory(Path.Combine(d, "File System"))
            Return d
        End Function

        Friend Function SqlFolder(ByVal server As String, ByVal folderPath As String) As String
            Return Under(SqlRoot(server), Segments(folderPath))
        End Function

        ''' <summary>A service folder; \MSDB\... is the MSDB store of the same server.</summary>
        Friend Function DtsFolder(ByVal server As String, ByVal folderPath As String) As String
            Dim parts As String() = Segments(folderPath)
            If parts.Length > 0 AndAlso String.Equals(parts(0), "MSDB", StringComparison.OrdinalIgnoreCase) Then
                Return Under(SqlRoot(server), parts.Skip(1))
            End If
            Return Under(DtsRoot(server), parts)
        End Function

        Friend Function SqlPackageFile(ByVal server As String, ByVal packagePath As String, ByVal mustExist As Boolean) As String
            Return PackageFile(SqlFolder(server, ""), Segments(packagePath), packagePath, mustExist)
        End Function

        Friend Function DtsPackageFile(ByVal server As String, ByVal packagePath As String, ByVal mustExist As Boolean) As String
            Dim parts As String() = Segments(packagePath)
            If parts.Length > 1 AndAlso String.Equals(parts(0), "MSDB", StringComparison.OrdinalIgnoreCase) Then
                Return PackageFile(SqlFolder(server, ""), parts.Skip(1).ToArray(), packagePath, mustExist)
            End If
            Return PackageFile(DtsRoot(server), parts, packagePath, mustExist)
        End Function

        Private Function PackageFile(ByVal baseDir As String, ByVal parts As String(), ByVal packagePath As String, ByVal mustExist As Boolean) As String
            If parts.Length = 0 Then Throw New DtsRuntimeException("The package path """ & packagePath & """ names no package.")
            Dim f As String = Under(baseDir, parts.Take(parts.Length - 1)) 
            f = Path.Combine(f, parts(parts.Length - 1) & PackageExtension)
            If mustExist AndAlso Not File.Exists(f) Then
                Throw New DtsRuntimeException("The package """ & packagePath & """ cannot be found in the store.")
            End If
            Return f
        End Function

        Friend Sub CreateFolder(ByVal parentDir As String, ByVal newFolderName As String)
            If Not Directory.Exists(parentDir) Then Throw New DtsRuntimeException("The parent folder does not exist.")
            Dim parts As String() = Segments(newFolderName)
            If parts.Length <> 1 Then Throw New DtsRuntimeException("The folder name """ & newFolderName & """ is not valid.")
            Dim d As String = Path.Combine(parentDir, parts(0))
            If Directory.Exists(d) Then Throw New DtsRuntimeException("The folder """ & newFolderName & """ already exists.")
            Directory.CreateDirectory(d)
        End Sub

        ''' <summary>Removes a folder with the packages and folders in it; a store root stays.</summary>
        Friend Sub RemoveFolder(ByVal dir As String, ByVal folderPath As String)
            If Segments(folderPath).Length = 0 Then Throw New DtsRuntimeException("The root folder of a store cannot be removed.")
            If Not Directory.Exists(dir) Then Throw New DtsRuntimeException("The folder cannot be found in the store.")
            Directory.Delete(dir, True)
        End Sub

        ''' <summary>The sub folders (Flags Folder) and packages (Flags Package) of a store folder.</summary>
        Friend Function List(ByVal dir As String, ByVal folder As String) As PackageInfos
            If Not Directory.Exists(dir) Then Throw New DtsRuntimeException("The folder """ & folder & """ cannot be found in the store.")
            Dim infos As New PackageInfos()
            Dim shownFolder As String = "\" & String.Join("\", Segments(folder))
            Dim dirs As String() = Directory.GetDirectories(dir)
            Array.Sort(dirs, StringComparer.OrdinalIgnoreCase)
            For Each d As String In dirs
                Dim fi As New PackageInfo()
                fi.Name = Path.GetFileName(d)
                fi.Folder = shownFolder
                fi.Flags = DTSPackageInfoFlags.Folder
                infos.m_Items.Add(fi)
            Next
            Dim files As String() = Directory.GetFiles(dir, "*" & PackageExtension)
            Array.Sort(files, StringComparer.OrdinalIgnoreCase)
            For Each f As String In files
                Dim pi As New PackageInfo()
                pi.Name = Path.GetFileNameWithoutExtension(f)
                pi.Folder = shownFolder
                pi.Flags = DTSPackageInfoFlags.Package
                PackageXml.ReadHeader(f, pi)
                infos.m_Items.Add(pi)
            Next
            Return infos
        End Function

        Friend Function LoadFile(ByVal fileName As String, ByVal password As String) As Package
            If Not File.Exists(fileName) Then
                Throw New DtsRuntimeException("The package file """ & fileName & """ cannot be found.")
            End If
            Dim doc As New System.Xml.XmlDocument()
            Try
                doc.Load(fileName)
            Catch ex As System.Xml.XmlException
                Throw New DtsRuntimeException("The package file """ & fileName & """ is not a valid package: " & ex.Message, ex)
            End Try
            Dim p As New Package()
            PackageXml.Read(p, doc.DocumentElement)
            p.m_Password = password
            Return p
        End Function

        Friend Sub SaveFile(ByVal fileName As String, ByVal package As Package)
            If package Is Nothing Then Throw New ArgumentNullException("package")
            PackageXml.Save(package, fileName)
        End Sub
    End Module

End Namespace
