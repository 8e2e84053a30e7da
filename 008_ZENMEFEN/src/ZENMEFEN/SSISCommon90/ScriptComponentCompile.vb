' Recompiles script components and stores their compiled state. Process visits each component and
' selects those with a non-empty project name and a true flag property. For each, it compares
' stored source entries with the entries under CurrentElement to decide whether a rebuild is
' needed. persistScriptObject fills a script host by reflection and gets a configured engine from
' getScriptEngine. It then compiles and hands the compiled bytes to a persist site.
Imports Microsoft.SqlServer
Imports App.Text

Namespace ZENMEFEN.SSISCommon90
Partial Public Class ScriptComponentCompile
    Public Events As Microsoft.SqlServer.Dts.Runtime.Wrapper.IDTSInfoEvents90
    Public ComponentMetadataCollection As Microsoft.SqlServer.Dts.Pipeline.Wrapper.IDTSComponentMetaDataCollection90
    ''' <summary>
    ''' Process reads this only through sourcesUnchanged, so it must be set before Process reaches a
    ''' component with stored entries.
    ''' </summary>
    Public CurrentElement As Microsoft.SqlServer.MSXML6.IXMLDOMElement
    Public VariableDispenser As Microsoft.SqlServer.Dts.Runtime.Wrapper.IDTSVariableDispenser90

    Private Sub persistScriptObject(ByVal cmd As Microsoft.SqlServer.Dts.Pipeline.Wrapper.IDTSComponentMetaData90)
        Dim c As New Dts.Pipeline.ScriptComponentHost
        ' Both reflection calls write non-public instance fields declared on the host's base type.
        ' They run before ComponentMetaData is read on the next line.
        c.GetType.BaseType.InvokeMember(StringTable.DecodeTextAt41774Len38(), Reflection.BindingFlags.SetField Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance, Nothing, c, New Object() {cmd})
        c.GetType.BaseType.InvokeMember(StringTable.DecodeTextAt41028Len38(), Reflection.BindingFlags.SetField Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance, Nothing, c, New Object() {Me.VariableDispenser})
        Dim src As String = c.ComponentMetaData.CustomPropertyCollection(StringTable.DecodeTextAt40256Len28()).Value
        Dim engine As VsaScriptHost = Me.getScriptEngine(c)

        Try
            ' Compiled state is saved only when Compile returns True. SaveCompiledState fills
            ' objectState and entryPoint through their ByRef parameters.
            If engine.GetVsaEngine.Compile Then
                Dim objectState As Byte()
                Dim entryPoint As Byte()
                engine.GetVsaEngine.SaveCompiledState(objectState, entryPoint)
                Dim psite As New Microsoft.SqlServer.VSAHosting.VsaPersistSite(engine.GetVsaEngine.RootMoniker, src)

                With psite
                    .SetCodeProvider(c)
                    .SaveCompiledState(objectState, entryPoint)
                End With
            End If
        Finally
            ' The engine is disposed whether compiling succeeds, returns False or throws.
            If engine IsNot Nothing Then
                engine.Dispose()
            End If
        End Try
    End Sub

    Private Function getCompile(ByVal root As Microsoft.SqlServer.MSXML6.IXMLDOMElement, ByVal name As String) As Microsoft.SqlServer.MSXML6.IXMLDOMElement
        ' name is substituted into a format pattern, and the first matching node is returned.
        Return root.selectSingleNode(String.Format(StringTable.DecodeTextAt18418Len64(), name))
    End Function

    Private Function getScriptEngine(ByVal cmd As Microsoft.SqlServer.Dts.Pipeline.ScriptComponentHost) As VsaScriptHost
        Dim src As String = cmd.ComponentMetaData.CustomPropertyCollection(StringTable.DecodeTextAt40256Len28()).Value
        ' The project name is used as the project and appended to a prefix to form the moniker.
        ' Interactive mode is off and no event sink is passed.
        Dim engine As New VsaScriptHost(src, StringTable.DecodeText16650_28() & src, StringTable.DecodeTextAt36804Len50(), False, Nothing)
        Try

            ' A non-public static method of ScriptTask is called by reflection with no arguments.
            ' Its result, joined with a suffix, becomes the option value set below.
            Dim scriptTaskValue As String = GetType(Dts.Tasks.ScriptTask.ScriptTask).InvokeMember(StringTable.DecodeTextAt36302Len20(), Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static Or Reflection.BindingFlags.InvokeMethod, Nothing, Nothing, New Object() {})
            engine.GetVsaEngine.SetOption(StringTable.DecodeText35704_30(), scriptTaskValue & StringTable.DecodeTextAt35292Len28())
            engine.SetCodeProviderLocal(cmd)
            engine.LoadSource(src)
            engine.AddObject(StringTable.DecodeText1084_6(), New Object)
        Catch
            ' A partly configured engine is disposed before rethrowing, so callers receive either
            ' a ready engine or an exception.
            engine.Dispose()
            Throw
        End Try

        Return engine
    End Function

    Private Function sourcesUnchanged(ByVal cmd As Microsoft.SqlServer.Dts.Pipeline.Wrapper.IDTSComponentMetaData90) As Boolean
        Dim elCurrent As Microsoft.SqlServer.MSXML6.IXMLDOMElement
        Dim unchanged As Boolean = True
        Dim oldSourceCount As Integer
        Dim elCompile As Microsoft.SqlServer.MSXML6.IXMLDOMElement
        Dim oldSources As String() = CType(cmd.CustomPropertyCollection(StringTable.DecodeTextAt13390Len20()).Value, String())
        oldSourceCount = oldSources.Length
        elCurrent = Me.CurrentElement.selectSingleNode(String.Format(StringTable.DecodeTextAt34374Len62(), cmd.ID))
        elCompile = Me.getCompile(elCurrent, StringTable.DecodeTextAt13390Len20())
        Dim sources As String() = Me.getSources(elCompile)

        ' A different entry count means changed. Counts of 0 or 1 skip the loop and report
        ' unchanged.
        unchanged = (oldSourceCount = sources.Length)
        If unchanged Then
            Dim sourceIndex As Integer = 1

            ' Only odd indexes are compared; with 4 entries, indexes 1 and 3 are checked and 0 and
            ' 2 are not.
            Do While sourceIndex < oldSourceCount
                If oldSources(sourceIndex) <> sources(sourceIndex) Then
                    Return False
                End If

                sourceIndex += 2
            Loop
        End If

        Return unchanged
    End Function

    Public Sub Process()
        Dim oCustProps As Microsoft.SqlServer.Dts.Pipeline.Wrapper.IDTSCustomPropertyCollection90
        Dim projectName As String

        For Each comp As Microsoft.SqlServer.Dts.Pipeline.Wrapper.IDTSComponentMetaData90 In Me.ComponentMetadataCollection
            oCustProps = comp.CustomPropertyCollection

            projectName = ""

            Try
                ' If reading the property throws, projectName stays empty and the component is
                ' skipped.
                projectName = oCustProps(StringTable.DecodeTextAt40256Len28()).Value
            Catch ex As Exception
            End Try

            ' AndAlso means the flag property is read only when a project name exists.
            If String.IsNullOrEmpty(projectName) = False AndAlso CBool(oCustProps(StringTable.DecodeTextAt33192Len20()).Value) Then
                Dim oldProps As String() = CType(oCustProps(StringTable.DecodeTextAt32820Len20()).Value, String())
                ' Recompiles when there are no stored entries or when sourcesUnchanged reports a
                ' difference.
                If Not (oldProps.Length <> 0 AndAlso sourcesUnchanged(comp)) Then
                    ' Exceptions from persisting are discarded, so the loop continues with the
                    ' next component.
                    Try
                        persistScriptObject(comp)
                    Catch ex As Exception
                    End Try
                End If
            End If
        Next
    End Sub
End Class
End Namespace
