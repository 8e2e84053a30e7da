' Appends timestamped trace lines to a text file under the SFM data folder, and builds the text of
' 64-bit script task warnings. WriteTraceEntry and WriteTraceEnd both pick the target path and
' collect the calling method chain through GetCallerInfo. They then assemble a line from GlobalDef
' markers and pass it to AppendToFile, which opens, appends and closes the file on each call.
' ClearTrace deletes the default file so that a new trace starts empty.
Imports System.IO
Imports System.Reflection

Public Module LoggingHelper

#Region "Trace writing helper functions"
    Public Const TRACE_FILE As String = "TraceDump.txt"

    Public TRACE_ENABLED As Boolean = True

    Public Sub WriteTraceStart(Optional ByVal bTraceEnabled As Boolean = True)
    End Sub

    Public Sub WriteTraceEnd(Optional ByVal bTraceEnabled As Boolean = True)

        Dim strCallerInfo As String
        Dim strCallerName As String
        Dim TraceFileWhole As String = ""

        If Not (bTraceEnabled) Then
            Exit Sub
        End If

        ' Any failure while building or writing the line is swallowed, so tracing never raises an
        ' exception into the traced code.
        Try

            ' TraceFileWhole is always empty here, so the end marker always goes to the default
            ' trace file.
            If String.IsNullOrEmpty(TraceFileWhole) Then
                TraceFileWhole = IO.Path.Combine(FileFodersHelper.SFMDataFolder, GlobalDef.TRACE_FILE)
            End If

            strCallerInfo = GetCallerInfo(strCallerName)
            Dim sMsg As String = ""

            ' Marks the line as a trace end and names the innermost caller that GetCallerInfo
            ' found.
            Dim strProgAndDateInfo As String = GlobalDef.PREFIX_END_TRACE & String.Format(GlobalDef.END_TRACE_CALLER_INFO, strCallerName)

            sMsg = sMsg & _
            GlobalDef.PREFIX_METHOD & String.Format(GlobalDef.PREFIX_CALLER_INFO, Now) & GlobalDef.SUFFIX_METHOD & _
                strProgAndDateInfo & _
                GlobalDef.SUFFIX_MSG & strCallerInfo

            AppendToFile(sMsg, TraceFileWhole)

        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' An empty or omitted TraceFilePath falls back to the default trace file. With bError set, the
    ''' same line is wrapped in error prefix and suffix markers, with an end-of-line marker before
    ''' the suffix.
    ''' </summary>
    Public Sub WriteTraceEntry(ByVal Message As String, Optional ByVal bError As Boolean = False, Optional ByVal bTraceEnabled As Boolean = True, Optional ByVal TraceFilePath As String = "")
        Dim strCallerInfo As String
        Dim strCallerName As String
        Dim msg As String = ""

        If Not (bTraceEnabled) Then
            Exit Sub
        End If

        Try

            If String.IsNullOrEmpty(TraceFilePath) Then
                TraceFilePath = IO.Path.Combine(FileFodersHelper.SFMDataFolder, GlobalDef.TRACE_FILE)
            End If

            strCallerInfo = GetCallerInfo(strCallerName)

            If bError Then
                msg = msg & GlobalDef.PREFIX_ERROR
                msg = msg & GlobalDef.PREFIX_METHOD & String.Format(GlobalDef.PREFIX_CALLER_INFO, Now) & GlobalDef.SUFFIX_METHOD & Message & GlobalDef.SUFFIX_MSG & strCallerInfo & GlobalDef.TRACE_END_LINE
                msg = msg & GlobalDef.SUFFIX_ERROR
                AppendToFile(msg, TraceFilePath)
            Else
                msg = msg & GlobalDef.PREFIX_METHOD & String.Format(GlobalDef.PREFIX_CALLER_INFO, Now) & GlobalDef.SUFFIX_METHOD & Message & GlobalDef.SUFFIX_MSG & strCallerInfo
                AppendToFile(msg, TraceFilePath)
            End If
        Catch ex As Exception
        End Try

    End Sub

    Private Function GetCallerInfo() As String
        Dim strDebugInfo As String
        Dim sf As New StackFrame
        Dim mb As MethodBase
        mb = sf.GetMethod
        strDebugInfo = mb.Name
        Return strDebugInfo
    End Function


    ''' <summary>
    ''' Walks the stack from the outermost frame inward and stops before frame 0, which is this
    ''' function. It keeps only frames outside LoggingHelper that are neither static nor HideBySig,
    ''' and each kept method adds ID_METHOD plus its name. For example, instance methods Run calling
    ''' Save calling Validate give three tagged names in that order, and strCallerName ends as
    ''' Validate. If no frame is kept, it returns an empty string and leaves strCallerName
    ''' unassigned.
    ''' </summary>
    Private Function GetCallerInfo(ByRef strCallerName As String) As String
        Dim i As Integer
        Dim sf As StackFrame
        Dim mb As MethodBase
        Dim st As StackTrace

        st = New StackTrace
        GetCallerInfo = ""
        For i = st.GetFrames.Length - 1 To 1 Step -1
            sf = st.GetFrames(i)
            mb = sf.GetMethod

            ' The uppercase type-name test drops this module's own frames, so trace helpers never
            ' appear as callers.
            If mb.ReflectedType.ToString.ToUpper.IndexOf("LOGGINGHELPER") < 0 _
                And Not mb.IsHideBySig _
                And Not mb.IsStatic Then
                strCallerName = mb.Name
                GetCallerInfo = GetCallerInfo & GlobalDef.ID_METHOD & strCallerName
            End If
        Next i
    End Function


    Public Sub ClearTrace()
        Dim TraceFileWhole As String = IO.Path.Combine(FileFodersHelper.SFMDataFolder, GlobalDef.TRACE_FILE)
        Try
            If System.IO.File.Exists(TraceFileWhole) Then
                System.IO.File.Delete(TraceFileWhole)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Opens the file in append mode, creating it if it is absent, writes strData as one line and
    ''' returns True. Any exception makes it return False.
    ''' </summary>
    Public Function AppendToFile(ByVal strData As String, ByVal FullPath As String, Optional ByVal ErrInfo As String = "") As Boolean
        Dim bAns As Boolean = False
        Try

            Using objReader As New System.IO.StreamWriter(FullPath, True)
                objReader.WriteLine(strData)
                objReader.Close()
            End Using
            bAns = True
        Catch ex As Exception
            ErrInfo = ex.Message
        End Try
        Return bAns
    End Function

#End Region

#Region "64-bit script task warnings"
    ''' <summary>
    ''' Builds the pre-compile and post-compile warning, an optional help item naming sEventName,
    ''' and reference lines. If bOnlyPreCompileMsg is set, only that text is returned. Otherwise it
    ''' is wrapped in a script-task header naming sTask and closed with the common 64-bit help link.
    ''' </summary>
    Public Function Get64BitScriptTaskWarning(sTask As String, Optional bOnlyPreCompileMsg As Boolean = False, Optional bAddEventHandleInfo As Boolean = False, _
                                              Optional sEventName As String = "") As String
        Dim strMsg As String = GlobalDef.STR_WARNING_64_BIT_PRE_COMPILING

        strMsg = strMsg & GlobalDef.STR_WARNING_64_BIT_POST_COMPILING
        If bAddEventHandleInfo Then
            Dim STR_WARNING_64_BIT_SCRIPT_EVENT As String = GlobalDef.HELP_ITEM_SCRIPT
            STR_WARNING_64_BIT_SCRIPT_EVENT = STR_WARNING_64_BIT_SCRIPT_EVENT _
                & GlobalDef.ID_HELP_ITEM_EVENT & sEventName & GlobalDef.SUFFIX_HELP_ITEM
            strMsg = strMsg & STR_WARNING_64_BIT_SCRIPT_EVENT
        End If
        strMsg = strMsg & GlobalDef.NEW_LINE
        strMsg = strMsg & GlobalDef.STR_WARNING_64_BIT_REF_MATERIAL
        strMsg = strMsg & GlobalDef.STR_WARNING_64_BIT_Link_TO_MATERIAL1
        strMsg = strMsg & GlobalDef.STR_WARNING_64_BIT_Link_TO_MATERIAL2
        If bOnlyPreCompileMsg Then
            Return strMsg
        End If

        Dim strTask = WrapperGlobalDef.PREFIX_64BIT_WARNING & GlobalDef.STR_WARNING_64_BIT_SCRIPT_TASK & sTask & GlobalDef.STR_WARNING_64_BIT_POST_COMPILING_PART0
        strTask = strTask + GlobalDef.STR_WARNING_64_BIT_POST_COMPILING_PART1
        strTask = strTask & strMsg & GlobalDef.TRACE_END_LINE
        strTask = strTask & GlobalDef.TRACE_END_LINE
        strTask = strTask & GlobalDef.STR_WARNING_64_BIT_Link_TO_MATERIAL_COMMON & HelpHelper.HELPLINK_64BIT_SUPPORT_CONSIDERATION_90
        Return strTask
    End Function

#End Region

End Module
