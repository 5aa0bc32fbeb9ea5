''' <summary>
''' Converts between VB.NET-style expressions with long variable names and compact math notation
''' using single-letter identifiers, and converts result text back again. ParseIdentifiers fills the
''' shared Identifiers array from an expression: it pads operators, strips function keywords and
''' operators, keeps distinct non-numeric words, sorts them longest first and gives each a letter.
''' TranslateToMathNotation then swaps long names for letters. TranslateToDotNetNotation filters
''' multi-line result text, swaps letters back, maps function names to Math calls and inserts
''' explicit multiplication. MathConverter_Init must run first because every step reads the keyword
''' and operator arrays it fills.
''' </summary>
Module Module_MathConverter
    Private VbNetOperatorsArray As String()
    Private VbNetKeywordsArray As String()
    Private MathKeywordsArray As String()

    Private SubtractionChars As String = "- ‐ − – —"
    ''' <summary>
    ''' The dash variants are joined without spaces so that DecodeTypes can test a token with a
    ''' single String.Contains on MathOperators.
    ''' </summary>
    Private SubtractionCharsUnspaced As String = RemoveAllSpacesAndTab(SubtractionChars)
    Private MathOperators As String = SubtractionCharsUnspaced & "*/+=≈^±!"

    Structure Identifier
        Public LongName As String
        Public Letter As String
    End Structure

    ''' <summary>
    ''' Starts as an empty array. Parsing, the list view and saving and loading all share it, and
    ''' each entry pairs a LongName with its Letter.
    ''' </summary>
    Private Identifiers(-1) As Identifier

    Friend Sub MathConverter_Init()
        Dim s, ss As String

        s = SubtractionChars & " ( ) * / + = ^"
        VbNetOperatorsArray = s.Split(" ")

        ss = " Math.E Math.PI"
        ss &= " Acos Acosh Asin Asinh Atan Atanh"
        ss &= " Cos Cosh Exp Log Log2 Log10"
        ss &= " Sin Sinh Sqrt Tan Tanh"
        ss &= " Abs Pow"

        ss &= " Math.Acos Math.Acosh Math.Asin Math.Asinh Math.Atan Math.Atanh"
        ss &= " Math.Cos Math.Cosh Math.Exp Math.Log Math.Log2 Math.Log10"
        ss &= " Math.Sin Math.Sinh Math.Sqrt Math.Tan Math.Tanh"
        ss &= " Math.Abs Math.Pow"
        VbNetKeywordsArray = ss.Split(" ")

        ' Sorted longest first so that longer entries such as Math.Log10 are handled before
        ' shorter ones such as Log.
        GnomeSort_ForLength(VbNetKeywordsArray)

        ' This list also holds ≈, and its trailing space makes Split add an empty last entry,
        ' which the sort keeps at the end.
        s = SubtractionChars & " ( ) * / + = ≈ ^ "
        MathKeywordsArray = s.Split(" ")
        GnomeSort_ForLength(MathKeywordsArray)

    End Sub

    Private Function GetVarLettersFromIdentifiers() As String
        Dim str As String = ""
        For Each i As Identifier In Identifiers
            str &= " " & i.Letter
        Next
        Return (str.Trim)
    End Function
    ''' <summary>Displays identifiers in the view</summary>
    Friend Sub AddIdentifiersToListView(ByRef lv As ListView)
        lv.Items.Clear()
        For i As Integer = 0 To Identifiers.Length - 1
            ' The list is cleared first, so item i always matches Identifiers(i) and the sub item
            ' can be added by index.
            lv.Items.Add("     " & Identifiers(i).Letter)
            lv.Items(i).SubItems.Add(Identifiers(i).LongName)
        Next
    End Sub
    Friend Sub SetLetterToIdentifierArray(ByVal i As Integer, ByVal s As String)
        ' i must be a valid index into Identifiers, or an IndexOutOfRangeException is raised.
        Identifiers(i).Letter = s
    End Sub

    ''' <summary>Returns identifiers as string (to be saved)</summary>
    Friend Function GetIdentifiersAsString() As String
        Dim s As String = ""
        For i As Integer = 0 To Identifiers.Length - 1
            ' Each line gives the letter, then one space, then the long name. These are the two
            ' fields that AddIdentifierFromString reads back with sa(0) and sa(1).
            s &= "Identifier= " & Identifiers(i).Letter & " " & Identifiers(i).LongName & vbCrLf
        Next
        Return (s)
    End Function

    ''' <summary>Used when reading identifiers from configuration</summary>
    Friend Sub AddIdentifierFromString(ByVal s As String)
        ' Appends rather than replaces. For example "X speed" adds Letter X and LongName speed.
        ' Input with fewer than two space-separated words makes sa(1) raise
        ' IndexOutOfRangeException.
        s = s.Trim
        Dim sa() As String = s.Split(" ")
        ReDim Preserve Identifiers(Identifiers.Length)
        Identifiers(Identifiers.Length - 1).Letter = sa(0)
        Identifiers(Identifiers.Length - 1).LongName = sa(1)
    End Sub

    Private Function IdentifierSingleLetterExists(ByVal s As String) As Boolean
        For Each ii As Identifier In Identifiers
            ' Entries whose letter is not yet assigned are skipped, because
            ' AssignSingleLettersToIdentifiers calls this while later entries still have no
            ' letter.
            If ii.Letter Is Nothing Then Continue For
            If s.ToLower = ii.Letter.ToLower Then Return (True)
        Next
        Return (False)
    End Function
    Private Function IdentifiersLongNameExists(ByVal s As String) As Boolean
        For Each ii As Identifier In Identifiers
            ' Case-sensitive exact match, unlike the letter lookups, which ignore case.
            If s = ii.LongName Then Return (True)
        Next
        Return (False)
    End Function

    Friend Function GetIdentifierSingleLetterIndex(ByVal str As String) As Integer
        ' The match ignores case. It assumes every identifier already has a letter, so it should
        ' only run after letters are assigned.
        For i As Integer = 0 To Identifiers.Length - 1
            If str.ToLower = Identifiers(i).Letter.ToLower Then Return (i)
        Next
        Return (-1)
    End Function
    Friend Function GetIdentifierLongNameIndex(ByVal str As String) As Integer
        For i As Integer = 0 To Identifiers.Length - 1
            If str.ToLower = Identifiers(i).LongName.ToLower Then Return (i)
        Next
        Return (-1)
    End Function

    Friend Function GetIdentifierSingleLetter_LowerCaseOrUpperCase(ByVal str As String) As String
        For i As Integer = 0 To Identifiers.Length - 1
            ' Returns the stored casing, such as "X" for input "x". Returns "" when there is no
            ' match.
            If str.ToLower = Identifiers(i).Letter.ToLower Then Return (Identifiers(i).Letter)
        Next
        Return ("")
    End Function

    ''' <summary>Parses keywords and assigns variables to identifiers</summary>
    Friend Sub ParseIdentifiers(ByVal s As String)
        Dim vars As String()


        ' Empty input clears every identifier and leaves the array empty.
        If s = "" Then
            ReDim Identifiers(-1)
            Exit Sub
        End If

        ' The order of these steps matters. Padding turns "Sin(x)" into "Sin ( x )", so that
        ' RemoveKeywords can match the keyword as a whole word. For example, "speed*time+2" is
        ' reduced to "speed time 2", gives the vars speed and time, and these become S and T.
        s = SpacesAroundOperators(s)
        s = RemoveKeywords(s)
        s = ReplaceMultipleSpacesAndTabAndTrim(s)
        vars = ExtractVars(s)
        GnomeSort_ForLength(vars)
        AssignVarsToIdentifiers(vars)
        AssignSingleLettersToIdentifiers()

    End Sub


    Private Function SpacesAroundOperators(ByVal s As String) As String
        For Each o As String In VbNetOperatorsArray
            ' For example "a*b" becomes "a * b". The repeated spaces this creates are collapsed
            ' later.
            s = s.Replace(o, " " & o & " ")
        Next
        Return (s)
    End Function


    Private Function RemoveKeywords(ByVal s As String) As String

        ' Padding lets a keyword at the very start or end match.
        s = " " & s & " "
        For Each k As String In VbNetKeywordsArray
            ' Keywords are removed only as whole words, either followed by a space or directly by
            ' "(", and case is ignored. This keeps names that merely contain a keyword, such as
            ' "cost", intact.
            s = Replace(s, " " & k & "(", " ", , , CompareMethod.Text)
            s = Replace(s, " " & k & " ", " ", , , CompareMethod.Text)
            s = Replace(s, " " & k.ToLower & "(", " ", , , CompareMethod.Text)
            s = Replace(s, " " & k.ToLower & " ", " ", , , CompareMethod.Text)

            s = Replace(s, " Math." & k & "(", " ", , , CompareMethod.Text)
            s = Replace(s, " Math." & k & " ", " ", , , CompareMethod.Text)
            s = Replace(s, " Math." & k.ToLower & "(", " ", , , CompareMethod.Text)
            s = Replace(s, " Math." & k.ToLower & " ", " ", , , CompareMethod.Text)
        Next

        ' All remaining operator characters become spaces, so that only words and numbers are
        ' left.
        For Each o As String In VbNetOperatorsArray
            s = Replace(s, o, " ", , , CompareMethod.Binary)
        Next

        Return (s.Trim)
    End Function

    Private Function ExtractVars(ByVal str As String) As String()
        ' Split str on the operators. 
        ' Ignore numbers.
        ' Merge variables
        Dim vars As String()
        ' The input has already been collapsed to single spaces. IsNumeric drops values such as
        ' "2" or "3.5", and a repeated word is kept once, in the order it first appears.
        Dim words As String() = str.Split(" ")
        ReDim vars(-1)
        For Each w As String In words
            If Not IsNumeric(w) AndAlso Not ArrayContainsString(vars, w) Then
                ReDim Preserve vars(vars.Length)
                vars(vars.Length - 1) = w
            End If
        Next
        Return (vars)
    End Function

    Private Sub GnomeSort_ForLength(ByRef ar As String())
        Dim i As Integer = 1
        While i < ar.Length
            ' The array is sorted in place, longest first. A swap happens only when the later item
            ' is strictly longer, so items of equal length keep their order. For example
            ' {"ab","abcd","a"} becomes {"abcd","ab","a"}.
            If ar(i).Length <= ar(i - 1).Length Then
                i += 1
            Else
                Swap(ar(i), ar(i - 1))
                If i > 1 Then i -= 1
            End If
        End While
    End Sub
    Private Sub Swap(Of T)(ByRef a As T, ByRef b As T)
        Dim c As T = a : a = b : b = c
    End Sub

    Private Sub AssignVarsToIdentifiers(ByVal vars As String())
        ' Clears the previous identifiers. Letters stay Nothing until
        ' AssignSingleLettersToIdentifiers runs.
        ReDim Identifiers(-1)
        For Each st As String In vars
            ReDim Preserve Identifiers(Identifiers.Length)
            Identifiers(Identifiers.Length - 1).LongName = st
        Next
    End Sub

    Private Sub AssignSingleLettersToIdentifiers()
        ' use variables listed in preferred order
        ' if not available use the first free letter
        Dim Letters() As String = {"a", "b", "c", "d", "f", "g", "h", "j", "k", "l", "m", "o", "p", "q", "r", "s", "t", "u", "v", "w", "x", "y", "z"}
        Dim GoodLetterIndex As Integer = 0
        ' The loop walks from the last entry, which is the shortest name, to the first.
        ' GoodLetterIndex only moves forward and is shared by all identifiers. For example, with
        ' speed and size, size gets S first, and speed then finds s taken and gets A. More than
        ' the 23 listed letters raises IndexOutOfRangeException.
        For i As Integer = Identifiers.Length - 1 To 0 Step -1
            Dim c As String = Identifiers(i).LongName.Substring(0, 1).ToLower
            Do Until Not IdentifierSingleLetterExists(c) And Letters.Contains(c)
                c = Letters(GoodLetterIndex) ' replace found letter with first free
                GoodLetterIndex += 1
            Loop
            ' x, y and z stay lowercase, and every other letter is shown in uppercase.
            If c <> "x" And c <> "y" And c <> "z" Then c = c.ToUpper
            Identifiers(i).Letter = c
        Next
    End Sub

    Friend Function TranslateToMathNotation(ByVal s As String) As String
        ' Spacing first makes each token stand between single spaces, which is what the whole-word
        ' replacement needs. The second spacing pass tidies the text that EnsureCleanMathNotation
        ' inserts.
        s = MathNotation_SetRegularSpacing_ForKeywords(s)
        s = ReplaceLongVarsWithLetters(s)
        s = EnsureCleanMathNotation(s)
        s = MathNotation_SetRegularSpacing_ForKeywords(s)

        Return (s)
    End Function

    Friend Function ReplaceLongVarsWithLetters(ByVal s As String) As String
        s = " " & s & " "
        For Each Id As Identifier In Identifiers
            ' Whole-token replacement that is case-sensitive. The padding added above is not
            ' trimmed off here.
            s = s.Replace(" " & Id.LongName & " ", " " & Id.Letter & " ")
        Next
        Return (s)
    End Function

    Friend Function EnsureCleanMathNotation(ByVal s As String) As String
        ' Matches anywhere and ignores case. For example "Math.Exp(x)" becomes "Math.e ^ (x)", and
        ' the next line turns that into "e ^ (x)".
        s = Replace(s, "Exp", "e ^ ", , , CompareMethod.Text)
        s = Replace(s, "Math.E", "e", , , CompareMethod.Text)
        s = Replace(s, "Math.PI", "π", , , CompareMethod.Text)
        s = Replace(s, "Math.", "", , , CompareMethod.Text)
        s = Replace(s, "lbase2", "Log2", , , CompareMethod.Text)
        s = Replace(s, "lbase10", "Log10", , , CompareMethod.Text)
        Return (s)
    End Function

    Friend Function TranslateToDotNetNotation(ByVal str As String) As String

        ' Text from the first "and" or "for" on each line is cut off first, so that only the
        ' equation itself is left.
        str = RemoveTheAndConditions(str)
        str = RemoveTheForConditions(str)

        Dim lines As String() = SplitTextToLines(str)
        str = ""
        Dim s As String
        For Each line As String In lines
            s = line
            ' Mid is 1-based. Only lines with a one-character left side are kept: "x = 3" and
            ' "x≈3.1" pass, while "xy = 3" does not.
            If (Mid(s, 2, 3) <> " = ") And (Mid(s, 2, 1) <> "≈") Then Continue For
            If s.Contains("Wolfram") Then Continue For
            If s.StartsWith("No response") Then Continue For
            If s.StartsWith("Timed out pods") Then Continue For

            If s = "" Then Continue For

            ' The order matters. Spacing makes patterns like " sin ( " match, letters are swapped
            ' back before function names are mapped, and multiplication is added last, once the
            ' Math names exist.
            s = MathNotation_SetRegularSpacing_ForKeywords(s)
            s = ReplaceLettersWithLongVars(s)
            s = EnsureCleanVbNetNotation(s)
            s = AddMultiplySymbols(s)
            str &= s & vbCrLf
        Next

        ' Runs on the joined text, after AddMultiplySymbols has turned "2 π n" into "2 * Math.PI *
        ' n". The longer pattern is removed before the shorter one it contains.
        str = Remove_2xPIxN(str)
        str = RemoveDuplicatedLines(str)
        Return (RemoveTheFinalCrLf(str))
    End Function
    Friend Function MathNotation_SetRegularSpacing_ForKeywords(ByVal s As String) As String
        For Each k As String In MathKeywordsArray
            ' Pads every math keyword, so that "x^(-1)" becomes "x ^ ( - 1 )". This is the form
            ' the inverse-function patterns in EnsureCleanVbNetNotation expect.
            s = Replace(s, k, " " & k & " ", , , CompareMethod.Text)
        Next
        s = ReplaceMultipleSpacesAndTabAndTrim(s)
        Return (s)
    End Function

    Friend Function ReplaceLettersWithLongVars(ByVal s As String) As String
        s = " " & s & " "
        For Each Id As Identifier In Identifiers
            ' Case-sensitive, so that a letter matches only in the exact case it was stored with.
            s = s.Replace(" " & Id.Letter & " ", " " & Id.LongName & " ")
        Next
        Return (s.Trim)
    End Function

    Friend Function EnsureCleanVbNetNotation(ByVal s As String) As String
        ' Padding lets a constant at the very end match.
        s = " " & s & " "
        s = Replace(s, " arcsin ", " Asin ", , , CompareMethod.Text)
        s = Replace(s, " arccos ", " Acos ", , , CompareMethod.Text)
        s = Replace(s, " arctan ", " Atan ", , , CompareMethod.Text)

        ' Gives " 1 / Sin ( ". Because the sin rule below ignores case, it later turns this into
        ' Math.Sin.
        s = Replace(s, " csc ( ", " 1 / Sin ( ", , , CompareMethod.Text)
        s = Replace(s, " sec ( ", " 1 / Cos ( ", , , CompareMethod.Text)
        s = Replace(s, " cot ( ", " 1 / Tan ( ", , , CompareMethod.Text)

        ' Must run before the plain rules. The cot rule above only matches " cot ( " directly, so
        ' this " cot ^ ( - 1 ) ( " form is left for this line.
        s = Replace(s, " cot ^ ( - 1 ) ( ", " Math.PI / 2 - Math.Atan ( ", , , CompareMethod.Text)

        s = Replace(s, " sin ( ", " Math.Sin ( ", , , CompareMethod.Text)
        s = Replace(s, " cos ( ", " Math.Cos ( ", , , CompareMethod.Text)
        s = Replace(s, " tan ( ", " Math.Tan ( ", , , CompareMethod.Text)

        s = Replace(s, " sin ^ ( - 1 ) ( ", " Math.Asin ( ", , , CompareMethod.Text)
        s = Replace(s, " cos ^ ( - 1 ) ( ", " Math.Acos ( ", , , CompareMethod.Text)
        s = Replace(s, " tan ^ ( - 1 ) ( ", " Math.Atan ( ", , , CompareMethod.Text)

        s = Replace(s, " sqrt ( ", " Math.Sqrt ( ", , , CompareMethod.Text)

        s = Replace(s, " log2 ( ", " 1 / Math.Log(2) * Math.Log ( ", , , CompareMethod.Text)
        s = Replace(s, " log10 ( ", " Math.Log10 ( ", , , CompareMethod.Text)
        s = Replace(s, " log ( ", " Math.Log ( ", , , CompareMethod.Text)

        s = Replace(s, " exp ( ", " Math.E ^ ( ", , , CompareMethod.Text)

        ' Case is ignored, so a standalone E also becomes Math.E.
        s = Replace(s, " e ", " Math.E ", , , CompareMethod.Text)
        s = Replace(s, " π ", " Math.PI ", , , CompareMethod.Binary)

        ' next line is not for .Net but for exact results display
        s = Replace(s, " ≈ ", " = ", , , CompareMethod.Binary)

        Return (s.Trim)
    End Function

    Friend Function AddMultiplySymbols(ByVal s As String) As String
        ' Expects tokens separated by single spaces, which the spacing step in
        ' TranslateToDotNetNotation provides.
        Dim sa() As String = s.Split(" ")
        Dim types() As String = DecodeTypes(sa)
        Dim strOut As String = ""
        For i As Integer = 0 To sa.Length - 1
            strOut &= sa(i) & " "
            If (i < sa.Length - 1) Then
                Dim leftType As String = types(i)
                Dim rightType As String = types(i + 1)
                ' No "*" is added next to an operator, after a keyword or "(", or before ")".
                ' Every other pair of neighbours gets one. For example "2 speed ( x ) ( y )"
                ' becomes "2 * speed * ( x ) * ( y )", while "Math.Sin ( x )" stays unchanged.
                If leftType = "Operator" Then Continue For
                If rightType = "Operator" Then Continue For

                If leftType = "Keyword" Then Continue For
                If leftType = "Open" Then Continue For
                If rightType = "Close" Then Continue For

                strOut &= "* "
            End If
        Next
        Return (strOut.Trim)
    End Function
    Private Function DecodeTypes(ByVal sa As String()) As String()
        Dim o(sa.Length - 1) As String
        For i As Integer = 0 To sa.Length - 1
            o(i) = "Unknown term"
            ' Math.E and Math.PI are keywords but are marked Const by the chain below. Because
            ' Const is not Keyword, "Math.E x" still gets a "*".
            If ArrayContainsString(VbNetKeywordsArray, sa(i)) Then o(i) = "Keyword"
            If sa(i) = "(" Then
                o(i) = "Open"
            ElseIf sa(i) = ")" Then
                o(i) = "Close"
            ElseIf sa(i) = "Math.E" Then
                o(i) = "Const"
            ElseIf sa(i) = "Math.PI" Then
                o(i) = "Const"
            ElseIf MathOperators.Contains(sa(i)) Then
                o(i) = "Operator"
            Else
                If IdentifiersLongNameExists(sa(i)) Then o(i) = "Identifier"
                If IsNumeric(sa(i)) Then o(i) = "Number"
            End If
        Next
        Return (o)
    End Function

    Friend Function RemoveTheAndConditions(ByVal s As String) As String
        ' Removing LF turns both CRLF and CR line ends into CR-only breaks before the text is
        ' split.
        s = s.Replace(vbLf, "")
        Dim ln() As String
        Dim i As Integer
        ln = s.Split(vbCr)
        s = ""
        Dim ss As String
        For Each row As String In ln
            ss = row
            i = ss.IndexOf("and")
            ' This is a case-sensitive search for the first "and". A line that begins with it is
            ' dropped, and the text before it is kept otherwise. Empty rows are left out, and each
            ' kept row ends with CRLF.
            If i > 0 Then ss = ss.Remove(i).TrimEnd()
            If i = 0 Then ss = ""
            ss = ss.Trim
            If ss <> "" Then s &= ss & vbCrLf
        Next
        Return (s)
    End Function
    Friend Function RemoveTheForConditions(ByVal s As String) As String
        s = s.Replace(vbLf, "")
        Dim ln() As String
        Dim i As Integer
        ln = s.Split(vbCr)
        s = ""
        Dim ss As String
        For Each row As String In ln
            ss = row
            i = ss.IndexOf("for")
            ' Same rule as in RemoveTheAndConditions, here applied to the first "for".
            If i > 0 Then ss = ss.Remove(i).TrimEnd()
            If i = 0 Then ss = ""
            ss = ss.Trim
            If ss <> "" Then s &= ss & vbCrLf
        Next
        Return (s)
    End Function

    Private Function Remove_2xPIxN(ByVal str As String) As String
        str = str.Replace(" + 2 * Math.PI * n + π", "")
        str = str.Replace(" + 2 * Math.PI * n", "")
        str = str.Replace(" 2 * Math.PI * n + π", "")
        str = str.Replace(" 2 * Math.PI * n", "")
        Return (str)
    End Function
    Private Function RemoveDuplicatedLines(ByVal str As String) As String
        ' preserves position of various solutions
        ' Delete all but the first
        str = str.Replace(vbCrLf, vbLf)
        Dim s1() As String = str.Split(vbLf)
        Dim i, j As Integer
        For i = s1.Length - 1 To 1 Step -1
            For j = 0 To i - 1
                ' Every later line that equals an earlier one is blanked, so only the first copy
                ' keeps its position. Blank lines are then dropped, and the output ends with CRLF.
                If s1(i) = s1(j) Then s1(i) = ""
            Next
        Next
        str = ""
        For i = 0 To s1.Length - 1
            If (s1(i) <> "") Then str = str & s1(i) & vbLf
        Next
        str = str.Replace(vbLf, vbCrLf)
        Return (str)
    End Function
    Friend Function RemoveTheFinalCrLf(ByVal s As String) As String
        ' Expects text that ends with CRLF, as RemoveDuplicatedLines produces. For example "a"
        ' CRLF "b" CRLF becomes "a" CRLF "b". If the only CRLF is at index 0, nothing is changed.
        Dim i As Integer = s.LastIndexOf(vbCrLf)
        If i > 0 Then s = s.Remove(i).TrimEnd()
        Return (s)
    End Function

End Module
