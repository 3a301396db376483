' The tests' entry point: xunit's in-process console runner, as xunit would generate it, then a
' short pause. The runner starts an exit watchdog on the thread pool as it returns; after a long run,
' Mono aborted that thread while it was still starting and crashed at shutdown (exit 134) although
' every test had passed. The pause lets the watchdog reach its wait first.
Module Program
    Function Main(args As String()) As Integer
        Dim result = Xunit.Runner.InProc.SystemConsole.ConsoleRunner.Run(args).GetAwaiter().GetResult()
        Threading.Thread.Sleep(200)
        Return result
    End Function
End Module
