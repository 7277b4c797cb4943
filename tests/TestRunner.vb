Imports System.Threading
Imports Xunit.Runners

''' <summary>
''' Runs this assembly's tests one after another and prints "N passed, N failed". The tests run
''' in a program of their own, started with no arguments, because Form1_Load opens every
''' command-line argument as a file.
''' </summary>
Module TestRunner
    <STAThread>
    Function Main() As Integer
        Dim Finished As New ManualResetEvent(False)
        Dim Failed As Integer
        Using Runner As AssemblyRunner = AssemblyRunner.WithoutAppDomain(GetType(TestRunner).Assembly.Location)
            Runner.OnTestFailed = Sub(Info As TestFailedInfo)
                                               Console.WriteLine("FAIL " & Info.TestDisplayName & ": " & Info.ExceptionMessage & vbLf & Info.ExceptionStackTrace)
                                           End Sub
            Runner.OnTestPassed = Sub(Info As TestPassedInfo) Console.WriteLine("ok   " & Info.TestDisplayName)
            Runner.OnExecutionComplete = Sub(Info As ExecutionCompleteInfo)
                                                      Failed = Info.TestsFailed
                                                      Console.WriteLine((Info.TotalTests - Info.TestsFailed - Info.TestsSkipped) & " passed, " & Info.TestsFailed & " failed, " & Info.TestsSkipped & " skipped")
                                                      Finished.Set()
                                                  End Sub
            Runner.Start(parallel:=False)
            Finished.WaitOne()
            While Runner.Status <> AssemblyRunnerStatus.Idle
                Thread.Sleep(50)
            End While
        End Using
        Return If(Failed = 0, 0, 1)
    End Function
End Module
