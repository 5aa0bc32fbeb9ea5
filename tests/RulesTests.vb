''' <summary>Rules that the translations and the text size slider rest on.</summary>
Public Class RulesTests
    <Fact>
    Sub ReverseTranslationKeepsOneLetterSolutionsWithoutConditions()
        Dim f As Form1 = TranslatedForm()
        ' Only lines of the form "letter = expression" that carry no condition are kept; the
        ' header, the line with "and W != 0" and the final line are dropped.
        f.RichTextBox3.Text = "Solution" & vbLf & "H = A/W and W != 0" & vbLf & "x≈1.41421" & vbLf & "H = A/W" & vbLf &
            "x = π/4 + 2 π n for n element Z" & vbLf & "W = 2 π" & vbLf & "Timed out pods: Result"
        f.btn_TranslateReverseFormula.PerformClick()
        ' ≈ becomes " = ", "for n element Z" and its periodic term are cut, π becomes Math.PI, "2
        ' π" gets an explicit "*", and letters map back through the list.
        Assert.Equal("Height = Area / Width" & vbLf & "x = 1.41421" & vbLf & "x = Math.PI / 4" & vbLf &
                     "Width = 2 * Math.PI", f.RichTextBox4.Text)
        f.Close()
    End Sub

    <Fact>
    Sub SliderStaysInRangeAndRaisesOnlyRealChanges()
        Dim bar As New MyTrackBar With {.Maximum = 10, .Value = 8, .DefaultValue = 3, .LargeChange = 5, .Size = New Size(110, 27)}
        Dim changes As Integer = 0
        AddHandler bar.ValueChanged, Sub() changes += 1
        Raise(bar, "OnKeyDown", New KeyEventArgs(Keys.PageUp))
        ' The first PageUp clamps 8 + 5 to the maximum of 10; the second leaves 10 unchanged, so
        ' no second event is raised.
        Raise(bar, "OnKeyDown", New KeyEventArgs(Keys.PageUp))
        Assert.Equal(10, bar.Value)
        Assert.Equal(1, changes)
        ' A double click resets the slider to DefaultValue.
        Raise(bar, "OnDoubleClick", EventArgs.Empty)
        Assert.Equal(3, bar.Value)
        ' 70 of the thumb's 100 pixels of travel: 10 * 0.7 ^ 2
        bar.Logaritmicity = 2
        Click(bar, 75, 5)
        ' 10 * 0.49 = 4.9, which is expected as 5.
        Assert.Equal(5, bar.Value)
    End Sub
End Class
