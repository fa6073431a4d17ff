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
        Using runner As AssemblyRunner = AssemblyRunner.WithoutAppDomain(Reflection.Assembly.GetExecutingAssembly().Location)
            runner.OnTestPassed = Sub(info) Threading.Interlocked.Increment(passed)
            runner.OnTestFailed = Sub(info)
                                      Threading.Interlocked.Increment(failed)
                                      Console.WriteLine("FAIL " & info.TestDisplayName & ": " & info.ExceptionMessage & vbLf & info.ExceptionStackTrace)
                                  End Sub
            runner.OnExecutionComplete = Sub(info) done.Set()
            runner.Start()
            done.WaitOne()
            While runner.Status <> AssemblyRunnerStatus.Idle
                Threading.Thread.Sleep(100)
            End While
        End Using
        Console.WriteLine(String.Format("{0} passed, {1} failed", passed, failed))
        ' The register dialog that each MainForm start leaves open on a worker thread can hang
        ' Mono's shutdown, so the process ends at once with the result as its exit code.
        Console.Out.Flush()
        Mono.Unix.Native.Stdlib._Exit(If(failed = 0 AndAlso passed > 0, 0, 1))
        Return 1
    End Function
End Module
