' Provides string helpers for parsing and generating text: extracting or replacing text between
' markers, quoting for VB or C# literals and SQL, blank checks, new IDs, code-page lookups,
' multiline literal building, escape handling, control-character trimming, elapsed-time text and
' substring counting. The functions are mostly independent. MakeMultiLineString builds on Dq. The
' nested ValueBasedSortableList sorts key/value pairs by value through one shared sort-order
' setting on its Item class, which sort sets just before calling List.Sort. Markers, patterns and
' formats come from WrapperGlobalDef.
Imports System.Text.RegularExpressions
Public Module StringHelper
    ''' <summary>
    ''' The start marker is found at its first occurrence and the end marker at its first occurrence
    ''' after it. Returns Nothing when the input is null or empty or when either marker is absent.
    ''' </summary>
    Public Function GetSubStringBetween(ByVal stringToParse As String, ByVal startString As String, ByVal endString As String) As String
        If (String.IsNullOrEmpty(stringToParse)) Then Return Nothing

        Dim startpos As Integer = stringToParse.IndexOf(startString)
        ' The end marker is searched only after the whole start marker, so the two can't overlap.
        ' For example, "a[bc]d" with "[" and "]" gives startpos 1, a search from 2, endpos 4, and
        ' Substring(2, 2) = "bc".
        Dim endpos As Integer = If(startpos < 0, -1, stringToParse.IndexOf(endString, startpos + startString.Length))

        If (startpos < 0 Or endpos < 0) Then Return Nothing

        Dim subString As String = stringToParse.Substring(startpos + startString.Length, endpos - (startpos + startString.Length))

        Return subString
    End Function

    ''' <summary>
    ''' Only the first marker pair is affected. Unlike GetSubStringBetween, a missing marker returns
    ''' the input unchanged rather than Nothing.
    ''' </summary>
    Public Function ReplaceSubStringBetween(ByVal stringToParse As String, ByVal startString As String, ByVal endString As String, ByVal replacewith As String, ByVal replacemarkers As Boolean) As String
        If (String.IsNullOrEmpty(stringToParse)) Then Return Nothing

        Dim startpos As Integer = stringToParse.IndexOf(startString)
        Dim endpos As Integer = If(startpos < 0, -1, stringToParse.IndexOf(endString, startpos + startString.Length))

        If (startpos < 0 Or endpos < 0) Then Return stringToParse

        Dim oldstring As String
        Dim newstring As String

        If (replacemarkers = False) Then
            ' Markers are kept, so "a[bc]d" replaced with "X" becomes "a[X]d".
            oldstring = stringToParse.Remove(startpos + startString.Length, endpos - (startpos + startString.Length))
            newstring = oldstring.Insert(startpos + startString.Length, replacewith)
        Else
            ' Removes from the start marker through the end of the end marker: 4 + 1 - 1 = 4
            ' characters "[bc]" in "a[bc]d", so "X" gives "aXd".
            oldstring = stringToParse.Remove(startpos, endpos + endString.Length - startpos)
            newstring = oldstring.Insert(startpos, replacewith)
        End If
        Return newstring
    End Function


    ''' <summary>
    ''' Adds double quotes to the given string
    ''' </summary>
    ''' <param name="sReplaceDqWith">(optional) string to replace double quotes with (default is nothing)</param>
    Public Function Dq(ByVal s As String, Optional ByVal sReplaceDqWith As String = "", Optional ByVal iLanguage As WrapperGlobalDef.enumLanguage = WrapperGlobalDef.enumLanguage.VBNET) As String
        ' Nothing yields EMPTY_TEXT with no surrounding quotes, unlike an empty string, which is
        ' still wrapped.
        If s Is Nothing Then Return WrapperGlobalDef.EMPTY_TEXT
        If iLanguage = WrapperGlobalDef.enumLanguage.CS Then
            ' Backslashes are doubled before quotes are escaped. Reversing the order would double
            ' the backslash just added in front of each quote.
            s = s.Replace(WrapperGlobalDef.Bsl, WrapperGlobalDef.Bsl & WrapperGlobalDef.Bsl)
            s = s.Replace(WrapperGlobalDef.dq, WrapperGlobalDef.Bsl & WrapperGlobalDef.dq)
            Return WrapperGlobalDef.dq & s & WrapperGlobalDef.dq

        Else
            ' The VB path drops embedded quotes unless a replacement is given; sReplaceDqWith is
            ' ignored for C#.
            If sReplaceDqWith = "" Then
                Return WrapperGlobalDef.dq & s.Replace(WrapperGlobalDef.dq, WrapperGlobalDef.EMPTY_TEXT) & WrapperGlobalDef.dq
            Else
                Return WrapperGlobalDef.dq & s.Replace(WrapperGlobalDef.dq, sReplaceDqWith) & WrapperGlobalDef.dq
            End If
        End If

    End Function
    ''' <summary>
    ''' Fix string for SQL
    ''' </summary>
    Public Function Sq(ByVal s As String, Optional ByVal bFixForSQL As Boolean = True) As String
        ' Nothing is treated as empty, so the result is still a pair of sq characters.
        If s Is Nothing Then s = ""

        ' Each WrapperGlobalDef.sq inside the text is replaced with sq2 before wrapping; with
        ' bFixForSQL False the text is wrapped as is.
        If bFixForSQL = True Then
            Return WrapperGlobalDef.sq & s.Replace(WrapperGlobalDef.sq, WrapperGlobalDef.sq2) & WrapperGlobalDef.sq
        Else
            Return WrapperGlobalDef.sq & s & WrapperGlobalDef.sq
        End If


    End Function
    ''' <summary>
    ''' Nothing and DBNull both map to String.Empty; anything else uses its own ToString.
    ''' </summary>
    Public Function GetString(ByVal oValue As Object) As String
        If (oValue Is Nothing) Then
            Return String.Empty
        ElseIf (Not oValue Is System.DBNull.Value) Then
            Return oValue.ToString
        Else
            Return String.Empty
        End If
    End Function

    Public Function IsBlank(ByVal oValue As Object) As Boolean
        If (oValue Is Nothing) OrElse (oValue Is System.DBNull.Value) Then Return True
        ' Reached only for non-null, non-DBNull values; the comparison with "" is done on Object,
        ' so it relies on VB late-bound comparison.
        If (oValue = "") Then Return True
        Return False
    End Function

    ''' <summary>
    ''' Returns a new unique ID
    ''' </summary>
    ''' <param name="bOnlyAlphaNumeric">Should the method return a ID with only alphanumeric chars</param>
    Public Function NewID(Optional ByVal bOnlyAlphaNumeric As Boolean = False) As String
        If bOnlyAlphaNumeric Then
            ' Strips the hyphen and brace constants from the default GUID text; a new GUID is
            ' generated on every call.
            Return Guid.NewGuid.ToString.Replace(WrapperGlobalDef.GUID_HYPHEN, "").Replace(WrapperGlobalDef.GUID_OPEN_BRACE, "").Replace(WrapperGlobalDef.GUID_CLOSE_BRACE, "")
        Else
            Return Guid.NewGuid.ToString
        End If

    End Function


    Public Function GetDefaultCodePage() As Integer
        Return System.Text.Encoding.Default.CodePage
    End Function

    Public Function GetCodePageName(ByVal codepage As Integer) As String
        ' Encoding.GetEncoding throws for a code page the platform does not know.
        Return System.Text.Encoding.GetEncoding(codepage).EncodingName
    End Function

    Public Function GetAlphaNumericChars(ByVal OrigString As String) As String
        Dim i As Long
        Dim sReturn, ch As String
        OrigString = Trim(OrigString)
        ' Mid is 1-based. The trimmed string is scanned one character at a time, and matching
        ' characters are kept in order.
        For i = 1 To Len(OrigString)
            ch = Mid(OrigString, i, 1)
            If _IsAlphaNum(Mid(OrigString, i, 1)) Then sReturn = sReturn & ch
        Next i
        ' sReturn starts as Nothing, so when no character matches, the result is Nothing rather
        ' than an empty string.
        GetAlphaNumericChars = sReturn
    End Function

    Private Function _IsAlphaNum(ByVal ch As String) As Boolean
        ' Each single character is tested with the VB Like operator against ALNUM_LIKE_PATTERN.
        _IsAlphaNum = ch Like WrapperGlobalDef.ALNUM_LIKE_PATTERN
    End Function

    ''' <summary>
    ''' Returns the given string as multiline
    ''' </summary>
    Public Function MakeMultiLineString(ByVal sVal As String, Optional ByVal ProgrammingLanguage As String = "VB", Optional ByVal sPadding As String = "                ") As String
        ' Splits only on CR+LF; a lone LF stays inside one piece.
        Dim SplitArr() As String = Split(sVal, vbCrLf)
        Dim linecount, linenr As Integer
        Dim s, sResult As String
        linecount = SplitArr.Length
        linenr = 0

        ' Only this single-line path passes the text through DatabaseHelper.DBString. Split lines
        ' are quoted directly with Dq using the rules of the target language.
        If linecount <= 1 Then Return Dq(DatabaseHelper.DBString(sVal))

        ' Every line is quoted with Dq, and every line after the first is prefixed with sPadding
        ' plus the language's continuation indent. For three lines "a","b","c" in VB: "a" &
        ' OperatorReplace & CRLF, then padding+indent "b" & OperatorReplace & CRLF, then
        ' padding+indent "c" & CRLF. A language matching neither constant appends nothing, so the
        ' result is Nothing.
        For Each s In SplitArr
            linenr = linenr + 1
            ' The last line gets no concatenation operator but still ends with vbCrLf.
            If linenr = linecount Then
                If ProgrammingLanguage = WrapperGlobalDef.LANGUAGE_VB Then
                    sResult &= (IIf(linenr = 1, "", sPadding & WrapperGlobalDef.VB_CONTINUATION_INDENT)) & Dq(s) & vbCrLf
                ElseIf ProgrammingLanguage = WrapperGlobalDef.LANGUAGE_CS Then
                    sResult &= (IIf(linenr = 1, "", sPadding & WrapperGlobalDef.CS_CONTINUATION_INDENT)) & Dq(s, , WrapperGlobalDef.enumLanguage.CS) & vbCrLf
                End If
            Else
                If ProgrammingLanguage = WrapperGlobalDef.LANGUAGE_VB Then
                    sResult &= (IIf(linenr = 1, "", sPadding & WrapperGlobalDef.VB_CONTINUATION_INDENT)) & Dq(s) & WrapperGlobalDef.OperatorReplace & vbCrLf
                ElseIf ProgrammingLanguage = WrapperGlobalDef.LANGUAGE_CS Then
                    sResult &= (IIf(linenr = 1, "", sPadding & WrapperGlobalDef.CS_CONTINUATION_INDENT)) & Dq(s, , WrapperGlobalDef.enumLanguage.CS) & WrapperGlobalDef.OperatorReplaceCs & vbCrLf
                End If

            End If

        Next
        Return sResult
    End Function
    ''' <summary>
    ''' Returns a string with all escape sequences removed
    ''' </summary>
    Public Function FixEscapeSeq(ByVal s As String) As String
        If String.IsNullOrEmpty(s) Then Return s

        ' Backslashes are doubled first, so the escape constants below are matched against the
        ' already-doubled text.
        s = s.Replace(WrapperGlobalDef.Bsl, WrapperGlobalDef.Bsl & WrapperGlobalDef.Bsl)
        s = s.Replace(WrapperGlobalDef.ESCAPED_TAB, WrapperGlobalDef.Tb)
        s = s.Replace(WrapperGlobalDef.ESCAPED_SPACE, WrapperGlobalDef.strspace1)
        s = s.Replace(WrapperGlobalDef.ESCAPED_CRLF, WrapperGlobalDef.Crlf)
        Return s
    End Function

    ''' <summary>
    ''' Trims a given string but also removes any non-printable ASCII char between 0-31 and 127. This is useful when trimming strings
    ''' but there are many invisible control chars in the given source
    ''' </summary>
    Public Function TrimEx(ByVal inString As String) As String
        Dim pattern As String = WrapperGlobalDef.TRIM_EX_PATTERN
        Dim r As New Regex(pattern)
        ' The Regex is built on every call; a Nothing input makes Regex.Replace throw
        ' ArgumentNullException.
        Return r.Replace(inString, WrapperGlobalDef.TRIM_EX_REPLACEMENT)
    End Function

    ''' <summary>
    ''' Returns the difference in seconds between time1 and time2 and returns a string respresentation
    ''' </summary>
    Public Function GetTimeDiff(ByVal dt1 As DateTime, ByVal dt2 As DateTime) As String
        Dim seconds As Integer
        ' DateDiff returns Long and is stored in an Integer before the Try block. A negative span
        ' (dt2 before dt1) falls into the seconds branch.
        seconds = DateDiff(DateInterval.Second, dt1, dt2)
        Try
            If seconds < 60 Then Return String.Format(WrapperGlobalDef.TIME_DIFF_SECONDS_FORMAT, seconds)
            ' Units are chosen by thresholds and rounded to one decimal: 90 s gives 1.5 minutes,
            ' and 5400 s gives 1.5 hours.
            If seconds < 3600 Then Return String.Format(WrapperGlobalDef.TIME_DIFF_MINUTES_FORMAT, Math.Round(seconds / 60, 1))
            If seconds < 86400 Then Return String.Format(WrapperGlobalDef.TIME_DIFF_HOURS_FORMAT, Math.Round(seconds / 3600, 1))
            Return String.Format(WrapperGlobalDef.TIME_DIFF_DAYS_FORMAT, Math.Round(seconds / 86400, 1))
        Catch ex As Exception
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' Returns total count of given char in given string
    ''' </summary>
    Public Function CharCount(ByVal OrigString As String, ByVal Chars As String, Optional ByVal CaseSensitive As Boolean = False) As Long
        ' Empty or Nothing exits with the default Long value 0.
        If OrigString = "" Then Exit Function

        Dim strthis As String = OrigString
        Dim slen, wordlen, loopmax As Long
        Dim x, count As Long
        Dim b As Byte
        Dim sCompare As String


        slen = Len(strthis)
        wordlen = Len(Chars)
        ' Every start position is tested, so overlapping matches count: "aaa" with "aa" gives 2.
        ' If Chars is longer than the string, loopmax is at most 0, the loop never runs, and the
        ' result is 0.
        loopmax = slen - wordlen + 1
        ' Text comparison makes the match case-insensitive; the CompareMethod value is held in a
        ' Byte for StrComp.
        b = IIf(CaseSensitive = True, CompareMethod.Binary, CompareMethod.Text)
        For x = 1 To loopmax
            sCompare = Mid(strthis, x, wordlen)
            If StrComp(sCompare, Chars, b) = 0 Then count = count + 1
        Next
        CharCount = count
    End Function

    ''' <summary>
    ''' Holds key/value Items and sorts them by Value only. Count is a separate counter that only
    ''' Add updates, so changes made directly through Items are not reflected in it.
    ''' </summary>
    Public Class ValueBasedSortableList
        Private _itemList As New List(Of Item)
        Private _count As Integer = 0
        Private _sortorder As Integer = 1

        Public ReadOnly Property Count() As Integer
            Get
                Return _count
            End Get
        End Property

        Public ReadOnly Property Items() As List(Of Item)
            Get
                Return _itemList
            End Get
        End Property

        Public Sub Add(ByVal Key As String, ByVal Value As String)
            Dim Item As New Item(Key, Value)
            ' Sortorder is shared, so each Add resets the order used by every Item in every list
            ' back to Ascending.
            Item.Sortorder = Order.Ascending
            _itemList.Add(Item)
            _count = Me.Count + 1

        End Sub

        Public Sub sort(Optional ByVal eSortOrder As Order = Order.Ascending)
            ' The shared order must be set before List.Sort, because CompareTo reads it. Sorts of
            ' different lists at the same time share this one setting.
            Item.Sortorder = eSortOrder
            _itemList.Sort()
        End Sub

        Public Enum Order
            Ascending = 1
            Descending = 2
        End Enum
        Public Class Item
            Implements IComparable(Of Item)
            Private _sKey, _sValue As String
            ''' <summary>
            ''' Shared across all Item instances, not per list.
            ''' </summary>
            Private Shared _SortOrder As Order = Order.Ascending

            Public Shared Property Sortorder() As Order
                Get
                    Return _SortOrder
                End Get
                Set(ByVal value As Order)
                    _SortOrder = value
                End Set
            End Property

            Public Sub New(ByVal Key As String, ByVal Value As String)
                _sKey = Key
                _sValue = Value
            End Sub

            Public Property Key() As String
                Get
                    Return _sKey
                End Get
                Set(ByVal value As String)
                    _sKey = value
                End Set
            End Property
            Public Property Value() As String
                Get
                    Return _sValue
                End Get
                Set(ByVal value As String)
                    _sValue = value
                End Set
            End Property
            Public Function CompareTo(ByVal other As Item) As Integer _
            Implements IComparable(Of Item).CompareTo
                ' Compares Value with VB string operators, so the Option Compare setting applies;
                ' keys play no part in the order.
                If _SortOrder = Order.Ascending Then 'ascending
                    If Me.Value < other.Value Then Return -1
                    If Me.Value = other.Value Then Return 0
                    Return 1
                Else
                    ' Any other Order value reaches the end of the function, which returns the
                    ' default 0, so all items compare equal.
                    If _SortOrder = Order.Descending Then 'descending
                        If Me.Value > other.Value Then Return -1
                        If Me.Value = other.Value Then Return 0
                        Return 1
                    Else
                        'dont change.
                    End If
                End If

            End Function

        End Class
    End Class
End Module
