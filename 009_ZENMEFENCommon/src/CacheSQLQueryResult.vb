Imports System.IO
Imports System.Xml

''' <summary>Where a cached value is kept.</summary>
Public Enum enumLogType
    Local = 0
End Enum

''' <summary>The settings store a cached value is read from: the local "zus.xml".</summary>
Public Enum enumCacheInstanceID
    ZusLocal = 0
End Enum

''' <summary>SharedPC: one value for every user of the machine; SharedUser: one value per user.</summary>
Public Enum enumCacheScope
    SharedPC = 0
    SharedUser = 1
End Enum

''' <summary>
''' The settings store the wizard arguments (Arg*) take their defaults from. A value is read from
''' "zus.xml" in the add-in's data folder of the scope (common application data for SharedPC, the
''' user's application data for SharedUser):
'''   &lt;zus&gt;&lt;Utility row="0" key="7"&gt;D:\Packages&lt;/Utility&gt;&lt;/zus&gt;
''' (element = table, row and key attributes). A value the file does not hold is the default of
''' its key (the default.xml values below), else oDefault.
''' </summary>
Public Class CacheSQLQueryResult

    Private Shared m_Files As New Dictionary(Of String, XmlDocument)

    ''' <summary>
    ''' The default values of the "Utility" keys the Arg* classes read.
    ''' </summary>
    Private Shared Function GetDefaultValue(ByVal iKey As Integer) As Object
        Select Case iKey
            Case 1 : Return "(local)"                                     'operations database server
            Case 3 : Return "localhost"                                   'SMTP server
            Case 4 : Return "Audit.xml"                                   'audit framework config file
            Case 5 : Return WrapperGlobalDef.EH_CONN_NAME                 'audit framework connection name
            Case 7 : Return "C:\"                                         'last selected package folder
            Case 9 : Return "\"                                           'last selected SSIS store folder
            Case 11 : Return WrapperGlobalDef.SSIS_DEFAULT_LOG_DB_NAME    'operations database
            Case 13 : Return Path.Combine(FileFodersHelper.SFMDataFolder, WrapperGlobalDef.LOG_FOLDER) 'notification log folder
            Case 14 : Return ""                                           'custom e-mail template
            Case 15 : Return "Notification.xml"                           'notification framework config file
            Case 16 : Return ""                                           'notification sender address
        End Select
        Return Nothing
    End Function

    Public Shared Function ExecuteScalar(ByVal iLogType As enumLogType, ByVal iInstanceID As enumCacheInstanceID, ByVal iRow As Integer, ByVal iKey As Integer, _
                                         ByVal sTable As String, ByVal iScope As enumCacheScope, ByVal oDefault As Object) As Object
        Try
            Dim oDoc As XmlDocument = GetStore(iScope)
            If oDoc IsNot Nothing Then
                For Each oNode As XmlNode In oDoc.DocumentElement.ChildNodes
                    If oNode.Name = sTable AndAlso XMLHelper.GetXMLAttributeValue(oNode, "row") = CStr(iRow) _
                            AndAlso XMLHelper.GetXMLAttributeValue(oNode, "key") = CStr(iKey) Then
                        Return oNode.InnerText
                    End If
                Next
            End If
        Catch ex As Exception
            WrapperGlobalDef.DebugLine(ex.Message, True)
        End Try

        Dim oValue As Object = GetDefaultValue(iKey)
        If oValue Is Nothing Then oValue = oDefault
        Return oValue
    End Function

    ''' <summary>
    ''' The zus.xml of the scope, read once; Nothing when the file does not exist.
    ''' </summary>
    Private Shared Function GetStore(ByVal iScope As enumCacheScope) As XmlDocument
        Dim oFolder As Environment.SpecialFolder = Environment.SpecialFolder.CommonApplicationData
        If iScope = enumCacheScope.SharedUser Then oFolder = Environment.SpecialFolder.ApplicationData
        Dim sFile As String = Path.Combine(Path.Combine(Environment.GetFolderPath(oFolder), "ZENMEFEN"), "zus.xml")

        SyncLock m_Files
            If Not m_Files.ContainsKey(sFile) Then
                Dim oDoc As XmlDocument = Nothing
                If File.Exists(sFile) Then
                    oDoc = New XmlDocument
                    oDoc.XmlResolver = Nothing
                    oDoc.Load(sFile)
                End If
                m_Files(sFile) = oDoc
            End If
            Return m_Files(sFile)
        End SyncLock
    End Function

End Class
