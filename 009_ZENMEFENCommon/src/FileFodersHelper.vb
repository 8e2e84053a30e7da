' Collects file-system, dialog and project-building helpers for the add-in's forms. Path helpers
' turn a local path such as "D:\x" into an admin share on a named server and swap local aliases
' for the machine name. Search helpers feed PopulateFileList, which fills a list with matching
' files and can walk subfolders one level at a time so a progress window can report and cancel.
' ViewPackagesInVisualStudio picks a project folder, optionally empties it with DeleteFiles, lets
' CreateSSISProject write the project file plus a companion ".dts" file, and then opens one of
' them. PopulatePackageList changes the shared DatabaseHelper connection settings before it
' queries, and that change stays in place after it returns.
Imports System.Collections.ObjectModel
Imports System.IO
Imports System.Windows.Forms

Public Module FileFodersHelper

    ''' <summary>
    ''' Orders FileInfo objects by creation time, newest first, for GetSortedFileList.
    ''' </summary>
    Public Class CreateTimeComparer
        Implements IComparer
        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare
            ' The CompareTo result is negated to reverse the order. If x was created at 10:00 and
            ' y at 09:00, CompareTo is positive, the negation makes it negative, and x sorts
            ' before y. Both arguments must be FileInfo, or CType throws.
            Return (0 - CType(x, System.IO.FileInfo).CreationTime.CompareTo(CType(y, System.IO.FileInfo).CreationTime))
        End Function
    End Class
    ''' <summary>
    ''' Declares the ANSI export of the Win32 call that reports the type of the drive at a root path
    ''' such as "E:\".
    ''' </summary>
    Public Declare Function GetDriveType Lib "kernel32" Alias "GetDriveTypeA" (ByVal nDrive As String) As Integer
    ''' <summary>
    ''' Probes letters upward from "D" and returns the first root path that GetDriveType reports as
    ''' 1, the Win32 value for a root with no drive behind it. The increment runs before the first
    ''' probe, so "C" is never tested. With C:, D: and E: in use, the probes give D, E and then F,
    ''' and the function returns "F:\".
    ''' </summary>
    Public Function NextAvailableDrive() As String
        Dim lCode As Integer
        Dim i As Integer = 67 ' ASCII code for "C"
        Do
            i = i + 1
            lCode = GetDriveType(Chr(i) & ":\")
        Loop Until lCode = 1
        Return Chr(i) & ":\"
    End Function
    ''' <summary>
    ''' Builds a path on the server's admin share when sPath is a drive path and a server is named.
    ''' Paths that already look like shares, paths holding "$", and paths with no ":\" pass through
    ''' unchanged. Trailing backslashes are always trimmed.
    ''' </summary>
    Public Function ParseAdminShare(ByVal sPath As String, ByVal sServer As String) As String
        Dim strPath As String

        ' With no server there is nothing to build a share on, so the local path is kept, for
        ' example "C:\Data\" becomes "C:\Data".
        If String.IsNullOrEmpty(sServer) = True Then
            strPath = sPath
        ElseIf sPath.StartsWith("\\") AndAlso sPath.IndexOf("$") < 0 Then
            strPath = sPath
        ElseIf sPath.StartsWith("\\") = False AndAlso sPath.IndexOf("$") > 0 Then
            strPath = sPath
        ElseIf sPath.EndsWith(":\") Then
            strPath = "\\" & sServer & "\" & sPath.Replace(":\", "$")
        ElseIf sPath.IndexOf(":\") > 0 Then
            strPath = "\\" & sServer & "\" & sPath.Replace(":\", "$\")
        Else
            strPath = sPath
        End If

        ' Trimming happens after every branch, so a result never ends in "\". Even "\\SRV\C$\"
        ' becomes "\\SRV\C$".
        Return strPath.TrimEnd("\".ToCharArray())
    End Function
    ''' <summary>
    ''' Returns FileInfo objects for the files matching strPattern, newest first. With bRecursive it
    ''' covers every subfolder, otherwise only strSourceLocation. A missing folder makes
    ''' Directory.GetFiles throw.
    ''' </summary>
    Public Function GetSortedFileList(ByVal strSourceLocation As String, ByVal strPattern As String, Optional ByVal bRecursive As Boolean = False) As ArrayList
        Dim alFilesObjects As New ArrayList
        Dim oComperer As New CreateTimeComparer
        Dim alNames() As String = Nothing
        Dim strFileName As String
        If bRecursive = True Then
            alNames = Directory.GetFiles(strSourceLocation, strPattern, SearchOption.AllDirectories)
        Else
            alNames = Directory.GetFiles(strSourceLocation, strPattern, SearchOption.TopDirectoryOnly)
        End If
        For Each strFileName In alNames
            alFilesObjects.Add(New IO.FileInfo(strFileName))
        Next
        ' Sorting with CreateTimeComparer puts the most recently created file at index 0.
        alFilesObjects.Sort(oComperer)
        Return alFilesObjects
    End Function

    ''' <summary>
    ''' Maps "localhost", "(local)" and "." in any case to this computer's name. Any other value is
    ''' returned unchanged. server must not be Nothing, because ToUpper would throw.
    ''' </summary>
    Public Function GetLocalServer(ByVal server As String) As String
        If server.ToUpper = "LOCALHOST" Or server.ToUpper = "(LOCAL)" Or server.ToUpper = "." Then
            Return My.Computer.Name
        Else
            Return server
        End If
    End Function
    ''' <summary>
    ''' Returns full paths from the My.Computer file-system wrapper. A recursive search finishes in
    ''' one call and cannot report progress or stop part way, which is why PopulateFileList walks
    ''' folders itself in async mode.
    ''' </summary>
    Public Function SearchFiles(ByVal SearchPath As String, Optional ByVal SearchPattern As String = "*.dts", Optional ByVal bRecursiveSearch As Boolean = True) As System.Collections.ObjectModel.ReadOnlyCollection(Of String)
        'This function searches the path in SearchPath for files that match the pattern in SearchPattern. It  searches through all subfolders if bRecursiveSearch is set to true.
        If bRecursiveSearch = True Then
            Return My.Computer.FileSystem.GetFiles(SearchPath, FileIO.SearchOption.SearchAllSubDirectories, SearchPattern)

        Else
            Return My.Computer.FileSystem.GetFiles(SearchPath, FileIO.SearchOption.SearchTopLevelOnly, SearchPattern)
        End If
    End Function

    Public Function SearchFolders(ByVal SearchPath As String, Optional ByVal SearchPattern As String = "*", Optional ByVal bRecursiveSearch As Boolean = True) As System.Collections.ObjectModel.ReadOnlyCollection(Of String)
        'This function searches the path in SearchPath for folders that match the pattern in SearchPattern. It  searches through all subfolders if bRecursiveSearch is set to true.

        If bRecursiveSearch = True Then
            Return My.Computer.FileSystem.GetDirectories(SearchPath, FileIO.SearchOption.SearchAllSubDirectories, SearchPattern)

        Else
            Return My.Computer.FileSystem.GetDirectories(SearchPath, FileIO.SearchOption.SearchTopLevelOnly, SearchPattern)
        End If
    End Function

    ''' <summary>
    ''' Returns the folder of the assembly that contains this module. ViewPackagesInVisualStudio
    ''' puts its default temporary project folder under it.
    ''' </summary>
    Public Function AppPath() As String
        Return Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location())
    End Function

    ''' <summary>
    ''' The per-user data folder of the add-in (trace file and other data); created on first use.
    ''' </summary>
    Public ReadOnly Property SFMDataFolder() As String
        Get
            ' Sits under the user's roaming application-data folder. The existence check runs on
            ' every read, so the folder is recreated if it is deleted while the program runs.
            Dim sFolder As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "ZENMEFEN")
            If Not Directory.Exists(sFolder) Then Directory.CreateDirectory(sFolder)
            Return sFolder
        End Get
    End Property

    ''' <summary>
    ''' Name of the subfolder that keeps one version's files apart from another's, e.g. "V1.0" for
    ''' version 1.0 of this assembly.
    ''' </summary>
    Public Function BuildAppVersionSubFolder() As String
        Return "V" & System.Reflection.Assembly.GetExecutingAssembly.GetName.Version.ToString(2)
    End Function

    ''' <summary>
    ''' Fills lst with files matching SearchPattern, filtered again by a case-insensitive ending
    ''' test against sExactExtension. Items are either plain strings or ListItem objects, with the
    ''' file name or the full path shown, depending on the flags. In async recursive mode the method
    ''' lists one folder's files, then calls itself for each subfolder with bClearList False. This
    ''' builds up one list in depth-first order and lets fWait report the current folder and stop
    ''' between folders.
    ''' </summary>
    Public Sub PopulateFileList(ByVal lst As System.Collections.IList, ByVal SearchPath As String, Optional SearchPattern As String = "*.dts", Optional bRecursiveSearch As Boolean = True, Optional bClearList As Boolean = True, Optional bOnlyFileName As Boolean = True, Optional ByVal sExactExtension As String = "dts", Optional bItemAsListObject As Boolean = False, Optional ByVal fWait As IProgressIndicator = Nothing, Optional ByVal bAsyncOperation As Boolean = False, Optional ByVal oConnInfo As ConnectionInfo = Nothing)
        Dim astrFolders As ReadOnlyCollection(Of String) = Nothing
        Dim astrNames As ReadOnlyCollection(Of String)
        Dim strFullPath As String
        Dim sSubFolderFullPath As String
        Dim nPos As Integer
        Dim lstItem As ListItem
        ' Async mode always searches only the top level here. The recursion further down supplies
        ' the depth, so the wrapper never walks the whole tree in a single blocking call.
        If bAsyncOperation = True Then
            If bRecursiveSearch = True Then
                astrNames = SearchFiles(SearchPath, SearchPattern, False)
                astrFolders = SearchFolders(SearchPath, "*", False)
            Else
                astrNames = SearchFiles(SearchPath, SearchPattern, False)
            End If
        Else
            astrNames = SearchFiles(SearchPath, SearchPattern, bRecursiveSearch)
        End If
        ' An empty ending makes EndsWith true for every path, so no extension filter applies. A
        ' Nothing value is changed to "" so that ToUpper below does not throw.
        If String.IsNullOrEmpty(sExactExtension) = True Then
            sExactExtension = ""
        End If

        If bClearList = True Then
            lst.Clear()
        End If

        For Each strFullPath In astrNames
            ' Both sides are upper-cased, so "PKG.DTS" passes the default "dts" filter. The test
            ' only checks the last characters, so it does not require a dot before them.
            If strFullPath.ToUpper.EndsWith(sExactExtension.ToUpper) Then
                If bOnlyFileName = True Then

                    If bItemAsListObject = True Then
                        ' The ListItem gets the file name and the full path, and its Tag carries
                        ' oConnInfo, so a later reader knows which connection the entry came from.
                        lstItem = New ListItem(Path.GetFileName(strFullPath), strFullPath)
                        lstItem.Tag = oConnInfo
                        lst.Add(lstItem)
                    Else
                        lst.Add(Path.GetFileName(strFullPath))

                    End If
                Else
                    If bItemAsListObject = True Then
                        lstItem = New ListItem(strFullPath, strFullPath)
                        lstItem.Tag = oConnInfo
                        lst.Add(lstItem)
                    Else
                        lst.Add(strFullPath)
                    End If
                End If

            End If
            ' nPos counts every path checked, matched or not, and starts again at zero in each
            ' recursive call.
            nPos += 1

            ' Updating the message only on the 3rd, 6th, 9th... path limits progress-window
            ' traffic. "Found packages" reports lst.Count, which includes items already in the
            ' list from parent folders.
            If ((nPos Mod 3) = 0) AndAlso (Not fWait Is Nothing) Then

                fWait.Message = "Found packages: " & lst.Count & vbNewLine & "Searching in " & SearchPath
            End If
        Next
        ' Only this path descends into subfolders. Without async mode the recursive SearchFiles
        ' call has already returned the whole tree.
        If bRecursiveSearch = True AndAlso bAsyncOperation = True Then
            For Each sSubFolderFullPath In astrFolders
                If Not fWait Is Nothing Then
                    If fWait.CancelFlag = True Then
                        Exit For
                    Else
                        fWait.Message = "Found packages: " & lst.Count & vbNewLine & "Searching in " & sSubFolderFullPath
                    End If
                End If
                ' bClearList is forced to False so that the items found so far are kept. The other
                ' flags are passed on unchanged, so every level filters, formats and tags items
                ' the same way and checks the cancel flag before it descends.
                PopulateFileList(lst, sSubFolderFullPath, SearchPattern, bRecursiveSearch:=bRecursiveSearch, bClearList:=False, bOnlyFileName:=bOnlyFileName, sExactExtension:=sExactExtension, bItemAsListObject:=bItemAsListObject, fWait:=fWait, bAsyncOperation:=bAsyncOperation, oConnInfo:=oConnInfo)
            Next
        End If
    End Sub


    ''' <summary>
    ''' Queries the package list and loads the names into a CheckedListBox, ListBox, TreeView or any
    ''' IList, sorted by the first column of the result. When ctlRetValueList is given, it is
    ''' cleared and filled with the matching Description values, one per row added in this call and
    ''' in the same order.
    ''' </summary>
    Public Sub PopulatePackageList(ByVal ctlList As Object, Optional ByVal bClearList As Boolean = True, Optional ByVal ConnInfo As ConnectionInfo = Nothing, Optional ByVal bItemAsListObject As Boolean = False, Optional ByVal ctlRetValueList As ArrayList = Nothing)

        Dim ctlCheckedList As CheckedListBox
        Dim ctlListBox As ListBox
        Dim ctlTreeView As TreeView
        Dim ctlListObj As System.Collections.IList
        Dim dt As DataTable
        Dim dr As DataRow
        Dim nPos As Integer
        Dim tnNode As TreeNode
        Dim lstItem As ListItem
        Dim aDR() As DataRow = Nothing
        '---------------------------------------
        If Not ConnInfo Is Nothing Then
            ' These assignments change DatabaseHelper's shared connection settings, so later
            ' DatabaseHelper calls anywhere also use this connection until something sets them
            ' again.
            DatabaseHelper.Server = ConnInfo.DataSource
            DatabaseHelper.UserName = ConnInfo.UserName
            DatabaseHelper.Password = ConnInfo.Password
            DatabaseHelper.UseWindowsAuthentication = ConnInfo.UseWindowsAuthentication
        End If
        dt = DatabaseHelper.GetDBTable("Legacy:SelectPackages", CommandType.Text)
        ' Any failure while sorting, for example an empty or missing table, gives an empty row
        ' array. The chosen control is then only cleared, and the description list is left empty.
        Try
            aDR = dt.Select("", dt.Columns(0).ColumnName & " ASC")
        Catch ex As Exception
            aDR = New DataRow() {}
        End Try
        If Not ctlRetValueList Is Nothing Then
            ctlRetValueList.Clear()
        End If
        ' CheckedListBox derives from ListBox, so it must be tested first. Otherwise it would go
        ' to the ListBox branch and never get the overload that adds items unchecked.
        If TypeOf ctlList Is CheckedListBox Then
            ctlCheckedList = CType(ctlList, CheckedListBox)
            If bClearList = True Then
                ctlCheckedList.Items.Clear()
            End If
            For Each dr In aDR

                nPos = ctlCheckedList.Items.Add(dr.Item("Name"), False)
                If Not ctlRetValueList Is Nothing Then
                    ctlRetValueList.Add(dr.Item("Description").ToString())
                End If
            Next

        ElseIf TypeOf ctlList Is ListBox Then
            ctlListBox = CType(ctlList, ListBox)
            If bClearList = True Then
                ctlListBox.Items.Clear()
            End If
            For Each dr In aDR

                nPos = ctlListBox.Items.Add(dr.Item("Name"))
                If Not ctlRetValueList Is Nothing Then
                    ctlRetValueList.Add(dr.Item("Description").ToString())
                End If

            Next

        ElseIf TypeOf ctlList Is TreeView Then
            ctlTreeView = CType(ctlList, TreeView)
            If bClearList = True Then
                ctlTreeView.Nodes.Clear()
            End If
            ' Each node shows the package name, keeps the name in Tag, and uses the "Package" key
            ' from the tree's image list for both its normal and selected images.
            For Each dr In aDR
                tnNode = New TreeNode
                tnNode.Text = dr.Item("Name")
                tnNode.ImageKey = "Package"
                tnNode.SelectedImageKey = "Package"
                tnNode.Tag = tnNode.Text
                ctlTreeView.Nodes.Add(tnNode)
                If Not ctlRetValueList Is Nothing Then
                    ctlRetValueList.Add(dr.Item("Description").ToString())
                End If
            Next
        ElseIf TypeOf ctlList Is System.Collections.IList Then
            ' Any other IList, such as a plain ArrayList, gets raw names or ListItem objects whose
            ' display text and value are both the name and whose Tag is ConnInfo. A control that
            ' matches none of the four types gets nothing, although the query still runs.
            ctlListObj = CType(ctlList, System.Collections.IList)
            If bClearList = True Then
                ctlListObj.Clear()
            End If
            For Each dr In aDR
                If bItemAsListObject = True Then
                    lstItem = New ListItem(dr.Item("Name"), dr.Item("Name"))
                    lstItem.Tag = ConnInfo
                    nPos = ctlListObj.Add(lstItem)
                Else
                    nPos = ctlListObj.Add(dr.Item("Name"))
                End If

                If Not ctlRetValueList Is Nothing Then
                    ctlRetValueList.Add(dr.Item("Description").ToString())
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Returns the whole text of the file. On any failure it returns Nothing and places the
    ''' exception message in the ByRef ErrInfo.
    ''' </summary>
    Public Function GetFileContents(ByVal FullPath As String, Optional ByRef ErrInfo As String = "") As String
        Dim strContents As String
        Dim objReader As StreamReader

        Try
            objReader = New StreamReader(FullPath)
            strContents = objReader.ReadToEnd()
            objReader.Close()
            Return strContents
        Catch Ex As Exception
            ErrInfo = Ex.Message()
        End Try

    End Function
    ''' <summary>
    ''' Writes strData to FullPath, either overwriting it or appending when Append is True, and
    ''' returns True on success or False on any exception. When Encoding is Nothing, the
    ''' StreamWriter constructor without an encoding is used, which writes UTF-8 with no byte-order
    ''' mark.
    ''' </summary>
    Public Function SaveTextToFile(ByVal strData As String, ByVal FullPath As String, Optional ByVal ErrInfo As String = "", Optional ByVal Append As Boolean = False, Optional ByVal Encoding As System.Text.Encoding = Nothing) As Boolean
        Dim bAns As Boolean = False
        Dim objWriter As StreamWriter = Nothing
        Try
            If Encoding Is Nothing Then
                objWriter = New StreamWriter(FullPath, Append)
            Else
                objWriter = New StreamWriter(FullPath, Append, Encoding)
            End If
            objWriter.Write(strData)
            objWriter.Close()
            bAns = True
            Return bAns
        Catch Ex As Exception
            ErrInfo = Ex.Message()
            ' The writer is closed again inside its own Try, so an error from Close cannot replace
            ' the original failure, and the function still returns False.
            If objWriter IsNot Nothing Then
                Try
                    objWriter.Close()
                Catch
                End Try
            End If
        End Try
    End Function

    ''' <summary>
    ''' Replaces local host with the machine name.
    ''' </summary>
    ''' <param name="sServer"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ParseServerName(ByVal sServer As String) As String
        ' Besides the aliases GetLocalServer knows, this also accepts "(LOCALHOST)".
        If sServer.ToUpper = "(LOCAL)" Or sServer.ToUpper = "LOCALHOST" Or sServer.ToUpper = "." Or sServer.ToUpper = "(LOCALHOST)" Then
            Return My.Computer.Name
        Else
            Return sServer
        End If
    End Function
    ''' <summary>
    ''' Replaces each of / \ : * ? " | with ReplaceWith, and returns Nothing for Nothing. For
    ''' example, "Load: A/B" becomes "Load  A B" with the default space.
    ''' </summary>
    Public Function RemoveInvalidCharacters(ByVal sTaskName As String, Optional ByVal ReplaceWith As String = " ") As String
        'clean string from any characters that are not 
        Dim sName As String
        If sTaskName Is Nothing Then
            Return sTaskName
        End If
        sName = sTaskName

        sName = sName.Replace("/", ReplaceWith)
        sName = sName.Replace("\", ReplaceWith)
        sName = sName.Replace(":", ReplaceWith)
        sName = sName.Replace("*", ReplaceWith)
        sName = sName.Replace("?", ReplaceWith)
        sName = sName.Replace("""", ReplaceWith)
        sName = sName.Replace("|", ReplaceWith)

        sTaskName = sName
        Return sTaskName
    End Function
    ''' <summary>
    ''' Same as RemoveInvalidCharacters, but it also replaces &lt; and &gt;, nine characters in all.
    ''' For example, "a&lt;b&gt;" becomes "a b ".
    ''' </summary>
    Public Function RemoveInvalidCharactersFromFileName(ByVal sTaskName As String, Optional ByVal ReplaceWith As String = " ") As String
        'clean string from any characters that are not 
        Dim sName As String
        If sTaskName Is Nothing Then
            Return sTaskName
        End If
        sName = sTaskName
        sName = sName.Replace("/", ReplaceWith)
        sName = sName.Replace("\", ReplaceWith)
        sName = sName.Replace("|", ReplaceWith)
        sName = sName.Replace(":", ReplaceWith)
        sName = sName.Replace(">", ReplaceWith)
        sName = sName.Replace("*", ReplaceWith)
        sName = sName.Replace("?", ReplaceWith)
        sName = sName.Replace("""", ReplaceWith)
        sName = sName.Replace("<", ReplaceWith)

        sTaskName = sName

        Return sTaskName
    End Function

    ''' <summary>
    ''' Deletes the files in sFolder that match sPattern, without entering subfolders. It can ask
    ''' before deleting from a non-empty folder. Per-file errors do not stop the loop. All messages,
    ''' including a failure to list the folder, are joined into one Exception thrown at the end.
    ''' </summary>
    Public Sub DeleteFiles(ByVal sFolder As String, Optional ByVal sPattern As String = "*.*", Optional bPromptIfNotEmpty As Boolean = False)
        Dim aAllFiles() As String
        Dim sFileName As String = ""
        Dim sAns As String = ""
        Dim astrTmp() As String
        Try
            aAllFiles = Directory.GetFiles(sFolder, sPattern)
            Try
                If bPromptIfNotEmpty = True Then
                    If aAllFiles.Length > 0 Then
                        ' Builds the text "Folder <count> is not empty:", followed by the folder
                        ' path and the question, on separate lines.
                        astrTmp = New String() {"Folder ", CStr(aAllFiles.Length), " is not empty: " & vbNewLine, sFolder, vbNewLine & "Delete anyway?"}
                        ' OkCancel (1) combined with AbortRetryIgnore (2) gives the value of
                        ' YesNoCancel (3), so the box offers Yes, No and Cancel. Anything but Yes
                        ' leaves every file in place.
                        If MsgBox(String.Concat(astrTmp), MsgBoxStyle.OkCancel Or MsgBoxStyle.AbortRetryIgnore Or MsgBoxStyle.Information) <> MsgBoxResult.Yes Then
                            Return
                        End If
                    End If
                End If
                ' One file that fails, for example because it is read-only or locked, is recorded
                ' and skipped, and the remaining files are still deleted.
                For Each sFileName In aAllFiles
                    Try
                        File.Delete(sFileName)
                    Catch ex As Exception
                        sAns = sAns & "Error deleting file: " & sFileName & " - " & ex.Message() & vbNewLine
                    End Try
                Next
            Catch ex As Exception
                sAns = sAns & ex.Message() & vbNewLine
            End Try

        Catch ex As Exception
            sAns = sAns & ex.Message() & vbNewLine
        End Try
        ' The caller only learns of failures here, after every deletable file has been removed.
        If String.IsNullOrEmpty(sAns) = False Then
            Throw New Exception(sAns)
        End If
    End Sub
    ''' <summary>
    ''' Prepares a project folder and project for arrPkgs, then opens it. When sProjectFolderPath is
    ''' empty, the folder is the temporary SSIS folder under AppPath. When sProjectName is empty,
    ''' the name is the temporary project name followed by the numeric value of sqlVersion.
    ''' </summary>
    Public Sub ViewPackagesInVisualStudio(ByVal arrPkgs As ArrayList, ByVal sqlVersion As WrapperGlobalDef.enumSqlVersion, Optional ByVal sProjectFolderPath As String = "", Optional sProjectName As String = "", Optional ByVal bClearFilesInProjectFolder As Boolean = True, Optional ByVal bLaunchVS As Boolean = True, Optional ByVal oArrMiscFiles As ArrayList = Nothing)
        Dim bRet As Boolean
        Dim strSSISProjectFile As String
        Dim strProjectFolder As String
        Dim strFullPathToSSISDTS As String
        Try
            If String.IsNullOrEmpty(sProjectFolderPath) = True Then
                strProjectFolder = Path.Combine(FileFodersHelper.AppPath, WrapperGlobalDef.TEMP_SSIS_FOLDER)
            Else
                strProjectFolder = sProjectFolderPath
            End If

            If Not Directory.Exists(strProjectFolder) Then
                Directory.CreateDirectory(strProjectFolder)
            End If

            ' The ".dts" path is built from the same folder and base name that CreateSSISProject
            ' later uses for its companion file, so the file started below is the one just
            ' written.
            If String.IsNullOrEmpty(sProjectName) = True Then
                strSSISProjectFile = Path.Combine(strProjectFolder, WrapperGlobalDef.TEMP_SSIS_PROJECT & CStr(sqlVersion) & WrapperGlobalDef.SSIS_PROJECT_EXT)
                strFullPathToSSISDTS = Path.Combine(strProjectFolder, WrapperGlobalDef.TEMP_SSIS_PROJECT & CStr(sqlVersion) & ".dts")
            Else
                strSSISProjectFile = Path.Combine(strProjectFolder, sProjectName & WrapperGlobalDef.SSIS_PROJECT_EXT)
                strFullPathToSSISDTS = Path.Combine(strProjectFolder, sProjectName & ".dts")
            End If

            ' Clearing happens before the project is written, so DeleteFiles cannot remove the new
            ' files. Any delete errors surface here as DeleteFiles' exception.
            If bClearFilesInProjectFolder = True Then
                FileFodersHelper.DeleteFiles(strProjectFolder, "*.*")
            End If

            bRet = CreateSSISProject(strSSISProjectFile, arrPkgs, sqlVersion, oArrMiscFiles)
            ' On success the companion ".dts" is opened through its shell file association. If
            ' creation failed, devenv.exe from the Visual Studio 9.0 folder under Program Files is
            ' started with the project file as its argument.
            If bLaunchVS = True Then
                If bRet = True Then
                    Process.Start(strFullPathToSSISDTS)
                Else
                    Process.Start(My.Computer.FileSystem.SpecialDirectories.ProgramFiles & "\Microsoft Visual Studio 9.0\Common7\IDE\devenv.exe", strSSISProjectFile)
                End If
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Writes two files. The first is the project XML at SSISProjectFilePath, built from
    ''' WrapperGlobalDef tag constants. The second is a ".dts" file with the same base name in the
    ''' same folder, which holds the bytes in byteData followed by import options that point at the
    ''' project. Returns True only if every write succeeds, and False on any exception.
    ''' </summary>
    Public Function CreateSSISProject(ByVal SSISProjectFilePath As String, ByVal SSISPackageList As System.Collections.ArrayList, ByVal iVersion As WrapperGlobalDef.enumSqlVersion, Optional ByVal oArrMiscFiles As ArrayList = Nothing) As Boolean

        Dim strContents As String = ""
        Dim strOptions As String = ""
        Dim oTreeNode As System.Windows.Forms.TreeNode
        Dim itemObj As Object
        Dim sStartName As String
        Dim f As BinaryWriter
        Dim data As Char() = ({Chr(239), Chr(187), Chr(191)})
        Dim byteData As Byte() = {&HEF, &HBB, &HBF}
        Dim s As FileStream
        Dim sOldContent As String = ""
        Dim sDTSFilePath As String
        Dim bRet As Boolean
        Try

            strContents = strContents & WrapperGlobalDef.XML_TAG_START

            strContents = strContents & WrapperGlobalDef.XML_TAG_VERSION_INFO

            ' Only SQL_V_90 gets the SQL 2005 target tag. Every other version value gets the SQL
            ' 2008 tag.
            If iVersion = WrapperGlobalDef.enumSqlVersion.SQL_V_90 Then
                strContents = strContents & WrapperGlobalDef.XML_TAG_TARGET_SQL2005
            Else
                'V10, V11, V12
                strContents = strContents & WrapperGlobalDef.XML_TAG_TARGET_SQL2008
            End If

            strContents = strContents & WrapperGlobalDef.XML_TAG_CONSTRUCTOR
            ' The misc-files section is written only when a list is given. An empty list still
            ' produces the opening and closing tags.
            If oArrMiscFiles Is Nothing = False Then
                strContents = strContents & WrapperGlobalDef.XML_TAG_MISC_FILES

                For Each sMiscFile As String In oArrMiscFiles

                    strContents = strContents & WrapperGlobalDef.XML_TAG_BEGIN_MISC_FILE
                    ' Only the file name is written, as both the name and the path, so the folder
                    ' part of each misc entry is dropped.
                    strContents = strContents & WrapperGlobalDef.XML_TAG_BEGIN_MISC_FILE_OPEN_NAME & Path.GetFileName(sMiscFile) & WrapperGlobalDef.XML_TAG_BEGIN_MISC_FILE_CLOSE_NAME
                    strContents = strContents & WrapperGlobalDef.XML_TAG_BEGIN_MISC_FILE_OPEN_PATH & Path.GetFileName(sMiscFile) & WrapperGlobalDef.XML_TAG_BEGIN_MISC_FILE_CLOSE_PATH
                    strContents = strContents & WrapperGlobalDef.XML_TAG_END_MISC_FILE
                Next

                strContents = strContents & WrapperGlobalDef.XML_TAG_END_MISC_FILES
            End If

            'foreach package in the list
            strContents = strContents & WrapperGlobalDef.XML_TAG_INCLUDED_PACKAGES_START

            For Each itemObj In SSISPackageList
                ' The extra package attribute is added only for SQL_V_100. IIf returns an Object,
                ' which the concatenation turns into text.
                strContents = strContents & WrapperGlobalDef.XML_TAG_BEGIN_PACKAGE & IIf(iVersion = WrapperGlobalDef.enumSqlVersion.SQL_V_100, WrapperGlobalDef.XML_TAG_BEGIN_PACKAGE_ATTR, "") & WrapperGlobalDef.XML_TAG_BEGIN_PACKAGE_CLOSE
                ' A TreeNode contributes its Tag as the package path and the file name of that Tag
                ' as the name. Any other item uses its ToString text for both.
                If TypeOf itemObj Is TreeNode Then
                    oTreeNode = CType(itemObj, TreeNode)
                    strContents = strContents & WrapperGlobalDef.XML_TAG_BEGIN_PACKAGE_NAME & Path.GetFileName(CStr(oTreeNode.Tag)) & WrapperGlobalDef.XML_TAG_END_PACKAGE_NAME

                    strContents = strContents & WrapperGlobalDef.PACKAGE_PATH_TAG_BEGIN & oTreeNode.Tag & WrapperGlobalDef.PACKAGE_PATH_TAG_END
                Else
                    strContents = strContents & WrapperGlobalDef.XML_TAG_BEGIN_PACKAGE_NAME & Path.GetFileName(itemObj.ToString()) & WrapperGlobalDef.XML_TAG_END_PACKAGE_NAME

                    strContents = strContents & WrapperGlobalDef.PACKAGE_PATH_TAG_BEGIN & itemObj.ToString() & WrapperGlobalDef.PACKAGE_PATH_TAG_END

                End If
                strContents = strContents & WrapperGlobalDef.XML_TAG_END_PACKAGE
            Next
            strContents = strContents & WrapperGlobalDef.XML_TAG_INCLUDED_PACKAGES_END

            strContents = strContents & WrapperGlobalDef.XML_TAG_END

            ' The project file is overwritten, not appended to. Its success flag is combined with
            ' the later append at the end.
            bRet = FileFodersHelper.SaveTextToFile(strContents, SSISProjectFilePath)
            sStartName = Path.GetFileNameWithoutExtension(SSISProjectFilePath)
            ' The companion path is the project's folder plus its base name with ".dts". For
            ' "C:\Tmp\Proj.dtproj" it is "C:\Tmp\Proj.dts".
            sOldContent = Path.Combine(Path.GetDirectoryName(SSISProjectFilePath), sStartName & ".dts")
            If File.Exists(sOldContent) = True Then
                File.Delete(sOldContent)
            End If
            ' CreateNew fails if the file exists, which is why any old copy is deleted just
            ' before.
            s = New FileStream(sOldContent, FileMode.CreateNew)
            f = New BinaryWriter(s)
            Try
                ' These bytes must come before the text that is appended further down. A failed
                ' write makes the function return False, and Finally still closes both the writer
                ' and the stream.
                f.Write(byteData)
            Catch ex As Exception
                Return False
            Finally
                f.Close()
                s.Close()
            End Try

            ' The options start on a new line and name the import path for the version, then the
            ' shared import path, then a name tag that holds the base name, then the project file
            ' name, then the closing tag.
            strOptions = vbNewLine
            If iVersion = WrapperGlobalDef.enumSqlVersion.SQL_V_90 Then
                strOptions = strOptions & WrapperGlobalDef.DTS_IMPORT_PATH_V1
                strOptions = strOptions & WrapperGlobalDef.DTS_IMPORT_PATH
            Else
                strOptions = strOptions & WrapperGlobalDef.DTS_IMPORT_PATH_V2
                strOptions = strOptions & WrapperGlobalDef.DTS_IMPORT_PATH
            End If
            sDTSFilePath = strOptions & WrapperGlobalDef.DTS_IMPORT_NAME_TAG_BEGIN & sStartName & WrapperGlobalDef.DTS_IMPORT_NAME_TAG_END & sStartName & WrapperGlobalDef.SSIS_PROJECT_EXT
            strOptions = sDTSFilePath & WrapperGlobalDef.DTS_IMPORT_TAG_END

            ' Append mode keeps the bytes written above at the start of the file. The And means
            ' one failed save makes the whole result False.
            bRet = bRet And SaveTextToFile(strOptions, sOldContent, "", True)
            CreateSSISProject = bRet
        Catch ex As Exception
            CreateSSISProject = False
        End Try

    End Function

    Public Sub SaveByteArrayToFile(ByVal byteData() As Byte, ByVal sFileName As String)
        ' Create truncates an existing file, so no bytes past byteData.Length stay in
        ' place.
        Dim fs As New FileStream(sFileName, FileMode.Create)
        fs.Write(byteData, 0, byteData.Length)
        fs.Close()
    End Sub

    ''' <summary>
    ''' Accepts a drive path such as "C:\Pkgs\load.dts" or a UNC path with a word-character server,
    ''' which may end in "$". Each folder step must start with a word character, and the path must
    ''' end in one of the listed extensions, in any case. "C:\Pkgs\load.dtsx" fails because the
    ''' pattern is anchored after the extension. Nothing makes IsMatch throw, and the Catch turns
    ''' that into False.
    ''' </summary>
    Public Function IsValidPath(ByVal pathString As String) As Boolean
        Try
            If Text.RegularExpressions.Regex.IsMatch(pathString, "^(([a-zA-Z]:)|(\\{2}\w+)\$?)(\\(\w[\w ]*.*))+\.(dts|txt|vb|vbs|cs|aspx|asp|js|bat|ini)$", Text.RegularExpressions.RegexOptions.IgnoreCase) Then

                ' Even when the pattern matches, a path of 248 characters or more is rejected.
                If pathString.Length >= 248 Then
                    Return False
                Else
                    Return True
                End If
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Reads both files fully into memory and compares their length first, then each byte. Large
    ''' files cost their full size twice.
    ''' </summary>
    Public Function CompareFiles(ByVal sPath1 As String, ByVal sPath2 As String) As Boolean
        Dim arr1() As Byte
        Dim arr2() As Byte
        arr1 = GetFileBytes(sPath1)
        arr2 = GetFileBytes(sPath2)
        Return ComareByteArrays(arr1, arr2)
    End Function
    Public Function GetFileBytes(ByVal sPath As String) As Byte()
        Dim ar1() As Byte
        Dim aFileInfo As New FileInfo(sPath)
        ar1 = GetFileBytes(aFileInfo)
        Return ar1
    End Function
    ''' <summary>
    ''' Opens the file for reading and hands the stream to GetStreamAsByteArray. Finally closes the
    ''' stream even if reading throws.
    ''' </summary>
    Public Function GetFileBytes(ByVal oFile As IO.FileInfo) As Byte()
        Dim ar1() As Byte
        Dim fs1 As FileStream = oFile.OpenRead()
        Try
            ar1 = GetStreamAsByteArray(fs1)
        Finally
            fs1.Close()
        End Try
        Return ar1
    End Function
    ''' <summary>
    ''' Allocates an array of stream.Length bytes and fills it from the current position. A
    ''' zero-length stream gives New Byte(-1), which is an empty array. A length above
    ''' Int32.MaxValue makes Convert.ToInt32 throw OverflowException.
    ''' </summary>
    Public Function GetStreamAsByteArray(ByVal stream As Stream) As Byte()
        Dim streamLength As Integer = Convert.ToInt32(stream.Length)
        Dim fileData() As Byte
        fileData = New Byte(streamLength - 1) {}
        ' Read the file into a byte array
        stream.Read(fileData, 0, streamLength)
        ' The stream passed in is closed here, so callers cannot use it afterwards. The second
        ' Close in GetFileBytes does no harm, because closing a stream twice is allowed.
        stream.Close()
        Return fileData
    End Function

    ''' <summary>
    ''' Two empty arrays compare equal. Arrays of different lengths return False before any byte is
    ''' read. Either argument being Nothing throws.
    ''' </summary>
    Public Function ComareByteArrays(ByVal arr1() As Byte, ByVal arr2() As Byte) As Boolean
        Dim lng As Integer
        If arr1.Length <> arr2.Length Then Return False
        For lng = 0 To arr1.Length - 1
            If arr1(lng) <> arr2(lng) Then Return False
        Next
        Return True
    End Function


    ''' <summary>
    ''' Opens Microsoft FolderBrowserDialog with the specified initial directory. Returns the selected path.
    ''' </summary>
    ''' <param name="sInitialDirectory"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function BrowseForFolder(Optional ByVal sInitialDirectory As String = "") As String

        ' Using disposes the dialog on both return paths. A cancelled dialog returns "".
        Using objFolderDlg As New FolderBrowserDialog
            objFolderDlg.ShowNewFolderButton = True
            objFolderDlg.SelectedPath = sInitialDirectory
            If objFolderDlg.ShowDialog = Windows.Forms.DialogResult.OK Then
                Return objFolderDlg.SelectedPath
            End If
            Return ""
        End Using

    End Function

    ''' <summary>
    ''' Opens FileFolderDialog with the specified initial directory and default file pattern. Returns the selected path for save file.
    ''' </summary>
    ''' <param name="sInitialPath"></param>
    ''' <returns>FullPath to selected file; Empty string if file is not selected</returns>
    ''' <remarks></remarks>
    Public Function BrowseForSaveFile(Optional ByVal sInitialPath As String = "", Optional ByVal sFilter As String = "All Files (*.*)|*.*", Optional ByVal sDefaultExt As String = "*.*") As String

        Using objFileDlg As New SaveFileDialog
            objFileDlg.Filter = sFilter
            objFileDlg.DefaultExt = sDefaultExt
            ' sInitialPath is read as a file path. Its directory part becomes the start folder,
            ' and the file name is preset only when the last segment contains a dot.
            ' "C:\Exports\out.txt" starts in "C:\Exports" with "out.txt" filled in.
            If String.IsNullOrEmpty(sInitialPath) = False Then
                objFileDlg.InitialDirectory = System.IO.Path.GetDirectoryName(sInitialPath)
            End If
            Dim strFileName = Path.GetFileName(sInitialPath)


            If String.IsNullOrEmpty(sInitialPath) = False AndAlso strFileName.IndexOf(".") >= 0 Then
                objFileDlg.FileName = strFileName
            End If
            If objFileDlg.ShowDialog = Windows.Forms.DialogResult.OK Then
                Return objFileDlg.FileName
            End If
            Return ""
        End Using

    End Function

    ''' <summary>
    ''' Opens FileFolderDialog with the specified initial directory and default file pattern. Returns the selected path for open new or existing file.
    ''' </summary>
    ''' <param name="sInitialPath"></param>
    ''' <returns>FullPath to selected file; Empty string if file is not selected</returns>
    ''' <remarks></remarks>
    Public Function BrowseForFile(Optional ByVal sInitialPath As String = "", Optional ByVal sFilter As String = "All Files (*.*)|*.*", Optional ByVal sDefaultExt As String = "*.*") As String

        ' Unlike BrowseForSaveFile, the whole of sInitialPath is used as the start folder, while
        ' the same dot test decides whether its last segment is preset as the file name.
        Using objFileDlg As New OpenFileDialog
            objFileDlg.Filter = sFilter
            objFileDlg.DefaultExt = sDefaultExt

            objFileDlg.InitialDirectory = sInitialPath
            Dim strFileName = Path.GetFileName(sInitialPath)
            If String.IsNullOrEmpty(sInitialPath) = False AndAlso strFileName.IndexOf(".") >= 0 Then
                objFileDlg.FileName = strFileName
            End If
            If objFileDlg.ShowDialog = Windows.Forms.DialogResult.OK Then
                Return objFileDlg.FileName
            End If
            Return ""
        End Using

    End Function

    ''' <summary>
    ''' Gets the MSDB folder path from the SSIS tools of the specified SQL version.
    ''' </summary>
    ''' <param name="iVersion"></param>
    ''' <param name="oConnInfo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function BrowseForMSDBPath(ByVal iVersion As WrapperGlobalDef.enumSqlVersion, ByVal oConnInfo As ZENMEFEN.Common.ConnectionInfo) As String
        ' Both supported versions load the same tools class by reflection. Any other version
        ' leaves oSSISTools as Nothing.
        Dim oSSISTools As ISSISTools = Nothing
        If iVersion = WrapperGlobalDef.enumSqlVersion.SQL_V_90 Then
            ' The tools class is loaded by reflection from the SSIS engine part, which serves both versions.
            oSSISTools = ReflectionHelper.GetAssemblyObjectInstance("ZENMEFEN.SSISCommon100.dll", "ZENMEFEN.SSISCommon100.SSISTools", False, False)
        ElseIf iVersion = WrapperGlobalDef.enumSqlVersion.SQL_V_100 Then
            oSSISTools = ReflectionHelper.GetAssemblyObjectInstance("ZENMEFEN.SSISCommon100.dll", "ZENMEFEN.SSISCommon100.SSISTools", False, False)
        End If
        ' Other versions have no SSIS tools, so no path is chosen.
        If oSSISTools Is Nothing Then Return String.Empty
        ' The starting folder depends on where the connection points. A SQLSERVER location uses
        ' SSISFolder, and any other location uses SSISStoreFolder. IIf reads both properties
        ' before choosing.
        Return oSSISTools.GetMSDBFolderList(oConnInfo, oConnInfo.ConnectionLocationType, IIf(oConnInfo.ConnectionLocationType = WrapperGlobalDef.enumConnectionLocationType.SQLSERVER, oConnInfo.SSISFolder, oConnInfo.SSISStoreFolder), False)
    End Function


#Region "IO Operations"
    ''' <summary>
    ''' Copies SourcePath into DestPath, creating DestPath if needed. By default it copies
    ''' subfolders as well. The parent of DestPath must already exist. A missing source or parent
    ''' throws DirectoryNotFoundException.
    ''' </summary>
    Public Sub CopyDirectory(ByVal SourcePath As String, ByVal DestPath As String, Optional ByVal CopySubFolders As Boolean = True, Optional ByVal Overwrite As Boolean = False)
        Dim objSourceFolder As New DirectoryInfo(SourcePath)
        Dim objDestFolder As New DirectoryInfo(DestPath)
        Dim objFiles() As FileInfo
        Dim objFileItem As FileInfo
        Dim objFolders() As DirectoryInfo
        Dim objFolderItem As DirectoryInfo
        If objSourceFolder.Exists = True Then
            ' The recursive calls pass the freshly created destination folder as the parent, so
            ' this check always passes below the top level.
            If objDestFolder.Parent.Exists = False Then
                Throw New DirectoryNotFoundException("Parent path of the folder to copy doesnt exist: " & objDestFolder.Parent.FullName)
            End If
            If objDestFolder.Exists = False Then
                objDestFolder.Create()
            End If
            objFiles = objSourceFolder.GetFiles
            For Each objFileItem In objFiles
                ' Without Overwrite, files that already exist in the destination are skipped
                ' instead of making CopyTo throw, so a copy that stopped part way can be run
                ' again.
                If Overwrite = True Then

                    objFileItem.CopyTo(Path.Combine(objDestFolder.FullName, objFileItem.Name), True)
                Else
                    If File.Exists(Path.Combine(objDestFolder.FullName, objFileItem.Name)) = False Then

                        objFileItem.CopyTo(Path.Combine(objDestFolder.FullName, objFileItem.Name), False)
                    End If
                End If

            Next
            ' Each subfolder is copied by a full recursive call with the same flags, which
            ' rebuilds the whole tree under DestPath.
            If CopySubFolders = True Then
                objFolders = objSourceFolder.GetDirectories
                For Each objFolderItem In objFolders
                    CopyDirectory(objFolderItem.FullName, Path.Combine(objDestFolder.FullName, objFolderItem.Name), CopySubFolders, Overwrite)

                Next
            End If
        Else
            Throw New DirectoryNotFoundException("Source folder to copy doesnt exist: " & objSourceFolder.FullName)
        End If
    End Sub


    ''' <summary>
    ''' Returns True when the folder directly contains at least one file or subfolder. An empty
    ''' folder gives False. A missing folder makes Directory.GetFiles throw.
    ''' </summary>
    Public Function HasFiles(ByVal path As String) As Boolean
        Dim lst() As String
        lst = Directory.GetFiles(path)
        If lst.Length > 0 Then
            Return True
        Else
            lst = Directory.GetDirectories(path)
            If lst.Length > 0 Then
                Return True
            Else
                Return False
            End If
        End If

    End Function
    ''' <summary>
    ''' Finds the local drive whose root matches sPath and, for a network drive, adds its share path
    ''' and server name. "C:\Data" has the root "C:\", which matches the drive named "C:\". A UNC
    ''' path has a root like "\\srv\share", which no drive name matches, so the result is Nothing.
    ''' </summary>
    Public Function GetDriveInfoEx(ByVal sPath As String) As DriveInfoEx
        Dim oDriveInfoEx As DriveInfoEx = Nothing
        If String.IsNullOrEmpty(sPath) Then Return Nothing

        Dim oDriveInfo As IO.DriveInfo
        Dim sPathRoot As String = System.IO.Path.GetPathRoot(sPath)
        For Each oDriveInfo In My.Computer.FileSystem.Drives
            ' The comparison ignores case, so "c:\x" still finds drive "C:\".
            If oDriveInfo.Name.ToUpper = sPathRoot.ToUpper Then
                oDriveInfoEx = New DriveInfoEx
                oDriveInfoEx.DriveInfo = oDriveInfo
                If oDriveInfo.DriveType = DriveType.Network Then
                    oDriveInfoEx.SharePath = NetworkHelper.GetShareFromDriveLetter(sPathRoot)
                    ' GetShareFromDriveLetter drops the leading "\\" that GetMachineNameFromShare expects.
                    oDriveInfoEx.ShareMachine = FileFodersHelper.GetMachineNameFromShare("\\" & oDriveInfoEx.SharePath)
                End If
            End If
        Next

        Return oDriveInfoEx
    End Function
    ''' <summary>
    ''' Returns the first segment of a UNC path after forward slashes are turned into backslashes.
    ''' "//srv/share/f" becomes "\\srv\share\f", then "srv\share\f", then "srv". The path needs a
    ''' share part after the machine name. "\\srv" alone has no backslash left, and the Substring
    ''' call throws.
    ''' </summary>
    Public Function GetMachineNameFromShare(ByVal sPath As String) As String
        'Expects path formatted as \\machine\share\folder\subfolder
        sPath = sPath.Replace("/", "\").Trim()
        ' Trim removes backslashes from both ends, so a trailing "\" cannot become an empty
        ' segment.
        If sPath.StartsWith("\\") Then
            sPath = sPath.Trim("\".ToCharArray())
        Else
            Throw New Exception(sPath & "Can not parse machine name from path: ")
        End If
        'Returns "machine\share\folder\subfolder"
        'remove share
        sPath = sPath.Substring(0, sPath.IndexOf("\"))
        'now sPath contains just machine name
        Return sPath
    End Function
    ''' <summary>
    ''' Uses 1024-byte steps. 512 gives "512 bytes", 1536 gives "1.50 Kb", and 3145728 gives "3.00
    ''' Mb", with the decimal mark of the current culture. Sizes of 1024 MB and above are still
    ''' shown in Mb.
    ''' </summary>
    Public Function FormatSize(ByVal SizeInBytes As Double) As String
        If SizeInBytes < 1024 Then
            Return String.Format("{0} bytes", SizeInBytes)
        ElseIf SizeInBytes < 1048576 Then
            Return String.Format("{0:0.00} Kb", SizeInBytes / 1024)
        Else
            Return String.Format("{0:0.00} Mb", SizeInBytes / 1048576)
        End If
    End Function
    ''' <summary>
    ''' Ensures the path ends with a separator. "C:\Data" becomes "C:\Data\", while "C:/Data/" is
    ''' returned as it is. sPath must not be Nothing.
    ''' </summary>
    Public Function FixPath(ByVal sPath As String) As String

        If sPath.EndsWith("\") = True OrElse sPath.EndsWith("/") Then
            Return sPath
        Else
            Return sPath & "\"
        End If
    End Function


#End Region
End Module
