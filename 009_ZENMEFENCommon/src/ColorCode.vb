' Turns source text into HTML with syntax colouring, wrapped in HTML tables. GetHTMLTextEx runs
' ParseBlocks, which uses a regular expression to split mixed text: matched blocks go through
' EvaluateBlock to cHTMLText, and text between them goes through cPlainText. cHTMLText sets
' colours and the current language from a numeric code, builds a pattern with GetRegEx (fed by
' GetWordList), and lets Regex.Replace call EvaluateMatch for each token; EvaluatePlain,
' FormatText and GenerateIndent supply the replacement markup. Colours, the current language, the
' word lists and the output buffer are instance fields that every call overwrites, so one instance
' should run only one conversion at a time.
Imports System.Text.RegularExpressions

Public Class ColorCode

#Region "   Public enumerations"

    ''' <summary>
    ''' The numeric values are the language codes that GetWordList, GetRegEx and EvaluateBlock test
    ''' as plain integers, so renumbering a member changes which branch it takes in all three.
    ''' </summary>
    Public Enum LanguageEnum
        All = 0
        VB = 1
        VBnet
        CSharp
        ASPnet
        ASP
        SQL
        VCPlusPlus
    End Enum

    ''' <summary>
    ''' Selects which of the three word lists GetWordList returns for a language.
    ''' </summary>
    Public Enum WordListTypeEnum

        KEYWORDS = 0
        OPERATORS
        FUNCTIONS

    End Enum

    Public Enum enumBlockType

        BLOCKNONE
        BLOCKDESC
        BLOCKCODE

    End Enum

#End Region

#Region "   Public Events"

    Public Event OnNewBlock(ByVal BlockText As String, ByVal BlockType As enumBlockType)

#End Region

#Region "   Private   "

    ''' <summary>
    ''' The delegates are built once per instance and handed to Regex.Replace, which calls them back
    ''' for every match.
    ''' </summary>
    Private m_EvalBlock As MatchEvaluator = New MatchEvaluator(AddressOf EvaluateBlock)
    Private m_EvalMatch As MatchEvaluator = New MatchEvaluator(AddressOf EvaluateMatch)
    Private m_EvalPlain As MatchEvaluator = New MatchEvaluator(AddressOf EvaluatePlain)

    ''' <summary>
    ''' The two table openers are built in the constructor: the main table wraps coloured code,
    ''' while the width-only table wraps plain text between blocks.
    ''' </summary>
    Private m_RenderMainTable As String
    Private m_ClosingMainTable As String
    Private m_RenderMainTableWidth As String
    Private m_ClosingMainTableWidth As String

    ' colour, color
    Private m_Function_Color As String
    Private m_Keyword_Color As String
    Private m_Comment_Color As String
    Private m_String_Color As String
    Private m_Variable_Color As String
    Private m_Operator_Color As String

    ' Language reserved words
    Private m_VBKeywords As String
    Private m_VBFunctions As String
    Private m_VBOperators As String

    ''' <summary>
    ''' This is the number of pieces GenerateIndent emits for one indent. It is a Byte, so it is
    ''' limited to 0 to 255.
    ''' </summary>
    Private m_indentCounter As Byte
    ''' <summary>
    ''' cHTMLText writes this before its Replace so that EvaluateMatch, which has only the Match,
    ''' knows which branch to use.
    ''' </summary>
    Private m_CurrentLanguage As Integer

    Private m_Build As System.Text.StringBuilder

#End Region

#Region "   Public Methods"

    ''' <summary>
    ''' The width and colours are concatenated straight into the attribute values, so any quote in
    ''' them ends up in the markup unescaped.
    ''' </summary>
    Public Sub New(Optional ByVal tableWidth As String = "95%", Optional ByVal bgColor As String = "#fbedbb", _
        Optional ByVal borderColor As String = "#fbedbb")

        Me.m_RenderMainTable = "<table cellspacing=""0"" style=""border-collapse: collapse"" bordercolor=""" & borderColor & """ width=""" & _
                            tableWidth & """ border=""1"" bgColor=""" & bgColor & """ cellpadding=""3"">"

        Me.m_ClosingMainTable = "</table>"
        Me.m_RenderMainTableWidth = "<table width=""" & tableWidth & """>"
        Me.m_ClosingMainTableWidth = "</table>"
        ' With 4, GenerateIndent produces two alternating pairs of pieces per indent.
        m_indentCounter = 4

    End Sub

    ''' <summary>
    ''' Because ParseBlocks takes its argument ByRef and reassigns it, the caller's variable comes
    ''' back holding the token-replaced text. For an empty input it comes back as Nothing.
    ''' </summary>
    Public Function GetHTMLTextEx(ByRef strInput As String) As String

        m_Build = New System.Text.StringBuilder 'buffer
        Return Me.ParseBlocks(strInput)

    End Function


    ''' <summary>
    ''' Colours the whole input as one block in language LangId. Passing isPassOne as True makes
    ''' cHTMLText add the main table itself, whereas EvaluateBlock passes False and adds the table
    ''' on its own side.
    ''' </summary>
    Public Function GetHTMLText(ByRef strInput As String, ByVal LangId As Integer) As String

        Dim strCode As String

        m_Build = New System.Text.StringBuilder 'buffer
        strCode = Me.cHTMLText(LangId, strInput, True)
        Return strCode

    End Function

