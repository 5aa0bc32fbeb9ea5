''' <summary>
''' The form drives a four-box formula pipeline: a .NET expression in RichTextBox1 is translated to
''' math notation in RichTextBox2, sent as a Wolfram "simplify" or "solve" query whose results land
''' in RichTextBox3, and translated back to .NET notation in RichTextBox4. ListView1 shows the
''' single letter assigned to each identifier parsed from the first box, and clicks on it rename a
''' letter or flip its case, then retranslate the second box. Load reads settings and builds the
''' helpers before EventsAreEnabled is raised, so the trackbar handler stays inert until then.
''' Closing stops any pending Wolfram wait before saving settings.
''' </summary>
Public Class Form1
#Region "Form - Init and events"
    ''' <summary>
    ''' Order matters here: SetZoom runs after Load_INI so it reads whatever trackbar value the
    ''' settings leave, and ListView_Init must run before AddIdentifiersToListView because it clears
    ''' the list and creates the two columns the rows are filled into.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        Text = AppTitleAndVersion("")
        Load_INI()
        SetZoom()
        MathConverter_Init()
        ListView_Init()
        AddIdentifiersToListView(ListView1)
        AddContextMenu(RichTextBox1)
        AddContextMenu(RichTextBox2)
        AddContextMenu(RichTextBox3)
        AddContextMenu(RichTextBox4)

        SuppressSounds_AndCorrect_CtrlKeys_and_Undo(RichTextBox1)
        SuppressSounds_AndCorrect_CtrlKeys_and_Undo(RichTextBox2)
        SuppressSounds_AndCorrect_CtrlKeys_and_Undo(RichTextBox3)
        SuppressSounds_AndCorrect_CtrlKeys_and_Undo(RichTextBox4)

        Refresh()
        Opacity = 1
        ' Raised last, so trackbar changes made while loading do not call SetZoom before the boxes
        ' are ready.
        EventsAreEnabled = True
        btn_TranslateBaseFormula.Select()


    End Sub
    Private Sub Form1_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' Any outstanding Wolfram wait is stopped first so the form does not close while a query
        ' is still being awaited.
        Wolfram_StopWaiting()
        Save_INI()
    End Sub

    Private Sub Form1_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Resize
        ' The 160 pixels left over cover the three 26-pixel button rows plus margins; integer
        ' division splits the rest evenly, e.g. a client height of 760 gives (760 - 160) \ 4 = 150
        ' per box.
        Dim boxHeight As Integer = (ClientSize.Height - 160) \ 4

        RichTextBox1.Height = boxHeight
        ' Each button row starts 2 pixels below the box above it, labels sit 6 pixels lower to
        ' line up with the buttons, and the next box starts 26 pixels below the row.
        Dim top As Integer = RichTextBox1.Top + RichTextBox1.Height + 2
        PictureBox1.Top = top
        Label3.Top = top + 6
        btn_TranslateBaseFormula.Top = top
        Label4.Top = top + 6
        RichTextBox2.Top = top + 26
        RichTextBox2.Height = boxHeight

        top = RichTextBox2.Top + RichTextBox2.Height + 2
        PictureBox2.Top = top
        Label5.Top = top + 6
        btn_SimplifyWithWolfram.Top = top
        Label6.Top = top + 6
        btn_SolveWithWolfram.Top = top
        Label7.Top = top + 6
        RichTextBox3.Top = top + 26
        RichTextBox3.Height = boxHeight

        top = RichTextBox3.Top + RichTextBox3.Height + 2
        PictureBox3.Top = top
        Label8.Top = top + 6
        btn_TranslateReverseFormula.Top = top
        Label9.Top = top + 6
        btn_Test.Top = top
        RichTextBox4.Top = top + 26
        RichTextBox4.Height = boxHeight

        ' All four boxes share one width that ends 24 pixels left of the list view, so the list
        ' never overlaps them.
        RichTextBox1.Width = ListView1.Left - 24
        RichTextBox2.Width = RichTextBox1.Width
        RichTextBox3.Width = RichTextBox1.Width
        RichTextBox4.Width = RichTextBox1.Width
    End Sub
#End Region

#Region "Zoom"

    Private Sub RichTextBox3_Click(ByVal sender As Object, ByVal e As EventArgs) Handles RichTextBox3.Click
        ' Clicking the results box lets the user stop waiting on a query that is taking too long.
        Wolfram_StopWaiting()
    End Sub

    Private Sub MyTrackBar1_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles MyTrackBar1.ValueChanged
        If Not EventsAreEnabled Then Exit Sub
        SetZoom()
    End Sub

    Private Sub SetZoom()
        ' The trackbar value is scaled by tenths: a value of 5 gives a zoom of 1.5, and 0 gives
        ' 1.0.
        Dim F As Single = 1.0F + (MyTrackBar1.Value / 10.0F)
        RichTextBox1.ZoomFactor = F
        RichTextBox2.ZoomFactor = F
        RichTextBox3.ZoomFactor = F
        RichTextBox4.ZoomFactor = F
    End Sub
#End Region

#Region "Re-activate"

    ' This stops a disgusting effect that happens on XP (probably it happens on Win7 too)
    ' this bug is in the System.Windows.Forms.Control class or in ToolStripManager. 
    ' It comes from the Equals function and I do not know if it happens only in .net 1 or .net 2 or in both.
    ' -------------
    ' When two RichTextBox controls are side by side, like here
    ' because of a bug inside Windows, the Texts can be switched between the two controls.
    ' This started sometimes to happen when some DotNet program started, if Windows is XP.
    ' Here is what seems to happen:
    ' the RichTextBox2 switch his Text with the RichTextBox3
    ' Then when the first is updated again its Text switch back with the second
    ' When I see this, the program MathHelper seems gone crazy.
    ' Putting Activate I fixed this bug in MathHelper, but ... what if it comes from the Framework ?
    '
    <DebuggerStepThrough()> _
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        ' &H210 is WM_PARENTNOTIFY, which Windows sends when a child control is clicked, created
        ' or destroyed; the form is activated before the message gets its default handling.
        If m.Msg = &H210 AndAlso Not Me.Focused Then
            Activate()
        End If
        MyBase.WndProc(m)
    End Sub
#End Region

#Region "Buttons - Open other programs"
    Private Sub btn_WolframAlpha_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_WolframAlpha.Click
        ' Process.Start hands the address to the shell, which opens it in the default browser.
        Process.Start("https://www.wolframalpha.com")
    End Sub
    Private Sub btn_GraspableMath_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_GraspableMath.Click
        Process.Start("https://graspablemath.com/canvas")
    End Sub

    Private Sub btn_Cymath_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_Cymath.Click
        Process.Start("https://www.cymath.com")
    End Sub

    Private Sub btn_MicrosoftMath_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_MicrosoftMath.Click
        ' Only this fixed install path is checked; if the file is absent, the user is asked and
        ' the download page opens only on Yes.
        Dim FullFilename As String = "C:\Program Files\Microsoft Mathematics\MathApp.exe"
        If System.IO.File.Exists(FullFilename) Then
            Process.Start(FullFilename)
        Else
            If MessageBox.Show("Please install Microsoft Mathematics" _
                    & vbCrLf & vbCrLf & "Would you like to install it now?", _
                    "Message from MathHelper", _
                    MessageBoxButtons.YesNo) = DialogResult.Yes Then
                Process.Start("https://www.microsoft.com/en-us/download/details.aspx?id=15702")
            End If
        End If
    End Sub
#End Region

#Region "Txt Buttons and timing"
    Private Sub btn_MathSymbols_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_MathSymbols.Click
        ' Both text files are expected beside the executable and open in whatever program is
        ' associated with .txt.
        Process.Start(Application.StartupPath & "\DotNet and Wolfram operators.txt")
    End Sub
    Private Sub btn_Examples_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_Examples.Click
        Process.Start(Application.StartupPath & "\examples.txt")
    End Sub
#End Region

#Region "Translate from DotNet To Math"

    Private Sub btn_TranslateBaseFormula_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_TranslateBaseFormula.Click
        TranslateBaseFormula()
    End Sub
    ''' <summary>
    ''' Identifiers are re-parsed and the list refreshed before translating, so letter assignments
    ''' match the current first-box text; SetTextUsingUndo keeps the change undoable.
    ''' </summary>
    Private Sub TranslateBaseFormula()
        ParseIdentifiers(GetTextWithCRLF(RichTextBox1))
        AddIdentifiersToListView(ListView1)
        SetTextUsingUndo(RichTextBox2, TranslateToMathNotation(GetTextWithCRLF(RichTextBox1)))
    End Sub


#End Region

#Region "Send to Wolfram"

    Private Sub btn_SimplifyWithWolfram_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_SimplifyWithWolfram.Click
        ' Zoom is reset to 1 while the results are written and restored by SetZoom afterwards; the
        ' buttons stay disabled for the whole evaluation so a second query cannot start.
        RichTextBox3.ZoomFactor = 1
        DisableControls()
        ' The query reads the shared Wolfram_ option fields, so they must be copied from the
        ' checkboxes before Wolfram_CreateQuery.
        InitWolframOptions()
        Wolfram_CreateQuery(GetTextWithCRLF(RichTextBox2), "simplify", PointToScreen(btn_SimplifyWithWolfram.Location))
        Wolfram_EvaluateAndGetResults(RichTextBox3)
        SetZoom()
        EnableControls()
        ' Disable web options
        chk_WebHTML.Checked = False
        chk_WebXML.Checked = False
    End Sub
    Private Sub btn_SolveWithWolfram_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_SolveWithWolfram.Click
        ' Same sequence as Simplify, except that the query verb is "solve" and it is anchored at
        ' this button's screen position.
        RichTextBox3.ZoomFactor = 1
        DisableControls()
        InitWolframOptions()
        Wolfram_CreateQuery(GetTextWithCRLF(RichTextBox2), "solve", PointToScreen(btn_SolveWithWolfram.Location))
        Wolfram_EvaluateAndGetResults(RichTextBox3)
        SetZoom()
        EnableControls()
        ' Disable web options
        chk_WebHTML.Checked = False
        chk_WebXML.Checked = False
    End Sub
    ''' <summary>
    ''' Holds the button color saved by DisableControls; EnableControls depends on DisableControls
    ''' having run first.
    ''' </summary>
    Private Buttons_OldColor As Drawing.Color
    Private Sub DisableControls()
        Buttons_OldColor = btn_TranslateBaseFormula.BackColor
        btn_TranslateBaseFormula.BackColor = Drawing.Color.Transparent
        btn_SimplifyWithWolfram.BackColor = Drawing.Color.Transparent
        btn_SolveWithWolfram.BackColor = Drawing.Color.Transparent
        btn_TranslateReverseFormula.BackColor = Drawing.Color.Transparent

        btn_TranslateBaseFormula.Enabled = False
        btn_SimplifyWithWolfram.Enabled = False
        btn_SolveWithWolfram.Enabled = False
        btn_TranslateReverseFormula.Enabled = False

        ' Focus moves to a label so it does not stay on a button that has just been disabled.
        Label1.Focus()
    End Sub
    Private Sub EnableControls()
        btn_TranslateBaseFormula.BackColor = Buttons_OldColor
        btn_SimplifyWithWolfram.BackColor = Buttons_OldColor
        btn_SolveWithWolfram.BackColor = Buttons_OldColor
        btn_TranslateReverseFormula.BackColor = Buttons_OldColor

        btn_TranslateBaseFormula.Enabled = True
        btn_SimplifyWithWolfram.Enabled = True
        btn_SolveWithWolfram.Enabled = True
        btn_TranslateReverseFormula.Enabled = True
    End Sub
#End Region

#Region "Translate from Math To DotNet"

    Private Sub btn_TranslateReverseFormula_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_TranslateReverseFormula.Click
        ' Reverses the pipeline: the Wolfram output in the third box is translated to .NET
        ' notation in the fourth.
        SetTextUsingUndo(RichTextBox4, TranslateToDotNetNotation(GetTextWithCRLF(RichTextBox3)))
    End Sub
    Private Sub btn_Test_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_Test.Click

        Dim firstLine As String = ""
        Dim dotNetEquation As String
        Dim mathNotationVariable As String
        Dim mathNotationResult As String

        ' Get first line 
        With RichTextBox4
            ' With a single line the whole text is taken; otherwise only the first selected line
            ' is selected and read.
            If .Lines.Count = 1 Then
                .SelectAll()
            Else
                SelectLine(RichTextBox4, GetFirstSelectedLineIndex(RichTextBox4))
            End If
            firstLine = GetFirstSelectedLine(RichTextBox4)
        End With

        ' Update single-letters
        ParseIdentifiers(GetTextWithCRLF(RichTextBox1))
        AddIdentifiersToListView(ListView1)

        ' Extract a single letter from first line
        Dim i As Integer
        ' The first "=" splits the line into variable and value; a line without one ends the test
        ' after the identifier refresh.
        i = firstLine.IndexOf("=")
        If i < 0 Then Exit Sub
        ' The variable is translated and padded with one space on each side so Replace below
        ' matches it only as a space-delimited token, not inside longer names; e.g. "a=b+1" gives
        ' i = 1 and the variable " a ".
        mathNotationVariable = " " & Strings.Left(firstLine, i)
        mathNotationVariable = " " & TranslateToMathNotation(mathNotationVariable).Trim & " "

        ' Extract the Result for Math Notation
        mathNotationResult = firstLine.Substring(i + 1)
        ' The value is wrapped in parentheses so operator precedence is kept once it replaces the
        ' variable, e.g. " (b+1) " in translated form.
        mathNotationResult = " (" & TranslateToMathNotation(mathNotationResult).Trim & ") "

        ' From the DotNetFormula, change the Math notation variable to Result
        dotNetEquation = RichTextBox1.Text
        ' A trailing space is appended so a variable standing at the very end of the formula still
        ' has a delimiter to match.
        dotNetEquation = TranslateToMathNotation(dotNetEquation) & " "         '<- translate to MathNotation

        ' Every occurrence of the padded variable is replaced, not only the first.
        dotNetEquation = dotNetEquation.Replace(mathNotationVariable, mathNotationResult)

        ' The substituted formula goes back to .NET notation in the first box, and
        ' TranslateBaseFormula then rebuilds the second box from it.
        dotNetEquation = TranslateToDotNetNotation(dotNetEquation)
        SetTextUsingUndo(RichTextBox1, dotNetEquation)

        ' Re translate all the others
        TranslateBaseFormula()

        ' Show result
        SetTextUsingUndo(RichTextBox3, _
                "The variable """ & mathNotationVariable.Trim & """ has been substituted" & vbCrLf & _
                "Now you can test if the equation is ""TRUE""" & vbCrLf & _
                "Press ""Simplify""")

    End Sub
#End Region

#Region "Web Options (Approximated, More Digits)"

    Private Sub chk_Approximated_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chk_Approximated.CheckedChanged
        ' More Digits is enabled only while Approximated is checked.
        If chk_Approximated.Checked Then
            chk_MoreDigits.Enabled = True
        Else
            chk_MoreDigits.Enabled = False
        End If
    End Sub
    Private Sub chk_WebSiteHTML_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chk_WebHTML.CheckedChanged
        ' The two web formats are mutually exclusive; unchecking the other box fires its handler,
        ' which does nothing because that box is now unchecked.
        If chk_WebHTML.Checked Then chk_WebXML.Checked = False
    End Sub

    Private Sub chk_WebSiteXML_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chk_WebXML.CheckedChanged
        If chk_WebXML.Checked Then chk_WebHTML.Checked = False
    End Sub
    ''' <summary>
    ''' Copies the checkbox states into the shared Wolfram_ fields that the next query reads.
    ''' </summary>
    Private Sub InitWolframOptions()
        Wolfram_Approximated = chk_Approximated.Checked
        Wolfram_MoreDigits = chk_MoreDigits.Checked
        Wolfram_WebAsHTML = chk_WebHTML.Checked
        Wolfram_WebAsXML = chk_WebXML.Checked
    End Sub
