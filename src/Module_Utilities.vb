Module Module_Utilities

    ''' <summary>Set at the end of Form1_Load: handlers that read it stay inert until then.</summary>
    Friend EventsAreEnabled As Boolean = False

    Friend Function AppTitleAndVersion(ByVal s As String) As String
        With My.Application.Info
            Return .Title & " " & .Version.ToString & s
        End With
    End Function

#Region "RichTextBox"
    ''' <summary>A right-click menu whose commands act on this box</summary>
    Friend Sub AddContextMenu(ByVal rtb As RichTextBox)
        Dim menu As New ContextMenuStrip()
        menu.Items.Add("Undo", Nothing, Sub() rtb.Undo())
        menu.Items.Add(New ToolStripSeparator())
        menu.Items.Add("Cut", Nothing, Sub() rtb.Cut())
        menu.Items.Add("Copy", Nothing, Sub() rtb.Copy())
        menu.Items.Add("Paste", Nothing, Sub() PastePlainText(rtb))
        menu.Items.Add(New ToolStripSeparator())
        menu.Items.Add("Select all", Nothing, Sub() rtb.SelectAll())
        rtb.ContextMenuStrip = menu
    End Sub

    ''' <summary>
    ''' Keys for plain formulas: Ctrl+Z undoes, Ctrl+Y redoes, Ctrl+V and Shift+Insert paste plain
    ''' text, the formatting shortcuts do nothing and keys that would only beep are swallowed.
    ''' </summary>
    Friend Sub SuppressSounds_AndCorrect_CtrlKeys_and_Undo(ByVal rtb As RichTextBox)
        AddHandler rtb.KeyDown, AddressOf RichTextBox_KeyDown
        AddHandler rtb.KeyPress, AddressOf RichTextBox_KeyPress
    End Sub

    Private Sub RichTextBox_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        Dim rtb As RichTextBox = sender
        If e.Shift AndAlso Not e.Control AndAlso e.KeyCode = Keys.Insert Then
            PastePlainText(rtb)
        ElseIf e.Control AndAlso Not e.Alt Then
            Select Case e.KeyCode
                Case Keys.Z
                    rtb.Undo()
                Case Keys.Y
                    rtb.Redo()
                Case Keys.V
                    PastePlainText(rtb)
                Case Keys.A, Keys.C, Keys.X, Keys.Insert, Keys.Back, Keys.Delete, Keys.Left, Keys.Right, _
                     Keys.Up, Keys.Down, Keys.Home, Keys.End, Keys.PageUp, Keys.PageDown, _
                     Keys.ControlKey, Keys.ShiftKey
                    ' The box's own editing and moving keys.
                    Exit Sub
                Case Else
                    ' Alignment, line spacing, font and other formatting shortcuts.
            End Select
        Else
            Exit Sub
        End If
        e.Handled = True
        e.SuppressKeyPress = True
    End Sub

    Private Sub RichTextBox_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        ' Control characters other than Backspace and Enter are not text: the box would only beep.
        If Char.IsControl(e.KeyChar) AndAlso e.KeyChar <> vbBack AndAlso e.KeyChar <> vbCr Then e.Handled = True
    End Sub

    Private Sub PastePlainText(ByVal rtb As RichTextBox)
        If Clipboard.ContainsText() Then rtb.SelectedText = Clipboard.GetText()
    End Sub

    ''' <summary>The box's text with CrLf line ends</summary>
    Friend Function GetTextWithCRLF(ByVal rtb As RichTextBox) As String
        Return rtb.Text.Replace(vbCrLf, vbLf).Replace(vbCr, vbLf).Replace(vbLf, vbCrLf)
    End Function

    ''' <summary>
    ''' Replaces the whole text so that the box's own Undo brings the old text back. The box keeps Lf
    ''' line ends.
    ''' </summary>
    Friend Sub SetTextUsingUndo(ByVal rtb As RichTextBox, ByVal s As String)
        rtb.SelectAll()
        rtb.SelectedText = s.Replace(vbCrLf, vbLf).Replace(vbCr, vbLf)
    End Sub

    ''' <summary>Index of the line that holds the start of the selection</summary>
    Friend Function GetFirstSelectedLineIndex(ByVal rtb As RichTextBox) As Integer
        Return rtb.GetLineFromCharIndex(rtb.SelectionStart)
    End Function

    Friend Sub SelectLine(ByVal rtb As RichTextBox, ByVal n As Integer)
        If n >= rtb.Lines.Length Then Exit Sub
        rtb.Select(rtb.GetFirstCharIndexFromLine(n), rtb.Lines(n).Length)
    End Sub

    Friend Function GetFirstSelectedLine(ByVal rtb As RichTextBox) As String
        Dim n As Integer = GetFirstSelectedLineIndex(rtb)
        If n >= rtb.Lines.Length Then Return ""
        Return rtb.Lines(n)
    End Function
#End Region

#Region "Strings"
    Friend Function RemoveAllSpacesAndTab(ByVal s As String) As String
        Return s.Replace(" ", "").Replace(vbTab, "")
    End Function

    ''' <summary>Tabs become spaces, runs of spaces one space, each line trimmed; line ends kept</summary>
    Friend Function ReplaceMultipleSpacesAndTabAndTrim(ByVal s As String) As String
        ' VB's Replace gives Nothing for an empty text: both count as empty.
        If s = "" Then Return ""
        s = Text.RegularExpressions.Regex.Replace(s.Replace(vbTab, " "), " {2,}", " ")
        s = Text.RegularExpressions.Regex.Replace(s, " *(\r\n|\r|\n) *", "$1")
        Return s.Trim()
    End Function

    Friend Function ArrayContainsString(ByVal array As String(), ByVal s As String) As Boolean
        Return System.Array.IndexOf(array, s) >= 0
    End Function

    Friend Function SplitTextToLines(ByVal s As String) As String()
        Return s.Split({vbCrLf, vbLf, vbCr}, StringSplitOptions.None)
    End Function
#End Region

End Module