#End Region

#Region "Parsing"

    ''' <summary>
    ''' The pieces alternate, starting with the odd one. With the counter at 4, ct = 1, 2, 3, 4
    ''' gives ayq, ayv, ayq, ayv. sIndent starts as Nothing, which VB's &amp; treats as empty; with
    ''' a counter of 0 the result is Nothing.
    ''' </summary>
    Private Function GenerateIndent() As String
        Dim sIndent As String
        Dim ct As Byte    'indent counter

        For ct = 1 To m_indentCounter
            If ct Mod 2 = 0 Then
                sIndent = sIndent & CStr(ab.ai.ayv())
            Else
                sIndent = sIndent & CStr(ab.ai.ayq())
            End If
        Next
        Return sIndent

    End Function

    ''' <summary>
    ''' The loop walks code with intPos as a cursor. Each match first flushes the plain text between
    ''' the cursor and the match start, then moves the cursor past the match. When no match is left,
    ''' the tail is flushed and the loop stops.
    ''' </summary>
    Private Function ParseBlocks(ByRef code As String) As String
        Dim intIndex As Integer
        Dim blnContinue As Boolean
        Dim intStart As Integer
        Dim intPos As Integer
        Dim blnHasCode As Boolean
        Dim blnHasEnd As Boolean
        Dim oMatch As Match
        Dim objRegEx As Regex
        Dim blnHasStart As Boolean
        Dim strText As String

        objRegEx = New Regex(CStr(ab.ai.azc()), RegexOptions.IgnoreCase Or RegexOptions.Multiline Or RegexOptions.IgnorePatternWhitespace)

        ' If code is empty, fnReplaceToken returns Nothing, Len gives 0, the loop never runs and
        ' the result is an empty string.
        code = Me.fnReplaceToken(code)

        ' Make string for output
        Me.m_Build = New System.Text.StringBuilder

        intPos = 0
        intStart = 0

        If Len(code) > 0 Then blnContinue = True

        Do While blnContinue

            ' The search starts at intPos, so text already consumed is never matched again.
            oMatch = objRegEx.Match(code, intPos)

            If oMatch.Success Then
                blnContinue = True
                intIndex = oMatch.Index

                ' A block is recognised only when the start, end and code groups all captured
                ' something. These three flags record each of those groups.
                blnHasStart = CBool(IIf(Not oMatch.Groups(CStr(ab.ai.azd())).Value = "", True, False))
                blnHasEnd = CBool(IIf(Not oMatch.Groups(CStr(ab.ai.aze())).Value = "", True, False))
                blnHasCode = CBool(IIf(Not oMatch.Groups(CStr(ab.ai.ayz())).Value = "", True, False))

                ' plain text ahead of the block
                If intIndex > intPos Then
                    ' The gap text passes through fnReplaceToken a second time, since the whole
                    ' input was already run through it at the start.
                    strText = Me.fnReplaceToken(code.Substring(intPos, intIndex - intPos))
                    If Not strText = "" Then Me.m_Build.Append(Me.m_RenderMainTableWidth & Me.cPlainText(strText) & Me.m_ClosingMainTableWidth)
                End If

                ' A match that lacks any one of the three groups is still skipped past, but
                ' nothing is appended for it, so its text is dropped from the output.
                If blnHasStart And blnHasEnd And blnHasCode Then
                    Me.m_Build.Append(Me.EvaluateBlock(oMatch))
                    intPos = intIndex + oMatch.Length
                Else
                    intPos = intIndex + oMatch.Length
                End If

                intIndex = intPos

            Else

                If intPos < code.Length Then
                    ' intIndex is still 0 only when no match was ever found. In that case intPos
                    ' is 0, the whole string is taken as is, and it is not run through
                    ' fnReplaceToken again.
                    If intIndex = 0 Then
                        strText = code.Substring(intPos, code.Length)
                        If Not strText = "" Then Me.m_Build.Append(Me.m_RenderMainTableWidth & Me.cPlainText(strText) & Me.m_ClosingMainTableWidth)
                    Else
                        strText = Me.fnReplaceToken(code.Substring(intPos, code.Length - intPos))
                        If Not strText = "" Then Me.m_Build.Append(Me.m_RenderMainTableWidth & Me.cPlainText(strText) & Me.m_ClosingMainTableWidth)
                    End If
                End If

                blnContinue = False

            End If

        Loop

        Return Me.m_Build.ToString

    End Function

    ''' <summary>
    ''' Example: code 6 sets all six SQL colours, GetRegEx(6) loads the three SQL word lists, and
    ''' EvaluateMatch then takes its SQL branch for each token. Codes 4 and 5 get no word lists,
    ''' because GetWordList has no case for them.
    ''' </summary>
    Private Function cHTMLText(ByVal nBlockLanguageID As Integer, ByRef cBlockCode As String, Optional ByVal isPassOne As Boolean = False) As String

        Me.m_CurrentLanguage = nBlockLanguageID

        ' Determine current in-window colour keys...
        Select Case nBlockLanguageID
            ' VB, VB.NET and C# share one palette, and none of them colours variables.
            Case LanguageEnum.VB, LanguageEnum.VBnet, LanguageEnum.CSharp
                Me.m_Keyword_Color = CStr(ab.ai.axm())
                Me.m_Function_Color = CStr(ab.ai.axn())
                Me.m_Comment_Color = CStr(ab.ai.axo())
                Me.m_String_Color = CStr(ab.ai.axp())
                Me.m_Variable_Color = ""
                Me.m_Operator_Color = CStr(ab.ai.axq())

            Case LanguageEnum.ASPnet, LanguageEnum.ASP
                Me.m_Keyword_Color = CStr(ab.ai.axr())
                Me.m_Function_Color = CStr(ab.ai.axs())
                Me.m_Comment_Color = CStr(ab.ai.axt())
                Me.m_String_Color = CStr(ab.ai.axu())
                Me.m_Variable_Color = ""
                Me.m_Operator_Color = ""

            Case LanguageEnum.SQL
                Me.m_Keyword_Color = CStr(ab.ai.axv())
                Me.m_Function_Color = CStr(ab.ai.axw())
                Me.m_Comment_Color = CStr(ab.ai.axx())
                Me.m_String_Color = CStr(ab.ai.axy())
                Me.m_Variable_Color = CStr(ab.ai.axz())
                Me.m_Operator_Color = CStr(ab.ai.aya())

            ' Code 7 and unknown codes land here, with only a comment colour. Tokens of code 7
            ' still reach EvaluateMatch's keyword branch, but they are wrapped with an empty
            ' colour.
            Case Else
                Me.m_Function_Color = ""
                Me.m_Keyword_Color = ""
                Me.m_Comment_Color = CStr(ab.ai.axo())
                Me.m_String_Color = ""
                Me.m_Variable_Color = ""
                Me.m_Operator_Color = ""

        End Select

        ' The pattern must be compiled after the colours and m_CurrentLanguage are set, because
        ' Replace calls EvaluateMatch right away and EvaluateMatch reads those fields.
        Dim objRegEx As Regex = New Regex(Me.GetRegEx(nBlockLanguageID), RegexOptions.IgnoreCase Or RegexOptions.Multiline Or RegexOptions.IgnorePatternWhitespace)

        If isPassOne Then
            Return Me.m_RenderMainTable & objRegEx.Replace(cBlockCode, Me.m_EvalMatch) & Me.m_ClosingMainTable
        Else
            Return objRegEx.Replace(cBlockCode, Me.m_EvalMatch)
        End If

    End Function

    ''' <summary>
    ''' Clearing the comment colour here means plain-text comments are wrapped with an empty colour.
    ''' The next cHTMLText call restores the colours before code is coloured again.
    ''' </summary>
    Private Function cPlainText(ByRef pstrCode As String) As Object

        Me.m_Comment_Color = ""

        ' Code 0 skips loading word lists in GetRegEx and uses its fixed pattern.
        Dim objRegEx As Regex = New Regex(Me.GetRegEx(0), RegexOptions.IgnoreCase Or RegexOptions.Multiline Or RegexOptions.IgnorePatternWhitespace)
        Return objRegEx.Replace(pstrCode, Me.m_EvalPlain)

    End Function

    ''' <summary>
    ''' Codes 1, 2, 3 and 7 supply only a keyword list, code 6 supplies all three lists, and every
    ''' other code, 4 and 5 included, gets empty strings.
    ''' </summary>
    Private Function GetWordList(ByVal pintWordGroup As Integer, ByVal eWordType As WordListTypeEnum) As Object
        Select Case pintWordGroup

            Case 1 ' VB
                Select Case eWordType
                    Case WordListTypeEnum.KEYWORDS
                        Return ab.ai.axf()
                    Case WordListTypeEnum.OPERATORS
                        Return ""
                    Case WordListTypeEnum.FUNCTIONS
                        Return ""
                End Select

            Case 2 ' VBnet
                Select Case eWordType
                    Case WordListTypeEnum.KEYWORDS
                        Return ab.ai.axg()
                    Case WordListTypeEnum.OPERATORS
                        Return ""
                    Case WordListTypeEnum.FUNCTIONS
                        Return ""
                End Select

            Case 3 ' C#
                Select Case eWordType
                    Case WordListTypeEnum.KEYWORDS
                        Return ab.ai.axh()
                    Case WordListTypeEnum.OPERATORS
                        Return ""
                    Case WordListTypeEnum.FUNCTIONS
                        Return ""
                End Select

            Case 6 ' SQL
                Select Case eWordType
                    Case WordListTypeEnum.KEYWORDS
                        Return ab.ai.axi()
                    Case WordListTypeEnum.OPERATORS
                        Return ab.ai.axj()
                    Case WordListTypeEnum.FUNCTIONS
                        Return ab.ai.axk()
                End Select

            Case 7 ' C++
                If eWordType = WordListTypeEnum.KEYWORDS Then
                    Return ab.ai.axl()
                Else
                    Return ""
                End If

            Case Else
                Return ""

        End Select
    End Function

    ' RegEx components
    Private Function GetRegEx(Optional ByVal pIntLanguage As Integer = 0) As String

        If pIntLanguage > 0 Then
            ' Wordlists
            Me.m_VBKeywords = CStr(CallByName(Me.GetWordList(pIntLanguage, WordListTypeEnum.KEYWORDS), CStr(ab.ai.awt()), CallType.Get, ab.ai.awu(), ab.ai.awv()))
            Me.m_VBFunctions = CStr(CallByName(Me.GetWordList(pIntLanguage, WordListTypeEnum.FUNCTIONS), CStr(ab.ai.awt()), CallType.Get, ab.ai.awu(), ab.ai.awv()))
            Me.m_VBOperators = CStr(CallByName(Me.GetWordList(pIntLanguage, WordListTypeEnum.OPERATORS), CStr(ab.ai.awt()), CallType.Get, ab.ai.awu(), ab.ai.awv()))
        End If

        ' The patterns share the middle pieces. Each language group differs only in its prefix
        ' (aww or axa) and its closing suffix, and the word lists sit between them.
        Select Case pIntLanguage

            Case 1, 2 ' Visual Basic
                Return CStr(ab.ai.aww()) & Me.m_VBKeywords & CStr(ab.ai.awx()) & Me.m_VBFunctions & CStr(ab.ai.awy()) & Me.m_VBOperators & CStr(ab.ai.awz())

            Case 4, 5 ' asp.net, asp
                Return CStr(ab.ai.axa()) & Me.m_VBKeywords & CStr(ab.ai.awx()) & Me.m_VBFunctions & CStr(ab.ai.awy()) & Me.m_VBOperators & CStr(ab.ai.axb())

            Case 3, 7 ' csharp, c++
                Return CStr(ab.ai.axa()) & Me.m_VBKeywords & CStr(ab.ai.awx()) & Me.m_VBFunctions & CStr(ab.ai.awy()) & Me.m_VBOperators & CStr(ab.ai.axc())

            Case 6 ' SQL
                Return CStr(ab.ai.axa()) & Me.m_VBKeywords & CStr(ab.ai.awx()) & Me.m_VBFunctions & CStr(ab.ai.awy()) & Me.m_VBOperators & CStr(ab.ai.axd())

            Case Else
                ' This fixed pattern is used for code 0 and for any code without a case, so it
                ' needs no word lists.
                Return CStr(ab.ai.axe())

        End Select

    End Function

    ''' <summary>
    ''' When the input is empty, strResult is never assigned and the function returns Nothing, not
    ''' an empty string.
    ''' </summary>
    Private Function fnReplaceToken(ByRef pstrCode As String) As String
        Dim strResult As String

        If Not pstrCode = "" Then
            Dim objRegEx As New Regex(CStr(ab.ai.awr()))
            strResult = objRegEx.Replace(pstrCode, CStr(ab.ai.aws()))
        End If

        Return strResult

    End Function

#End Region

#Region "Parsing evaluators"

    ''' <summary>
    ''' Every Case branch runs the same call, so the language group only chooses the code passed to
    ''' cHTMLText. Because that value goes through CInt, it must be numeric text.
    ''' </summary>
    Private Function EvaluateBlock(ByVal pstrMatch As Match) As String
        Dim strLanguage As String

        If pstrMatch.Groups(CStr(ab.ai.ayz())).Value <> "" Then

            strLanguage = pstrMatch.Groups(CStr(ab.ai.aza())).Value

            Select Case strLanguage
                Case 1, 2, 3
                    Return Me.m_RenderMainTable & Me.cHTMLText(CInt(pstrMatch.Groups(CStr(ab.ai.aza())).Value), Me.fnReplaceToken(pstrMatch.Groups(CStr(ab.ai.ayz())).Value), False) & Me.m_ClosingMainTable

                Case 6
                    Return Me.m_RenderMainTable & Me.cHTMLText(CInt(pstrMatch.Groups(CStr(ab.ai.aza())).Value), Me.fnReplaceToken(pstrMatch.Groups(CStr(ab.ai.ayz())).Value), False) & Me.m_ClosingMainTable

                Case 5, 4
                    Return Me.m_RenderMainTable & Me.cHTMLText(CInt(pstrMatch.Groups(CStr(ab.ai.aza())).Value), Me.fnReplaceToken(pstrMatch.Groups(CStr(ab.ai.ayz())).Value), False) & Me.m_ClosingMainTable

                Case Else
                    Return Me.m_RenderMainTable & Me.cHTMLText(CInt(pstrMatch.Groups(CStr(ab.ai.aza())).Value), Me.fnReplaceToken(pstrMatch.Groups(CStr(ab.ai.ayz())).Value), False) & Me.m_ClosingMainTable
            End Select

        Else

            ' This branch covers a match whose code group is empty. It renders a different group
            ' as plain text inside the width-only table. ParseBlocks never reaches it, since it
            ' only calls this method when the code group has text.
            Return Me.m_RenderMainTableWidth & Me.cPlainText(pstrMatch.Groups(CStr(ab.ai.azb())).Value) & Me.m_ClosingMainTableWidth

        End If

    End Function

    ''' <summary>
    ''' The checks run in order, and the first group with text decides the output. For example, a
    ''' token captured as a keyword is never tested as a comment or a string. If no group qualifies,
    ''' the matched text is returned unchanged.
    ''' </summary>
    Private Function EvaluateMatch(ByVal pstrMatch As Match) As String
        Dim strResult As String

        ' Languages other than 0 to 7 hit no Case here, so strResult stays Nothing.
        Select Case Me.m_CurrentLanguage

            Case LanguageEnum.VB, LanguageEnum.VBnet, LanguageEnum.CSharp, LanguageEnum.VCPlusPlus, LanguageEnum.All

                If Not pstrMatch.Groups(CStr(ab.ai.ays())).Value = "" Then
                    strResult = CStr(ab.ai.ayc()) & Me.m_Keyword_Color & CStr(ab.ai.ayd()) & pstrMatch.Groups(CStr(ab.ai.ays())).Value & CStr(ab.ai.aye())
                ElseIf Not pstrMatch.Groups(CStr(ab.ai.ayb())).Value = "" Then
                    ' Comment and string text goes through FormatText, but keyword text is
                    ' inserted as matched.
                    strResult = CStr(ab.ai.ayc()) & Me.m_Comment_Color & CStr(ab.ai.ayd()) & Me.FormatText(pstrMatch.Groups(CStr(ab.ai.ayb())).Value) & CStr(ab.ai.aye())
                ElseIf Not pstrMatch.Groups(CStr(ab.ai.ayt())).Value = "" Then
                    strResult = CStr(ab.ai.ayc()) & Me.m_String_Color & CStr(ab.ai.ayd()) & Me.FormatText(pstrMatch.Groups(CStr(ab.ai.ayt())).Value) & CStr(ab.ai.aye())
                ElseIf Not pstrMatch.Groups(CStr(ab.ai.ayf())).Value = "" Then
                    strResult = CStr(ab.ai.ayg())
                ElseIf Not pstrMatch.Groups(CStr(ab.ai.ayu())).Value = "" Then
                    strResult = CStr(ab.ai.ayv())
                ElseIf pstrMatch.Groups(CStr(ab.ai.ayh())).Value = CStr(ab.ai.ayi()) Then
                    strResult = Me.GenerateIndent()
                ElseIf pstrMatch.Groups(CStr(ab.ai.ayj())).Value = CStr(ab.ai.avt()) Then
                    strResult = CStr(ab.ai.ayk())
                ElseIf Not pstrMatch.Groups(CStr(ab.ai.ayl())).Value = "" Then
                    strResult = CStr(ab.ai.aym())
                ElseIf Not pstrMatch.Groups(CStr(ab.ai.ayn())).Value = "" Then
                    strResult = CStr(ab.ai.ayo())
                Else
                    strResult = pstrMatch.ToString
                End If

            ' Unlike the branch above, this one also checks the function group, right after
            ' keywords.
            Case LanguageEnum.ASPnet, LanguageEnum.ASP

                If Not pstrMatch.Groups(CStr(ab.ai.ays())).Value = "" Then
                    strResult = CStr(ab.ai.ayc()) & Me.m_Keyword_Color & CStr(ab.ai.ayd()) & pstrMatch.Groups(CStr(ab.ai.ays())).Value & CStr(ab.ai.aye())
                ElseIf Not pstrMatch.Groups(CStr(ab.ai.ayw())).Value = "" Then
                    strResult = CStr(ab.ai.ayc()) & Me.m_Function_Color & CStr(ab.ai.ayd()) & pstrMatch.Groups(CStr(ab.ai.ayw())).Value & CStr(ab.ai.aye())
                ElseIf Not pstrMatch.Groups(CStr(ab.ai.ayb())).Value = "" Then
                    strResult = CStr(ab.ai.ayc()) & Me.m_Comment_Color & CStr(ab.ai.ayd()) & Me.FormatText(pstrMatch.Groups(CStr(ab.ai.ayb())).Value) & CStr(ab.ai.aye())
                ElseIf Not pstrMatch.Groups(CStr(ab.ai.ayt())).Value = "" Then
                    strResult = CStr(ab.ai.ayc()) & Me.m_String_Color & CStr(ab.ai.ayd()) & Me.FormatText(pstrMatch.Groups(CStr(ab.ai.ayt())).Value) & CStr(ab.ai.aye())
                ElseIf Not pstrMatch.Groups(CStr(ab.ai.ayf())).Value = "" Then
                    strResult = CStr(ab.ai.ayg())
                ElseIf Not pstrMatch.Groups(CStr(ab.ai.ayu())).Value = "" Then
                    strResult = CStr(ab.ai.ayv())
                ElseIf pstrMatch.Groups(CStr(ab.ai.ayh())).Value = CStr(ab.ai.ayi()) Then
                    strResult = Me.GenerateIndent()
                ElseIf pstrMatch.Groups(CStr(ab.ai.ayj())).Value = CStr(ab.ai.avt()) Then
                    strResult = CStr(ab.ai.ayk())
                ElseIf Not pstrMatch.Groups(CStr(ab.ai.ayl())).Value = "" Then
                    strResult = CStr(ab.ai.aym())
                ElseIf Not pstrMatch.Groups(CStr(ab.ai.ayn())).Value = "" Then
                    strResult = CStr(ab.ai.ayo())
                Else
                    strResult = pstrMatch.ToString
                End If

            ' SQL adds operator and variable groups. Variables come after strings, so text that a
            ' string group captured is never coloured as a variable.
            Case LanguageEnum.SQL

                If Not pstrMatch.Groups(CStr(ab.ai.ays())).Value = "" Then
                    strResult = CStr(ab.ai.ayc()) & Me.m_Keyword_Color & CStr(ab.ai.ayd()) & pstrMatch.Groups(CStr(ab.ai.ays())).Value & CStr(ab.ai.aye())
                ElseIf Not pstrMatch.Groups(CStr(ab.ai.ayw())).Value = "" Then
                    strResult = CStr(ab.ai.ayc()) & Me.m_Function_Color & CStr(ab.ai.ayd()) & pstrMatch.Groups(CStr(ab.ai.ayw())).Value & CStr(ab.ai.aye())
                ElseIf Not pstrMatch.Groups(CStr(ab.ai.ayx())).Value = "" Then
                    strResult = CStr(ab.ai.ayc()) & Me.m_Operator_Color & CStr(ab.ai.ayd()) & pstrMatch.Groups(CStr(ab.ai.ayx())).Value & CStr(ab.ai.aye())
                ElseIf Not pstrMatch.Groups(CStr(ab.ai.ayb())).Value = "" Then
                    strResult = CStr(ab.ai.ayc()) & Me.m_Comment_Color & CStr(ab.ai.ayd()) & Me.FormatText(pstrMatch.Groups(CStr(ab.ai.ayb())).Value) & CStr(ab.ai.aye())
                ElseIf Not pstrMatch.Groups(CStr(ab.ai.ayt())).Value = "" Then
                    strResult = CStr(ab.ai.ayc()) & Me.m_String_Color & CStr(ab.ai.ayd()) & Me.FormatText(pstrMatch.Groups(CStr(ab.ai.ayt())).Value) & CStr(ab.ai.aye())
                ElseIf Not pstrMatch.Groups(CStr(ab.ai.ayy())).Value = "" Then
                    strResult = CStr(ab.ai.ayc()) & Me.m_Variable_Color & CStr(ab.ai.ayd()) & pstrMatch.Groups(CStr(ab.ai.ayy())).Value & CStr(ab.ai.aye())
                ElseIf Not pstrMatch.Groups(CStr(ab.ai.ayf())).Value = "" Then
                    strResult = CStr(ab.ai.ayg())
                ElseIf Not pstrMatch.Groups(CStr(ab.ai.ayu())).Value = "" Then
                    strResult = CStr(ab.ai.ayv())
                ElseIf pstrMatch.Groups(CStr(ab.ai.ayh())).Value = CStr(ab.ai.ayi()) Then
                    strResult = Me.GenerateIndent()
                ElseIf pstrMatch.Groups(CStr(ab.ai.ayj())).Value = CStr(ab.ai.avt()) Then
                    strResult = CStr(ab.ai.ayk())
                ElseIf Not pstrMatch.Groups(CStr(ab.ai.ayl())).Value = "" Then
                    strResult = CStr(ab.ai.aym())
                ElseIf Not pstrMatch.Groups(CStr(ab.ai.ayn())).Value = "" Then
                    strResult = CStr(ab.ai.ayo())
                Else
                    strResult = pstrMatch.ToString
                End If

        End Select

        Return strResult

    End Function

    ''' <summary>
    ''' The Replace calls run left to right, so each later one also sees text that an earlier one
    ''' inserted. Reordering them can change the output. The last one expands its match into a full
    ''' GenerateIndent result.
    ''' </summary>
    Private Function FormatText(ByVal pstrText As String) As String

        Return pstrText.Replace(CStr(ab.ai.ayp()), CStr(ab.ai.aym())).Replace(CStr(ab.ai.ayd()), CStr(ab.ai.ayo())).Replace(CStr(ab.ai.ayq()), CStr(ab.ai.ayr())).Replace(CStr(ab.ai.avt()), CStr(ab.ai.ayk())).Replace(CStr(ab.ai.ayi()), Me.GenerateIndent())

    End Function

    ''' <summary>
    ''' This is a reduced form of EvaluateMatch for plain text: only comments, line breaks, indents
    ''' and escapes are handled, and comment text is inserted without FormatText.
    ''' </summary>
    Private Function EvaluatePlain(ByVal pstrMatch As Match) As String

        If Not pstrMatch.Groups(CStr(ab.ai.ayb())).Value = "" Then
            Return CStr(ab.ai.ayc()) & Me.m_Comment_Color & CStr(ab.ai.ayd()) & pstrMatch.Groups(CStr(ab.ai.ayb())).Value & CStr(ab.ai.aye())
        ElseIf Not pstrMatch.Groups(CStr(ab.ai.ayf())).Value = "" Then
            Return CStr(ab.ai.ayg())
        ElseIf pstrMatch.Groups(CStr(ab.ai.ayh())).Value = CStr(ab.ai.ayi()) Then
            Return Me.GenerateIndent()
        ElseIf pstrMatch.Groups(CStr(ab.ai.ayj())).Value = CStr(ab.ai.avt()) Then
            Return CStr(ab.ai.ayk())
        ElseIf Not pstrMatch.Groups(CStr(ab.ai.ayl())).Value = "" Then
            Return CStr(ab.ai.aym())
        ElseIf Not pstrMatch.Groups(CStr(ab.ai.ayn())).Value = "" Then
            Return CStr(ab.ai.ayo())
        Else
            Return pstrMatch.ToString
        End If

    End Function

#End Region

End Class
