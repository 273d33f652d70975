Imports System.Threading
Imports Xunit.Runners

''' <summary>
''' Runs the tests of this assembly and of Proxy.Tests in this process, on one STA thread, so that
''' the forms and ConfigurationManager see this exe's config (a copy of the program's App.config).
''' </summary>
Public Module Runner
    Private ReadOnly Done As New ManualResetEvent(False)
    Private Passed, Failed As Integer

    Public Function Main(ByVal args As String()) As Integer
        For Each name As String In {"App.Tests.exe", "Proxy.Tests.dll"}
            Done.Reset()
            Using runner As AssemblyRunner = AssemblyRunner.WithoutAppDomain(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, name))
                runner.OnTestPassed = Sub(info) Interlocked.Increment(Passed)
                runner.OnTestFailed = Sub(info)
                                                    Interlocked.Increment(Failed)
                                                    Console.WriteLine("FAIL " & info.TestDisplayName & ": " & info.ExceptionMessage & vbLf & info.ExceptionStackTrace)
                                                End Sub
                runner.OnExecutionComplete = Sub(info) Done.Set()
                runner.Start(If(args.Length > 0, args(0), Nothing), parallel:=False)
                Done.WaitOne()
                While runner.Status <> AssemblyRunnerStatus.Idle
                    Thread.Sleep(100)
                End While
            End Using
        Next
        Console.WriteLine(String.Format("{0} passed, {1} failed", Passed, Failed))
        StopService()
        For Each folder As String In TempFolders
            Directory.Delete(folder, True)
        Next
        Console.Out.Flush()
        ' Mono's WinForms finalizers can throw at shutdown (a disposed font), which would replace this
        ' exit code, so the process ends here.
        _exit(If(Failed = 0 AndAlso Passed > 0, 0, 1))
        Return 1
    End Function

    <Runtime.InteropServices.DllImport("libc")>
    Private Sub _exit(ByVal status As Integer)
    End Sub
End Module
