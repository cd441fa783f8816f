Imports System.Linq
Imports System.Threading
Imports Xunit.Runners

''' <summary>
''' Runs this assembly's tests in its own process, so DWC finds its language and help folders
''' beside the executable and its product name is DWC, as when DWC.exe runs.
''' </summary>
Public Module Runner
    Public Function Main(Args() As String) As Integer
        Dim Failed As Integer = 0
        Dim Done As New ManualResetEvent(False)
        Using Tests As AssemblyRunner = AssemblyRunner.WithoutAppDomain(GetType(Runner).Assembly.Location)
            ' Arguments pick the tests whose names hold one of them.
            If Args.Length > 0 Then Tests.TestCaseFilter = Function(t) Args.Any(Function(a) t.DisplayName.Contains(a))
            Tests.OnTestPassed = Sub(t) Console.WriteLine("  passed " & t.TestDisplayName)
            Tests.OnTestFailed = Sub(t)
                                               Failed += 1
                                               Console.WriteLine("  FAILED " & t.TestDisplayName & vbLf & t.ExceptionMessage & vbLf & t.ExceptionStackTrace)
                                           End Sub
            Tests.OnExecutionComplete = Sub(t)
                                                      Console.WriteLine($"{t.TotalTests} tests, {t.TestsFailed} failed, {t.ExecutionTime} s")
                                                      Done.Set()
                                                  End Sub
            Tests.Start(parallel:=False)
            Done.WaitOne()
            While Tests.Status <> AssemblyRunnerStatus.Idle
                Thread.Sleep(100)
            End While
        End Using
        Console.Out.Flush()
        ' Ends at once: Mono's WinForms controls fail in their finalizers once the display is gone.
        _exit(If(Failed = 0, 0, 1))
        Return 0
    End Function

    <System.Runtime.InteropServices.DllImport("libc")>
    Private Sub _exit(Status As Integer)
    End Sub
End Module
