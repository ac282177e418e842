Imports NUnit.Framework.Api
Imports NUnit.Framework.Interfaces
Imports NUnit.Framework.Internal

' NUnit のプロセス内ランナーでテストを実行する（Application.StartupPath をこのフォルダにするため）
Module TestMain

    ' NUnit が Console.Out を差し替えるため、元の出力先に書く
    Private objOut As IO.TextWriter

    Function Main(ByVal args() As String) As Integer
        ' Output is UTF-8 without a byte-order mark, and this writer is captured before NUnit
        ' redirects Console.Out, so the Listener and the summary still reach the real console.
        Console.OutputEncoding = New System.Text.UTF8Encoding(False)
        objOut = Console.Out
        ' With "exit" as the first argument, the process runs only the exit scenario, in its own
        ' process, and returns its code; no tests are loaded.
        If args.Length > 0 AndAlso args(0) = "exit" Then
            Return ExitScenario()
        End If

        ' The fake xdg-open goes at the front of PATH once, before any test, so every test and any
        ' child process finds it.
        UseFakeOpener()
        Dim objRunner As New NUnitTestAssemblyRunner(New DefaultTestAssemblyBuilder())
        ' NumberOfTestWorkers 0 runs the tests on this thread, which is also the thread that
        ' created the forms and runs the Dialogs timer.
        objRunner.Load(GetType(TestMain).Assembly, New Dictionary(Of String, Object) From {{"NumberOfTestWorkers", 0}})
        Dim objFilter As TestFilter = TestFilter.Empty
        If args.Length > 0 Then
            ' The argument is matched as a regular expression against test names, e.g.
            ' "TestsImport" selects every test in that fixture.
            objFilter = TestFilter.FromXml("<filter><test re=""1"">" & args(0) & "</test></filter>")
        End If
        Dim objResult As ITestResult = objRunner.Run(New Listener, objFilter)
        objOut.WriteLine(objResult.PassCount & " passed, " & objResult.FailCount & " failed")
        ' 残ったスレッドも、Mono で落ちる画面のファイナライザも待たずに終了する
        objOut.Flush()
        ' The process ends with the failure count as its exit status, so 0 means all selected
        ' tests passed.
        _exit(objResult.FailCount)
        Return objResult.FailCount
    End Function

    <Runtime.InteropServices.DllImport("libc")>
    Private Sub _exit(ByVal intStatus As Integer)
    End Sub

    ' 終了のテスト用：別プロセスで終了処理を行う。End で終わらなければ 9 を返す
    Private Function ExitScenario() As Integer
        ' Group 0 is selected and its name edited so the form holds an unsaved change when End is
        ' clicked.
        Dim frm As frmMain = StartMain()
        SelectGroup(frm, 0)
        frm.txtGroupName.Text = "変更"
        Using New Dialogs(Sub(f)
                              objOut.WriteLine(TextOf(f))
                              ' Answering No to the save prompt lets the program carry on ending
                              ' without saving; the prompt text is printed for the parent test to
                              ' check.
                              Answer(f, DialogResult.No)
                          End Sub)
            frm.mnuEnd.PerformClick()
        End Using
        Console.WriteLine("still running")
        Return 9
    End Function

    Private Class Listener
        Implements ITestListener

        Public Sub TestStarted(ByVal test As ITest) Implements ITestListener.TestStarted
        End Sub

        Public Sub TestFinished(ByVal result As ITestResult) Implements ITestListener.TestFinished
            ' Only individual tests are reported, not fixtures or namespaces; failures also print
            ' their message and stack trace.
            If Not result.Test.IsSuite Then
                objOut.WriteLine(result.ResultState.Status.ToString() & " " & result.Test.FullName)
                If result.ResultState.Status <> TestStatus.Passed Then
                    objOut.WriteLine(result.Message & vbLf & result.StackTrace)
                End If
            End If
        End Sub

        Public Sub TestOutput(ByVal output As TestOutput) Implements ITestListener.TestOutput
            objOut.Write(output.Text)
        End Sub

        Public Sub SendMessage(ByVal message As TestMessage) Implements ITestListener.SendMessage
        End Sub
    End Class

End Module
