''' <summary>Queries through Form1's buttons against the Wolfram Alpha stand-in.</summary>
Public Class WolframTests
    ''' <summary>
    ''' The math is written straight into box 2 without a translation; a Nothing address makes
    ''' NewForm use the address from the environment.
    ''' </summary>
    Private Function FormWithMath(math As String, Optional address As String = Nothing, Optional appId As String = "test") As Form1
        Dim f As Form1 = NewForm(address, appId)
        f.RichTextBox2.Text = math
        Return f
    End Function

    <Fact>
    Sub SimplifyWritesTheAnswersPods()
        Dim f As Form1 = FormWithMath("(x^2 - 1)/(x - 1)")
        f.btn_SimplifyWithWolfram.PerformClick()
        ' Box 3 gets each pod's title followed by its plaintext lines, all joined by line feeds.
        Assert.Equal("Input interpretation" & vbLf & "simplify | (x^2 - 1)/(x - 1)" & vbLf & "Result" & vbLf & "x+1", f.RichTextBox3.Text)
        ' The button is enabled again once the answer has arrived.
        Assert.True(f.btn_SimplifyWithWolfram.Enabled)
        f.Close()
    End Sub

    <Fact>
    Sub SolveWritesEachSolution()
        Dim f As Form1 = FormWithMath("x^2 = 2")
        f.btn_SolveWithWolfram.PerformClick()
        ' Each solution of the pod is written on its own line.
        Assert.Equal("Solution" & vbLf & "x = -sqrt(2)" & vbLf & "x = sqrt(2)", f.RichTextBox3.Text)
        f.Close()
    End Sub

    <Fact>
    Sub SolveJoinsTheLinesOfBox2()
        ' The empty line is skipped and both equations go out as one query, so they come back as a
        ' single joined solution.
        Dim f As Form1 = FormWithMath("a + b = 3" & vbLf & vbLf & "a - b = 1")
        f.btn_SolveWithWolfram.PerformClick()
        Assert.Equal("Solution" & vbLf & "a = 2 and b = 1", f.RichTextBox3.Text)
        f.Close()
    End Sub

    <Fact>
    Sub QueryOptionsChangeTheQuery()
        ' The recorder comes first on PATH, so each address the program opens is written to the
        ' record file.
        Dim record As String = RecordXdgOpen()
        Dim f As Form1 = FormWithMath("x^2 = 2")
        f.chk_Approximated.Checked = True
        f.btn_SolveWithWolfram.PerformClick()
        ' With Approximated checked, the solutions come back as ≈ decimals.
        Assert.Equal("Solution" & vbLf & "x≈-1.41421" & vbLf & "x≈1.41421", f.RichTextBox3.Text)
        f.chk_MoreDigits.Checked = True
        f.btn_SolveWithWolfram.PerformClick()
        Assert.EndsWith("x≈1.41421356237309504880168872421", f.RichTextBox3.Text)
        ' More digits counts only while Approximated is checked.
        f.chk_Approximated.Checked = False
        ' Unchecking Approximated disables More digits, and the next answer is exact even though
        ' More digits is still checked.
        Assert.False(f.chk_MoreDigits.Enabled)
        f.btn_SolveWithWolfram.PerformClick()
        Assert.EndsWith("x = sqrt(2)", f.RichTextBox3.Text)

        f.chk_WebHTML.Checked = True
        f.chk_WebXML.Checked = True
        ' The HTML and XML options exclude each other: checking XML unchecks HTML.
        Assert.False(f.chk_WebHTML.Checked)
        f.btn_SolveWithWolfram.PerformClick()
        ' A web option lasts for one query and is cleared after that query has run.
        Assert.False(f.chk_WebXML.Checked)
        ' The XML option opens the API address with the input percent-encoded (space %20, ^ %5E, =
        ' %3D) and format=plaintext; Recorded waits up to 10 s for the line.
        Dim query As String = StandInAddress & "?appid=test&input=solve%20x%5E2%20%3D%202&format=plaintext"
        Assert.Equal({query}, Recorded(record, 1))
        ' The opened address is also written into box 3.
        Assert.Contains(query, f.RichTextBox3.Text)

        f.chk_WebHTML.Checked = True
        f.btn_SimplifyWithWolfram.PerformClick()
        Assert.False(f.chk_WebHTML.Checked)
        ' HTML opens the public input page, with the query in i=, for the second recorded address.
        Assert.Equal("https://www.wolframalpha.com/input/?i=simplify%20x%5E2%20%3D%202", Recorded(record, 2).Last)
        f.Close()
    End Sub

    <Fact>
    Sub ClickingBox3OrClosingStopsAPendingQuery()
        Dim silent As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        silent.Start()
        ' Port 0 gets a free port; the listener accepts connections but never answers, so the
        ' query keeps waiting.
        Dim address As String = "http://127.0.0.1:" & CType(silent.LocalEndpoint, Net.IPEndPoint).Port & "/v2/query"
        For Each closing As Boolean In {False, True}
            Dim f As Form1 = FormWithMath("x^2 = 2", address)
            ' A real close while waiting ends the program, so the test cancels it once Form1 has seen it.
            AddHandler f.FormClosing, Sub(sender As Object, e As FormClosingEventArgs) e.Cancel = Not f.btn_SolveWithWolfram.Enabled
            ' The timer fires while PerformClick is still waiting, so the wait must go on
            ' processing window messages.
            Dim timer As New Timer With {.Interval = 300}
            AddHandler timer.Tick, Sub()
                                       timer.Stop()
                                       If closing Then f.Close() Else Raise(f.RichTextBox3, "OnClick", EventArgs.Empty)
                                   End Sub
            timer.Start()
            Dim watch As Stopwatch = Stopwatch.StartNew()
            f.btn_SolveWithWolfram.PerformClick()
            ' Either way of stopping must end the wait within 5 seconds.
            Assert.InRange(watch.Elapsed.TotalSeconds, 0, 5)
            Assert.Equal("No response from Wolfram Alpha: waiting stopped", f.RichTextBox3.Text)
            ' After a stopped wait, the Solve button is enabled again.
            Assert.True(f.btn_SolveWithWolfram.Enabled)
            f.Close()
        Next
        silent.Stop()
    End Sub

    <Fact>
    Sub SolutionTranslatesBackToDotNet()
        Dim f As Form1 = TranslatedForm()
        ' Box 2 holds "A = W * H", and the answer is expected to solve it for H.
        f.btn_SolveWithWolfram.PerformClick()
        Assert.Equal("Solution" & vbLf & "H = A/W", f.RichTextBox3.Text)
        f.btn_TranslateReverseFormula.PerformClick()
        ' The reverse translation maps the letters back to the identifiers through the list.
        Assert.Equal("Height = Area / Width", f.RichTextBox4.Text)
        f.Close()
    End Sub

    <Fact>
    Sub FailedQueriesAnswerNoResponse()
        Dim f As Form1 = FormWithMath("x^2 = 2", appId:="")
        f.btn_SolveWithWolfram.PerformClick()
        ' An empty AppID yields the service's message after the common prefix.
        Assert.Equal("No response from Wolfram Alpha: Appid missing", f.RichTextBox3.Text)
        f.Close()
        f = FormWithMath("x +* ;")
        f.btn_SimplifyWithWolfram.PerformClick()
        ' Input that cannot be parsed yields this message.
        Assert.Equal("No response from Wolfram Alpha: the input was not understood", f.RichTextBox3.Text)
        f.Close()
        ' Nothing listens on port 1 of the loopback address, so the connection fails; only the
        ' prefix is checked because the system's error text follows it.
        f = FormWithMath("x^2 = 2", "http://127.0.0.1:1/v2/query")
        f.btn_SolveWithWolfram.PerformClick()
        Assert.StartsWith("No response from Wolfram Alpha: ", f.RichTextBox3.Text)
        f.Close()
    End Sub
End Class
