Imports System.Threading
Imports Xunit.Runners

'Runs the tests in this process, started with no arguments: Form1 closes at once when it has any.
Module Program
    ''' <summary>
    ''' The runner's callbacks update these counters; they are read only once the runner is idle.
    ''' </summary>
    Dim _passed As Integer = 0
    Dim _failed As Integer = 0

    Function Main() As Integer
        Using tRunner As AssemblyRunner = AssemblyRunner.WithoutAppDomain(GetType(Program).Assembly.Location)
            tRunner.OnTestPassed = Sub(pInfo) _passed += 1
            tRunner.OnTestFailed = Sub(pInfo)
                                       _failed += 1
                                       Console.WriteLine("FAILED " & pInfo.TestDisplayName & ": " & pInfo.ExceptionMessage & vbLf & pInfo.ExceptionStackTrace)
                                   End Sub
            tRunner.Start()
            ' Start returns at once, so polling every 100 ms until Idle keeps the totals from
            ' being printed before every test has ended.
            Do
                Thread.Sleep(100)
            Loop Until tRunner.Status = AssemblyRunnerStatus.Idle
        End Using
        Console.WriteLine(_passed & " passed, " & _failed & " failed")
        ' Exit code 1 on any failure lets a calling script or build step detect it.
        Return If(_failed = 0, 0, 1)
    End Function
End Module
