''' <summary>
''' Starts where nothing answers the ping: the test runner runs these in the network namespace
''' urltools-offline that tests/run.sh makes.
''' </summary>
Public Class OfflineTests
    <Test>
    Public Sub NoInternetRetryTestsAgainAndIgnoreLoadsMainOffline()
        ' Start, not StartToMain: the no-internet warning appears before Main is shown and must be
        ' answered first.
        Dim program As Running = Running.Start()
        ' Retry runs the check again; it fails again here, so a second box follows, and Ignore
        ' lets Main load with InternetAvailable left False.
        Assert.AreEqual("Warning" & vbLf & "No internet connection was found. Web services will not work.", program.AnswerMessage(DialogResult.Retry))
        program.AnswerMessage(DialogResult.Ignore)
        program.WaitFor(Function() program.Forms.Main.Visible AndAlso Not program.Forms.Splash.Visible)
        Assert.IsFalse(program.UI(Function() program.Forms.Splash.InternetAvailable))
        program.Close()
    End Sub

    <Test>
    Public Sub NoInternetAbortEndsTheProgram()
        Dim program As Running = Running.Start()
        ' Abort must end the UI thread within Ends' 30 seconds, without Main ever becoming
        ' visible.
        program.AnswerMessage(DialogResult.Abort)
        Assert.IsTrue(program.Ends())
        Assert.IsFalse(program.Forms.Main.Visible)
    End Sub

    <Test>
    Public Sub NoinetSkipsTheTestAndLoadsMain()
        Dim copy As String = Path.Combine(Path.GetTempPath(), "urltools-offline")
        If Directory.Exists(copy) Then Directory.Delete(copy, True)
        ' A separate process in a fresh copy of the program folder. Finding Main's "Choose a
        ' service" window without answering any box shows that -noinet skips the check. Kill sits
        ' in Finally so the process never outlives the test, even when FindWindow fails.
        Dim program As Process = Harness.StartExe(copy, "-noinet")
        Try
            Harness.FindWindow("Choose a service")
        Finally
            program.Kill()
        End Try
    End Sub
End Class
