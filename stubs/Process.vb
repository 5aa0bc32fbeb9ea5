' STAND-IN, not the program's own code: replaces System.Diagnostics.Process.Start(String) for
' builds that do not run on Windows (AlleDex.vbproj compiles this file only there).
' Under Debian's Mono 6.8, Process.Start of a web address or a document throws Win32Exception
' even with xdg-open installed, so the name is handed to xdg-open directly. Inside namespace
' AlleDex this class is found before the imported System.Diagnostics.Process, so the calls
' stay as they are.
Public Class Process
    Public Shared Function Start(ByVal fileName As String) As System.Diagnostics.Process
        Dim psi As New System.Diagnostics.ProcessStartInfo("xdg-open", """" & fileName.Replace("\", "/") & """")
        psi.UseShellExecute = False
        Return System.Diagnostics.Process.Start(psi)
    End Function
End Class
