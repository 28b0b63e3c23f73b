Imports NUnit.Framework.Api
Imports NUnit.Framework.Interfaces
Imports NUnit.Framework.Internal

''' <summary>Runs this assembly's tests on the main (STA) thread and prints "N passed, N failed" last.</summary>
Public Module Program
    ''' <summary>
    ''' Collects results as NUnit reports them. Suites are skipped, so the final counts are of test
    ''' cases, not fixtures.
    ''' </summary>
    Private Class Listener
        Implements ITestListener
        Public Passed, Failed As Integer
        ''' <summary>
        ''' Console.Out is read once, when the listener is constructed, and every line is written to
        ''' that writer.
        ''' </summary>
        Public ReadOnly Out As IO.TextWriter = Console.Out
        Public Sub TestStarted(ByVal test As ITest) Implements ITestListener.TestStarted
        End Sub
        Public Sub TestFinished(ByVal result As ITestResult) Implements ITestListener.TestFinished
            ' Fixtures and other suites also report finishing. Leaving them out keeps an aggregate
            ' result from being counted on top of its tests.
            If result.Test.IsSuite Then Exit Sub
            If result.ResultState.Status = TestStatus.Passed Then
                Passed += 1
                Out.WriteLine("PASS " & result.FullName)
            Else
                Failed += 1
                ' Any status other than Passed counts as a failure, including skipped or
                ' inconclusive tests.
                Out.WriteLine("FAIL " & result.FullName & vbLf & result.Message & vbLf & result.StackTrace)
            End If
        End Sub
        Public Sub TestOutput(ByVal output As TestOutput) Implements ITestListener.TestOutput
            Out.Write(output.Text)
        End Sub
        Public Sub SendMessage(ByVal message As TestMessage) Implements ITestListener.SendMessage
        End Sub
    End Class

    <STAThread>
    Public Function Main(ByVal args() As String) As Integer
        Dim runner As New NUnitTestAssemblyRunner(New DefaultTestAssemblyBuilder())
        ' Zero workers makes NUnit run the tests on the calling thread. That keeps them on this
        ' STA thread, together with the Excel objects and the forms.
        Dim settings As New Dictionary(Of String, Object) From {{NUnit.FrameworkPackageSettings.NumberOfTestWorkers, 0}}
        runner.Load(GetType(Program).Assembly, settings)
        Dim filter As ITestFilter = TestFilter.Empty
        ' The first argument becomes a regular-expression test filter (re="1") matched against
        ' full names. Escaping keeps characters such as & or < from breaking the XML. StartTests
        ' passes one full test name here.
        If args.Length > 0 Then filter = TestFilter.FromXml(TNode.FromXml("<filter><test re=""1"">" & Security.SecurityElement.Escape(args(0)) & "</test></filter>"))
        Dim listener As New Listener
        runner.Run(listener, filter)
        Console.WriteLine(listener.Passed & " passed, " & listener.Failed & " failed")
        ' The exit code is 1 when anything failed, or when nothing passed, as with a filter that
        ' matches no test. Otherwise it is 0.
        Return If(listener.Failed > 0 OrElse listener.Passed = 0, 1, 0)
    End Function
End Module
