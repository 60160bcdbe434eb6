''' <summary>
''' The test program's start: runs the tests, or with --press-exit opens the main window and presses
''' its Exit button, which ends the whole process (see MainWindowTests).
''' </summary>
Friend Module Program
    Function Main(ByVal args As String()) As Integer
        If args.Length = 1 AndAlso args(0) = "--press-exit" Then
            OpenMainWindow().BtnExit.PerformClick()
            Return 0
        End If
        Return Xunit.Runner.InProc.SystemConsole.ConsoleRunner.Run(args).GetAwaiter().GetResult()
    End Function
End Module
