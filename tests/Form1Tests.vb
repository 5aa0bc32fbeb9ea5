''' <summary>What the window does without Wolfram Alpha.</summary>
Public Class Form1Tests
    <Fact>
    Sub StartTitlesLoadsSettingsAndShowsTheForm()
        ' The settings line "RichTextBox1= Area = Width * Height" must reach box 1 as the text
        ' after the key, without the space that follows the "=".
        Dim f As Form1 = NewForm(lines:="RichTextBox1= Area = Width * Height")
        ' The window title must equal what AppTitleAndVersion returns for an empty argument.
        Assert.Equal(AppTitleAndVersion(""), f.Text)
        Assert.Equal("Area = Width * Height", f.RichTextBox1.Text)
        Assert.Equal(1.0, f.Opacity)
        Assert.True(f.Visible)
        f.Close()
    End Sub

    <Fact>
    Sub TranslateListsIdentifiersAndWritesMathNotation()
        Dim f As Form1 = NewForm()
        ' Each row is read as its trimmed letter column, a space and its identifier subitem, so a
        ' row reads like "H Height".
        Dim listed = Function() f.ListView1.Items.Cast(Of ListViewItem).Select(Function(i) i.Text.Trim & " " & i.SubItems(1).Text)
        ' With box 1 empty, the translation must leave box 2 empty.
        f.btn_TranslateBaseFormula.PerformClick()
        Assert.Equal("", f.RichTextBox2.Text)
        f.RichTextBox1.Text = "Area = Width * Height"
        f.btn_TranslateBaseFormula.PerformClick()
        Assert.Equal("A = W * H", f.RichTextBox2.Text)
        ' The rows come in the order Height, Width, Area, which is not the order in which the
        ' identifiers appear in the formula.
        Assert.Equal({"H Height", "W Width", "A Area"}, listed())
        f.RichTextBox1.Text = "Math.Sqrt(Area) = Side * Math.PI"
        f.btn_TranslateBaseFormula.PerformClick()
        ' "Math." is dropped, Math.PI becomes π, and every token, parentheses included, is
        ' separated by single spaces.
        Assert.Equal("Sqrt ( A ) = S * π", f.RichTextBox2.Text)
        ' A second translation replaces the list instead of adding to it, so Height and Width are
        ' gone.
        Assert.Equal({"A Area", "S Side"}, listed())
        f.Close()
    End Sub

    <Fact>
    Sub LettersSkipReservedOnesAndKeepXyzLowercase()
        Dim f As Form1 = NewForm()
        f.RichTextBox1.Text = "Energy = Index * Number + x1 + Xa"
        f.btn_TranslateBaseFormula.PerformClick()
        Assert.Equal("D = B * C + A + x", f.RichTextBox2.Text)
        f.Close()
    End Sub

    <Fact>
    Sub ClickOnALetterChangesItAndRefusesReservedOrUsedLetters()
        Dim f As Form1 = TranslatedForm()
        Dim row As Rectangle = f.ListView1.Items(0).Bounds
        ' The first row is Height; x = 10 falls in the letter column, so the dialog is answered
        ' with "Q" and H turns into Q.
        AnsweringDialogs(Sub() Click(f.ListView1, 10, row.Top + 3), "OK", "Q")
        Assert.Equal("A = W * Q", f.RichTextBox2.Text)
        ' Both "e" (the lowercase form of a letter the translation skips) and "w" (Width's letter,
        ' in another case) must be refused.
        For Each refused As String In {"e", "w"}
            Dim titles As List(Of String) = AnsweringDialogs(Sub() Click(f.ListView1, 10, row.Top + 3), "OK", refused)
            ' A refusal shows a message box with this title, and box 2 keeps its last text.
            Assert.Contains("Message from MathHelper", titles)
            Assert.Equal("A = W * Q", f.RichTextBox2.Text)
        Next
        f.Close()
    End Sub

    <Fact>
    Sub ClickOnAnIdentifierTogglesTheCaseOfItsLetter()
        Dim f As Form1 = TranslatedForm()
        Dim row As Rectangle = f.ListView1.Items(0).Bounds
        ' x = 60 falls in the identifier column, so each click flips the row's letter between H
        ' and h.
        Click(f.ListView1, 60, row.Top + 3)
        Assert.Equal("A = W * h", f.RichTextBox2.Text)
        Click(f.ListView1, 60, row.Top + 3)
        Assert.Equal("A = W * H", f.RichTextBox2.Text)
        f.Close()
    End Sub

    <Fact>
    Sub PressOutsideTheListIsIgnored()
        Dim f As Form1 = TranslatedForm()
        ' x = -20 lies left of the list, so the press must change nothing.
        Click(f.ListView1, -20, f.ListView1.Items(0).Bounds.Top + 3)
        Assert.Equal("A = W * H", f.RichTextBox2.Text)
        f.Close()
    End Sub

    <Fact>
    Sub TestSubstitutesTheSelectedSolutionIntoTheFormula()
        Dim f As Form1 = TranslatedForm()
        f.RichTextBox4.Text = "Width = Area / Height" & vbLf & "Height = Area / Width"
        ' "Width = Area / Height" plus its line feed is 22 characters, so caret position 25 lies
        ' on the second line, the solution for Height.
        f.RichTextBox4.Select(25, 0)
        f.btn_Test.PerformClick()
        ' Height in box 1 is replaced by that solution's right side in parentheses, and box 2 is
        ' translated again.
        Assert.Equal("Area = Width * ( Area / Width )", f.RichTextBox1.Text)
        Assert.Equal("A = W * ( A / W )", f.RichTextBox2.Text)
        Assert.StartsWith("The variable ""H"" has been substituted", f.RichTextBox3.Text)
        Assert.EndsWith("Press ""Simplify""", f.RichTextBox3.Text)
        f.Close()
    End Sub

    <Fact>
    Sub TestTakesASingleIndentedSolution()
        Dim f As Form1 = TranslatedForm()
        ' Without a selection the caret is at 0, so the only line is used; its leading spaces must
        ' not stop it being read.
        f.RichTextBox4.Text = "  Height = Area / Width"
        f.btn_Test.PerformClick()
        Assert.Equal("Area = Width * ( Area / Width )", f.RichTextBox1.Text)
        f.Close()
    End Sub

    <Fact>
    Sub SliderSetsTheBoxesZoom()
        Dim f As Form1 = NewForm()
        ' The Right key moves the slider from its default 3 to 4, and the zoom is 1 + Value / 10,
        ' giving 1.4.
        Raise(f.MyTrackBar1, "OnKeyDown", New KeyEventArgs(Keys.Right))
        Assert.Equal(1.4F, f.RichTextBox4.ZoomFactor, 3)
        ' A click at the right end moves the slider to its maximum 10, giving a zoom of 2.0.
        Click(f.MyTrackBar1, f.MyTrackBar1.Width - 1, 5)
        Assert.Equal(2.0F, f.RichTextBox1.ZoomFactor, 3)
        f.Close()
    End Sub

    <Fact>
    Sub ResizeSharesTheHeightAmongTheBoxes()
        Dim f As Form1 = NewForm()
        f.ClientSize = New Size(1000, 589)
        Application.DoEvents()
        For Each box As RichTextBox In {f.RichTextBox1, f.RichTextBox2, f.RichTextBox3, f.RichTextBox4}
            ' With a client height of 589, each of the four boxes gets (589 - 160) \ 4 = 107
            ' pixels, and each box ends 24 pixels left of the list.
            Assert.Equal((589 - 160) \ 4, box.Height)
            Assert.Equal(f.ListView1.Left - 24, box.Width)
        Next
        ' The Solve button sits 2 pixels below box 2, and box 4 starts 28 pixels below box 3.
        Assert.Equal(f.RichTextBox2.Bottom + 2, f.btn_SolveWithWolfram.Top)
        Assert.Equal(f.RichTextBox3.Bottom + 28, f.RichTextBox4.Top)
        f.Close()
    End Sub

    <Fact>
    Sub BoxesHaveTheirMenuAndCorrectedKeys()
        Dim f As Form1 = TranslatedForm()
        Dim menu As ToolStripItemCollection = f.RichTextBox1.ContextMenuStrip.Items
        menu.Cast(Of ToolStripItem).First(Function(i) i.Text = "Select all").PerformClick()
        menu.Cast(Of ToolStripItem).First(Function(i) i.Text = "Copy").PerformClick()
        f.RichTextBox4.ContextMenuStrip.Items.Cast(Of ToolStripItem).First(Function(i) i.Text = "Paste").PerformClick()
        ' Box 1's menu copies all of its text, and box 4's menu pastes it.
        Assert.Equal("Area = Width * Height", f.RichTextBox4.Text)

        ' Ctrl+Z undoes the translation's text; a formatting shortcut does nothing.
        Raise(f.RichTextBox2, "OnKeyDown", New KeyEventArgs(Keys.Control Or Keys.Z))
        Assert.Equal("", f.RichTextBox2.Text)
        Dim alignment As New KeyEventArgs(Keys.Control Or Keys.R)
        Raise(f.RichTextBox2, "OnKeyDown", alignment)
        ' The shortcut's effect is read back from the event arguments, which the key handler marks
        ' as suppressed.
        Assert.True(alignment.SuppressKeyPress)
        f.Close()
    End Sub

    <Fact>
    Sub SettingsComeBackAfterClosing()
        Dim f As Form1 = TranslatedForm()
        f.RichTextBox3.Text = "Solution" & vbLf & "H = A/W"
        ' Slider value 7, box 3's text and the row of Width toggled to lowercase are all to be
        ' stored when the form closes.
        f.MyTrackBar1.Value = 7
        Dim row As Rectangle = f.ListView1.Items(1).Bounds
        Click(f.ListView1, 60, row.Top + 3)
        f.Close()

        ' INI_FullFilename is shared and left unchanged, so the new form reads the file that the
        ' closed form wrote.
        f = ShowForm()
        Assert.Equal("Area = Width * Height", f.RichTextBox1.Text)
        Assert.Equal("A = w * H", f.RichTextBox2.Text)
        Assert.Equal("Solution" & vbLf & "H = A/W", f.RichTextBox3.Text)
        Assert.Equal(7, f.MyTrackBar1.Value)
        ' Value 7 gives a zoom of 1 + 7 / 10 = 1.7.
        Assert.Equal(1.7F, f.RichTextBox1.ZoomFactor, 3)
        Assert.Equal("w Width", f.ListView1.Items(1).Text.Trim & " " & f.ListView1.Items(1).SubItems(1).Text)
        f.Close()
    End Sub

    <Fact>
    Sub MissingSettingsFileLeavesTheDefaults()
        ' The folder is new and empty, so the settings file does not exist.
        Form1.INI_FullFilename = IO.Path.Combine(NewFolder(), "AlleDex.ini")
        Dim f As Form1 = ShowForm()
        ' Without a settings file, the slider keeps its default value of 3.
        Assert.Equal(3, f.MyTrackBar1.Value)
        Assert.Equal("", f.RichTextBox1.Text)
        f.Close()
    End Sub
End Class