#End Region

#Region "Show and change single-letters in ListView"

    Private Sub ListView_Init()
        With ListView1
            ' Clear removes both items and columns, so the columns are rebuilt from scratch.
            .Clear()
            .Columns.Add("Letter", 48, HorizontalAlignment.Center)
            .Columns.Add("Identifier", 192, HorizontalAlignment.Left)
            .View = View.Details
            .HideSelection = False
            .LabelEdit = True
            .AllowColumnReorder = False
            .CheckBoxes = False
            .FullRowSelect = True
            .HideSelection = True
            .GridLines = True
            .Sorting = SortOrder.None
            .BringToFront()
            .TabStop = False
        End With
    End Sub
    Private Sub ListView1_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles ListView1.GotFocus
        ' Focus is passed straight to a label so the list never keeps keyboard focus; clicks are
        ' handled in MouseDown instead.
        Label1.Select()
    End Sub
    Private Sub ListView1_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles ListView1.MouseDown
        Dim i As Integer
        Dim lv As ListView = sender
        ' A press outside the list is ignored too (Mono's HitTest throws for such a point).
        If Not lv.ClientRectangle.Contains(e.Location) Then Exit Sub
        i = GetListViewItemIndex(lv, e)
        Dim Col As Integer = GetListViewSubitemIndex(lv, e)
        ' A click below the last row returns -1 and is ignored.
        If i < 0 Then Exit Sub

        ' Column 0 holds the letter, which opens an input prompt; any other column flips the
        ' letter's case.
        If Col = 0 Then
            ' Change Letter
            Dim p As Drawing.Point = lv.Location
            ' The prompt is placed 12 pixels below the clicked row's top and 200 pixels left of
            ' the list, then converted to screen coordinates.
            p.Y = p.Y + (lv.Items.Item(i).Position.Y + 12)
            p.X = p.X - 200

            p = PointToScreen(p)
            Dim a As String = InputBox(vbCrLf & vbCrLf & "Please enter the new letter for """ & lv.Items(i).Text.Trim & """", "", "", p.X + 52, p.Y + 10)
            If a <> "" Then
                a = a.Trim
                ' Only the first character is kept, e.g. "xy" becomes "x".
                If a <> "" Then a = a(0)
                If a <> "" Then
                    Select Case a
                        Case "e"
                            MessageBox.Show("The letter ""e"" is reserved for logarithm base", _
                                "Message from MathHelper")
                        Case "i"
                            MessageBox.Show("The letter ""i"" is reserved for immaginary symbol", _
                                "Message from MathHelper")
                        Case "n"
                            MessageBox.Show("The letter ""n"" is reserved for the ""π n"" construct", _
                                "Message from MathHelper")
                        Case Else
                            ' A letter already used by another row is refused, while re-entering
                            ' the row's own letter is allowed.
                            If GetIdentifierSingleLetterIndex(a) > -1 AndAlso GetIdentifierSingleLetterIndex(a) <> i Then
                                MessageBox.Show("The letter """ & a & """ is already used", _
                                    "Message from MathHelper")
                            Else
                                ' The identifier array, the list row and the second box are all
                                ' updated; the formula is not re-parsed, so the chosen letter
                                ' stays in place.
                                SetLetterToIdentifierArray(i, a)
                                SetSingleLetterToListView(i, a)
                                SetTextUsingUndo(RichTextBox2, TranslateToMathNotation(GetTextWithCRLF(RichTextBox1)))
                            End If
                    End Select
                End If
            End If
        Else
            With lv
                Dim a As String = .Items(i).Text.Trim
                ' Codes below "a" (97) count as uppercase: "B" (66) becomes "b", while "b" (98)
                ' becomes "B".
                If Asc(a) < Asc("a"c) Then ' Uppercase -> lowercase
                    a = a.ToLower
                Else                    ' Lowercase -> Uppercase
                    a = a.ToUpper
                End If
                SetLetterToIdentifierArray(i, a)
                SetSingleLetterToListView(i, a)
                SetTextUsingUndo(RichTextBox2, TranslateToMathNotation(GetTextWithCRLF(RichTextBox1)))
            End With

        End If
    End Sub
    Private Sub SetSingleLetterToListView(ByVal line As Integer, ByVal s As String)
        ' The five leading spaces pad the letter in its column; readers trim them off before use.
        ListView1.Items(line).Text = "     " & s
    End Sub
    Private Function GetListViewItemIndex(ByVal lv As ListView, ByVal e As MouseEventArgs) As Integer
        Dim lvhti As ListViewHitTestInfo
        lvhti = lv.HitTest(e.X, e.Y)
        ' Returns -1 when the point is not on any row.
        If lvhti.Item Is Nothing Then Return -1
        Return lvhti.Item.Index
    End Function

    Private Function GetListViewSubitemIndex(ByVal lv As ListView, ByVal e As MouseEventArgs) As Integer
        Dim lvhti As ListViewHitTestInfo
        lvhti = lv.HitTest(e.X, e.Y)
        If lvhti.Item Is Nothing Then Return -1
        ' The index within SubItems is the column number; the item's own text is subitem 0, the
        ' letter column.
        Return lvhti.Item.SubItems.IndexOf(lvhti.SubItem)
    End Function
#End Region


End Class
