Imports System.IO

''' <summary>
''' Help topics of the migration part. Each topic is a help page named after the topic in the Help
''' folder beside this assembly.
''' </summary>
Public Module HelpHelper

    ''' <summary>
    ''' Reference material the 64-bit script task warning points to (LoggingHelper.Get64BitScriptTaskWarning).
    ''' </summary>
    Public Const HELPLINK_64BIT_SUPPORT_CONSIDERATION_90 As String = "SQL Server 2005 Books Online: 64-bit Considerations for Integration Services"

    Public Enum enumDTSxChangeHelpTopic
        DTSxChange_BP_HandleDataProv
    End Enum

    ''' <summary>
    ''' Opens Help\&lt;topic&gt;.htm from the application folder; throws when the page is not there.
    ''' </summary>
    Public Sub ShowDTSxChangeHelpTopic(ByVal iTopic As enumDTSxChangeHelpTopic)
        Dim sHelpFile As String = Path.Combine(Path.Combine(FileFodersHelper.AppPath(), "Help"), iTopic.ToString() & ".htm")
        If Not File.Exists(sHelpFile) Then
            Throw New FileNotFoundException("Help topic not found: " & sHelpFile, sHelpFile)
        End If
        Process.Start(sHelpFile)
    End Sub

End Module
