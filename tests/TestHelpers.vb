<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>Makes Form1 as the program does, with its settings in a folder of the test's own.</summary>
Friend Module TestHelpers
    ''' <summary>The Wolfram Alpha stand-in that the README's test command starts.</summary>
    Friend ReadOnly StandInAddress As String = Environment.GetEnvironmentVariable("WOLFRAM_STANDIN_ADDRESS")

    Function NewFolder() As String
        Dim folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "AlleDexTests", Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(folder)
        Return folder
    End Function

    ''' <summary>A new settings file holding the AppID, the address and the lines given, then the form.</summary>
    Function NewForm(Optional address As String = Nothing, Optional appId As String = "test", Optional lines As String = "") As Form1
        Form1.INI_FullFilename = IO.Path.Combine(NewFolder(), "AlleDex.ini")
        IO.File.WriteAllText(Form1.INI_FullFilename, "WolframAlpha_AppID= " & appId & vbCrLf &
                             "WolframAlpha_Address= " & If(address, StandInAddress) & vbCrLf & lines)
        Return ShowForm()
    End Function

    ''' <summary>A new form whose box 1 "Area = Width * Height" has been translated.</summary>
    Function TranslatedForm() As Form1
        Dim f As Form1 = NewForm()
        f.RichTextBox1.Text = "Area = Width * Height"
        f.btn_TranslateBaseFormula.PerformClick()
        Return f
    End Function

    Function ShowForm() As Form1
        Dim f As New Form1()
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>Raises a control's protected event method (OnKeyDown, OnMouseDown...) as Windows does.</summary>
    Sub Raise(c As Control, method As String, e As EventArgs)
        GetType(Control).GetMethod(method, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, {e})
    End Sub

    Sub Click(c As Control, x As Integer, y As Integer)
        Raise(c, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, x, y, 0))
    End Sub

    ''' <summary>
    ''' Runs action while a timer answers each modal dialog: types into its text box, if any, and
    ''' clicks the button named. Returns the titles of the dialogs answered.
    ''' </summary>
    Function AnsweringDialogs(action As Action, button As String, Optional typed As String = "") As List(Of String)
        Dim titles As New List(Of String)
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick,
            Sub()
                For Each dialog As Form In Application.OpenForms.Cast(Of Form).Where(Function(g) g.Modal).ToArray()
                    titles.Add(dialog.Text)
                    For Each box As TextBox In dialog.Controls.OfType(Of TextBox)()
                        box.Text = typed
                    Next
                    dialog.Controls.OfType(Of Button)().First(Function(b) b.Text = button).PerformClick()
                Next
            End Sub
        timer.Start()
        Try
            action()
        Finally
            timer.Stop()
        End Try
        Return titles
    End Function

    ''' <summary>Puts a recorder named xdg-open first on the PATH; returns the file it writes each name to.</summary>
    Function RecordXdgOpen() As String
        Dim folder As String = NewFolder()
        Dim record As String = IO.Path.Combine(folder, "opened.txt")
        Dim script As String = IO.Path.Combine(folder, "xdg-open")
        IO.File.WriteAllText(script, "#!/bin/sh" & vbLf & "echo ""$1"" >> '" & record & "'" & vbLf)
        System.Diagnostics.Process.Start("chmod", "+x " & script).WaitForExit()
        Environment.SetEnvironmentVariable("PATH", folder & ":" & Environment.GetEnvironmentVariable("PATH"))
        Return record
    End Function

    ''' <summary>The names recorded, once there are at least count of them (10 s at most).</summary>
    Function Recorded(record As String, count As Integer) As String()
        Dim watch As Stopwatch = Stopwatch.StartNew()
        Do
            Dim lines As String() = If(IO.File.Exists(record), IO.File.ReadAllLines(record), {})
            If lines.Length >= count OrElse watch.Elapsed.TotalSeconds > 10 Then Return lines
            Threading.Thread.Sleep(50)
        Loop
    End Function
End Module
