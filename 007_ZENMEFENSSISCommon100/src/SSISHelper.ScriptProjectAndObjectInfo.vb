' Builds text for SSIS script projects and walks a package's executables to collect object
' information. AppendScriptMetadata and AppendScriptTask_ProjectCode both write into a
' caller-owned StringBuilder: the first appends fixed fragments chosen by flags, and the second
' fills a project template by placeholder replacement. GetSSISObjectInfo uses IsContainerTask to
' find ForEachLoop, ForLoop and Sequence containers and recurses into their executables. Every
' level of that recursion adds to the same retVal, which is a growing string in ReturnAsXML mode
' and a ListItemCollection in list mode.
Imports System.Data.SqlClient
Imports Microsoft.SqlServer.Dts.Runtime
Imports Microsoft.SqlServer.Dts.Pipeline.Wrapper
Imports System.Windows.Forms
Imports ZENMEFEN.Common
Imports ZENMEFEN.Common.CommonHelper
Imports Microsoft.SqlServer.Dts

Imports System.Runtime.InteropServices

Partial Public Module SSISHelper
    ''' <summary>
    ''' Output is a fixed sequence of appends, so reordering lines changes the text. Three
    ''' flag-gated blocks are added: the first only when bScriptForComponent is set, the second when
    ''' either component flag is set, and the third when any of the three flags is set. For example,
    ''' bForSubscribedTable=True with both other flags False emits only the third block between the
    ''' shared header and the closing fragment.
    ''' </summary>
    Private Sub AppendScriptMetadata(ByRef sbProj As System.Text.StringBuilder, ByVal sProjName As String, ByVal bScriptForComponent As Boolean, ByVal bForSubscribedTable As Boolean, Optional ByVal bForScriptComponent As Boolean = False, Optional ByVal sAssemblyRef As String = "", Optional ByVal sProjID As String = "", Optional ByVal sSSISVersion As String = "", Optional ByVal sFullyQualifiedAssemblyName As String = "")
        ' The fully qualified name is written only when it is non-empty, after one fragment inside
        ' it is replaced by another.
        If Not String.IsNullOrEmpty(sFullyQualifiedAssemblyName) Then sbProj.Append(sFullyQualifiedAssemblyName.Replace(ag.xh(), ag.pq()))
        sbProj.Append(ag.xi)
        sbProj.Append(ag.xj)
        sbProj.Append(ag.xk)
        sbProj.Append(ag.xl)
        sbProj.Append(ag.xm)
        ' Version text is added only for a non-empty version and is always requested in English,
        ' so the output does not depend on UI language.
        If Not String.IsNullOrEmpty(sSSISVersion) Then sbProj.Append(GetSSISVersionText(sSSISVersion, ZENMEFEN.Common.WrapperGlobalDef.enumLanguage.English))
        sbProj.Append(ag.xn)
        sbProj.Append(ag.xo)
        sbProj.Append(ag.xp)
        sbProj.Append(ag.xq)
        sbProj.Append(ag.xr)
        sbProj.Append(ag.xs)
        sbProj.Append(ag.xt)
        sbProj.Append(ag.xu)
        If bScriptForComponent Then
            sbProj.Append(ag.xv)
            sbProj.Append(ag.xw)
        End If
        sbProj.Append(ag.xx)
        sbProj.Append(ag.xy)
        ' Project name and ID are inserted as given between fixed fragments; an empty sProjID adds
        ' nothing, and the surrounding fragments are still written.
        sbProj.Append(sProjName)
        sbProj.Append(ag.xz)
        sbProj.Append(ag.ya)
        sbProj.Append(sProjID)
        If bScriptForComponent Then
            sbProj.Append(ag.yb)
            sbProj.Append(ag.yc)
            sbProj.Append(ag.yd)
            sbProj.Append(ag.ye)
            sbProj.Append(ag.yf)
            sbProj.Append(ag.yg)
            sbProj.Append(ag.yh)
            sbProj.Append(ag.yi)
            sbProj.Append(ag.yj)
            sbProj.Append(ag.yk)
            sbProj.Append(ag.yl)
            sbProj.Append(ag.ym)
            sbProj.Append(ag.yn)
            sbProj.Append(ag.yo)
            sbProj.Append(ag.yp)
            ' ag.yn is appended at several points in this block, so changing it affects each of
            ' those spots.
            sbProj.Append(ag.yn)
            sbProj.Append(ag.yq)
            sbProj.Append(ag.yr)
            sbProj.Append(ag.yn)
            sbProj.Append(ag.ys)
            sbProj.Append(ag.yt)
            sbProj.Append(ag.yn)
            sbProj.Append(ag.yu)
            sbProj.Append(ag.yv)
            sbProj.Append(ag.yw)
            sbProj.Append(ag.yx)
            sbProj.Append(ag.yy)
            sbProj.Append(ag.yz)
            sbProj.Append(ag.za)
            sbProj.Append(ag.zb)
            sbProj.Append(ag.zc)
            sbProj.Append(ag.zd)
            sbProj.Append(ag.jp)
            sbProj.Append(ag.ze)
            sbProj.Append(ag.zf)
            sbProj.Append(ag.zg)
            sbProj.Append(ag.zh)
            sbProj.Append(ag.zi)
            sbProj.Append(ag.zj)
            sbProj.Append(ag.zk)
            sbProj.Append(ag.zl)
            sbProj.Append(ag.zm)
            sbProj.Append(ag.zn)
            sbProj.Append(ag.zo)
            sbProj.Append(ag.zp)
            sbProj.Append(ag.zq)
            sbProj.Append(ag.zr)
            sbProj.Append(ag.zs)
            sbProj.Append(ag.zt)
            sbProj.Append(ag.zu)
            sbProj.Append(ag.zv)
            sbProj.Append(ag.zw)
            sbProj.Append(ag.zx)
            sbProj.Append(ag.zy)
            sbProj.Append(ag.zz)
            sbProj.Append(ag.aaa)
            sbProj.Append(ag.aab)
            sbProj.Append(ag.aac)
            sbProj.Append(ag.aad)
            sbProj.Append(ag.aae)
            sbProj.Append(ag.aaf)
            sbProj.Append(ag.aag)
            sbProj.Append(ag.aah)
            sbProj.Append(ag.aai)
            sbProj.Append(ag.aaa)
            sbProj.Append(ag.aaj)
            sbProj.Append(ag.aac)
            sbProj.Append(ag.aak)
            sbProj.Append(ag.aae)
            sbProj.Append(ag.aaf)
            sbProj.Append(ag.aal)
            sbProj.Append(ag.aah)
            sbProj.Append(ag.aam)
            sbProj.Append(ag.aan)
            sbProj.Append(ag.aao)
            sbProj.Append(ag.aap)
            sbProj.Append(ag.aaq)
            sbProj.Append(ag.aar)
            sbProj.Append(ag.zs)
            sbProj.Append(ag.aas)
            sbProj.Append(ag.aat)
            sbProj.Append(ag.aau)
            sbProj.Append(ag.aav)
            sbProj.Append(ag.zs)
        End If
        ' The plain Or evaluates both booleans. This block is shared by script-task-for-component
        ' and script-component projects.
        If bScriptForComponent Or bForScriptComponent Then
            sbProj.Append(ag.aaw)
            sbProj.Append(ag.aax)
            sbProj.Append(ag.aay)
            sbProj.Append(ag.aaz)
            sbProj.Append(ag.aba)
            sbProj.Append(ag.lf)
            sbProj.Append(ag.abb)
            sbProj.Append(ag.lm)
            sbProj.Append(ag.abc)
            sbProj.Append(ag.abd)
            sbProj.Append(ag.abe)
            sbProj.Append(ag.lo)
            sbProj.Append(ag.abf)
            sbProj.Append(ag.abg)
            sbProj.Append(ag.abh)
            sbProj.Append(ag.abi)
        End If
        ' Same shape as the previous block, with extra fragments at the start and end, and it is
        ' also written for subscribed tables.
        If bScriptForComponent Or bForSubscribedTable Or bForScriptComponent Then
            sbProj.Append(ag.abj)
            sbProj.Append(ag.abk)
            sbProj.Append(ag.aax)
            sbProj.Append(ag.aay)
            sbProj.Append(ag.abl)
            sbProj.Append(ag.aba)
            sbProj.Append(ag.lf)
            sbProj.Append(ag.abm)
            sbProj.Append(ag.lm)
            sbProj.Append(ag.abc)
            sbProj.Append(ag.abd)
            sbProj.Append(ag.abe)
            sbProj.Append(ag.lo)
            sbProj.Append(ag.abf)
            sbProj.Append(ag.abg)
            sbProj.Append(ag.abh)
            sbProj.Append(ag.abn)
            sbProj.Append(ag.abo)
        End If
        ' The closing fragment is appended unconditionally, so every call ends the same way.
        sbProj.Append(ag.abp)
    End Sub
    Public Sub AppendScriptTask_ProjectCode(ByRef sbProj As System.Text.StringBuilder, ByVal VsaProjectName As String, Optional ByVal bScriptForComponent As Boolean = False, Optional ByVal sAssemblyRef As String = "", Optional ByVal oAssemblyRefList As System.Collections.ArrayList = Nothing)
        ' The directory falls back through two environment variables and then a fixed default. A
        ' missing variable returns Nothing, which VB's string comparison treats as equal to "", so
        ' the fallback also covers unset variables.
        Dim sWinDir As String = Environment.GetEnvironmentVariable(ag.xd)
        If sWinDir = "" Then sWinDir = Environment.GetEnvironmentVariable(ag.xe)
        If sWinDir = "" Then sWinDir = ag.xf
        ' One trailing separator character is trimmed unless the value ends with the protected
        ' suffix. TrimEnd uses only the first character of ag.wa.
        If sWinDir.EndsWith(ag.wa) And Not sWinDir.EndsWith(ag.xg) Then sWinDir = sWinDir.TrimEnd(CChar(ag.wa))

        ' A non-null list overrides the sAssemblyRef argument entirely. Entries are joined with
        ' ag.rs, and trailing semicolons are trimmed before formatting. An empty list still calls
        ' FormatAssemblyReferences with "", whereas the string branch skips formatting when it is
        ' empty.
        If oAssemblyRefList IsNot Nothing Then
            Dim sPreRef As String
            Dim sOneRef As String = ""
            For Each sPreRef In oAssemblyRefList
                sOneRef = sOneRef & sPreRef & ag.rs
            Next
            sOneRef = sOneRef.TrimEnd(";"c)
            sAssemblyRef = FormatAssemblyReferences(sOneRef)
        Else
            If Not String.IsNullOrEmpty(sAssemblyRef) Then sAssemblyRef = FormatAssemblyReferences(sAssemblyRef)
        End If
        ' The flag selects the template, and the same three placeholders are replaced in order; a
        ' placeholder missing from a template leaves that template unchanged.
        If bScriptForComponent = False Then
            sbProj.Append(GetScriptTaskProjectTemplate().Replace(WrapperGlobalDef.PLACEHOLDER_SCRIPT_PROJ, VsaProjectName).Replace(WrapperGlobalDef.PLACEHOLDER_WINDIR, sWinDir).Replace(WrapperGlobalDef.PLACEHOLDER_ASSEMBLY_REF, sAssemblyRef))
        Else
            sbProj.Append(GetScriptComponentProjectTemplate().Replace(WrapperGlobalDef.PLACEHOLDER_SCRIPT_PROJ, VsaProjectName).Replace(WrapperGlobalDef.PLACEHOLDER_WINDIR, sWinDir).Replace(WrapperGlobalDef.PLACEHOLDER_ASSEMBLY_REF, sAssemblyRef))
        End If

    End Sub
    ''' <summary>
    ''' Splits on ';', drops empty items and wraps each remaining item twice between fixed
    ''' fragments. For example, "A;;B;" yields two entries, for A and for B. Null input makes Split
    ''' throw, which the catch turns into "".
    ''' </summary>
    Private Function AppendXMLTagForObject(ByVal strObjectNode As String) As String
        Dim sXMLTags As String = ""
        Dim sXMLTagItem As String = ""
        Try
            For Each sXMLTagItem In strObjectNode.Split(New Char() {";"c})
                If Not String.IsNullOrEmpty(sXMLTagItem) Then sXMLTags = sXMLTags & ag.xa & sXMLTagItem & ag.xb & sXMLTagItem & ag.xc
            Next
        Catch exp As Exception
            sXMLTags = ""
        End Try
        Return sXMLTags
    End Function

    ''' <summary>
    ''' retVal must already be a String (or Nothing, since CStr(Nothing) is "") for ReturnAsXML, or
    ''' a ListItemCollection for the list option. A filter of UNKNOWN matches every task type. Each
    ''' emitted item records sParentID, which lets nested objects be tied to their container.
    ''' </summary>
    Public Sub GetSSISObjectInfo(ByVal oSSISPackage As Package, ByVal oExecutables As Executables, ByVal iInfoOption As enumSSISObjectInfoCollectOption, ByVal iReturnOption As enumSSISObjectInfoReturnOption, ByRef retVal As Object, ByVal sParentID As String, ByVal iTaskTypeFilter As WrapperGlobalDef.enumSSISTaskType)
        Try

            Dim oExe As Executable
            Dim oContainerExecutables As Executables
            Dim iSourceTaskType As WrapperGlobalDef.enumSSISTaskType
            Dim oMD As Microsoft.SqlServer.Dts.Pipeline.Wrapper.IDTSComponentMetaData100
            Dim oMP As MainPipe
            Dim oTaskHost As TaskHost
            Dim sTaskName As String
            Dim sTaskID As String
            Dim oLI As ListItem = Nothing
            Dim oItemList As ListItemCollection = Nothing
            Dim bIsDataFlowTask As Boolean
            Dim sComponentType As String
            Dim sParentOfObjectID As String
            Dim sCreationName As String

            Dim oExes As ExecutableEnumerator = oExecutables.GetEnumerator()
            While oExes.MoveNext()
                oExe = oExes.Current
                ' Reset before each call because IsContainerTask assigns this only when it returns
                ' True.
                oContainerExecutables = Nothing

                ' A container is reported only if it passes the filter, but recursion into its
                ' children always happens, so matching tasks nested under a non-matching container
                ' are still found. The children receive the container's ag.pt property as their
                ' parent ID.
                If IsContainerTask(oExe, oContainerExecutables) Then
                    iSourceTaskType = ZENMEFEN.SSISCommon.TaskHelper.ParseTaskType(oExe.GetType().Name)
                    sTaskID = GetTaskTypeID(iSourceTaskType, True)
                    If iTaskTypeFilter = WrapperGlobalDef.enumSSISTaskType.UNKNOWN Or iTaskTypeFilter = iSourceTaskType Then
                        If iReturnOption = enumSSISObjectInfoReturnOption.ReturnAsXML Then
                            retVal = CStr(retVal) & ag.wr & GetTaskProperty(oExe, ag.pt) & ag.ws & sTaskID & ag.wt & sParentID & ag.wu
                        ElseIf iReturnOption = enumSSISObjectInfoReturnOption.ReturnAsListItemCollection Then
                            CType(retVal, ListItemCollection).Add(New ListItem(CStr(GetTaskProperty(oExe, ag.pt)), sTaskID))
                        End If
                    End If
                    sParentOfObjectID = CStr(GetTaskProperty(oExe, ag.pt))
                    GetSSISObjectInfo(oSSISPackage, oContainerExecutables, iInfoOption, iReturnOption, retVal, sParentOfObjectID, iTaskTypeFilter)
                Else
                    Try
                        ' A non-TaskHost executable makes the cast throw. Any failure in this
                        ' block skips the executable through Continue While, so bIsDataFlowTask
                        ' and oMP below are always set in the same iteration.
                        oTaskHost = CType(oExe, TaskHost)
                        sTaskName = oTaskHost.Name
                        sCreationName = oTaskHost.CreationName.ToUpper()
                        ' Data-flow tasks are recognised by the prefix of the uppercased creation
                        ' name, and their type is parsed from PackagePath. A fresh oItemList is
                        ' created per data-flow task only in list mode, so components never leak
                        ' between tasks.
                        If sCreationName.StartsWith(ag.jt) OrElse sCreationName.StartsWith(ag.ju) Then
                            bIsDataFlowTask = True
                            oMP = TryCast(oTaskHost.InnerObject, MainPipe)
                            iSourceTaskType = ZENMEFEN.SSISCommon.TaskHelper.ParseTaskType(oTaskHost.PackagePath)
                            If iReturnOption = enumSSISObjectInfoReturnOption.ReturnAsListItemCollection Then
                                oItemList = New ListItemCollection
                            End If
                        Else
                            bIsDataFlowTask = False
                            oMP = Nothing
                            ' Other tasks are typed from the creation name when it has one of two
                            ' prefixes, and otherwise from the inner object's runtime type name.
                            If sCreationName.StartsWith(ag.wv) Or sCreationName.StartsWith(ag.ww) Then
                                iSourceTaskType = ZENMEFEN.SSISCommon.TaskHelper.ParseTaskType(sCreationName)
                            Else
                                iSourceTaskType = ZENMEFEN.SSISCommon.TaskHelper.ParseTaskType(oTaskHost.InnerObject.GetType().Name)
                            End If
                        End If

                        sTaskID = GetTaskTypeID(iSourceTaskType, True)
                        If iTaskTypeFilter = WrapperGlobalDef.enumSSISTaskType.UNKNOWN Or iTaskTypeFilter = iSourceTaskType Then
                            If iReturnOption = enumSSISObjectInfoReturnOption.ReturnAsXML Then
                                ' In XML mode, data-flow entries end with ag.wx instead of ag.wu,
                                ' and ag.wz is appended after their component entries further
                                ' down.
                                If bIsDataFlowTask Then
                                    retVal = CStr(retVal) & ag.wr & GetTaskProperty(oExe, ag.pt) & ag.ws & sTaskID & ag.wt & sParentID & ag.wx
                                Else
                                    retVal = CStr(retVal) & ag.wr & GetTaskProperty(oExe, ag.pt) & ag.ws & sTaskID & ag.wt & sParentID & ag.wu
                                End If
                            ElseIf iReturnOption = enumSSISObjectInfoReturnOption.ReturnAsListItemCollection Then

                                ' In list mode, the data-flow item gets oItemList as SubItems;
                                ' that collection is filled in the component loop that follows.
                                If bIsDataFlowTask Then
                                    oLI = New ListItem(CStr(GetTaskProperty(oExe, ag.pt)), sTaskID)
                                    oLI.SubItems = oItemList
                                    CType(retVal, ListItemCollection).Add(oLI)
                                Else
                                    CType(retVal, ListItemCollection).Add(New ListItem(CStr(GetTaskProperty(oExe, ag.pt)), sTaskID))
                                End If
                            End If
                        End If
                    Catch exc As Exception
                        Continue While
                    End Try

                    ' Components are listed only for data-flow tasks that passed the same filter,
                    ' so filtering out a data-flow task also hides its components.
                    If bIsDataFlowTask AndAlso (iTaskTypeFilter = WrapperGlobalDef.enumSSISTaskType.UNKNOWN Or iTaskTypeFilter = iSourceTaskType) Then
                        For Each oMD In oMP.ComponentMetaDataCollection
                            ' Only source and destination adapters are reported; any other
                            ' component type maps to "" and is skipped.
                            If oMD.ObjectType = DTSObjectType.OT_SOURCEADAPTER Then
                                sComponentType = WrapperGlobalDef.COMPONENT_TYPE_SRC
                            ElseIf oMD.ObjectType = DTSObjectType.OT_DESTINATIONADAPTER Then
                                sComponentType = WrapperGlobalDef.COMPONENT_TYPE_DEST
                            Else
                                sComponentType = ""
                            End If
                            If Not String.IsNullOrEmpty(sComponentType) AndAlso iReturnOption = enumSSISObjectInfoReturnOption.ReturnAsXML Then
                                ' The XML form identifies a component by task name plus numeric
                                ' ID, while the list form uses task name plus trimmed component
                                ' name, with the component type as the item value.
                                retVal = CStr(retVal) & ag.wy & sTaskName & ag.gp & CStr(oMD.ID) & ag.ws & sComponentType & ag.wu
                            ElseIf Not String.IsNullOrEmpty(sComponentType) AndAlso iReturnOption = enumSSISObjectInfoReturnOption.ReturnAsListItemCollection Then
                                oItemList.Add(New ListItem(sTaskName & ag.gp & Trim(oMD.Name), sComponentType))
                            End If
                        Next

                        If iReturnOption = enumSSISObjectInfoReturnOption.ReturnAsXML Then retVal = CStr(retVal) & ag.wz
                    End If
                End If
            End While

        Catch exc As Exception
            ' Failures outside the per-task Try reach the caller and stop the whole walk,
            ' including any recursion in progress.
            Throw exc
        End Try

    End Sub

    ''' <summary>
    ''' Matches the uppercased runtime type name against three values and casts to ForEachLoop,
    ''' ForLoop or Sequence respectively. retContainerExecutables is assigned only when the result
    ''' is True; for any other type it is left untouched.
    ''' </summary>
    Public Function IsContainerTask(ByVal oTask As Executable, ByRef retContainerExecutables As Executables) As Boolean
        If oTask.GetType().Name.ToUpper() = ag.jq Then
            retContainerExecutables = CType(oTask, ForEachLoop).Executables
            Return True
        ElseIf oTask.GetType().Name.ToUpper() = ag.jr Then
            retContainerExecutables = CType(oTask, ForLoop).Executables
            Return True
        ElseIf oTask.GetType().Name.ToUpper() = ag.js Then
            retContainerExecutables = CType(oTask, Sequence).Executables
            Return True
        End If
        Return False
    End Function

End Module
