' Stand-in for the one member of System.Diagnostics.Process that the program calls, Start with a
' web or mail address: on Windows the shell hands it to the browser or mail program; Mono 6.8
' throws instead. Compiled into the program, this type takes the program's calls and hands the
' address to the desktop's opener, xdg-open (Debian xdg-utils), without waiting for it.
Namespace Global.System.Diagnostics

    Friend Class Process
        Public Shared Sub Start(ByVal fileName As String)
            Dim opener As New ProcessStartInfo("xdg-open", """" & fileName & """") With {.UseShellExecute = False}
            ' The framework's Process, which this type hides from the program's code.
            GetType(ProcessStartInfo).Assembly.GetType("System.Diagnostics.Process").GetMethod("Start", New Type() {GetType(ProcessStartInfo)}).Invoke(Nothing, New Object() {opener})
        End Sub
    End Class
End Namespace
