Module Module_Wolfram
    ' Read from the settings file by Form1.Load_INI.
    Friend Wolfram_AppID As String = ""
    Friend Wolfram_Address As String = "http://api.wolframalpha.com/v2/query"

    ' Copied from Form1's check boxes before every query.
    Friend Wolfram_Approximated As Boolean
    Friend Wolfram_MoreDigits As Boolean
    Friend Wolfram_WebAsHTML As Boolean
    Friend Wolfram_WebAsXML As Boolean

    Private Const Wolfram_TimeLimitSeconds As Integer = 30
    Private Query As String = ""
    Private WaitingWindowLocation As Point
    Private StopRequested As Boolean

    ''' <summary>
    ''' The query is the command, a space and the non-blank lines of the math box joined by ", ".
    ''' The waiting window will show at the screen point p.
    ''' </summary>
    Friend Sub Wolfram_CreateQuery(ByVal mathText As String, ByVal command As String, ByVal p As Point)
        Dim lines As New List(Of String)
        For Each line As String In SplitTextToLines(mathText)
            If line.Trim <> "" Then lines.Add(line.Trim)
        Next
        Query = command & " " & String.Join(", ", lines)
        WaitingWindowLocation = p
    End Sub

    ''' <summary>Ends a pending wait at once: the query is answered with "No response".</summary>
    Friend Sub Wolfram_StopWaiting()
        StopRequested = True
    End Sub

    Private Function RequestAddress() As String
        Dim s As String = Wolfram_Address & "?appid=" & Uri.EscapeDataString(Wolfram_AppID) & _
            "&input=" & Uri.EscapeDataString(Query) & "&format=plaintext"
        If Wolfram_Approximated Then
            s &= "&podstate=Approximate%20form"
            If Wolfram_MoreDigits Then s &= "&podstate=More%20digits"
        End If
        Return s
    End Function

    ''' <summary>
    ''' Sends the query and writes the answer's pods into rtb, or, with a web option, opens the
    ''' query in the browser instead.
    ''' </summary>
    Friend Sub Wolfram_EvaluateAndGetResults(ByVal rtb As RichTextBox)
        Dim address As String = RequestAddress()
        If Wolfram_WebAsHTML Then
            address = "https://www.wolframalpha.com/input/?i=" & Uri.EscapeDataString(Query)
            Process.Start(address)
            SetTextUsingUndo(rtb, "Query opened in the browser as a web page:" & vbCrLf & address)
        ElseIf Wolfram_WebAsXML Then
            Process.Start(address)
            SetTextUsingUndo(rtb, "Query opened in the browser as XML:" & vbCrLf & address)
        Else
            Dim answer As String = DownloadAndWait(address)
            ' The form may have been closed while waiting: Mono dropped its quit message then.
            If rtb.IsDisposed Then End
            SetTextUsingUndo(rtb, answer)
        End If
    End Sub

    ''' <summary>
    ''' Downloads without freezing the window until the answer comes, the time limit passes or
    ''' Wolfram_StopWaiting is called. Returns the text for the result box.
    ''' </summary>
    Private Function DownloadAndWait(ByVal address As String) As String
        Dim xml As String = Nothing
        Dim failure As String = Nothing
        Dim done As Boolean = False
        StopRequested = False
        Using client As New Net.WebClient(), waitingWindow As Form = NewWaitingWindow()
            client.Encoding = Text.Encoding.UTF8
            AddHandler client.DownloadStringCompleted,
                Sub(sender As Object, e As Net.DownloadStringCompletedEventArgs)
                    If e.Cancelled Then
                        failure = "waiting stopped"
                    ElseIf e.Error IsNot Nothing Then
                        failure = e.Error.Message
                    Else
                        xml = e.Result
                    End If
                    done = True
                End Sub
            waitingWindow.Show()
            client.DownloadStringAsync(New Uri(address))
            Dim watch As Stopwatch = Stopwatch.StartNew()
            Do Until done OrElse StopRequested
                If watch.Elapsed.TotalSeconds > Wolfram_TimeLimitSeconds Then
                    failure = "no answer within " & Wolfram_TimeLimitSeconds & " seconds"
                    Exit Do
                End If
                Application.DoEvents()
                Threading.Thread.Sleep(10)
            Loop
            If Not done Then
                If failure Is Nothing Then failure = "waiting stopped"
                client.CancelAsync()
            End If
            waitingWindow.Close()
        End Using
        If xml Is Nothing Then Return "No response from Wolfram Alpha: " & failure
        Return ResultsToText(xml)
    End Function

    Private Function NewWaitingWindow() As Form
        Dim f As New Form With {.Text = "Wolfram Alpha", .FormBorderStyle = FormBorderStyle.FixedToolWindow,
            .ControlBox = False, .ShowInTaskbar = False, .TopMost = True,
            .StartPosition = FormStartPosition.Manual, .Location = WaitingWindowLocation, .Size = New Size(240, 80)}
        f.Controls.Add(New Label With {.Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter,
            .Text = "Waiting for the answer..." & vbCrLf & "(click the result box to stop)"})
        Return f
    End Function

    ''' <summary>
    ''' Each pod's title line followed by its plaintext lines; "Timed out pods: ids" when some
    ''' timed out; a line starting "No response" when there is no pod.
    ''' </summary>
    Private Function ResultsToText(ByVal xml As String) As String
        Dim root As XElement
        Try
            root = XDocument.Parse(xml).Root
        Catch ex As Xml.XmlException
            Return "No response from Wolfram Alpha: " & ex.Message
        End Try
        Dim lines As New List(Of String)
        For Each pod As XElement In root.Elements("pod")
            lines.Add(pod.@title)
            For Each plaintext As XElement In pod.Elements("subpod").Elements("plaintext")
                For Each line As String In SplitTextToLines(plaintext.Value)
                    If line <> "" Then lines.Add(line)
                Next
            Next
        Next
        If root.@timedout <> "" Then lines.Add("Timed out pods: " & root.@timedout)
        If Not root.Elements("pod").Any() Then
            If root.@error = "true" Then
                lines.Add("No response from Wolfram Alpha: " & root.<error>.<msg>.Value)
            ElseIf root.@timedout <> "" Then
                lines.Add("No response from Wolfram Alpha: the query timed out")
            Else
                lines.Add("No response from Wolfram Alpha: the input was not understood")
            End If
        End If
        Return String.Join(vbCrLf, lines)
    End Function
End Module
