' Saves the four formula boxes, the slider's text size, the identifiers and the Wolfram Alpha
' settings to a UTF-8 text file beside the program, and reads them back when loading. Save_INI
' writes one "Name= line" entry for each line of a box, so a box with three lines gives three
' RichTextBox1 entries. Load_INI joins repeated keys back together with Lf in file order and sets
' each box once, after the whole file is read.
Partial Class Form1
#Region "Settings (INI)"
    ''' <summary>The settings file, in "Key= value" lines; a key may repeat for several lines.</summary>
    Friend Shared INI_FullFilename As String = IO.Path.Combine(Application.StartupPath, "AlleDex.ini")

    ''' <summary>Reads the settings into this form. A missing file or key leaves the defaults.</summary>
    Private Sub Load_INI()
        If Not IO.File.Exists(INI_FullFilename) Then Exit Sub
        Dim boxes As RichTextBox() = {RichTextBox1, RichTextBox2, RichTextBox3, RichTextBox4}
        Dim texts(3) As String
        ' The file's identifiers replace any held.
        ParseIdentifiers("")
        For Each line As String In IO.File.ReadAllLines(INI_FullFilename, System.Text.Encoding.UTF8)
            Dim i As Integer = line.IndexOf("=")
            If i < 0 Then Continue For
            Dim key As String = line.Substring(0, i).Trim
            Dim value As String = line.Substring(i + 1)
            ' Only the single space that Save_INI writes after "=" is dropped, so a box line that
            ' itself began with spaces keeps them: "RichTextBox1=   x" gives "  x".
            If value.StartsWith(" ") Then value = value.Substring(1)
            Select Case key
                Case "RichTextBox1", "RichTextBox2", "RichTextBox3", "RichTextBox4"
                    ' "RichTextBox" is 11 characters long, so the rest is the digit:
                    ' "RichTextBox3" gives 3 - 1 = 2, the array index.
                    Dim n As Integer = CInt(key.Substring(11)) - 1
                    texts(n) = If(texts(n) Is Nothing, value, texts(n) & vbLf & value)
                Case "TextSize"
                    MyTrackBar1.Value = CInt(value)
                Case "Identifier"
                    AddIdentifierFromString(value)
                Case "WolframAlpha_AppID"
                    Wolfram_AppID = value.Trim
                Case "WolframAlpha_Address"
                    Wolfram_Address = value.Trim
            End Select
        Next
        ' A box with no key in the file keeps the text it had.
        For n As Integer = 0 To 3
            If texts(n) IsNot Nothing Then boxes(n).Text = texts(n)
        Next
    End Sub

    Private Sub Save_INI()
        Dim s As New System.Text.StringBuilder()
        For Each rtb As RichTextBox In {RichTextBox1, RichTextBox2, RichTextBox3, RichTextBox4}
            For Each line As String In rtb.Lines
                ' An empty box has no lines and writes no entry, so at the next load it keeps the
                ' text it starts with.
                s.Append(rtb.Name & "= " & line & vbCrLf)
            Next
        Next
        s.Append("TextSize= " & MyTrackBar1.Value & vbCrLf)
        s.Append(GetIdentifiersAsString())
        s.Append("WolframAlpha_AppID= " & Wolfram_AppID & vbCrLf)
        s.Append("WolframAlpha_Address= " & Wolfram_Address & vbCrLf)
        IO.File.WriteAllText(INI_FullFilename, s.ToString, System.Text.Encoding.UTF8)
    End Sub
#End Region
End Class
