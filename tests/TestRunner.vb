Imports Xunit.Runners

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs this assembly's tests in its own process: MainForm reads the process's command line
''' as a session to load, so the tests must start with none.
''' </summary>
Public Module TestRunner
    Public Function Main() As Integer
        Dim passed, failed As Integer
        Dim done As New Threading.ManualResetEvent(False)
        ' The runner is not disposed: its own thread may still wait on a handle that disposing
        ' closes, and the process ends here anyway.
        Dim runner As AssemblyRunner = AssemblyRunner.WithoutAppDomain(Reflection.Assembly.GetExecutingAssembly().Location)
        runner.OnTestPassed = Sub(info) Threading.Interlocked.Increment(passed)
        runner.OnTestFailed = Sub(info)
                                  Threading.Interlocked.Increment(failed)
                                  Console.WriteLine("FAIL " & info.TestDisplayName & ": " & info.ExceptionMessage & vbLf & info.ExceptionStackTrace)
                              End Sub
        runner.OnExecutionComplete = Sub(info) done.Set()
        Dim current As String = ""
        Dim lastProgress As Date = Now
        runner.OnTestStarting = Sub(info)
                                    current = info.TestDisplayName
                                    lastProgress = Now
                                End Sub
        ' The scan report, a dialog after each result, is off but in the test that answers it.
        NoClone.My.MySettings.Default.ShowReports = False
        runner.Start()
        ' A test left waiting, on a dialog that nothing answers say, must not hold the run: after
        ' two minutes with no test started the run ends as failed.
        Do Until done.WaitOne(1000)
            If Now - lastProgress > TimeSpan.FromMinutes(2) Then
                Console.WriteLine("HUNG " & current)
                Console.Out.Flush()
                Mono.Unix.Native.Stdlib._Exit(1)
            End If
        Loop
        Console.WriteLine(String.Format("{0} passed, {1} failed", passed, failed))
        Return If(failed = 0 AndAlso passed > 0, 0, 1)
    End Function
End Module
