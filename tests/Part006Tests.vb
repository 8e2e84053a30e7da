Imports System.Collections.ObjectModel
Imports System.IO
Imports Xunit
Imports ZENMEFEN.Common
Imports ZENMEFEN.SSISCommon

Namespace Part006

    ''' <summary>
    ''' Helpers shared by the part 006 tests: the sample snippet shipped beside the program, loaded as the
    ''' snippet browser loads it (FilePath, Version, Load).
    ''' </summary>
    Friend Module SnippetFiles
        ''' <summary>
        ''' The sample sits in the SnippetRepository folder under the program's own folder, so the
        ''' tests depend on that folder being deployed beside the build output.
        ''' </summary>
        Friend Function SamplePath() As String
            Return Path.Combine(FileFodersHelper.AppPath(), "SnippetRepository", "SSIS Snippets", "Count Files.snippet")
        End Function

        ''' <summary>
        ''' FilePath and Version are set, and the Error handler attached, before Load. Version
        ''' decides which code sections load: SQL_V_90 yields only VB, SQL_V_100 yields VB and C#.
        ''' Errors raised while loading land in the caller's list.
        ''' </summary>
        Friend Function LoadSnippet(ByVal sPath As String, ByVal iVersion As WrapperGlobalDef.enumSqlVersion, ByVal errors As List(Of String)) As Snippet
            Dim oSnippet As New Snippet
            oSnippet.FilePath = sPath
            oSnippet.Version = iVersion
            AddHandler oSnippet.Error, Sub(sender As Object, sMsg As String) errors.Add(sMsg)
            oSnippet.Load()
            Return oSnippet
        End Function

        ''' <summary>
        ''' Takes the property named "ScriptTask" of the first script task, whose Value holds the
        ''' code sections. A snippet without script tasks fails at the index.
        ''' </summary>
        Friend Function ScriptCodes(ByVal oSnippet As Snippet) As Collection(Of SnippetCode)
            Dim oProp As SnippetProperty = SnippetHelper.GetSnippetPropertyByName("ScriptTask", oSnippet.ScriptTasks(0).Properties)
            Return CType(oProp.Value, Collection(Of SnippetCode))
        End Function

        ''' <summary>
        ''' The GUID keeps each temp snippet unique, and every caller deletes the file in a Finally.
        ''' </summary>
        Friend Function WriteTemp(ByVal sXml As String) As String
            Dim sPath As String = Path.Combine(Path.GetTempPath(), "part006_" & Guid.NewGuid().ToString("N") & ".snippet")
            File.WriteAllText(sPath, sXml)
            Return sPath
        End Function
    End Module

    Public Class SnippetLoadTests

        <Fact>
        Public Sub Load_SampleSnippet_ReadsTasksVariablesParametersAndCode()
            Dim errors As New List(Of String)
            ' SQL_V_100 loads both the VB and the C# section, which the code assertions below rely
            ' on.
            Dim oSnippet As Snippet = LoadSnippet(SamplePath(), WrapperGlobalDef.enumSqlVersion.SQL_V_100, errors)

            Assert.Empty(errors)
            Assert.True(oSnippet.Loaded)
            Assert.Equal("ZENMEFEN", oSnippet.Author)
            Assert.Equal(enumSnippetType.ControlFlow, oSnippet.SnippetType)
            Assert.StartsWith("A script task that counts", oSnippet.LongDescription)

            Dim oTask As SnippetTask = Assert.Single(oSnippet.Tasks)
            Assert.Equal("Count Files", oTask.Name)
            Assert.Equal(WrapperGlobalDef.enumSSISTaskType.ScriptTask, oTask.Type)
            Assert.Same(oTask, Assert.Single(oSnippet.ScriptTasks))

            ' Variables(1) is the second of the two variables.
            Assert.Equal(2, oSnippet.Variables.Count)
            Assert.Equal("SourceFolder", oSnippet.Variables(1).Name)
            Assert.Equal("System.String", oSnippet.Variables(1).TypeName)
            Assert.Equal("C:\Data", oSnippet.Variables(1).Value)

            Assert.Equal("OnError", Assert.Single(oSnippet.EventHandlers).Name)
            ' The single precedence constraint has one property, whose value is "Success".
            Assert.Equal("Success", Assert.Single(Assert.Single(oSnippet.PrecedenceConstraints).Properties).Value)

            Dim codes As Collection(Of SnippetCode) = ScriptCodes(oSnippet)
            Assert.Equal(2, codes.Count)
            Assert.Equal(WrapperGlobalDef.enumLanguage.VBNET, codes(0).Language)
            Assert.Equal(WrapperGlobalDef.enumLanguage.CS, codes(1).Language)
            Assert.Equal("System.Xml", Assert.Single(codes(0).AssemblyReferences).Name)
            ' MainCode(False) returns the main code, which must contain the VB entry point.
            Assert.Contains("Public Sub Main()", codes(0).MainCode(False))

            ' Parameters(1) is the second parameter of the VB section.
            Dim oFilter As SnippetParameter = codes(0).Parameters(1)
            Assert.Equal("FileFilter", oFilter.Name)
            Assert.Equal(enumSnippetParameterDirection.Input, oFilter.Direction)
            Assert.Equal(enumSnippetParameterBindingType.Constant, oFilter.BindingType)
            ' AllowedBindingType is a flag set, so both binding kinds are combined with Or while
            ' the chosen BindingType is just Constant.
            Assert.Equal(enumSnippetParameterBindingType.Constant Or enumSnippetParameterBindingType.Variable, oFilter.AllowedBindingType)
            Assert.Equal(enumSnippetParameterValidationType.StartsWith, oFilter.ValidationType)
            Assert.Equal("*.txt", oFilter.Value)
            Assert.Equal("Files to count", oFilter.Description)
            Assert.True(oFilter.Enabled)
            Assert.True(oFilter.IsOptional)
        End Sub

        <Fact>
        Public Sub Load_ForSql2005_SkipsTheCSharpSection()
            Dim errors As New List(Of String)
            Dim oSnippet As Snippet = LoadSnippet(SamplePath(), WrapperGlobalDef.enumSqlVersion.SQL_V_90, errors)

            Dim oCode As SnippetCode = Assert.Single(ScriptCodes(oSnippet))
            Assert.Equal(WrapperGlobalDef.enumLanguage.VBNET, oCode.Language)
        End Sub

        <Fact>
        Public Sub Load_BrokenNodes_RaiseErrorAndTheRestLoads()
            ' The first task has no Name and raises "Invalid task node". The second has an
            ' AllowEdit value that is not a Boolean and raises the property error. Loading still
            ' finishes.
            Dim sPath As String = WriteTemp(
                "<Snippet Author=""me""><Tasks>" &
                "<Task Type=""STOCK:SQLTask"" />" &
                "<Task Name=""Good"" Type=""STOCK:SQLTask""><Properties><Property Name=""Flag"" AllowEdit=""maybe"">x</Property></Properties></Task>" &
                "</Tasks></Snippet>")
            Try
                Dim errors As New List(Of String)
                Dim oSnippet As Snippet = LoadSnippet(sPath, WrapperGlobalDef.enumSqlVersion.SQL_V_100, errors)

                Assert.Equal(2, errors.Count)
                Assert.StartsWith("Invalid task node", errors(0))
                Assert.StartsWith("Invalid property node: Flag", errors(1))
                Assert.True(oSnippet.Loaded)
                ' Index 1 holds the good task, so the broken task still takes index 0 instead of
                ' being dropped.
                Assert.Equal("Good", oSnippet.Tasks(1).Name)
                Assert.Equal(WrapperGlobalDef.enumSSISTaskType.SQLTask, oSnippet.Tasks(1).Type)
                ' The property keeps its text value despite the bad attribute.
                Assert.Equal("x", oSnippet.Tasks(1).Properties(0).Value)
            Finally
                File.Delete(sPath)
            End Try
        End Sub

        <Fact>
        Public Sub Load_BadParameterValue_RaisesErrorAndKeepsTheOtherSettings()
            ' IsOptional is not a Boolean, which gives exactly one error. The parameter is kept,
            ' and its DataType still reads as "String".
            Dim sPath As String = WriteTemp(
                "<Snippet><Tasks><Task Name=""S"" Type=""STOCK:ScriptTask""><Properties><Property Name=""ScriptTask"">" &
                "<Parameters><Parameter Name=""P"" IsOptional=""sometimes"" DataType=""String"" /></Parameters>" &
                "<VB><Main>x</Main></VB></Property></Properties></Task></Tasks></Snippet>")
            Try
                Dim errors As New List(Of String)
                Dim oSnippet As Snippet = LoadSnippet(sPath, WrapperGlobalDef.enumSqlVersion.SQL_V_100, errors)

                Assert.Equal("Invalid parameter node: P, attribute IsOptional has an invalid value.", Assert.Single(errors))
                Dim oPara As SnippetParameter = Assert.Single(Assert.Single(ScriptCodes(oSnippet)).Parameters)
                Assert.Equal("String", oPara.DataType)
            Finally
                File.Delete(sPath)
            End Try
        End Sub
    End Class

    Public Class SnippetCodeTests

        ''' <summary>
        ''' VB is loaded with SQL_V_90 and C# with SQL_V_100, then the section in the wanted
        ''' language is picked. Nothing comes back if that language is absent.
        ''' </summary>
        Private Shared Function SampleCode(ByVal iLanguage As WrapperGlobalDef.enumLanguage) As SnippetCode
            ' VB as the add-in's commands take it (SQL Server 2005), C# as SQL Server 2008 takes it
            Dim oSnippet As Snippet = LoadSnippet(SamplePath(), If(iLanguage = WrapperGlobalDef.enumLanguage.VBNET, WrapperGlobalDef.enumSqlVersion.SQL_V_90, WrapperGlobalDef.enumSqlVersion.SQL_V_100), New List(Of String))
            For Each oCode As SnippetCode In ScriptCodes(oSnippet)
                If oCode.Language = iLanguage Then Return oCode
            Next
            Return Nothing
        End Function

        <Fact>
        Public Sub GetSourceCode_VB_ReplacesParameterTokens()
            ' With True, every binding token is replaced. SourceFolder becomes a Dts.Variables
            ' lookup, and FileFilter becomes the quoted constant "*.txt".
            Dim sCode As String = SampleCode(WrapperGlobalDef.enumLanguage.VBNET).GetSourceCode(True)

            Assert.Contains("Dts.Variables(""SourceFolder"").Value), ""*.txt"")", sCode)
            Assert.DoesNotContain("<<Binding", sCode)
            Assert.Contains("Imports Microsoft.SqlServer.Dts.Runtime", sCode)
            ' The regex allows any whitespace between lines, so the check covers the statement
            ' order and the closing End Sub but not the indentation.
            Assert.Matches("iCount \+= 1\s+Next\s+Dts\.Variables\(""User::FileCount""\)\.Value = iCount\s+End Sub", sCode)
            Assert.EndsWith("End Class", sCode.TrimEnd())
        End Sub

        <Fact>
        Public Sub GetSourceCode_CSharp_ReplacesParameterTokens()
            Dim sCode As String = SampleCode(WrapperGlobalDef.enumLanguage.CS).GetSourceCode(True)

            Assert.Contains("Dts.Variables[""SourceFolder""].Value, ""*.txt""))", sCode)
            Assert.DoesNotContain("<<Binding", sCode)
            Assert.Contains("using System;", sCode)
            Assert.Matches("Dts\.Variables\[""User::FileCount""\]\.Value = iCount;\s+\}\s+#endregion", sCode)
        End Sub

        <Fact>
        Public Sub GetSourceCode_WithoutReplacing_KeepsTheTokens()
            ' With False, the <<Binding...#Name>> tokens stay in the text unchanged.
            Dim sCode As String = SampleCode(WrapperGlobalDef.enumLanguage.VBNET).GetSourceCode(False)

            Assert.Contains("<<BindingVarName#SourceFolder>>", sCode)
            Assert.Contains("<<BindingConstValue#FileFilter>>", sCode)
        End Sub

        ''' <summary>
        ''' Builds a code object with one parameter and one main section. When sParamName is given,
        ''' the section is tied to that parameter, and its binding decides whether the section is
        ''' emitted.
        ''' </summary>
        Private Shared Function CodeWith(ByVal iLanguage As WrapperGlobalDef.enumLanguage, ByVal sMain As String, ByVal oPara As SnippetParameter, Optional ByVal sParamName As String = Nothing) As SnippetCode
            Dim oCode As New SnippetCode
            oCode.Language = iLanguage
            oCode.Version = WrapperGlobalDef.enumSqlVersion.SQL_V_100
            oCode.Parameters = New Collection(Of SnippetParameter) From {oPara}
            oCode.MainCodeSections = New Collection(Of SnippetCodeSection) From {New SnippetCodeSection With {.Code = sMain, .ParamName = sParamName}}
            Return oCode
        End Function

        <Fact>
        Public Sub GetSourceCode_DateConstant_IsQuoted()
            ' A DateTime constant is written as a quoted string literal, not as a bare value.
            Dim oPara As New SnippetParameter With {.Name = "D", .DataType = "DateTime", .Value = "2026-12-15", .BindingType = enumSnippetParameterBindingType.Constant, .Enabled = True}

            Assert.Contains("x = ""2026-12-15""", CodeWith(WrapperGlobalDef.enumLanguage.CS, "x = <<BindingConstValue#D>>", oPara).GetSourceCode(True))
        End Sub

        <Fact>
        Public Sub GetSourceCode_SectionOfAnUnboundParameter_IsLeftOut()
            ' With binding Unknown the parameter is unbound, so the section tied to it is left out
            ' entirely.
            Dim oPara As New SnippetParameter With {.Name = "P", .DataType = "String", .BindingType = enumSnippetParameterBindingType.Unknown, .Enabled = True}

            Dim sCode As String = CodeWith(WrapperGlobalDef.enumLanguage.VBNET, "OnlyWhenBound()", oPara, "P").GetSourceCode(True)

            Assert.DoesNotContain("OnlyWhenBound()", sCode)
        End Sub

        <Fact>
        Public Sub GetSourceCode_UnboundParameterAfterABoundOne_GetsNoneOfItsValues()
            ' V is bound to User::A, so its token becomes that name. U is added after V with
            ' binding Unknown, and its token becomes an empty string, not V's value.
            Dim oBound As New SnippetParameter With {.Name = "V", .DataType = "String", .BindingType = enumSnippetParameterBindingType.Variable, .BoundObjectName = "User::A", .Enabled = True}
            Dim oCode As SnippetCode = CodeWith(WrapperGlobalDef.enumLanguage.CS, "a = ""<<BindingVarName#V>>""; u = ""<<BindingVarName#U>>"";", oBound)
            oCode.Parameters.Add(New SnippetParameter With {.Name = "U", .DataType = "String", .BindingType = enumSnippetParameterBindingType.Unknown, .Enabled = True})

            Assert.Contains("a = ""User::A""; u = """";", oCode.GetSourceCode(True))
        End Sub

        <Fact>
        Public Sub GetSourceCode_ConnectionBinding_EmptiesTheVariableToken()
            ' With a Connection binding, the connection-name token gets the bound name and the
            ' variable-name token for the same parameter is emptied.
            Dim oPara As New SnippetParameter With {.Name = "C", .DataType = "String", .BindingType = enumSnippetParameterBindingType.Connection, .BoundObjectName = "SalesDB", .Enabled = True}

            Dim sCode As String = CodeWith(WrapperGlobalDef.enumLanguage.CS, "c = ""<<BindingConnName#C>>""; v = ""<<BindingVarName#C>>"";", oPara).GetSourceCode(True)

            Assert.Contains("c = ""SalesDB""; v = """";", sCode)
        End Sub
    End Class

    Public Class CodeHelperTests

        ''' <summary>
        ''' SQLTask maps to its moniker and TASK_SQLCOMPLEXTASK to an empty string. ScriptTask
        ''' returns an error text instead of throwing.
        ''' </summary>
        <Theory>
        <InlineData(WrapperGlobalDef.enumSSISTaskType.SQLTask, "STOCK:SQLTask")>
        <InlineData(WrapperGlobalDef.enumSSISTaskType.TASK_SQLCOMPLEXTASK, "")>
        <InlineData(WrapperGlobalDef.enumSSISTaskType.ScriptTask, "Invalid task type: ScriptTask")>
        Public Sub GetSSISMonikerFromTaskType_MapsTaskTypesToMonikers(ByVal iType As WrapperGlobalDef.enumSSISTaskType, ByVal sMoniker As String)
            Assert.Equal(sMoniker, CodeHelper.GetSSISMonikerFromTaskType(iType))
        End Sub

        <Theory>
        <InlineData(WrapperGlobalDef.enumSSISTaskType.SQLTask)>
        <InlineData(WrapperGlobalDef.enumSSISTaskType.ASProcessingTask)>
        Public Sub ParseTaskType_ReadsBackTheMonikerOfEachTaskType(ByVal iType As WrapperGlobalDef.enumSSISTaskType)
            ' Reading back the moniker of each listed type must give the same type, a round trip
            ' through both helpers.
            Assert.Equal(iType, TaskHelper.ParseTaskType(CodeHelper.GetSSISMonikerFromTaskType(iType)))
        End Sub

        <Fact>
        Public Sub ParseTaskType_UnknownName_GivesUnknown()
            ' A name that is not a known moniker gives UNKNOWN, whose display name is "Unknown
            ' Task".
            Assert.Equal(WrapperGlobalDef.enumSSISTaskType.UNKNOWN, TaskHelper.ParseTaskType("Vendor.CustomTask"))
            Assert.Equal("Unknown Task", TaskHelper.GetTaskNameFromTaskType(WrapperGlobalDef.enumSSISTaskType.UNKNOWN))
        End Sub

        <Fact>
        Public Sub GetNamespaceImportCode_WritesOneImportPerNamespace()
            ' Empty entries from ";;" and the trailing ";" are skipped. The result opens with a
            ' newline, and each import line ends with one: VB "Imports" lines, C# "using ...;"
            ' lines.
            Assert.Equal(vbCrLf & "Imports System.IO" & vbCrLf & "Imports System.Xml" & vbCrLf, CodeHelper.GetNamespaceImportCode("System.IO;;System.Xml;", WrapperGlobalDef.enumLanguage.VBNET))
            Assert.Equal(vbCrLf & "using System.IO;" & vbCrLf, CodeHelper.GetNamespaceImportCode("System.IO", WrapperGlobalDef.enumLanguage.CS))
        End Sub
    End Class

    Public Class NotificationHelperTests

        <Fact>
        Public Sub GenerateConfigFileForNF_IsReadBackByTheWizard()
            Dim sPath As String = Path.Combine(Path.GetTempPath(), "part006_" & Guid.NewGuid().ToString("N") & ".dtsConfig")
            Try
                Dim args As New ArgNotification
                args.SMTPServer = "localhost"
                args.ToAddrress = "ops@example.org"
                args.FromAddrress = "ssis@example.org"
                ' The port is not its own config variable. It travels inside the other-settings
                ' value, which SetOtherSettings parses back below.
                args.SMTPPort = 2525

                NotificationHelper.GenerateConfigFileForNF(args, sPath)

                Assert.Equal("localhost", XMLHelper.GetVariableValueFromConfigFile(sPath, GlobalDeclare.SSISOPS_NF_VAR_SMTP_SERVERNAME))
                Assert.Equal("ops@example.org", XMLHelper.GetVariableValueFromConfigFile(sPath, GlobalDeclare.SSISOPS_NF_VAR_SMTP_TO))
                Assert.Equal("ssis@example.org", XMLHelper.GetVariableValueFromConfigFile(sPath, GlobalDeclare.SSISOPS_NF_VAR_SMTP_FROM))
                Dim oRead As New ArgNotification
                ' A fresh ArgNotification parses that value, so the port 2525 read here comes only
                ' from the file.
                oRead.SetOtherSettings(XMLHelper.GetVariableValueFromConfigFile(sPath, GlobalDeclare.SSISOPS_NF_VAR_SMTP_OTHERCONFIGSETTINGS))
                Assert.Equal(2525, oRead.SMTPPort)
            Finally
                File.Delete(sPath)
            End Try
        End Sub
    End Class

End Namespace
