' Builds the source text of a script from stored pieces of code. Each of four code parts (imports,
' main routine, helper routines and helper classes) comes either from a stored string or from a
' list of sections. Sections can be filtered out, and their binding tokens can be filled in from
' the Parameters list. GetSourceCode picks a layout by Version and Language, and each layout calls
' GetSectionSourceCode once per part in a fixed order, adding a header and fixed import and
' closing lines between the parts. Parameters is read by both the section filter and the token
' replacement whenever sections are used.
#Region " Imports "

Imports ZENMEFEN.Common

Imports System.Collections.ObjectModel
Imports System.Text
Imports System.Text.RegularExpressions

#End Region

Public Class SnippetCode
    Implements ISnippetObject
    ''' <summary>
    ''' Token patterns in which {0} is filled with a parameter's Name, so a parameter named Path
    ''' matches &lt;&lt;BindingVarName#Path&gt;&gt; in section code. ReplaceParameter substitutes
    ''' all four patterns for every parameter.
    ''' </summary>
    Const TOKEN_PARA = "<<BindingVarName#{0}>>"
    Const TOKEN_CON_NAME = "<<BindingConnName#{0}>>"
    Const TOKEN_CON_PROPNAME = "<<BindingConnPropName#{0}>>"
    Const TOKEN_CONSTANT_VALUE = "<<BindingConstValue#{0}>>"
    ''' <summary>
    ''' Read by ShouldIncludeSection, which matches on Name, and by ReplaceParameter, which walks
    ''' the list in order.
    ''' </summary>
    Public Parameters As Collection(Of SnippetParameter)
    Public AssemblyReferences As Collection(Of SnippetAssemblyRef)
    ''' <summary>
    ''' Version and Language together choose the output layout in GetSourceCode and the quoting
    ''' style used for constants and for the header.
    ''' </summary>
    Public Version As WrapperGlobalDef.enumSqlVersion
    Public Language As WrapperGlobalDef.enumLanguage

    ''' <summary>
    ''' These section lists are used instead of the stored strings below when a stored string is
    ''' empty or when tokens are to be replaced; see GetCodeString.
    ''' </summary>
    Public ImportCodeSections As Collection(Of SnippetCodeSection)
    Public MainCodeSections As Collection(Of SnippetCodeSection)
    Public HelperRoutinesSections As Collection(Of SnippetCodeSection)
    Public HelperClassesSections As Collection(Of SnippetCodeSection)

    ''' <summary>
    ''' Raw text set through the property setters, which store it unchanged whatever bReplacePara
    ''' argument is passed.
    ''' </summary>
    Private _ImportCode As String
    Private _MainCode As String
    Private _HelperRoutines As String
    Private _HelperClasses As String

    Private _tag As Object

    ''' <summary>
    ''' A non-empty stored string is returned as is only when bReplacePara is False. Otherwise the
    ''' sections win if the list exists: with bReplacePara True and both a stored string and
    ''' sections, the stored string is ignored. With no section list, the stored string comes back
    ''' untouched, even if it is empty or Nothing.
    ''' </summary>
    Private Function GetCodeString(ByVal bReplacePara As Boolean, ByVal codeSections As Collection(Of SnippetCodeSection), ByVal codeString As String) As String
        If String.IsNullOrEmpty(codeString) OrElse bReplacePara Then
            If codeSections Is Nothing Then Return codeString
        Else
            Return codeString
        End If

        ' Each kept section is appended with a trailing newline, so when every section is filtered
        ' out the result is an empty string.
        Dim sb As New StringBuilder

        For Each codeSection As SnippetCodeSection In codeSections
            If Me.ShouldIncludeSection(codeSection) Then
                sb.AppendLine(Me.ReplaceParameter(codeSection.Code, bReplacePara))
            End If
        Next

        Return sb.ToString()
    End Function

    ''' <summary>
    ''' A section tied to a parameter is dropped only when the first parameter with that name is
    ''' disabled or has an Unknown binding. A ParamName that matches no parameter keeps the section.
    ''' </summary>
    Private Function ShouldIncludeSection(ByVal codeSection As SnippetCodeSection) As Boolean
        'if the section has no parameter name, always include it
        If String.IsNullOrEmpty(codeSection.ParamName) Then Return True

        For Each param As SnippetParameter In Me.Parameters
            If param.Name = codeSection.ParamName Then
                If param.BindingType = enumSnippetParameterBindingType.Unknown OrElse Not param.Enabled Then
                    Return False
                End If

                Return True
            End If
        Next

        Return True
    End Function

    ''' <summary>
    ''' In these parameterized properties, the argument only affects the getter. ImportCode is the
    ''' default property, so snippet(True) reads the imports with tokens replaced.
    ''' </summary>
    Default Public Property ImportCode(ByVal bReplacePara As Boolean) As String
        Get
            Return GetCodeString(bReplacePara, Me.ImportCodeSections, Me._ImportCode)
        End Get
        Set(ByVal value As String)
            If Me._ImportCode = value Then Exit Property

            Me._ImportCode = value
        End Set
    End Property

    Public Property MainCode(ByVal bReplacePara As Boolean) As String
        Get
            Return GetCodeString(bReplacePara, Me.MainCodeSections, Me._MainCode)
        End Get
        Set(ByVal value As String)
            If Me._MainCode = value Then Exit Property

            Me._MainCode = value
        End Set
    End Property

    Public Property HelperRoutines(ByVal bReplacePara As Boolean) As String
        Get
            Return GetCodeString(bReplacePara, Me.HelperRoutinesSections, Me._HelperRoutines)
        End Get
        Set(ByVal value As String)
            If Me._HelperRoutines = value Then Exit Property

            Me._HelperRoutines = value
        End Set
    End Property

    Public Property HelperClasses(ByVal bReplacePara As Boolean) As String
        Get
            Return GetCodeString(bReplacePara, Me.HelperClassesSections, Me._HelperClasses)
        End Get
        Set(ByVal value As String)
            If Me._HelperClasses = value Then Exit Property

            Me._HelperClasses = value
        End Set
    End Property

    Private Function GetSectionSourceCode(ByVal bReplacePara As Boolean, ByVal codeSection As enumSnippetCodeSection) As String
        Select Case codeSection
            Case enumSnippetCodeSection.SectionFileHeader
                ' For VB, the header's prefix marker is turned into the VB comment marker. For any
                ' other language the marker is simply removed; an empty notice yields an empty
                ' header.
                Dim fileHeader As String = ZENMEFEN.Common.ResourceHelper.Resource_CopyRightsNotice()
                If Not String.IsNullOrEmpty(fileHeader) Then
                    If Me.Language = WrapperGlobalDef.enumLanguage.VBNET Then
                        Return fileHeader.Replace(SNIPPET_PREFIX, SNIPPET_VB_COMMENT)
                    Else
                        Return fileHeader.Replace(SNIPPET_PREFIX, "")
                    End If
                Else
                    Return ""
                End If
            Case enumSnippetCodeSection.SectionImports : Return Me.ImportCode(bReplacePara)
            Case enumSnippetCodeSection.SectionMainProc : Return Me.MainCode(bReplacePara)
            Case enumSnippetCodeSection.SectionHelperProcs : Return Me.HelperRoutines(bReplacePara)
            Case enumSnippetCodeSection.SectionHelperClasses : Return Me.HelperClasses(bReplacePara)
            ' Unlisted section kinds give an empty string, which the layout builders still append
            ' as a blank line.
            Case Else
                Return ""
        End Select

    End Function

    ''' <summary>
    ''' For each parameter in turn, four replacement strings are worked out from its binding type,
    ''' then all four of its tokens are replaced. Tokens that don't apply to the binding become
    ''' empty, except the constant token, which gets Dq of an empty value. Example: a Variable
    ''' parameter named Path bound to User::Dir turns &lt;&lt;BindingVarName#Path&gt;&gt; into
    ''' User::Dir and &lt;&lt;BindingConnName#Path&gt;&gt; into an empty string.
    ''' </summary>
    Private Function ReplaceParameter(ByVal code As String, ByVal replacePara As Boolean) As String
        If replacePara = False Then Return code

        Dim varName As String
        Dim connName As String
        Dim propName As String
        Dim value As String

        varName = ""
        connName = ""
        propName = ""
        value = ""

        For Each para As SnippetParameter In Me.Parameters
            ' The values are reset for each parameter so nothing carries over from the previous
            ' one; an Unknown binding leaves all four empty.
            varName = ""
            connName = ""
            propName = ""
            value = ""

            If para.BindingType = enumSnippetParameterBindingType.ConnectionProperty Then
                varName = ""
                ' The bound path holds both a connection and a property, and XMLHelper splits it
                ' into the two names.
                connName = XMLHelper.GetConfigConnectionNameFromPath(para.BoundObjectName)
                propName = XMLHelper.GetConfigPropertyNameFromPath(para.BoundObjectName)
                value = ""

            ElseIf para.BindingType = enumSnippetParameterBindingType.Variable Then
                varName = para.BoundObjectName
                connName = ""
                propName = ""
                value = ""

            ElseIf para.BindingType = enumSnippetParameterBindingType.Connection Then
                varName = ""
                connName = para.BoundObjectName
                propName = ""
                value = ""

            ElseIf para.BindingType = enumSnippetParameterBindingType.Constant Then
                varName = ""
                connName = ""
                propName = ""

                ' Each line of the value becomes the parameter name followed by the quoted line. A
                ' C# line ends with the two characters backslash and n, since VB string literals
                ' have no escapes, and a VB line ends with a real CRLF. Example: value a, newline,
                ' b for parameter X gives X, Dq(a), \n, X, Dq(b), \n. Regex.Split treats the
                ' newline as a pattern, which contains no special regex characters.
                If para.EnableMultiLineSupport Then
                    Dim lines As String() = System.Text.RegularExpressions.Regex.Split(CType(para.Value, String), Environment.NewLine)
                    value = ""
                    For Each vstr As String In lines
                        If Me.Language = WrapperGlobalDef.enumLanguage.CS Then
                            value = value & "" & para.Name & "" & StringHelper.Dq(vstr, TOKEN_CONSTANT_VALUE, Me.Language) & "\n"
                        Else
                            value = value & "" & para.Name & "" & StringHelper.Dq(vstr, TOKEN_CONSTANT_VALUE, Me.Language) & vbCrLf
                        End If
                    Next
                Else
                    ' Any data type starting with DATE, whether DATETIME, DATE or another such
                    ' name, is quoted through Dq as a literal.
                    If para.DataType.ToUpper() = "DATETIME" OrElse para.DataType.ToUpper().StartsWith("DATE") Then
                        value = StringHelper.Dq(CType(para.Value, String), TOKEN_CONSTANT_VALUE, Me.Language)
                        ' Dq has already escaped the text for C#; after quoting, double quotes
                        ' are doubled for VB.
                        If Me.Language <> WrapperGlobalDef.enumLanguage.CS Then
                            value = value.Replace("""", """""")
                        End If
                    Else
                        If para.DataType.ToUpper() = "" Then
                            ' With no data type, C# gets the value's text in lower case, so True
                            ' becomes true, while VB gets the value unchanged.
                            value = CType(IIf(Me.Language = WrapperGlobalDef.enumLanguage.CS, para.Value.ToString().ToLower(), para.Value), String)
                        Else
                            ' Other data types are inserted as raw text, so numbers and similar
                            ' values appear unquoted.
                            value = CType(para.Value, String)
                        End If
                    End If
                End If
            End If

            ' An empty result, whether from a non-constant binding or from an empty constant, is
            ' passed through Dq with no token. The constant token then receives Dq's rendering of
            ' an empty value.
            If String.IsNullOrEmpty(value) Then
                value = StringHelper.Dq(value, "", Me.Language)
            End If

            ' Replacements run parameter by parameter in list order, and each parameter only
            ' matches tokens carrying its own name.
            code = code.Replace(String.Format(TOKEN_PARA, para.Name), varName)
            code = code.Replace(String.Format(TOKEN_CON_NAME, para.Name), connName)
            code = code.Replace(String.Format(TOKEN_CON_PROPNAME, para.Name), propName)
            code = code.Replace(String.Format(TOKEN_CONSTANT_VALUE, para.Name), value)
        Next

        Return code
    End Function

    ''' <summary>
    ''' SQL_V_90 uses a single VB-style layout whatever Language is. SQL_V_100 picks the VB or C#
    ''' layout by Language, and any other Version returns an empty string.
    ''' </summary>
    Public Function GetSourceCode(ByVal bReplacePara As Boolean) As String
        If Me.Version = WrapperGlobalDef.enumSqlVersion.SQL_V_90 Then Return GetSQL2005SourceCode(bReplacePara)
        If Me.Version = WrapperGlobalDef.enumSqlVersion.SQL_V_100 Then
            If Me.Language = WrapperGlobalDef.enumLanguage.VBNET Then
                Return GetSQL2008VBSourceCode(bReplacePara)
            Else
                Return GetSQL2008CSharpSourceCode(bReplacePara)
            End If
        End If

        Return ""
    End Function

    ''' <summary>
    ''' The order is fixed: header, imports section, fixed imports, main routine, helper routines,
    ''' helper classes. The End Sub added after the main section means the main-section text ends
    ''' inside an open Sub body.
    ''' </summary>
    Private Function GetSQL2005SourceCode(ByVal bReplacePara As Boolean) As String
        Dim sbCode As New System.Text.StringBuilder

        sbCode.AppendLine(Me.GetSectionSourceCode(bReplacePara, enumSnippetCodeSection.SectionFileHeader))

        sbCode.AppendLine(Me.GetSectionSourceCode(bReplacePara, enumSnippetCodeSection.SectionImports))
        sbCode.AppendLine("Imports System.Text")
        sbCode.AppendLine("Imports System.IO")
        sbCode.AppendLine(Me.GetSectionSourceCode(bReplacePara, enumSnippetCodeSection.SectionMainProc))
        sbCode.AppendLine("")
        sbCode.AppendLine("End Sub")
        sbCode.AppendLine(Me.GetSectionSourceCode(bReplacePara, enumSnippetCodeSection.SectionHelperProcs))
        sbCode.AppendLine("")
        sbCode.AppendLine(Me.GetSectionSourceCode(bReplacePara, enumSnippetCodeSection.SectionHelperClasses))

        Return sbCode.ToString()
    End Function

    ''' <summary>
    ''' This follows the same order as the SQL_V_90 layout but with a longer fixed Imports list. The
    ''' Next and End Sub after the main section close a loop and a Sub that the main-section text
    ''' leaves open.
    ''' </summary>
    Private Function GetSQL2008VBSourceCode(ByVal bReplacePara As Boolean) As String
        Dim sbCode As New System.Text.StringBuilder

        sbCode.AppendLine(Me.GetSectionSourceCode(bReplacePara, enumSnippetCodeSection.SectionFileHeader))

        sbCode.AppendLine(Me.GetSectionSourceCode(bReplacePara, enumSnippetCodeSection.SectionImports))
        sbCode.AppendLine("Imports Microsoft.SqlServer.Server")
        sbCode.AppendLine("Imports Microsoft.SqlServer.Types")
        sbCode.AppendLine("Imports System")
        sbCode.AppendLine("Imports System.Collections")
        sbCode.AppendLine("Imports System.Data")
        sbCode.AppendLine("Imports System.Data.Sql")
        sbCode.AppendLine("")
        sbCode.AppendLine("Imports System.Data.SqlTypes")
        sbCode.AppendLine("Imports System.IO")

        sbCode.AppendLine(Me.GetSectionSourceCode(bReplacePara, enumSnippetCodeSection.SectionMainProc))
        sbCode.AppendLine("Next")
        sbCode.AppendLine("End Sub")
        sbCode.AppendLine(Me.GetSectionSourceCode(bReplacePara, enumSnippetCodeSection.SectionHelperProcs))
        sbCode.AppendLine("")
        sbCode.AppendLine(Me.GetSectionSourceCode(bReplacePara, enumSnippetCodeSection.SectionHelperClasses))

        Return sbCode.ToString()
    End Function

    ''' <summary>
    ''' In the C# layout, the fixed using lines follow the imports section. The closing brace and
    ''' #endregion after the main section close a block and a region that the main-section text
    ''' opens.
    ''' </summary>
    Private Function GetSQL2008CSharpSourceCode(ByVal bReplacePara As Boolean) As String
        Dim sbCode As New System.Text.StringBuilder

        sbCode.AppendLine(Me.GetSectionSourceCode(bReplacePara, enumSnippetCodeSection.SectionFileHeader))

        sbCode.AppendLine(Me.GetSectionSourceCode(bReplacePara, enumSnippetCodeSection.SectionImports))
        sbCode.AppendLine("using System;")
        sbCode.AppendLine("using System.Data;")
        sbCode.AppendLine("using System.Data.Sql;")
        sbCode.AppendLine("using Microsoft.SqlServer.Server;")
        sbCode.AppendLine("")
        sbCode.AppendLine("using System.Text;")
        sbCode.AppendLine("")
        sbCode.AppendLine("")
        sbCode.AppendLine("")
        sbCode.AppendLine("")

        sbCode.AppendLine(Me.GetSectionSourceCode(bReplacePara, enumSnippetCodeSection.SectionMainProc))
        sbCode.AppendLine("  }")
        sbCode.AppendLine("  #endregion")
        sbCode.AppendLine(Me.GetSectionSourceCode(bReplacePara, enumSnippetCodeSection.SectionHelperProcs))
        sbCode.AppendLine("")
        sbCode.AppendLine(Me.GetSectionSourceCode(bReplacePara, enumSnippetCodeSection.SectionHelperClasses))

        Return sbCode.ToString()
    End Function

#Region " ISnippet Result Object interface "
    ''' <summary>
    ''' Always returns SnippetCode, so callers holding an ISnippetObject can tell this type apart.
    ''' </summary>
    Public ReadOnly Property SnippetObjectType() As enumSnippetObjectType Implements ISnippetObject.SnippetObjectType
        Get
            Return enumSnippetObjectType.SnippetCode
        End Get
    End Property

    ''' <summary>
    ''' Caller-supplied data that nothing in this class reads.
    ''' </summary>
    Public Property Tag() As Object Implements ISnippetObject.Tag
        Get
            Return Me._tag
        End Get
        Set(ByVal value As Object)
            Me._tag = value
        End Set
    End Property

    ''' <summary>
    ''' The ID is generated once when the object is created. The getter makes a new one only if the
    ''' field is empty, so repeated reads return the same ID.
    ''' </summary>
    Private _id As String = StringHelper.NewID(False)
    Public ReadOnly Property ID() As String Implements ISnippetObject.ID
        Get
            If String.IsNullOrEmpty(Me._id) Then
                Me._id = StringHelper.NewID(False)
                Return Me._id
            Else
                Return Me._id
            End If
        End Get
    End Property

    Private _description As String

    Public Property Description() As String Implements ISnippetObject.Description
        Get
            Return Me._description
        End Get
        Set(ByVal value As String)
            Me._description = value
        End Set
    End Property

    Private _name As String

    Public Property Name() As String Implements ISnippetObject.Name
        Get
            Return Me._name
        End Get
        Set(ByVal value As String)
            Me._name = value
        End Set
    End Property
#End Region
End Class
