' STAND-IN for the Wolfram Alpha API v2 query service, which can't be reached here: not part of
' AlleDex. A small HTTP server on a loopback port that answers GET /v2/query?appid=&input=&podstate=
' with the API's XML (queryresult, pod, subpod, plaintext). Every answer is computed from the
' input by the computer algebra system Maxima, run in batch mode under a time limit.
' It reads AlleDex's math notation and understands "simplify <expression or equation>" and
' "solve <equation>[, <equation>...] [for <v>]", with the podstates "Approximate form" and
' "More digits".
' Start: dotnet run --project stubs/WolframAlphaStandIn -- <port>
Module Program
    Private Const MaximaTimeLimitMilliseconds As Integer = 10000
    Private ReadOnly Functions As String() = {"sqrt", "sin", "cos", "tan", "asin", "acos", "atan", "log", "log10", "log2", "exp", "abs"}
    ' Defines what Maxima lacks and the simplification used by "simplify".
    Private Const Prelude As String = "display2d:false$ linel:100000$ assume_pos:true$ log10(q):=log(q)/log(10)$ log2(q):=log(q)/log(2)$ " &
        "s(q):=ratsimp(trigsimp(q))$ " &
        "simp1(q):=if not atom(q) and op(q)=""="" then (if is(s(lhs(q)-rhs(q))=0) then true else s(lhs(q))=s(rhs(q))) else s(q)$ "

    Sub Main(args As String())
        Dim port As Integer = If(args.Length > 0, CInt(args(0)), 8642)
        Dim listener As New HttpListener()
        listener.Prefixes.Add("http://127.0.0.1:" & port & "/")
        listener.Start()
        Console.WriteLine("Wolfram Alpha stand-in listening on http://127.0.0.1:" & port & "/v2/query")
        Do
            Dim context As HttpListenerContext = listener.GetContext()
            Task.Run(Sub() Answer(context))
        Loop
    End Sub

    Private Sub Answer(context As HttpListenerContext)
        Dim request As HttpListenerRequest = context.Request
        If request.Url.AbsolutePath <> "/v2/query" Then
            context.Response.StatusCode = 404
            context.Response.Close()
            Return
        End If
        Dim xml As XElement
        If String.IsNullOrEmpty(request.QueryString("appid")) Then
            xml = <queryresult success="false" error="true"><error><code>2</code><msg>Appid missing</msg></error></queryresult>
        Else
            Dim podstates As String() = If(request.QueryString.GetValues("podstate"), {})
            Dim approximate As Boolean = podstates.Contains("Approximate form")
            ' The format parameter is never read, so every answer holds plaintext only, whereas
            ' the real API returns the formats it is asked for.
            xml = Query(If(request.QueryString("input"), "").Trim, approximate, approximate AndAlso podstates.Contains("More digits"))
        End If
        Dim bytes As Byte() = Encoding.UTF8.GetBytes(xml.ToString())
        context.Response.ContentType = "text/xml; charset=utf-8"
        context.Response.OutputStream.Write(bytes, 0, bytes.Length)
        context.Response.Close()
    End Sub

    Private Function Query(input As String, approximate As Boolean, moreDigits As Boolean) As XElement
        Dim notUnderstood As XElement = <queryresult success="false" error="false"/>
        Dim m As Match = Regex.Match(input, "^(simplify|solve)\s+(.+)$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
        ' Wolfram Alpha interprets free-form input, but here anything that is not "simplify ..."
        ' or "solve ..." is answered as not understood.
        If Not m.Success Then Return notUnderstood
        Dim simplify As Boolean = m.Groups(1).Value.ToLower = "simplify"
        Dim argument As String = m.Groups(2).Value
        Dim podTitle As String = If(simplify, "Result", "Solution")

        Dim forVariable As String = Nothing
        Dim forMatch As Match = Regex.Match(argument, "^(.*\S)\s+for\s+([A-Za-z]\w*)\s*$", RegexOptions.Singleline)
        If Not simplify AndAlso forMatch.Success Then
            argument = forMatch.Groups(1).Value
            forVariable = forMatch.Groups(2).Value
        End If
        Dim equations As New List(Of List(Of String))
        For Each part As String In SplitTopLevel(argument)
            Dim tokens As List(Of String) = Tokenize(part)
            If tokens Is Nothing OrElse tokens.Count = 0 Then Return notUnderstood
            equations.Add(tokens)
        Next
        Dim maximaInput As String = String.Join(",", equations.Select(Function(t) String.Join("", t)))

        Dim code As String
        If simplify Then
            code = "r:errcatch(map(simp1,[" & maximaInput & "]))$ "
        ElseIf equations.Count = 1 Then
            ' One equation: for the named variable, else the last variable of its right-hand side.
            Dim tokens As List(Of String) = equations(0)
            Dim variable As String = forVariable
            If variable Is Nothing Then variable = Variables(tokens.Skip(tokens.IndexOf("=") + 1)).LastOrDefault()
            If variable Is Nothing Then variable = Variables(tokens).LastOrDefault()
            If variable Is Nothing Then Return notUnderstood
            code = "r:errcatch(solve(" & maximaInput & "," & variable & "))$ "
        Else
            Dim allVariables As IEnumerable(Of String) = Variables(equations.SelectMany(Function(t) t))
            code = "r:errcatch(solve([" & maximaInput & "],[" & String.Join(",", allVariables) & "]))$ "
        End If
        If moreDigits Then
            code &= "fpprec:30$ fpprintprec:30$ r:bfloat(r)$ "
        ElseIf approximate Then
            code &= "fpprintprec:6$ r:float(r)$ "
        End If
        code &= "if r=[] then print(""@@"",""error"") else print(""@@"",string(first(r)))$"

        Dim timedOut As Boolean = False
        Dim answer As String = RunMaxima(Prelude & code, timedOut)
        If timedOut Then Return <queryresult success="false" error="false" timedout=<%= podTitle %>/>
        If answer Is Nothing OrElse answer = "error" Then Return notUnderstood

        ' One subpod for each element of Maxima's list; a solution of several equations is itself a list.
        Dim subpods As New List(Of XElement)
        For Each element As String In SplitTopLevel(Unbracket(answer))
            If element = "" Then Continue For
            Dim parts As List(Of String) = SplitTopLevel(Unbracket(element))
            Dim text As String = String.Join(" and ", parts.Select(Function(p) FromMaxima(p, approximate AndAlso Not simplify)))
            subpods.Add(<subpod title=""><plaintext><%= text %></plaintext></subpod>)
        Next
        If subpods.Count = 0 Then subpods.Add(<subpod title=""><plaintext>(no solutions exist)</plaintext></subpod>)

        Dim result As XElement = <queryresult success="true" error="false" timedout="">
                                     <pod title=<%= podTitle %> id=<%= podTitle %>><%= subpods %></pod>
                                 </queryresult>
        If simplify Then
            result.AddFirst(<pod title="Input interpretation" id="Input"><subpod title="">
                                <plaintext><%= "simplify | " & argument.Trim %></plaintext></subpod></pod>)
        End If
        Return result
    End Function

    ''' <summary>Maxima's tokens for the math notation, with "*" for products written with a space.
    ''' Nothing when the text holds a character that is not math notation.</summary>
    Private Function Tokenize(text As String) As List(Of String)
        text = Regex.Replace(text, "[‐−–—]", "-")
        Dim tokens As New List(Of String)
        For Each m As Match In Regex.Matches(text, "\d+(\.\d+)?|[A-Za-z_][A-Za-z0-9_]*|\S")
            Dim t As String = m.Value
            If Functions.Contains(t.ToLower) Then
                t = t.ToLower
            ElseIf t = "π" Then
                t = "%pi"
            ElseIf t = "e" OrElse t = "i" Then
                t = "%" & t
            ElseIf Not Char.IsLetterOrDigit(t(0)) AndAlso t <> "_" AndAlso Not "+-*/^()=".Contains(t) Then
                Return Nothing
            End If
            If tokens.Count > 0 AndAlso EndsOperand(tokens.Last) AndAlso StartsOperand(t) Then tokens.Add("*")
            tokens.Add(t)
        Next
        Return tokens
    End Function

    Private Function EndsOperand(t As String) As Boolean
        Return t = ")" OrElse (Not Functions.Contains(t) AndAlso (Char.IsLetterOrDigit(t(0)) OrElse t(0) = "%"c OrElse t(0) = "_"c))
    End Function

    Private Function StartsOperand(t As String) As Boolean
        Return t = "(" OrElse Char.IsLetterOrDigit(t(0)) OrElse t(0) = "%"c OrElse t(0) = "_"c
    End Function

    ''' <summary>The variables among the tokens, each once, in order of appearance.</summary>
    Private Function Variables(tokens As IEnumerable(Of String)) As IEnumerable(Of String)
        Return tokens.Where(Function(t) (Char.IsLetter(t(0)) OrElse t(0) = "_"c) AndAlso Not Functions.Contains(t)).Distinct()
    End Function

    ''' <summary>Maxima's linear output in the notation that AlleDex reads back.</summary>
    Private Function FromMaxima(s As String, approximate As Boolean) As String
        s = Regex.Replace(s, "(\d)b0\b", "$1")
        s = Regex.Replace(s, "(\d)[bE]([+-]?\d+)", "$1*10^($2)")
        s = s.Replace("%pi", "π").Replace("%e", "e").Replace("%i", "i")
        s = Regex.Replace(s, "\ba(sin|cos|tan)\(", "$1^(-1)(")
        s = Regex.Replace(s, "\btrue\b", "True")
        s = Regex.Replace(s, "\bfalse\b", "False")
        If approximate Then s = Regex.Replace(s, "^(\S+) = ", "$1≈")
        Return s.Trim
    End Function

    Private Function Unbracket(s As String) As String
        s = s.Trim
        If s.StartsWith("[") AndAlso s.EndsWith("]") Then s = s.Substring(1, s.Length - 2)
        Return s
    End Function

    ''' <summary>Splits at the commas that stand outside brackets and parentheses.</summary>
    Private Function SplitTopLevel(s As String) As List(Of String)
        Dim parts As New List(Of String)
        Dim depth As Integer = 0, start As Integer = 0
        For i As Integer = 0 To s.Length - 1
            Select Case s(i)
                Case "("c, "["c : depth += 1
                Case ")"c, "]"c : depth -= 1
                Case ","c
                    If depth = 0 Then
                        parts.Add(s.Substring(start, i - start).Trim)
                        start = i + 1
                    End If
            End Select
        Next
        parts.Add(s.Substring(start).Trim)
        Return parts
    End Function

    ''' <summary>Runs Maxima in batch mode and returns the text of its "@@" line.</summary>
    Private Function RunMaxima(code As String, ByRef timedOut As Boolean) As String
        Dim psi As New ProcessStartInfo("maxima") With {.RedirectStandardOutput = True, .RedirectStandardInput = True}
        psi.ArgumentList.Add("--very-quiet")
        psi.ArgumentList.Add("--batch-string=" & code)
        Using p As Process = Process.Start(psi)
            p.StandardInput.Close()
            Dim output As Task(Of String) = p.StandardOutput.ReadToEndAsync()
            If Not p.WaitForExit(MaximaTimeLimitMilliseconds) Then
                p.Kill(True)
                timedOut = True
                Return Nothing
            End If
            For Each line As String In output.Result.Split(ControlChars.Lf)
                If line.StartsWith("@@ ") Then Return line.Substring(3).Trim
            Next
        End Using
        Return Nothing
    End Function
End Module
