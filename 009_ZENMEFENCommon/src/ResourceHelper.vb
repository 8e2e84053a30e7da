Imports System.Resources
Imports System.Collections.ObjectModel

Public Module ResourceHelper

    Public Function Resource_CopyRightsNotice() As String
        Return My.Resources.CopyRightsNotice
    End Function

    ''' <summary>
    ''' Keys naming icons; snippet folders have keys of their own, apart from the ordinary folder
    ''' keys.
    ''' </summary>
    Public Const ICO_CLOSEDFOLDER As String = "closedfolder"
    Public Const ICO_OPENFOLDER As String = "openfolder"
    Public Const ICO_CLOSEDFOLDER_SNIPPET As String = "snippet_closedfolder"
    Public Const ICO_OPENFOLDER_SNIPPET As String = "snippet_openfolder"
    Public Const ICO_LIBRARY As String = "library"
    Public Const ICO_TASK As String = "task"
    Public Const ICO_SCRIPT As String = "script"
    Public Const ICO_VARIABLE As String = "variable"
    Public Const ICO_EVENTHANDLER As String = "eventhandler"
    Public Const ICO_PROPERTY As String = "property"
    Public Const ICO_FUNCTION As String = "function"
    Public Const ICO_CONNECTION As String = "connection"
    Public Const ICO_CONNECTION_FILE As String = "connection_flatfile"
    Public Const ICO_CONTROL_FLOW As String = "control_flow"
    Public Const ICO_PARAMETER As String = "parameter"
    Public Const ICO_PARAMETER_UNUSED As String = "parameter_unused"

    Public Function GetSSISAlertList(Optional ByVal sFilePath As String = "") As Collection(Of AlertInfo)

        Dim col As New Collection(Of AlertInfo)
        Dim arrLine() As String
        Dim info As AlertInfo

        Try

            Dim sAllContent As String = ""

            'Read the list from external file
            If Not String.IsNullOrEmpty(sFilePath) Then
                ' A missing file leaves sAllContent empty, so the resource text is used instead.
                If IO.File.Exists(sFilePath) Then
                    sAllContent = FileFodersHelper.GetFileContents(sFilePath, "")
                End If
            End If

            'read the external list from Resx
            If String.IsNullOrEmpty(sAllContent) Then
                sAllContent = My.Resources.SSISAlertsList
            End If

            ' Splitting on CR and LF separately turns each CRLF into an extra empty entry, which
            ' the check below skips.
            Dim arrLines() As String = sAllContent.Split(CStr(Environment.NewLine).ToCharArray)

            For Each sLine In arrLines

                If String.IsNullOrEmpty(sLine) Then Continue For

                arrLine = sLine.Split(CStr(ControlChars.Tab).ToCharArray)
                ' Columns are type, then the third AlertInfo argument, then the first; for
                ' "1<TAB>x<TAB>y" this builds AlertInfo("y", CType("1", AlertType), "x").
                info = New AlertInfo(arrLine(2), CType(arrLine(0), AlertType), arrLine(1))
                col.Add(info)

            Next

        Catch ex As Exception
#If DEBUG Then
            Debug.Print(ex.Message)
#End If
        End Try

        ' Any exception, such as a line with fewer than three columns, ends parsing, so this
        ' returns only the alerts added before it.
        Return col

    End Function

End Module
