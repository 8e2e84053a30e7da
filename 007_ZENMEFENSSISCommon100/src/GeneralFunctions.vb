Imports System.IO

Namespace Global.ZENMEFEN.Common

    ''' <summary>
    ''' The configuration kinds the best-practice check names, in the order SSIS numbers them.
    ''' </summary>
    Public Enum enumDteSsisConfigType
        cfgConfigFile = 0
        cfgEnvVariable = 1
    End Enum

    ''' <summary>
    ''' Small text and lookup helpers the package manager uses to build its messages and
    ''' connections.
    ''' </summary>
    Public Module GeneralFunctions

        ''' <summary>
        ''' Joins a folder and a package or file name. An empty folder gives the name alone.
        ''' </summary>
        Public Function BuildFullPath(ByVal sPath As String, ByVal sName As String) As String
            If String.IsNullOrEmpty(sPath) Then Return sName
            Return Path.Combine(sPath, sName)
        End Function

        ''' <summary>
        ''' The configuration path as given; an empty path stays empty.
        ''' </summary>
        Public Function BuildFinalFilePath(ByVal sFilePath As String, ByVal iArgType As WrapperGlobalDef.enumProcessArgType) As String
            Return sFilePath
        End Function

        Public Function BuildOnProcessInformationMessage(ByVal ParamArray oParts() As Object) As String
            Return JoinParts(oParts)
        End Function

        Public Function BuildErrorMessage(ByVal ParamArray oParts() As Object) As String
            Return JoinParts(oParts)
        End Function

        Public Function BuildOnDisplayEnd(ByVal sOperation As String, ByVal sName As String) As String
            Return sOperation & " finished: " & sName
        End Function

        Private Function JoinParts(ByVal oParts() As Object) As String
            Dim sText As String = ""
            For Each oPart As Object In oParts
                If oPart IsNot Nothing AndAlso CStr(oPart) <> "" Then
                    If sText <> "" Then sText &= " "
                    sText &= CStr(oPart)
                End If
            Next
            Return sText
        End Function

        Public Function GetHashKey(ByVal iKey As Integer) As String
            Return CStr(iKey)
        End Function

        Public Function IsStringNullOrEmpty(ByVal oValue As Object) As Boolean
            Return oValue Is Nothing OrElse CStr(oValue).Trim() = ""
        End Function

        ''' <summary>
        ''' 1-based position of sFind in sText, 0 when it is not there.
        ''' </summary>
        Public Function GetStringPosition(ByVal sText As String, ByVal sFind As String) As Integer
            Return InStr(sText, sFind)
        End Function

        ''' <summary>
        ''' The environment variable an environment-variable configuration names.
        ''' </summary>
        Public Function GetTotalFileVariable(ByVal sConfigurationString As String) As String
            If sConfigurationString Is Nothing Then Return ""
            Return sConfigurationString.Trim()
        End Function

        Public Function GetConfigurationEnum(ByVal iConfigType As enumDteSsisConfigType) As String
            Select Case iConfigType
                Case enumDteSsisConfigType.cfgEnvVariable
                    Return "an environment variable"
                Case Else
                    Return "an XML configuration file"
            End Select
        End Function

        Public Function GetConnectionProvider(ByVal sProvider As String) As String
            If String.IsNullOrEmpty(sProvider) Then Return "SQLOLEDB"
            Return sProvider
        End Function

        ''' <summary>
        ''' The SSIS creation name of a connection type.
        ''' </summary>
        Public Function GetConnectionType(ByVal iConnectionType As WrapperGlobalDef.enumConnectionType) As String
            Select Case iConnectionType
                Case WrapperGlobalDef.enumConnectionType.ADONET
                    Return "ADO.NET"
                Case WrapperGlobalDef.enumConnectionType.MSOLAP90, WrapperGlobalDef.enumConnectionType.MSOLAP100
                    Return "MSOLAP100"
                Case Else
                    Return iConnectionType.ToString().ToUpper()
            End Select
        End Function

        ''' <summary>
        ''' The connection type of an SSIS creation name; "ADO.NET:System.Data.SqlClient..." counts as
        ''' ADO.NET. Unknown names give UNKNOWN.
        ''' </summary>
        Public Function GetConnectionTypeEnum(ByVal sCreationName As String) As WrapperGlobalDef.enumConnectionType
            Dim sName As String = sCreationName.ToUpper()
            If sName.StartsWith("ADO.NET") Then Return WrapperGlobalDef.enumConnectionType.ADONET
            If sName.StartsWith("MSOLAP") Then Return WrapperGlobalDef.enumConnectionType.MSOLAP100
            For Each iType As WrapperGlobalDef.enumConnectionType In [Enum].GetValues(GetType(WrapperGlobalDef.enumConnectionType))
                If iType.ToString().ToUpper() = sName Then Return iType
            Next
            Return WrapperGlobalDef.enumConnectionType.UNKNOWN
        End Function

    End Module

    ''' <summary>
    ''' Path and log helpers of the deployment step.
    ''' </summary>
    Public Module DeployManager

        Public Function DeriveDirectoryString(ByVal sBasePath As String, ByVal sFolder As String) As String
            If String.IsNullOrEmpty(sBasePath) Then Return sFolder
            Return Path.Combine(sBasePath, sFolder)
        End Function

        Public Function CreateEventLogEntry(ByVal sConfigTargetPath As String, ByVal sTargetConfigFolder As String, ByVal sManifestFile As String) As String
            Return "configurations deployed to '" & sConfigTargetPath & "' (" & Path.Combine(sTargetConfigFolder, sManifestFile) & ")"
        End Function

    End Module

    ''' <summary>
    ''' Pause and guard helpers around a script component build.
    ''' </summary>
    Public Module Utility

        Public Sub Delay(ByVal iMilliseconds As Integer)
            System.Threading.Thread.Sleep(iMilliseconds)
        End Sub

        ''' <summary>
        ''' The script host of this build has no designer button whose click could start a second
        ''' build, so there is nothing to switch off or on again.
        ''' </summary>
        Public Sub Delegate_BasicBtn_Click_Disable(ByVal oScriptHost As Object)
        End Sub

        Public Sub Delegate_BasicBtn_Click_Enable(ByVal oScriptHost As Object)
        End Sub

    End Module

    Public Module StringConstants
        Public Const CONST_ERROR_NOTSUPPORTEDPKGLOC As String = "Browsing is not supported for packages stored in the file system."
        Public Const CONST_ERROR_PACKAGEROOTFOLDER As String = "The root folder must be MSDB, CATALOG or empty."
    End Module

End Namespace
